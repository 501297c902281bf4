using System;
using System.Runtime.InteropServices;

// Value types of the GDI+ flat API used by GdiPlusNative, DeviceGraphics, NativePen and the brushes.

[StructLayout(LayoutKind.Sequential)]
internal sealed class GdiplusStartupInput
{
	public int GdiplusVersion = 1;
	public IntPtr DebugEventCallback;
	public bool SuppressBackgroundThread;
	public bool SuppressExternalCodecs;
}

internal struct NativePointF
{
	public float X;
	public float Y;

	public NativePointF(float x, float y)
	{
		X = x;
		Y = y;
	}
}

/// <summary>
/// Smoothing mode handed to GdipSetSmoothingMode; each name stands for a GDI+ SmoothingMode value.
/// </summary>
internal enum DrawMode
{
	None = 3,
	AntiAlias = 4,
	TopToBottom = 2,
	TopDiagonal = 4,
	LeftTopDirect = 2,
	AntialiasClearType = 4
}

/// <summary>
/// Orientation of a colour-stop fill: both run from the first stop at the top to the last at the bottom.
/// </summary>
internal enum FrameStyle
{
	Vertical = 0,
	Raw = 1
}

/// <summary>
/// Which corners of a frame are rounded: Raised the left ones, Sunken the right ones, Beveled the
/// top ones, Rounded all four.
/// </summary>
internal enum FrameKind
{
	Raised = 0,
	Sunken = 1,
	Beveled = 2,
	Rounded = 3,
	Etched = 4
}

internal enum MyPenAlignment { Center = 0, Inset = 1 }

internal enum PenMode { Center = 0, Inset = 1 }

internal enum CapType { Flat = 0, Square = 1, Round = 2, Triangle = 3, NoAnchor = 0x10, SquareAnchor = 0x11, RoundAnchor = 0x12, DiamondAnchor = 0x13, ArrowAnchor = 0x14, Custom = 0xff }

internal enum LineCapStyle { Flat = 0, Square = 1, Round = 2, Triangle = 3 }

internal enum MyDashStyle { Solid = 0, Dash = 1, Dot = 2, DashDot = 3, DashDotDot = 4, Custom = 5 }

internal enum MyDashCap { Flat = 0, Round = 2, Triangle = 3 }

internal enum MyLineJoin { Miter = 0, Bevel = 1, Round = 2, MiterClipped = 3 }

internal enum BrushType { SolidColor = 0, HatchFill = 1, TextureFill = 2, PathGradient = 3, LinearGradient = 4 }

/// <summary>
/// Native solid-fill brush handle; converts to and from the generic brush handle.
/// </summary>
internal struct SolidFillHandle
{
	private IntPtr handle;

	public static explicit operator BrushHandle(SolidFillHandle value)
	{
		return new BrushHandle { Handle = value.handle };
	}

	public static explicit operator SolidFillHandle(BrushHandle value)
	{
		return new SolidFillHandle { handle = value.Handle };
	}
}

/// <summary>
/// Native custom line cap handle.
/// </summary>
internal struct CapHandleRef
{
	private IntPtr handle;
}

internal sealed class CapBase
{
	internal IntPtr PathHandle;

	internal NullableHandle NativePath;
}

internal enum WrapMode { Tile = 0, TileFlipX = 1, TileFlipY = 2, TileFlipXY = 3, Clamp = 4 }
