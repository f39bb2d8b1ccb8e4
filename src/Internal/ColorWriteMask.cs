/*
 * Gives each channel its own bit, so All (0xF) equals Red | Green | Blue | Alpha, that is 1 + 2 +
 * 4 + 8 = 15, stored in one byte.
 */
using System;
[Flags]
public enum ColorWriteMask : byte
{
    Red = 1,
    Green = 2,
    Blue = 4,
    Alpha = 8,
    All = 0xF
}
