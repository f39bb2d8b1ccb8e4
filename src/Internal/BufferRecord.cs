/*
 * Pairs a descriptor with four plain ints in one value.
 */
using System.Security;
internal struct BufferRecord
{
    public bb Descriptor;
    public int First;
    public int Second;
    public int Third;
    public int Fourth;
}
