/*
 * Holds an int kind, a data value, a native pointer and an int size.
 */
using System;
using System.Security;
internal struct ShaderEntry
{
    public int Kind;
    public xc Data;
    public IntPtr Pointer;
    public int Size;
}
