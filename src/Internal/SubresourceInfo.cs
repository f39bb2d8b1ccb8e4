/*
 * Describes a subresource by width, height, depth, mip levels, format, usage and three flag sets.
 */
using System.Security;
public struct SubresourceInfo
{
    public int Width;
    public int Height;
    public int Depth;
    public int MipLevels;
    public DxgiFormat Format;
    public ResourceUsage Usage;
    public BindFlags BindFlags;
    public CpuAccessFlags CpuAccessFlags;
    public ResourceMiscFlags MiscFlags;
}
