/// <summary>
/// Width, height, mip levels, array size, format, sampling, usage and flag values.
/// </summary>
public struct DescriptionRecord
{
    public int Width;
    public int Height;
    public int MipLevels;
    public int ArraySize;
    public anl Format;
    public li Sample;
    public nf Usage;
    public amg BindFlags;
    public he CpuAccessFlags;
    public adg MiscFlags;
}
