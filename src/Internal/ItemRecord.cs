/*
 * Holds four ints followed by one item value.
 */
using System.Security;
internal struct ItemRecord
{
    public int First;
    public int Second;
    public int Third;
    public int Fourth;
    public aba Item;
}
