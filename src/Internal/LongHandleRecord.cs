/*
 * Pairs one long value with a handle in one struct.
 */
using System.Security;
internal struct LongHandleRecord
{
    public long Value;
    public akp Handle;
}
