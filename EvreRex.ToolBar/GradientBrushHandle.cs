/*
 * Creates a GDI+ linear-gradient brush through the flat GdipCreateLineBrush functions, then reads
 * and changes its blend, colours, rectangle, gamma and wrap mode through the matching GdipGetLine
 * and GdipSetLine calls. Each constructor stores its creation status in lastStatus and passes the
 * result to SetNativeBrush. Every accessor after that casts the stored nativeBrush back to a
 * NativeHandle and routes the call's status through SetStatus, returning it where the method
 * returns NativeStatus. Getters that fill arrays take their size from the caller's arrays, so the
 * matching count method has to be called first to allocate them.
 */
using System.Drawing;

/// <summary>
/// Wraps a native linear-gradient brush; every constructor creates it with tile wrap mode and
/// stores the native handle with SetNativeBrush.
/// </summary>
internal sealed class GradientBrushHandle : NativeBrushBase {
    /// <summary>
    /// Creates no native brush, so nativeBrush keeps whatever value NativeBrushBase starts it with.
    /// </summary>
    public GradientBrushHandle() {
    }
    /// <summary>
    /// The gradient runs from startPoint to endPoint in integer coordinates. ToArgb packs alpha
    /// with the colour channels, so a semi-transparent colour stays semi-transparent in the brush.
    /// The status goes straight into lastStatus rather than through SetStatus.
    /// </summary>
    private GradientBrushHandle(NativePoint startPoint, NativePoint endPoint, Color startColor, Color endColor) {
        NativeHandle result;
        lastStatus = NativeMethods.GdipCreateLineBrushI(ref startPoint, ref endPoint, startColor.ToArgb(), endColor.ToArgb(), NativeFlags.WrapModeTile, out result);
        SetNativeBrush((NativeResultCode)result);
    }
    /// <summary>
    /// Float form of the two-point constructor, so the ends can sit between pixels, for example
    /// (0.5, 0) to (10.5, 0).
    /// </summary>
    public GradientBrushHandle(NativePointF startPoint, NativePointF endPoint, Color startColor, Color endColor) {
        NativeHandle result;
        lastStatus = NativeMethods.GdipCreateLineBrush(ref startPoint, ref endPoint, startColor.ToArgb(), endColor.ToArgb(), NativeFlags.WrapModeTile, out result);
        SetNativeBrush((NativeResultCode)result);
    }
    /// <summary>
    /// The rectangle sets the gradient's extent, and mode is passed where GDI+ takes the gradient's
    /// direction across that rectangle.
    /// </summary>
    private GradientBrushHandle(NativeRect bounds, Color startColor, Color endColor, NativeGradientOptions mode) {
        NativeHandle result;
        lastStatus = NativeMethods.GdipCreateLineBrushFromRectI(ref bounds, startColor.ToArgb(), endColor.ToArgb(), mode, NativeFlags.WrapModeTile, out result);
        SetNativeBrush((NativeResultCode)result);
    }
    public GradientBrushHandle(NativeRectF bounds, Color startColor, Color endColor, NativeGradientOptions mode) {
        NativeHandle result;
        lastStatus = NativeMethods.GdipCreateLineBrushFromRect(ref bounds, startColor.ToArgb(), endColor.ToArgb(), mode, NativeFlags.WrapModeTile, out result);
        SetNativeBrush((NativeResultCode)result);
    }
    /// <summary>
    /// GDI+ measures angle in degrees clockwise from the x-axis. isAngleScalable lets GDI+ adjust
    /// the angle to the rectangle's proportions.
    /// </summary>
    private GradientBrushHandle(NativeRect bounds, Color startColor, Color endColor, float angle, bool isAngleScalable) {
        NativeHandle result;
        result = default(NativeHandle);
        lastStatus = NativeMethods.GdipCreateLineBrushFromRectWithAngleI(ref bounds, startColor.ToArgb(), endColor.ToArgb(), angle, isAngleScalable, NativeFlags.WrapModeTile, out result);
        SetNativeBrush((NativeResultCode)result);
    }
    private GradientBrushHandle(NativeRectF bounds, Color startColor, Color endColor, float angle, bool isAngleScalable) {
        NativeHandle result;
        lastStatus = NativeMethods.GdipCreateLineBrushFromRectWithAngle(ref bounds, startColor.ToArgb(), endColor.ToArgb(), angle, isAngleScalable, NativeFlags.WrapModeTile, out result);
        SetNativeBrush((NativeResultCode)result);
    }
    /// <summary>
    /// The count handed to GDI+ is factors.Length, so positions needs at least as many entries.
    /// Size both arrays from GetBlendCount.
    /// </summary>
    private NativeStatus GetBlend(float[] factors, float[] positions) {
        return SetStatus(NativeMethods.GdipGetLineBlend((NativeHandle)nativeBrush, factors, positions, factors.Length));
    }
    /// <summary>
    /// count starts at 0 and is returned whatever the status. A failed call can only be seen
    /// through the status that SetStatus records.
    /// </summary>
    private int GetBlendCount() {
        int count = 0;
        SetStatus(NativeMethods.GdipGetLineBlendCount((NativeHandle)nativeBrush, out count));
        return count;
    }
    private bool GetGammaCorrection() {
        bool useGammaCorrection;
        SetStatus(NativeMethods.GdipGetLineGammaCorrection((NativeHandle)nativeBrush, out useGammaCorrection));
        return useGammaCorrection;
    }
    /// <summary>
    /// Preset blends (multi-colour stops) are counted apart from the factor blend that
    /// GetBlendCount reports. Use this count to size GetPresetBlend's arrays.
    /// </summary>
    private int GetPresetBlendCount() {
        int count = 0;
        SetStatus(NativeMethods.GdipGetLinePresetBlendCount((NativeHandle)nativeBrush, out count));
        return count;
    }
    /// <summary>
    /// Reads into a temporary ARGB array of colors.Length entries and copies into colors only when
    /// the status is Ok, so after a failure colors keeps its old contents.
    /// </summary>
    private NativeStatus GetPresetBlend(Color[] colors, float[] positions) {
        int count = colors.Length;
        int[] argbValues = new int[count];
        NativeStatus status = SetStatus(NativeMethods.GdipGetLinePresetBlend((NativeHandle)nativeBrush, argbValues, positions, argbValues.Length));
        if (status == NativeStatus.Ok) {
            for (int index = 0; index < count; index++) {
                colors[index] = Color.FromArgb(argbValues[index]);
            }
        }
        return status;
    }
    /// <summary>
    /// GDI+ writes the start and end colours into a two-int array. colors needs at least two slots
    /// and is left untouched unless the status is Ok.
    /// </summary>
    private NativeStatus GetColors(Color[] colors) {
        int[] argbValues = new int[2];
        NativeStatus status = SetStatus(NativeMethods.GdipGetLineColors((NativeHandle)nativeBrush, argbValues));
        if (status == NativeStatus.Ok) {
            colors[0] = Color.FromArgb(argbValues[0]);
            colors[1] = Color.FromArgb(argbValues[1]);
        }
        return status;
    }
    private NativeStatus GetRectangle(out NativeRect bounds) {
        return SetStatus(NativeMethods.GdipGetLineRectI((NativeHandle)nativeBrush, out bounds));
    }
    private NativeStatus GetRectangleF(out NativeRectF bounds) {
        return SetStatus(NativeMethods.GdipGetLineRect((NativeHandle)nativeBrush, out bounds));
    }
    /// <summary>
    /// Returns the value the call wrote. Right after construction this is tile, because every
    /// constructor that creates a brush requests it.
    /// </summary>
    private NativeFlags GetWrapMode() {
        NativeFlags wrapMode;
        SetStatus(NativeMethods.GdipGetLineWrapMode((NativeHandle)nativeBrush, out wrapMode));
        return wrapMode;
    }
    /// <summary>
    /// As with GetBlend, the count is factors.Length and positions must match it. GDI+ expects
    /// positions to start at 0 and end at 1.
    /// </summary>
    private NativeStatus SetBlend(float[] factors, float[] positions) {
        return SetStatus(NativeMethods.GdipSetLineBlend((NativeHandle)nativeBrush, factors, positions, factors.Length));
    }
    /// <summary>
    /// focus places the bell's peak along the gradient, and scale sets how far toward the end
    /// colour the peak goes; both are fractions from 0 to 1. For example, focus 0.5 with scale 1
    /// peaks fully at the midpoint.
    /// </summary>
    private NativeStatus SetSigmaBellShape(float focus, float scale) {
        return SetStatus(NativeMethods.GdipSetLineSigmaBlend((NativeHandle)nativeBrush, focus, scale));
    }
    /// <summary>
    /// Takes the same arguments as SetSigmaBellShape, but the colour changes in straight-line ramps
    /// on each side of focus instead of along a bell curve.
    /// </summary>
    private NativeStatus SetLinearBlend(float focus, float scale) {
        return SetStatus(NativeMethods.GdipSetLineLinearBlend((NativeHandle)nativeBrush, focus, scale));
    }
    private NativeStatus SetGammaCorrection(bool useGammaCorrection) {
        return SetStatus(NativeMethods.GdipSetLineGammaCorrection((NativeHandle)nativeBrush, useGammaCorrection));
    }
    /// <summary>
    /// Each Color is packed with ToArgb before the call. positions must hold colors.Length entries
    /// rising from 0 to 1, for example three colours at 0, 0.5 and 1.
    /// </summary>
    private NativeStatus SetPresetBlend(Color[] colors, float[] positions) {
        int count = colors.Length;
        int[] argbValues = new int[count];
        for (int index = 0; index < count; index++) {
            argbValues[index] = colors[index].ToArgb();
        }
        return SetStatus(NativeMethods.GdipSetLinePresetBlend((NativeHandle)nativeBrush, argbValues, positions, argbValues.Length));
    }
    private NativeStatus SetColors(Color startColor, Color endColor) {
        return SetStatus(NativeMethods.GdipSetLineColors((NativeHandle)nativeBrush, startColor.ToArgb(), endColor.ToArgb()));
    }
    /// <summary>
    /// Replaces the tile mode that every constructor chose.
    /// </summary>
    private NativeStatus SetWrapMode(NativeFlags wrapMode) {
        return SetStatus(NativeMethods.GdipSetLineWrapMode((NativeHandle)nativeBrush, wrapMode));
    }
}
