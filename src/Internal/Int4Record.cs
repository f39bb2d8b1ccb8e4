/*
 * Holds four ints in order with no added behavior.
 */
using System.Security;
internal struct Int4Record
{
    public int First;
    public int Second;
    public int Third;
    public int Fourth;
}
