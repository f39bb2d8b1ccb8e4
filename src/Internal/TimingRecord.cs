/*
 * Holds three ints followed by two longs in one public struct.
 */
using System.Security;
public struct TimingRecord
{
    public int First;
    public int Second;
    public int Third;
    public long Fourth;
    public long Fifth;
}
