/*
 * Wraps a single native pointer in a struct.
 */
using System;
internal struct PointerRecord
{
    public IntPtr Pointer;
}
