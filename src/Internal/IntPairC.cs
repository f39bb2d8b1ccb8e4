/*
 * Holds two ints, First and Second, as one value.
 */
using System.Security;
internal struct IntPairC
{
    public int First;
    public int Second;
}
