/*
 * Pairs a format with one reference value.
 */
using System.Security;
internal struct ReferenceRecord
{
    public DxgiFormat Format;
    public zw Reference;
}
