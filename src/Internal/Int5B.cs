/*
 * Holds five ints, First through Fifth, in order.
 */
using System.Security;
internal struct Int5B
{
    public int First;
    public int Second;
    public int Third;
    public int Fourth;
    public int Fifth;
}
