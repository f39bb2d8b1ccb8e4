/*
 * Uses 1-byte packing, but all four fields are four bytes, so the struct takes 16 bytes with no
 * gaps.
 */
using System.Runtime.InteropServices;
using System.Security;
[StructLayout(LayoutKind.Sequential, Pack = 1)]
internal struct PackedRecord
{
    public int First;
    public float Value;
    public int Second;
    public int Third;
}
