/*
 * Extends the resource description layout with one extra trailing value. The fields up to
 * MiscFlags match DescriptionRecord in order.
 */
using System.Security;
internal struct ResourceStateRecord
{
    public int Width;
    public int Height;
    public int MipLevels;
    public int ArraySize;
    public DxgiFormat Format;
    public SampleDescription Sample;
    public ResourceUsage Usage;
    public BindFlags BindFlags;
    public CpuAccessFlags CpuAccessFlags;
    public ResourceMiscFlags MiscFlags;
    public sc Extra;
}
