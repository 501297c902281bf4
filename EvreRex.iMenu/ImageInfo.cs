/*
 * Sequential layouts for native imaging data: ImageInfo, filled by IImage.GetImageInfo, begins
 * with four uint fields occupying 16 bytes, followed by pixel format, size, tile size, resolutions
 * and flags. BlendFunction is four bytes ordered blue, green, red, alpha.
 */
using System;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;

[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
internal struct ImageInfo
{
    public uint RawDataFormatPart1;
    public uint RawDataFormatPart2;
    public uint RawDataFormatPart3;
    public uint RawDataFormatPart4;
    public PixelFormat PixelFormat;
    public uint Width;
    public uint Height;
    public uint TileWidth;
    public uint TileHeight;
    public double HorizontalResolution;
    public double VerticalResolution;
    public uint Flags;
}

[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
internal struct BlendFunction
{
    public byte Blue;
    public byte Green;
    public byte Red;
    public byte Alpha;
}
