/*
 * Bundles four values of different types with an int count.
 */
using System.Security;
internal struct DeviceContextState
{
    public ajh Primary;
    public yo Secondary;
    public yf Tertiary;
    public wo Quaternary;
    public int Count;
}
