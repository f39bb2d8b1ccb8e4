/*
 * Pairs one handle with an int count in one struct.
 */
using System.Security;
internal struct HandleCount
{
    public akp Handle;
    public int Count;
}
