/*
 * Holds an int kind, two native-sized pointers and one details value.
 */
using System;
using System.Security;
internal struct ContextInfo
{
    public int Kind;
    public nint FirstPointer;
    public nint SecondPointer;
    public ahi Details;
}
