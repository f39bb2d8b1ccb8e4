/*
 * Holds a Guid, a native pointer and an int size together.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
internal struct GuidPointerRecord
{
    public Guid Id;
    public IntPtr Pointer;
    public int Size;
}
