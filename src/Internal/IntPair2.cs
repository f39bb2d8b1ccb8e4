/*
 * Holds two ints, First and Second, as one value.
 */
using System.Security;
internal struct IntPair2
{
    public int First;
    public int Second;
}
