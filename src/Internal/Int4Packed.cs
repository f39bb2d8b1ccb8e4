/*
 * Sets 4-byte packing, which matches the natural alignment of four ints, so the struct takes 16
 * bytes.
 */
using System.Runtime.InteropServices;
using System.Security;
[StructLayout(LayoutKind.Sequential, Pack = 4)]
internal struct Int4Packed
{
    public int First;
    public int Second;
    public int Third;
    public int Fourth;
}
