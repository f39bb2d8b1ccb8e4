/*
 * Pairs a native pointer with one entry value.
 */
using System;
using System.Security;
internal struct PointerEntry
{
    public IntPtr Pointer;
    public aez Entry;
}
