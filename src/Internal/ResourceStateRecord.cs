using System.Security;
/// <summary>
/// Width, height, mip levels and array size with format, sampling, usage and flag values plus an
/// extra value.
/// </summary>
internal struct ResourceStateRecord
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
    public sc Extra;
}
