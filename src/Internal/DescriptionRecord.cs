/// <summary>
/// Describes a resource by width, height, mip levels, array size, format, sampling, usage, bind,
/// CPU-access and misc flags.
/// </summary>
public struct DescriptionRecord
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
}
