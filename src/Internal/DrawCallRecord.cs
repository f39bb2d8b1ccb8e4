/*
 * Holds two values, five handles, a count, a float start and end, an index and an extra value.
 */
using System;
using System.Security;
internal struct DrawCallRecord
{
    public sf Primary;
    public abz Secondary;
    public akp Handle;
    public int Count;
    public float Start;
    public float End;
    public akp FirstHandle;
    public akp SecondHandle;
    public akp ThirdHandle;
    public akp FourthHandle;
    public int Index;
    public hy Extra;
}
