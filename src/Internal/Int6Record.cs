/*
 * Holds six ints, First through Sixth, in order.
 */
using System.Security;
internal struct Int6Record
{
    public int First;
    public int Second;
    public int Third;
    public int Fourth;
    public int Fifth;
    public int Sixth;
}
