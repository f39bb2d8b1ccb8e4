/*
 * Pairs OpenStream, which takes a context, a name and a stream and returns a stream, with
 * CloseStream, and also extends IDisposable.
 */
using System;
using System.IO;
[bt(typeof(mt))]
internal interface IStreamProvider : lr, IDisposable
{
    Stream OpenStream(el context, string name, Stream stream);

    void CloseStream(Stream stream);
}
