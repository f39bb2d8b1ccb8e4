/*
 * Holds three ints, First, Second and Third, in order.
 */
using System.Security;
internal struct Int3Record
{
    public int First;
    public int Second;
    public int Third;
}
