/*
 * Pairs a GuidPointerRecord entry with an int count.
 */
using System.Security;
internal struct StreamRecord
{
    public GuidPointerRecord Entry;
    public int Count;
}
