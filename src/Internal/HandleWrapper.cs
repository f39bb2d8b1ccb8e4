/*
 * Wraps a single handle field in an internal struct type.
 */
using System.Security;
internal struct HandleWrapper
{
    public akp Handle;
}
