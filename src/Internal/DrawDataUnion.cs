/*
 * Places fields at fixed offsets with 8-byte packing: Kind at 0, Count at 4, two doubles at 8 and
 * 16, and Mode at 24. Four overlapping fields start at offset 28.
 */
using System.Runtime.InteropServices;
using System.Security;
[StructLayout(LayoutKind.Explicit, Pack = 8)]
internal struct DrawDataUnion
{
    [FieldOffset(0)]
    public dr Kind;
    [FieldOffset(4)]
    public int Count;
    [FieldOffset(8)]
    public double First;
    [FieldOffset(16)]
    public double Second;
    [FieldOffset(24)]
    public pp Mode;
    [FieldOffset(28)]
    public float FirstFloat;
    [FieldOffset(28)]
    public float SecondFloat;
    /// <summary>
    /// Value spans bytes 28 to 35, so writing it overwrites both floats, which are themselves the
    /// same four bytes.
    /// </summary>
    [FieldOffset(28)]
    public double Value;
    [FieldOffset(28)]
    public akp Handle;
}
