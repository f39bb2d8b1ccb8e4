/*
 * Pairs one float with a native pointer in one struct.
 */
using System;
using System.Security;
internal struct FloatPointerRecord
{
    public float Value;
    public IntPtr Pointer;
}
