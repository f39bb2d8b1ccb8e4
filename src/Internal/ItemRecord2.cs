/*
 * Bundles four values of different types with three ints.
 */
using System.Security;
internal struct ItemRecord2
{
    public ajh Primary;
    public yo Secondary;
    public yf Tertiary;
    public wo Quaternary;
    public int First;
    public int Second;
    public int Third;
}
