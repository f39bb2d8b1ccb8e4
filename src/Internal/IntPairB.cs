/*
 * Holds two ints, First and Second, as one value.
 */
using System.Security;
internal struct IntPairB
{
    public int First;
    public int Second;
}
