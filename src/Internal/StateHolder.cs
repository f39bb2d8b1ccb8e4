/*
 * Pairs one item with a handle in one struct.
 */
using System.Security;
internal struct StateHolder
{
    public aba Item;
    public akp Handle;
}
