/*
 * Puts Format at offset 0 and Dimension at offset 4, with eleven views overlapping from offset 8.
 * Most views reuse types nested in ResourceUnion, so the two structs read alike there.
 */
using System.Runtime.InteropServices;
using System.Security;
[StructLayout(LayoutKind.Explicit)]
internal struct ResourceDataUnion
{
    [FieldOffset(0)]
    public DxgiFormat Format;
    [FieldOffset(4)]
    public nh Dimension;
    /// <summary>
    /// AsSlotPair.First, AsScalar.Value and AsInt5Block.First all read the same int at offset 8.
    /// </summary>
    [FieldOffset(8)]
    public ResourceUnion.SlotPair AsSlotPair;
    [FieldOffset(8)]
    public ResourceUnion.Dimensions AsDimensions;
    [FieldOffset(8)]
    public ResourceUnion.Quad AsQuad;
    [FieldOffset(8)]
    public Int3Block AsInt3Block;
    [FieldOffset(8)]
    public Int5Block AsInt5Block;
    [FieldOffset(8)]
    public ResourceUnion.Scalar AsScalar;
    [FieldOffset(8)]
    public ResourceUnion.Offset AsOffset;
    [FieldOffset(8)]
    public ResourceUnion.Point2 AsPoint;
    [FieldOffset(8)]
    public ResourceUnion.Size2 AsSize;
    [FieldOffset(8)]
    public ResourceUnion.Rect AsRect;
    [FieldOffset(8)]
    public ResourceUnion.ResourceBinding AsBinding;

    /// <summary>
    /// Int5Block is the widest view whose fields are all shown, at 20 bytes, so the union spans at
    /// least 28 bytes.
    /// </summary>
    public struct Int5Block
    {
        public int First;
        public int Second;
        public int Third;
        public int Fourth;
        public int Fifth;
    }

    public struct Int3Block
    {
        public int First;
        public int Second;
        public int Third;
    }
}
