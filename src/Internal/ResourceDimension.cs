/*
 * Members take implicit values from 0 to 4, so a default value is Unknown.
 */
using System;
public enum ResourceDimension
{
    Unknown,
    Buffer,
    Texture1D,
    Texture2D,
    Texture3D
}
