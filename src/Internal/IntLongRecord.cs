/*
 * Holds three ints followed by one long value.
 */
using System.Security;
internal struct IntLongRecord
{
    public int First;
    public int Second;
    public int Third;
    public long Value;
}
