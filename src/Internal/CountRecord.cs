/*
 * Places an item between two ints in one plain struct.
 */
using System.Security;
internal struct CountRecord
{
    public int First;
    public ajh Item;
    public int Second;
}
