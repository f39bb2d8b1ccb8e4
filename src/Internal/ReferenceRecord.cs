using System.Security;
/// <summary>
/// A format with a reference.
/// </summary>
internal struct ReferenceRecord
{
    public anl Format;
    public zw Reference;
}
