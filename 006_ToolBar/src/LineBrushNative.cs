using System;
using System.Runtime.InteropServices;

// Declarations for GradientBrushHandle (a GDI+ linear-gradient brush wrapper that nothing in the
// toolbar creates): its base class, handle and value types, and the flat-API entry points under
// the names the file calls them by.

/// <summary>
/// Base of the native brush wrappers: vw keeps the status of the last native call, vx the brush
/// handle; wb stores the handle, wc records a status and hands it back.
/// </summary>
internal abstract class NativeBrushBase {
    internal NativeStatus vw;
    internal NativeResultCode vx;

    internal void wb(NativeResultCode brush) {
        vx = brush;
    }

    internal NativeStatus wc(NativeStatus status) {
        vw = status;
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

    [DllImport(Lib, EntryPoint = "GdipCreateLineBrushI")] internal static extern NativeStatus abx(ref NativePoint point1, ref NativePoint point2, int argb1, int argb2, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipCreateLineBrush")] internal static extern NativeStatus abs(ref NativePointF point1, ref NativePointF point2, int argb1, int argb2, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipCreateLineBrushFromRectI")] internal static extern NativeStatus abu(ref NativeRect rect, int argb1, int argb2, NativeGradientOptions mode, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipCreateLineBrushFromRect")] internal static extern NativeStatus abt(ref NativeRectF rect, int argb1, int argb2, NativeGradientOptions mode, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipCreateLineBrushFromRectWithAngleI")] internal static extern NativeStatus abw(ref NativeRect rect, int argb1, int argb2, float angle, bool isAngleScalable, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipCreateLineBrushFromRectWithAngle")] internal static extern NativeStatus abv(ref NativeRectF rect, int argb1, int argb2, float angle, bool isAngleScalable, NativeFlags wrapMode, out NativeHandle brush);
    [DllImport(Lib, EntryPoint = "GdipGetLineBlend")] internal static extern NativeStatus afs(NativeHandle brush, float[] factors, float[] positions, int count);
    [DllImport(Lib, EntryPoint = "GdipGetLineBlendCount")] internal static extern NativeStatus aft(NativeHandle brush, out int count);
    [DllImport(Lib, EntryPoint = "GdipGetLineGammaCorrection")] internal static extern NativeStatus afv(NativeHandle brush, out bool useGammaCorrection);
    [DllImport(Lib, EntryPoint = "GdipGetLinePresetBlendCount")] internal static extern NativeStatus afx(NativeHandle brush, out int count);
    [DllImport(Lib, EntryPoint = "GdipGetLinePresetBlend")] internal static extern NativeStatus afw(NativeHandle brush, int[] argb, float[] positions, int count);
    [DllImport(Lib, EntryPoint = "GdipGetLineColors")] internal static extern NativeStatus afu(NativeHandle brush, int[] argb);
    [DllImport(Lib, EntryPoint = "GdipGetLineRectI")] internal static extern NativeStatus afz(NativeHandle brush, out NativeRect rect);
    [DllImport(Lib, EntryPoint = "GdipGetLineRect")] internal static extern NativeStatus afy(NativeHandle brush, out NativeRectF rect);
    [DllImport(Lib, EntryPoint = "GdipGetLineWrapMode")] internal static extern NativeStatus aga(NativeHandle brush, out NativeFlags wrapMode);
    [DllImport(Lib, EntryPoint = "GdipSetLineBlend")] internal static extern NativeStatus aiz(NativeHandle brush, float[] factors, float[] positions, int count);
    [DllImport(Lib, EntryPoint = "GdipSetLineSigmaBlend")] internal static extern NativeStatus aje(NativeHandle brush, float focus, float scale);
    [DllImport(Lib, EntryPoint = "GdipSetLineLinearBlend")] internal static extern NativeStatus ajc(NativeHandle brush, float focus, float scale);
    [DllImport(Lib, EntryPoint = "GdipSetLineGammaCorrection")] internal static extern NativeStatus ajb(NativeHandle brush, bool useGammaCorrection);
    [DllImport(Lib, EntryPoint = "GdipSetLinePresetBlend")] internal static extern NativeStatus ajd(NativeHandle brush, int[] argb, float[] positions, int count);
    [DllImport(Lib, EntryPoint = "GdipSetLineColors")] internal static extern NativeStatus aja(NativeHandle brush, int argb1, int argb2);
    [DllImport(Lib, EntryPoint = "GdipSetLineWrapMode")] internal static extern NativeStatus ajf(NativeHandle brush, NativeFlags wrapMode);
}
