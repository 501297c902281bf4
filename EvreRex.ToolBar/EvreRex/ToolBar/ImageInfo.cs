/*
 * Lets managed code call native imaging objects through COM. Two sequential structs carry image
 * and locked-pixel data. Two IUnknown-based interfaces expose image drawing and bitmap locking,
 * and they report results as uint status values instead of exceptions.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using FB = System.Reflection.BindingFlags;

/// <summary>
/// Sequential layout makes the field order the native layout, so adding, removing or reordering
/// fields shifts every later offset.
/// </summary>
[StructLayout (LayoutKind.Sequential)]
internal struct ImageInfo
{
  public uint Flags;
  public uint Codec;
  public uint ColorDepth;
  public uint Layout;
  public PixelFormat PixelFormat;
  public uint Width;
  public uint Height;
  public uint ResolutionX;
  public uint ResolutionY;
  public double DpiX;
  public double DpiY;
  public uint Size;
}

[StructLayout (LayoutKind.Sequential)]
internal struct BitmapData
{
  public uint Width;
  public uint Height;
  public int Stride;
  public PixelFormat PixelFormat;
  public IntPtr Scan0;
  public IntPtr Reserved;
};

namespace EvreRex.ToolBar
{
  /// <summary>
  /// Slots follow the three IUnknown methods in declaration order, so reordering or inserting
  /// methods makes calls land on the wrong native entry.
  /// </summary>
  [ComImport, System.Runtime.InteropServices.ComVisible(true), Guid("327ABDA9-072B-11D3-9D7B-0000F81EF32E"), 
   InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
  internal interface IImage
  {
    uint GetPhysicalDimension(out Size size);

    uint GetImageInfo(out ImageInfo info);

    uint SetImageFlags(uint flags);

    uint Draw(IntPtr hdc, ref Rectangle dstRect, IntPtr NULL);

    uint PushIntoSink();

    uint GetThumbnail(uint thumbWidth, uint thumbHeight, out IImage thumbImage);
  }

  [ComImport, System.Runtime.InteropServices.ComVisible(true), Guid("327ABDAA-072B-11D3-9D7B-0000F81EF32E"), 
   InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
  internal interface IBitmapImage
  {
    uint GetSize(out Size size);

    uint GetPixelFormatID(out PixelFormat pixelFormat);

    /// <summary>
    /// The BitmapData filled here is the one to hand back to UnlockBits; Scan0 addresses the first
    /// row and Stride is the byte step between rows.
    /// </summary>
    uint LockBits(ref Rectangle rect, uint flags, PixelFormat pixelFormat, out BitmapData lockedBitmapData);

    uint UnlockBits(ref BitmapData lockedBitmapData);

    uint GetPalette();

    uint SetPalette();
  } // interface IBitmapImage
} // EvreRex.ToolBar
