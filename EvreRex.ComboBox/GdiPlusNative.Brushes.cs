using System;
using System.Runtime.InteropServices;

/// <summary>
/// GDI+ flat-API declarations for the gradient, hatch and image-attribute wrappers
/// (LineGradientBrush, PathGradientBrush, NativeHatchBrush, ColorAttributes).
/// </summary>
internal static partial class GdiPlusNative
{
	// Line gradient brushes
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushI(ref IntPoint point1, ref IntPoint point2, int argb1, int argb2, WrapMode wrapMode, out LineGradientHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrush(ref NativePointF point1, ref NativePointF point2, int argb1, int argb2, WrapMode wrapMode, out LineGradientHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushFromRectI(ref IntRectangle rect, int argb1, int argb2, GradientMode mode, WrapMode wrapMode, out LineGradientHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushFromRect(ref NativeRectF rect, int argb1, int argb2, GradientMode mode, WrapMode wrapMode, out LineGradientHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushFromRectWithAngleI(ref IntRectangle rect, int argb1, int argb2, float angle, bool isAngleScalable, WrapMode wrapMode, out LineGradientHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushFromRectWithAngle(ref NativeRectF rect, int argb1, int argb2, float angle, bool isAngleScalable, WrapMode wrapMode, out LineGradientHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineBlend(LineGradientHandle brush, float[] factors, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineBlend(LineGradientHandle brush, float[] factors, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineBlendCount(LineGradientHandle brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineGammaCorrection(LineGradientHandle brush, out bool useGammaCorrection);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineGammaCorrection(LineGradientHandle brush, bool useGammaCorrection);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLinePresetBlendCount(LineGradientHandle brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLinePresetBlend(LineGradientHandle brush, int[] argb, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLinePresetBlend(LineGradientHandle brush, int[] argb, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineColors(LineGradientHandle brush, int[] argb);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineColors(LineGradientHandle brush, int argb1, int argb2);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineRectI(LineGradientHandle brush, out IntRectangle rect);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineRect(LineGradientHandle brush, out NativeRectF rect);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineWrapMode(LineGradientHandle brush, out WrapMode wrapMode);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineWrapMode(LineGradientHandle brush, WrapMode wrapMode);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineSigmaBlend(LineGradientHandle brush, float focus, float scale);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineLinearBlend(LineGradientHandle brush, float focus, float scale);

	// Path gradient brushes
	[DllImport(Lib)] internal static extern GdiStatus GdipCreatePathGradientFromPath(IntPtr path, out PathGradientHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreatePathGradientI(IntPoint[] points, int count, WrapMode wrapMode, out PathGradientHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreatePathGradient(NativePointF[] points, int count, WrapMode wrapMode, out PathGradientHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientBlend(PathGradientHandle brush, float[] factors, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientBlend(PathGradientHandle brush, float[] factors, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientBlendCount(PathGradientHandle brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientCenterColor(PathGradientHandle brush, out int argb);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientCenterColor(PathGradientHandle brush, int argb);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientCenterPointI(PathGradientHandle brush, out IntPoint point);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientCenterPoint(PathGradientHandle brush, out NativePointF point);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientCenterPointI(PathGradientHandle brush, ref IntPoint point);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientCenterPoint(PathGradientHandle brush, ref NativePointF point);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientGammaCorrection(PathGradientHandle brush, out bool useGammaCorrection);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientGammaCorrection(PathGradientHandle brush, bool useGammaCorrection);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientPath(PathGradientHandle brush, out IntPtr path);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientPath(PathGradientHandle brush, IntPtr path);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientPresetBlendCount(PathGradientHandle brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientPresetBlend(PathGradientHandle brush, int[] argb, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientPresetBlend(PathGradientHandle brush, int[] argb, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientPointCount(PathGradientHandle brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientRectI(PathGradientHandle brush, out IntRectangle rect);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientRect(PathGradientHandle brush, out NativeRectF rect);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientSurroundColorCount(PathGradientHandle brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientSurroundColorsWithCount(PathGradientHandle brush, int[] argb, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientSurroundColorsWithCount(PathGradientHandle brush, int[] argb, ref int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientWrapMode(PathGradientHandle brush, out WrapMode wrapMode);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientWrapMode(PathGradientHandle brush, WrapMode wrapMode);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientSigmaBlend(PathGradientHandle brush, float focus, float scale);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientLinearBlend(PathGradientHandle brush, float focus, float scale);

	// Hatch brushes and image attributes
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateHatchBrush(HatchStyles style, int foreArgb, int backArgb, out HandleHolder brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateImageAttributes(out BitmapHandle attributes);
	[DllImport(Lib)] internal static extern GdiStatus GdipCloneImageAttributes(BitmapHandle attributes, out BitmapHandle clone);
	[DllImport(Lib)] internal static extern GdiStatus GdipDisposeImageAttributes(BitmapHandle attributes);
	[DllImport(Lib)] internal static extern GdiStatus GdipResetImageAttributes(BitmapHandle attributes, ColorAdjustType type);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetImageAttributesToIdentity(BitmapHandle attributes, ColorAdjustType type);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetImageAttributesColorKeys(BitmapHandle attributes, ColorAdjustType type, bool enable, int lowArgb, int highArgb);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetImageAttributesGamma(BitmapHandle attributes, ColorAdjustType type, bool enable, float gamma);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetImageAttributesNoOp(BitmapHandle attributes, ColorAdjustType type, bool enable);
}

/// <summary>
/// Native path-gradient brush handle; converts to and from the generic brush handle.
/// </summary>
internal struct PathGradientHandle
{
	private IntPtr handle;

	public static explicit operator BrushHandle(PathGradientHandle value)
	{
		return new BrushHandle { Handle = value.handle };
	}

	public static explicit operator PathGradientHandle(BrushHandle value)
	{
		return new PathGradientHandle { handle = value.Handle };
	}
}

/// <summary>
/// A native path: PathHandle is its handle, NativePath the same path as a custom-cap argument.
/// </summary>
internal struct NativeRectF
{
	public float X;
	public float Y;
	public float Width;
	public float Height;
}

internal enum GradientMode { Horizontal = 0, Vertical = 1, ForwardDiagonal = 2, BackwardDiagonal = 3 }

internal enum ColorAdjustType { Default = 0, Bitmap = 1, Brush = 2, Pen = 3, Text = 4 }

internal enum HatchStyles { Horizontal = 0, Vertical = 1, ForwardDiagonal = 2, BackwardDiagonal = 3, Cross = 4, DiagonalCross = 5 }
