/*
 * Two shorts sit between the ints, so Last starts at offset 8.
 */
using System.Security;
internal struct ShortPairRecord
{
    public int First;
    public short FirstShort;
    public short SecondShort;
    public int Last;
}
