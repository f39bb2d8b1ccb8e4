/*
 * Puts a format at offset 0 and a dimension at offset 4, with six overlapping views from offset 8.
 * Writing through any view changes what the others read.
 */
using System.Runtime.InteropServices;
using System.Security;
[StructLayout(LayoutKind.Explicit)]
internal struct BufferUnion
{
    [FieldOffset(0)]
    public DxgiFormat Format;
    [FieldOffset(4)]
    public tz Dimension;
    [FieldOffset(8)]
    public pe.pf AsFirstLayout;
    [FieldOffset(8)]
    public pe.pk AsSecondLayout;
    [FieldOffset(8)]
    public pe.pi AsThirdLayout;
    /// <summary>
    /// Range2.First and Range4.First are the same int, so setting either one changes both.
    /// </summary>
    [FieldOffset(8)]
    public Range2 AsRange2;
    [FieldOffset(8)]
    public Range4 AsRange4;
    [FieldOffset(8)]
    public pe.pg AsFourthLayout;

    public struct Range2
    {
        public int First;
        public int Second;
    }

    public struct Range4
    {
        public int First;
        public int Second;
        public int Third;
        public int Fourth;
    }
}
