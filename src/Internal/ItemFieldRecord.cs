/*
 * Places an item between two leading ints and a trailing int.
 */
using System.Security;
internal struct ItemFieldRecord
{
    public int First;
    public int Second;
    public ajh Item;
    public int Third;
}
