/*
 * Pairs a data value with an int count in one struct.
 */
using System.Security;
public struct DataRecord
{
    public da Data;
    public int Count;
}
