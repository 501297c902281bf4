using System;
using System.Runtime.InteropServices;

// Declarations for GradientBrushHandle (a GDI+ linear-gradient brush wrapper that nothing in the
// toolbar creates): its base class, handle and value types, and the flat-API entry points.

/// <summary>
/// Base of the native brush wrappers: lastStatus keeps the status of the last native call,
/// nativeBrush the brush handle; SetNativeBrush stores the handle, SetStatus records a status and
/// hands it back.
/// </summary>
internal abstract class NativeBrushBase {
    internal NativeStatus lastStatus;
    internal NativeResultCode nativeBrush;

    internal void SetNativeBrush(NativeResultCode brush) {
        nativeBrush = brush;
    }

    internal NativeStatus SetStatus(NativeStatus status) {
        lastStatus = status;
        return status;
    }
}

/// <summary>
/// A native brush handle as NativeBrushBase keeps it; converts to and from NativeHandle, which
/// holds the same single pointer.
/// </summary>
internal struct NativeResultCode {
    private IntPtr handle;

    public static unsafe explicit operator NativeResultCode(NativeHandle value) {
        return *(NativeResultCode*)&value;
    }

    public static unsafe explicit operator NativeHandle(NativeResultCode value) {
        return *(NativeHandle*)&value;
    }
}

/// <summary>
/// GDI+ WrapMode values.
/// </summary>
internal enum NativeFlags {
    WrapModeTile = 0,
    WrapModeTileFlipX = 1,
    WrapModeTileFlipY = 2,
    WrapModeTileFlipXY = 3,
    WrapModeClamp = 4,
}

/// <summary>
/// GDI+ LinearGradientMode values.
/// </summary>
internal enum NativeGradientOptions {
    Horizontal = 0,
    Vertical = 1,
    ForwardDiagonal = 2,
    BackwardDiagonal = 3,
}

[StructLayout(LayoutKind.Sequential)]
internal struct NativeRect {
    public int X;
    public int Y;
    public int Width;
    public int Height;
}

[StructLayout(LayoutKind.Sequential)]
internal struct NativeRectF {
    public float X;
    public float Y;
    public float Width;
    public float Height;
}

internal static class NativeMethods {
    private const string Lib = "gdiplus";

    [DllImport(Lib, EntryPoint = "GdipCreateLineBrushI")] internal static extern NativeStatus GdipCreateLineBrushI(ref NativePoint point1, ref NativePoint point2, int argb1, int argb2, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipCreateLineBrush")] internal static extern NativeStatus GdipCreateLineBrush(ref NativePointF point1, ref NativePointF point2, int argb1, int argb2, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipCreateLineBrushFromRectI")] internal static extern NativeStatus GdipCreateLineBrushFromRectI(ref NativeRect rect, int argb1, int argb2, NativeGradientOptions mode, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipCreateLineBrushFromRect")] internal static extern NativeStatus GdipCreateLineBrushFromRect(ref NativeRectF rect, int argb1, int argb2, NativeGradientOptions mode, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipCreateLineBrushFromRectWithAngleI")] internal static extern NativeStatus GdipCreateLineBrushFromRectWithAngleI(ref NativeRect rect, int argb1, int argb2, float angle, bool isAngleScalable, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipCreateLineBrushFromRectWithAngle")] internal static extern NativeStatus GdipCreateLineBrushFromRectWithAngle(ref NativeRectF rect, int argb1, int argb2, float angle, bool isAngleScalable, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipGetLineBlend")] internal static extern NativeStatus GdipGetLineBlend(NativeHandle brush, float[] factors, float[] positions, int count);
    [DllImport(Lib, EntryPoint = "GdipGetLineBlendCount")] internal static extern NativeStatus GdipGetLineBlendCount(NativeHandle brush, out int count);
    [DllImport(Lib, EntryPoint = "GdipGetLineGammaCorrection")] internal static extern NativeStatus GdipGetLineGammaCorrection(NativeHandle brush, out bool useGammaCorrection);
    [DllImport(Lib, EntryPoint = "GdipGetLinePresetBlendCount")] internal static extern NativeStatus GdipGetLinePresetBlendCount(NativeHandle brush, out int count);
    [DllImport(Lib, EntryPoint = "GdipGetLinePresetBlend")] internal static extern NativeStatus GdipGetLinePresetBlend(NativeHandle brush, int[] argb, float[] positions, int count);
    [DllImport(Lib, EntryPoint = "GdipGetLineColors")] internal static extern NativeStatus GdipGetLineColors(NativeHandle brush, int[] argb);
    [DllImport(Lib, EntryPoint = "GdipGetLineRectI")] internal static extern NativeStatus GdipGetLineRectI(NativeHandle brush, out NativeRect rect);
    [DllImport(Lib, EntryPoint = "GdipGetLineRect")] internal static extern NativeStatus GdipGetLineRect(NativeHandle brush, out NativeRectF rect);
    [DllImport(Lib, EntryPoint = "GdipGetLineWrapMode")] internal static extern NativeStatus GdipGetLineWrapMode(NativeHandle brush, out NativeFlags wrapMode);
    [DllImport(Lib, EntryPoint = "GdipSetLineBlend")] internal static extern NativeStatus GdipSetLineBlend(NativeHandle brush, float[] factors, float[] positions, int count);
    [DllImport(Lib, EntryPoint = "GdipSetLineSigmaBlend")] internal static extern NativeStatus GdipSetLineSigmaBlend(NativeHandle brush, float focus, float scale);
    [DllImport(Lib, EntryPoint = "GdipSetLineLinearBlend")] internal static extern NativeStatus GdipSetLineLinearBlend(NativeHandle brush, float focus, float scale);
    [DllImport(Lib, EntryPoint = "GdipSetLineGammaCorrection")] internal static extern NativeStatus GdipSetLineGammaCorrection(NativeHandle brush, bool useGammaCorrection);
    [DllImport(Lib, EntryPoint = "GdipSetLinePresetBlend")] internal static extern NativeStatus GdipSetLinePresetBlend(NativeHandle brush, int[] argb, float[] positions, int count);
    [DllImport(Lib, EntryPoint = "GdipSetLineColors")] internal static extern NativeStatus GdipSetLineColors(NativeHandle brush, int argb1, int argb2);
    [DllImport(Lib, EntryPoint = "GdipSetLineWrapMode")] internal static extern NativeStatus GdipSetLineWrapMode(NativeHandle brush, NativeFlags wrapMode);
}
