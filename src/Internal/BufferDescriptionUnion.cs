/*
 * Overlays several index views on one block of memory. Format sits at offset 0 and Dimension at
 * offset 4. All eight views start at offset 8, so writing through one view changes what every
 * other view reads. Nothing in the struct records which view was last written. The widest views
 * hold three ints, so the union spans at least 20 bytes, and writing AsIndex3.Third sets bytes 16
 * to 19.
 */
using System.Runtime.InteropServices;
using System.Security;
[StructLayout(LayoutKind.Explicit)]
public struct BufferDescriptionUnion
{
    [FieldOffset(0)]
    public DxgiFormat Format;
    [FieldOffset(4)]
    public aru Dimension;
    /// <summary>
    /// AsDualIndex.First and AsIndex1.Value read the same int at offset 8.
    /// </summary>
    [FieldOffset(8)]
    public DualIndex AsDualIndex;
    [FieldOffset(8)]
    public Index1C AsIndex1C;
    [FieldOffset(8)]
    public Index3A AsIndex3A;
    [FieldOffset(8)]
    public Index1B AsIndex1B;
    [FieldOffset(8)]
    public Index3B AsIndex3B;
    [FieldOffset(8)]
    public Index1 AsIndex1;
    [FieldOffset(8)]
    public Index2 AsIndex2;
    [FieldOffset(8)]
    public Index3 AsIndex3;

    /// <summary>
    /// Each name pair shares one int: First and FirstAlias sit at offset 0, and Second and
    /// SecondAlias at offset 4. Setting FirstAlias to 7 makes First read 7.
    /// </summary>
    [StructLayout(LayoutKind.Explicit)]
    public struct DualIndex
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

    public struct Index1
    {
        public int Value;
    }

    public struct Index3
    {
        public int First;
        public int Second;
        public int Third;
    }

    public struct Index1B
    {
        public int Value;
    }

    public struct Index2
    {
        public int First;
        public int Second;
    }

    public struct Index3A
    {
        public int First;
        public int Second;
        public int Third;
    }

    public struct Index3B
    {
        public int First;
        public int Second;
        public int Third;
    }

    public struct Index1C
    {
        public int Value;
    }
}
