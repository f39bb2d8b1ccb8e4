/*
 * Holds eleven longs in order, 88 bytes of data in all.
 */
using System.Security;
internal struct LongRecord11
{
    public long Value1;
    public long Value2;
    public long Value3;
    public long Value4;
    public long Value5;
    public long Value6;
    public long Value7;
    public long Value8;
    public long Value9;
    public long Value10;
    public long Value11;
}
