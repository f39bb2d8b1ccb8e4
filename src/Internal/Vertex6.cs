/*
 * Six floats at 4-byte packing take 24 bytes with no padding.
 */
using System.Runtime.InteropServices;
using System.Security;
[StructLayout(LayoutKind.Sequential, Pack = 4)]
public struct Vertex6
{
    public float First;
    public float Second;
    public float Third;
    public float Fourth;
    public float Fifth;
    public float Sixth;
}
