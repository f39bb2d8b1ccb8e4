/*
 * Two shorts fill bytes 12 to 15 between the ints, so Value4 starts at offset 16.
 */
using System.Security;
internal struct SamplerRecord
{
    public int Value1;
    public int Value2;
    public int Value3;
    public short FirstShort;
    public short SecondShort;
    public int Value4;
    public int Value5;
    public int Value6;
    public int Value7;
    public int Value8;
    public int Value9;
}
