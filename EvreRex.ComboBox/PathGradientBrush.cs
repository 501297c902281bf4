/// <summary>
///  Represents a GDI+ brush that fills the interior of a path with a gradient.
/// </summary>
internal sealed class PathGradientBrush : GdiBrush
{
    /// <summary>
    /// Creates no native brush, so nativeBrush is whatever GdiBrush leaves it as until
    /// SetNativeBrush is called.
    /// </summary>
    public PathGradientBrush()
    {
    }

    public PathGradientBrush(CapBase path)
    {
        PathGradientHandle res;
        // The creation status is kept in status, but the handle is stored whether or not creation
        // succeeded. Callers should check status.
        status = GdiPlusNative.GdipCreatePathGradientFromPath(path.PathHandle, out res);
        SetNativeBrush((BrushHandle)res);
    }

    public PathGradientBrush(IntPoint[] points, WrapMode wrapMode)
    {
        PathGradientHandle res;
        // The point count is taken from the array length, so the whole array becomes the gradient
        // boundary.
        status = GdiPlusNative.GdipCreatePathGradientI(points, points.Length, wrapMode, out res);
        SetNativeBrush((BrushHandle)res);
    }

    public PathGradientBrush(NativePointF[] points, WrapMode wrapMode)
    {
        PathGradientHandle res;
        status = GdiPlusNative.GdipCreatePathGradient(points, points.Length, wrapMode, out res);
        SetNativeBrush((BrushHandle)res);
    }

    public GdiStatus GetBlend(float[] factors, float[] positions)
    {
        // factors.Length is passed as the count, so positions must have at least as many entries.
        return SetStatus(GdiPlusNative.GdipGetPathGradientBlend((PathGradientHandle)nativeBrush, factors, positions, factors.Length));
    }

    public int GetBlendCount()
    {
        int res = 0;
        // Returns the count directly. Failure is recorded only in status, which callers must check
        // separately.
        SetStatus(GdiPlusNative.GdipGetPathGradientBlendCount((PathGradientHandle)nativeBrush, out res));
        return res;
    }

    public GdiStatus GetCenterColor(out System.Drawing.Color color)
    {
        int res;
        SetStatus(GdiPlusNative.GdipGetPathGradientCenterColor((PathGradientHandle)nativeBrush, out res));
        // GDI+ returns the color as a packed ARGB int, which is unpacked with Color.FromArgb.
        color = System.Drawing.Color.FromArgb(res);
        return status;
    }

    public GdiStatus GetCenterPointI(out IntPoint point)
    {
        return SetStatus(GdiPlusNative.GdipGetPathGradientCenterPointI((PathGradientHandle)nativeBrush, out point));
    }

    public GdiStatus GetCenterPoint(out NativePointF point)
    {
        return SetStatus(GdiPlusNative.GdipGetPathGradientCenterPoint((PathGradientHandle)nativeBrush, out point));
    }

    public bool GetGammaCorrection()
    {
        SetStatus(GdiPlusNative.GdipGetPathGradientGammaCorrection((PathGradientHandle)nativeBrush, out bool res));
        return res;
    }

    public GdiStatus GetPath(out CapBase path)
    {
        // A fresh CapBase is created to receive the native path handle through its field.
        path = new CapBase();
        return SetStatus(GdiPlusNative.GdipGetPathGradientPath((PathGradientHandle)nativeBrush, out path.PathHandle));
    }

    public int GetPresetBlendCount()
    {
        int res = 0;
        SetStatus(GdiPlusNative.GdipGetPathGradientPresetBlendCount((PathGradientHandle)nativeBrush, out res));
        return res;
    }

    public GdiStatus GetPresetBlend(System.Drawing.Color[] colors, float[] positions)
    {
        // The length of colors decides how many entries are requested. The ARGB results are copied
        // back into colors even if the call failed.
        int[] argb = new int[colors.Length];
        GdiStatus result = SetStatus(GdiPlusNative.GdipGetPathGradientPresetBlend((PathGradientHandle)nativeBrush, argb, positions, argb.Length));
        for (int i = 0; i < colors.Length; i++)
        {
            ref System.Drawing.Color reference = ref colors[i];
            reference = System.Drawing.Color.FromArgb(argb[i]);
        }
        return result;
    }

    public int GetPointCount()
    {
        SetStatus(GdiPlusNative.GdipGetPathGradientPointCount((PathGradientHandle)nativeBrush, out int res));
        return res;
    }

    public GdiStatus GetRectI(out IntRectangle rect)
    {
        rect = default(IntRectangle);
        return SetStatus(GdiPlusNative.GdipGetPathGradientRectI((PathGradientHandle)nativeBrush, out rect));
    }

    public GdiStatus GetRect(out NativeRectF rect)
    {
        rect = default(NativeRectF);
        return SetStatus(GdiPlusNative.GdipGetPathGradientRect((PathGradientHandle)nativeBrush, out rect));
    }

    public int GetSurroundColorCount()
    {
        SetStatus(GdiPlusNative.GdipGetPathGradientSurroundColorCount((PathGradientHandle)nativeBrush, out int res));
        return res;
    }

    /// <summary>
    /// count is the caller's capacity on input and the number of colors filled on output. If it is
    /// below the brush's surround color count, or the brush has none, InsufficientBuffer is
    /// returned without reading. For example, count 4 with 3 stored colors fills 3 and sets count
    /// to 3.
    /// </summary>
    public GdiStatus GetSurroundColors(System.Drawing.Color[] colors, ref int count)
    {
        SetStatus(GdiPlusNative.GdipGetPathGradientSurroundColorCount((PathGradientHandle)nativeBrush, out int res));
        if (status == GdiStatus.Ok)
        {
            if (count < res || res <= 0)
            {
                return SetStatus(GdiStatus.InsufficientBuffer);
            }
            int[] argb = new int[res];
            // res is overwritten with the number of colors GDI+ actually returned, and that many
            // are converted.
            SetStatus(GdiPlusNative.GdipGetPathGradientSurroundColorsWithCount((PathGradientHandle)nativeBrush, argb, out res));
            if (status == GdiStatus.Ok)
            {
                for (int i = 0; i < res; i++)
                {
                    ref System.Drawing.Color reference = ref colors[i];
                    reference = System.Drawing.Color.FromArgb(argb[i]);
                }
                count = res;
            }
        }
        return status;
    }

    public WrapMode GetWrapMode()
    {
        SetStatus(GdiPlusNative.GdipGetPathGradientWrapMode((PathGradientHandle)nativeBrush, out WrapMode res));
        return res;
    }

    public GdiStatus SetBlend(float[] factors, float[] positions)
    {
        return SetStatus(GdiPlusNative.GdipSetPathGradientBlend((PathGradientHandle)nativeBrush, factors, positions, factors.Length));
    }

    public GdiStatus SetSigmaBlend(float focus, float scale)
    {
        return SetStatus(GdiPlusNative.GdipSetPathGradientSigmaBlend((PathGradientHandle)nativeBrush, focus, scale));
    }

    public GdiStatus SetLinearBlend(float focus, float scale)
    {
        return SetStatus(GdiPlusNative.GdipSetPathGradientLinearBlend((PathGradientHandle)nativeBrush, focus, scale));
    }

    public GdiStatus SetCenterColor(System.Drawing.Color color)
    {
        // The color is packed with ToArgb before crossing into GDI+.
        SetStatus(GdiPlusNative.GdipSetPathGradientCenterColor((PathGradientHandle)nativeBrush, color.ToArgb()));
        return status;
    }

    public GdiStatus SetCenterPointI(IntPoint point)
    {
        return SetStatus(GdiPlusNative.GdipSetPathGradientCenterPointI((PathGradientHandle)nativeBrush, ref point));
    }

    public GdiStatus SetCenterPoint(NativePointF point)
    {
        return SetStatus(GdiPlusNative.GdipSetPathGradientCenterPoint((PathGradientHandle)nativeBrush, ref point));
    }

    public GdiStatus SetGammaCorrection(bool useGammaCorrection)
    {
        return SetStatus(GdiPlusNative.GdipSetPathGradientGammaCorrection((PathGradientHandle)nativeBrush, useGammaCorrection));
    }

    public GdiStatus SetPath(CapBase path)
    {
        // A null path is rejected locally with InvalidParameter, and no native call is made.
        if (path == null)
        {
            return SetStatus(GdiStatus.InvalidParameter);
        }
        return SetStatus(GdiPlusNative.GdipSetPathGradientPath((PathGradientHandle)nativeBrush, path.PathHandle));
    }

    public GdiStatus SetPresetBlend(System.Drawing.Color[] colors, float[] positions)
    {
        int[] argb = new int[colors.Length];
        // Colors are packed to ARGB ints one for one, and the positions array is passed through
        // unchanged.
        for (int i = 0; i < argb.Length; i++)
        {
            argb[i] = colors[i].ToArgb();
        }
        return SetStatus(GdiPlusNative.GdipSetPathGradientPresetBlend((PathGradientHandle)nativeBrush, argb, positions, argb.Length));
    }

    /// <summary>
    /// The limit is the brush's boundary point count. A count above it, or a brush with no points,
    /// gives InvalidParameter. For example, with 4 points and count 2, only the first 2 colors are
    /// sent.
    /// </summary>
    public GdiStatus SetSurroundColors(System.Drawing.Color[] colors, ref int count)
    {
        int colorCount = GetPointCount();
        if (count > colorCount || colorCount <= 0)
        {
            return SetStatus(GdiStatus.InvalidParameter);
        }
        colorCount = count;
        int[] argb = new int[colorCount];
        for (int i = 0; i < colorCount; i++)
        {
            argb[i] = colors[i].ToArgb();
        }
        // colorCount is passed by reference, so GDI+ may change it, and count is updated only when
        // the call succeeds.
        SetStatus(GdiPlusNative.GdipSetPathGradientSurroundColorsWithCount((PathGradientHandle)nativeBrush, argb, ref colorCount));
        if (status == GdiStatus.Ok)
        {
            count = colorCount;
        }
        return status;
    }

    public GdiStatus SetWrapMode(WrapMode wrapMode)
    {
        return SetStatus(GdiPlusNative.GdipSetPathGradientWrapMode((PathGradientHandle)nativeBrush, wrapMode));
    }
}
