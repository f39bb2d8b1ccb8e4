/*
 * Bundles four values of different types, an extra value and three ints.
 */
using System.Security;
internal struct ResourceRecord
{
    public ajh Primary;
    public yo Secondary;
    public yf Tertiary;
    public wo Quaternary;
    public ajq Extra;
    public int First;
    public int Second;
    public int Third;
}
