/*
 * Holds two single-byte flags followed by two ints.
 */
using System.Security;
internal struct ByteFlagsRecord
{
    public byte FirstFlag;
    public byte SecondFlag;
    public int First;
    public int Second;
}
