/*
 * Pairs one int with a native pointer in one struct.
 */
using System;
using System.Security;
internal struct IntPointerRecord
{
    public int Value;
    public IntPtr Pointer;
}
