/*
 * Holds two ints, a format and one detail value.
 */
using System.Security;
internal struct OwnedRecord
{
    public int First;
    public int Second;
    public DxgiFormat Format;
    public tg Detail;
}
