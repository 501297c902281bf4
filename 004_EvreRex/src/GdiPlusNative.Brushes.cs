using System;
using System.Runtime.InteropServices;

/// <summary>
/// GDI+ flat-API declarations for the gradient, hatch and image-attribute wrappers
/// (LineGradientBrush, PathGradientBrush, NativeHatchBrush, ColorAttributes).
/// </summary>
internal static partial class GdiPlusNative
{
	// Line gradient brushes
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushI(ref IntPoint point1, ref IntPoint point2, int argb1, int argb2, WrapMode wrapMode, out NativeHandle3 brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrush(ref NativePointF point1, ref NativePointF point2, int argb1, int argb2, WrapMode wrapMode, out NativeHandle3 brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushFromRectI(ref IntRectangle rect, int argb1, int argb2, GradientMode mode, WrapMode wrapMode, out NativeHandle3 brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushFromRect(ref NativeRectF rect, int argb1, int argb2, GradientMode mode, WrapMode wrapMode, out NativeHandle3 brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushFromRectWithAngleI(ref IntRectangle rect, int argb1, int argb2, float angle, bool isAngleScalable, WrapMode wrapMode, out NativeHandle3 brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushFromRectWithAngle(ref NativeRectF rect, int argb1, int argb2, float angle, bool isAngleScalable, WrapMode wrapMode, out NativeHandle3 brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineBlend(NativeHandle3 brush, float[] factors, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineBlend(NativeHandle3 brush, float[] factors, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineBlendCount(NativeHandle3 brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineGammaCorrection(NativeHandle3 brush, out bool useGammaCorrection);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineGammaCorrection(NativeHandle3 brush, bool useGammaCorrection);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLinePresetBlendCount(NativeHandle3 brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLinePresetBlend(NativeHandle3 brush, int[] argb, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLinePresetBlend(NativeHandle3 brush, int[] argb, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineColors(NativeHandle3 brush, int[] argb);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineColors(NativeHandle3 brush, int argb1, int argb2);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineRectI(NativeHandle3 brush, out IntRectangle rect);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineRect(NativeHandle3 brush, out NativeRectF rect);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetLineWrapMode(NativeHandle3 brush, out WrapMode wrapMode);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineWrapMode(NativeHandle3 brush, WrapMode wrapMode);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineSigmaBlend(NativeHandle3 brush, float focus, float scale);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLineLinearBlend(NativeHandle3 brush, float focus, float scale);

	// Path gradient brushes
	[DllImport(Lib)] internal static extern GdiStatus GdipCreatePathGradientFromPath(IntPtr path, out df brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreatePathGradientI(IntPoint[] points, int count, WrapMode wrapMode, out df brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreatePathGradient(NativePointF[] points, int count, WrapMode wrapMode, out df brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientBlend(df brush, float[] factors, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientBlend(df brush, float[] factors, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientBlendCount(df brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientCenterColor(df brush, out int argb);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientCenterColor(df brush, int argb);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientCenterPointI(df brush, out IntPoint point);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientCenterPoint(df brush, out NativePointF point);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientCenterPointI(df brush, ref IntPoint point);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientCenterPoint(df brush, ref NativePointF point);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientGammaCorrection(df brush, out bool useGammaCorrection);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientGammaCorrection(df brush, bool useGammaCorrection);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientPath(df brush, out IntPtr path);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientPath(df brush, IntPtr path);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientPresetBlendCount(df brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientPresetBlend(df brush, int[] argb, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientPresetBlend(df brush, int[] argb, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientPointCount(df brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientRectI(df brush, out IntRectangle rect);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientRect(df brush, out NativeRectF rect);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientSurroundColorCount(df brush, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientSurroundColorsWithCount(df brush, int[] argb, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientSurroundColorsWithCount(df brush, int[] argb, ref int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPathGradientWrapMode(df brush, out WrapMode wrapMode);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientWrapMode(df brush, WrapMode wrapMode);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientSigmaBlend(df brush, float focus, float scale);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPathGradientLinearBlend(df brush, float focus, float scale);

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
internal struct df
{
	private IntPtr handle;

	public static explicit operator NativeHandle2(df value)
	{
		return new NativeHandle2 { Handle = value.handle };
	}

	public static explicit operator df(NativeHandle2 value)
	{
		return new df { handle = value.Handle };
	}
}

/// <summary>
/// A native path: ik is its handle, NativePath the same path as a custom-cap argument.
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
