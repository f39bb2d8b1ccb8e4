/*
 * Wraps a single handle field in a public struct type.
 */
using System.Security;
public struct HandleRecord
{
    public akp Handle;
}
