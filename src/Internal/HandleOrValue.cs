/*
 * Handle and Value share offset 0, so writing either one overwrites the other.
 */
using System.Runtime.InteropServices;
using System.Security;
[StructLayout(LayoutKind.Explicit)]
internal struct HandleOrValue
{
    [FieldOffset(0)]
    public arp Handle;
    [FieldOffset(0)]
    public int Value;
}
