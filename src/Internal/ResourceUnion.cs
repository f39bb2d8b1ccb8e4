/*
 * Puts Format at offset 0 and Dimension at offset 4, with eleven views overlapping from offset 8.
 * Writing through one view changes every other view, and nothing records which view is current.
 * The int fields line up across views: AsPoint.Y, AsExtent.Second and AsSlotPair.Second are all
 * the int at offset 12. AsRect.Third, AsQuad.Third and AsVector.Third are all the int at offset
 * 16.
 */
using System;
using System.Runtime.InteropServices;
using System.Security;
[StructLayout(LayoutKind.Explicit)]
public struct ResourceUnion
{
    [FieldOffset(0)]
    public DxgiFormat Format;
    [FieldOffset(4)]
    public nh Dimension;
    [FieldOffset(8)]
    public SlotPair AsSlotPair;
    [FieldOffset(8)]
    public Dimensions AsDimensions;
    [FieldOffset(8)]
    public Quad AsQuad;
    [FieldOffset(8)]
    public Extent AsExtent;
    [FieldOffset(8)]
    public Vector4Ints AsVector;
    [FieldOffset(8)]
    public Scalar AsScalar;
    [FieldOffset(8)]
    public Offset AsOffset;
    [FieldOffset(8)]
    public Point2 AsPoint;
    [FieldOffset(8)]
    public Size2 AsSize;
    [FieldOffset(8)]
    public Rect AsRect;
    [FieldOffset(8)]
    public ResourceBinding AsBinding;

    /// <summary>
    /// Holds two ints, then a flags value at offset 16 of the union.
    /// </summary>
    public struct ResourceBinding
    {
        public int First;
        public int Count;
        public gr Flags;
    }

    /// <summary>
    /// Gives each int two names: First and FirstAlias share offset 0, and Second and SecondAlias
    /// share offset 4.
    /// </summary>
    [StructLayout(LayoutKind.Explicit)]
    public struct SlotPair
    {
        [FieldOffset(0)]
        public int First;
        [FieldOffset(0)]
        public int FirstAlias;
        [FieldOffset(4)]
        public int Second;
        [FieldOffset(4)]
        public int SecondAlias;
    }

    public struct Scalar
    {
        public int Value;
    }

    public struct Point2
    {
        public int X;
        public int Y;
    }

    public struct Rect
    {
        public int First;
        public int Second;
        public int Third;
        public int Fourth;
    }

    public struct Extent
    {
        public int First;
        public int Second;
    }

    public struct Offset
    {
        public int First;
        public int Second;
    }

    public struct Quad
    {
        public int First;
        public int Second;
        public int Third;
        public int Fourth;
    }

    public struct Size2
    {
        public int First;
        public int Second;
    }

    /// <summary>
    /// Uses the same four-int layout as Rect and Quad, so all three read the same bytes.
    /// </summary>
    public struct Vector4Ints
    {
        public int First;
        public int Second;
        public int Third;
        public int Fourth;
    }

    public struct Dimensions
    {
        public int First;
        public int Second;
    }
}
