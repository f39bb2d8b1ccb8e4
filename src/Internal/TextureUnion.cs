/*
 * Puts Format at offset 0 and Dimension at offset 4, with eight overlapping views from offset 8.
 * Six of these views are types nested in BufferDescriptionUnion. Extent4 is the widest view at 16
 * bytes, so the union spans at least 24 bytes.
 */
using System.Runtime.InteropServices;
using System.Security;
[StructLayout(LayoutKind.Explicit)]
internal struct TextureUnion
{
    [FieldOffset(0)]
    public DxgiFormat Format;
    [FieldOffset(4)]
    public aru Dimension;
    [FieldOffset(8)]
    public BufferDescriptionUnion.DualIndex AsDualIndex;
    [FieldOffset(8)]
    public BufferDescriptionUnion.Index1C AsIndex1C;
    [FieldOffset(8)]
    public BufferDescriptionUnion.Index3A AsIndex3A;
    /// <summary>
    /// AsExtent2.First, AsExtent4.First and AsDualIndex.First all read the same int at offset 8.
    /// </summary>
    [FieldOffset(8)]
    public Extent2 AsExtent2;
    [FieldOffset(8)]
    public Extent4 AsExtent4;
    [FieldOffset(8)]
    public BufferDescriptionUnion.Index1 AsIndex1;
    [FieldOffset(8)]
    public BufferDescriptionUnion.Index2 AsIndex2;
    [FieldOffset(8)]
    public BufferDescriptionUnion.Index3 AsIndex3;

    public struct Extent2
    {
        public int First;
        public int Second;
    }

    public struct Extent4
    {
        public int First;
        public int Second;
        public int Third;
        public int Fourth;
    }
}
