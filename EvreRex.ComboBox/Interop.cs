/*
 * Declares internal delegates and interfaces for image, item, frame-rendering and gesture
 * callbacks, plus structs whose field order mirrors native layouts, since sequential layout places
 * fields in declaration order. ImageInfo and BitmapData2 receive the results of the imaging
 * interfaces' GetImageInfo and LockBits.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Drawing.Imaging;

#region Delegates

internal delegate void ImageChangedEventHandler (object sender, RowEventArgs args);

internal delegate void ItemChangedEventHandler (object sender, EvreRex.ComboBox.ItemChangedEventArgs args);

#endregion

#region ImageInfo

internal struct ImageInfo
{
	public uint Flags;
	public uint Width;
	public uint Height;
	public uint TileWidth;
	public PixelFormat PixelFormat;
	public uint TileHeight;
	public uint ColorSpace;
	public uint ChannelCount;
	public uint BitDepth;
	public double HorizontalResolution;
	public double VerticalResolution;
	public uint DataSize;
}

#endregion

#region IntPoint2

internal struct IntPoint2
{
	public int X;
	public int Y;
}

#endregion

#region Handles

internal struct ImageHandle
{
	private IntPtr _handle;
}

internal struct BitmapHandle
{
	private IntPtr _handle;
}

internal struct ContextHandle
{
	private IntPtr _handle;
}

internal struct HandlePair
{
	private IntPtr _first;
	private IntPtr _second;
}

#endregion

#region BitmapData2

/// <summary>
/// A structure returned from IBitmapImage::LockBits.
/// </summary>
internal struct BitmapData2
{
	public uint Width;
	public uint Height;
	/// <summary>
	/// Stride is the byte distance between rows and may exceed Width times bytes per pixel, or be
	/// negative for bottom-up data; row y starts at Scan0 plus y times Stride.
	/// </summary>
	public int Stride;
	public PixelFormat PixelFormat;
	public IntPtr Scan0;
	public IntPtr Reserved;
}

#endregion

#region FlickPhase

internal enum FlickPhase
{
	FingerLift = 0,
	FingerFlick = 1,
	FlickFinished = 2
}

#endregion

#region IFrameRenderer

internal interface IFrameRenderer
{
	void RenderFrame (out RowItemBase2 frame, int index, RowItemBase item, bool selected);
}

#endregion

#region DeviceInfo

/// <summary>
/// Unicode charset with LPWStr marshals Label as a pointer to a UTF-16 string, so field order and
/// sizes must stay as declared.
/// </summary>
[StructLayout (LayoutKind.Sequential, CharSet = CharSet.Unicode)]
internal struct DeviceInfo
{
	[MarshalAs (UnmanagedType.LPWStr)]
	public string Label;
	public int Kind;
	public long Timestamp;
	public IntPoint2 Origin;
	public IntPoint2 Extent;
	public IntPoint2 Offset;
	public int Flags;
	public int Status;
	public Guid Identifier;
	public int Priority;
	public int Count;
}

#endregion

#region ArgbColor

/// <summary>
/// Bytes run Blue, Green, Red, Alpha, so on a little-endian machine the four read as one uint give
/// 0xAARRGGBB; opaque red reads as 0xFFFF0000.
/// </summary>
internal struct ArgbColor
{
	public byte Blue;
	public byte Green;
	public byte Red;
	public byte Alpha;
}

#endregion

#region IGestureHandler

internal interface IGestureHandler
{
	void SetOffsetX (int offset);
	void SetOffsetY (int offset);
	void HandleFlick (FlickPhase phase);
	void Reset ();
	SizeF GetContentSize ();
}

#endregion
