/*
 * Holds a descriptor, nine ints, a pointer, a size, a handle and an embedded Int3Record2 triple.
 */
using System;
using System.Security;
internal struct StateDescriptor
{
    public aw Descriptor;
    public int Value1;
    public int Value2;
    public int Value3;
    public int Value4;
    public int Value5;
    public int Value6;
    public int Value7;
    public int Value8;
    public int Value9;
    public IntPtr Pointer;
    public int Size;
    public akp Handle;
    public Int3Record2 Triple;
}
