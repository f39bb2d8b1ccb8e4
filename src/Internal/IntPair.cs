/*
 * A mutable two-int value type whose equality, operators and hash all compare both fields.
 */
using System;

public struct IntPair : IEquatable<IntPair>
{
    public int First;
    public int Second;
    /// <summary>
    /// Never assigned, so this holds the default pair (0, 0).
    /// </summary>
    public static readonly IntPair Empty;

    public IntPair(int a, int b)
    {
        First = a;
        Second = b;
    }

    public bool Equals(IntPair a)
    {
        return First == a.First && Second == a.Second;
    }

    public override bool Equals(object a)
    {
        if (a == null)
        {
            return false;
        }
        // Any other boxed type fails the is test before the cast.
        return a is IntPair && Equals((IntPair)a);
    }

    public override int GetHashCode()
    {
        // Multiplication binds before XOR: (1, 2) gives 397 ^ 2 = 399.
        return First * 397 ^ Second;
    }

    public static bool operator ==(IntPair a, IntPair b)
    {
        return a.Equals(b);
    }

    public static bool operator !=(IntPair a, IntPair b)
    {
        return !a.Equals(b);
    }

    public override string ToString()
    {
        return string.Format(ResourceStrings.auy(15099353), new object[] { First, Second });
    }
}
