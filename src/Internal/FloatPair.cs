/*
 * Holds two floats, First and Second, as one plain value.
 */
using System.Security;
internal struct FloatPair
{
    public float First;
    public float Second;
}
