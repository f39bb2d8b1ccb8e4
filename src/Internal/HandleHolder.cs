/*
 * Wraps a single handle field in its own struct type.
 */
using System.Security;
internal struct HandleHolder
{
    public akp Handle;
}
