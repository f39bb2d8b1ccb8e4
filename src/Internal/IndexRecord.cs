/*
 * Four shorts fill bytes 4 to 11, so Second falls at offset 12 and Third at offset 16.
 */
using System.Security;
internal struct IndexRecord
{
    public int First;
    public short FirstShort;
    public short SecondShort;
    public short ThirdShort;
    public short FourthShort;
    public int Second;
    public int Third;
}
