/*
 * Wraps a native GDI+ linear gradient brush on top of GdiBrush. Each constructor calls a
 * GdiPlusNative create function, in an integer (I) or float variant, from two points, a rectangle
 * with a GradientMode, or a rectangle with an angle, always with WrapMode.Tile. It stores the
 * status and hands the resulting handle to SetNativeBrush. The accessors cast nativeBrush back to
 * LineGradientHandle and pass the native result through SetStatus. The Color-based accessors also
 * convert between Color and ARGB integers.
 */
using System.Drawing;

internal sealed class LineGradientBrush : GdiBrush
{
    /// <summary>
    /// Creates no native brush; the handle stays as the base class leaves it.
    /// </summary>
    public LineGradientBrush()
    {
    }

    private LineGradientBrush(IntPoint point1, 
        IntPoint point2, Color color1, Color color2)
    {
        LineGradientHandle line;

        // The handle is stored even when status is not Ok, so check status before using the brush.
        status = GdiPlusNative.GdipCreateLineBrushI(ref point1, ref point2,
            color1.ToArgb(), color2.ToArgb(), WrapMode.Tile, out line);

        {
            SetNativeBrush((BrushHandle)line);
        }
    }

    public LineGradientBrush(NativePointF point1, NativePointF point2, Color color1, Color color2)
    {
        LineGradientHandle line;
        status = GdiPlusNative.GdipCreateLineBrush(ref point1, 
            ref point2, 
            color1.ToArgb(), color2.ToArgb(), WrapMode.Tile, out line);
        SetNativeBrush((BrushHandle)line);
    }

    private LineGradientBrush(
        IntRectangle rect, Color color1, Color color2, 
        GradientMode gradient)
    {
        LineGradientHandle line;

        status = GdiPlusNative.GdipCreateLineBrushFromRectI(ref rect, 
            color1.ToArgb(), color2.ToArgb(), 
            gradient, WrapMode.Tile, out line);

        {
            SetNativeBrush((BrushHandle)line);
        }
    }

    public LineGradientBrush(NativeRectF rect, Color color1, Color color2, GradientMode gradient)
    {
        LineGradientHandle line;
        status = GdiPlusNative.GdipCreateLineBrushFromRect
            (ref rect, color1.ToArgb(), color2.ToArgb(), gradient, WrapMode.Tile, out line);

        SetNativeBrush((BrushHandle)line);
    }

    private LineGradientBrush(IntRectangle rect, Color color1, Color color2,
        float angle, bool isAngleScaleable)
    {
        LineGradientHandle line = default(LineGradientHandle);

        // isAngleScaleable is forwarded as given; GDI+ uses it to decide whether the angle follows
        // the brush's transform.
        status = GdiPlusNative.GdipCreateLineBrushFromRectWithAngleI(ref rect,
            color1.ToArgb(), color2.ToArgb(), angle, isAngleScaleable, WrapMode.Tile, out line);

        SetNativeBrush((BrushHandle)line);
    }


    private LineGradientBrush(NativeRectF rect, Color color1, Color color2, float angle, bool isAngleScaleable)
    {
        LineGradientHandle line;

        status = GdiPlusNative.GdipCreateLineBrushFromRectWithAngle(ref rect, 
            color1.ToArgb(), color2.ToArgb(), angle, isAngleScaleable, WrapMode.Tile, out line);

        SetNativeBrush((BrushHandle)line);
    }

    /// <summary>
    /// The count passed is blendFactors.Length, so blendPositions must be at least as long; size
    /// both arrays from GetBlendCount.
    /// </summary>
    private GdiStatus GetBlend(float[] blendFactors, float[] blendPositions)
    {
        return SetStatus(GdiPlusNative.GdipGetLineBlend
            ((LineGradientHandle)nativeBrush, blendFactors, blendPositions, blendFactors.Length));
    }

    private int GetBlendCount()
    {
        int count = 0;
        // The status is recorded through SetStatus but only the count is returned, so a failure
        // shows only in the stored status.
        SetStatus(GdiPlusNative.GdipGetLineBlendCount((LineGradientHandle)nativeBrush, out count));
        return count;
    }

    private bool GetGammaCorrection()
    {
        bool useGammaCorrection;
        // As with GetBlendCount, the status is kept but not returned.
        SetStatus(GdiPlusNative.GdipGetLineGammaCorrection((LineGradientHandle)nativeBrush, out useGammaCorrection));
        return useGammaCorrection;
    }

    private int GetPresetBlendCount()
    {
        int count = 0;
        SetStatus(GdiPlusNative.GdipGetLinePresetBlendCount((LineGradientHandle)nativeBrush, out count));
        return count;
    }

    private GdiStatus GetPresetBlend(Color[] presetColors, float[] presetBlendPositions)
    {
        // presetColors sets the count. A temporary ARGB array of that size receives the native
        // colors, and presetBlendPositions must hold as many entries.
        int count = presetColors.Length;
        var colorArray1 = new int[count];
        GdiStatus result = SetStatus(GdiPlusNative.GdipGetLinePresetBlend((LineGradientHandle)nativeBrush, colorArray1, 
            presetBlendPositions, colorArray1.Length));
        // Colors are copied back only on Ok, leaving presetColors unchanged on failure.
        if (result == GdiStatus.Ok)
        {
            for (int index = 0; index < count; index++)
            {
                presetColors[index] = Color.FromArgb(colorArray1[index]);
            }
        }
        return result;
    }

    private GdiStatus GetLineColors(Color[] colors)
    {
        // A linear gradient has exactly two colors, so colors needs at least two slots; they are
        // filled only when the call succeeds.
        int[] argbValues = new int[2];
        GdiStatus result = SetStatus(GdiPlusNative.GdipGetLineColors((LineGradientHandle)nativeBrush, argbValues));
        if (result == GdiStatus.Ok)
        {
            colors[0] = Color.FromArgb(argbValues[0]);
            colors[1] = Color.FromArgb(argbValues[1]);
        }
        return result;
    }

    /// <summary>
    /// The two GetLineRect overloads differ only in returning an integer or a float rectangle.
    /// </summary>
    private GdiStatus GetLineRect(out IntRectangle lineRect)
    {
        return SetStatus(GdiPlusNative.GdipGetLineRectI((LineGradientHandle)nativeBrush, out lineRect));
    }

    private GdiStatus GetLineRect(out NativeRectF lineRect)
    {
        return SetStatus(GdiPlusNative.GdipGetLineRect((LineGradientHandle)nativeBrush, out lineRect));
    }

    private WrapMode GetWrapMode()
    {
        WrapMode mode;
        SetStatus(GdiPlusNative.GdipGetLineWrapMode((LineGradientHandle)nativeBrush, out mode));
        return mode;
    }

    private GdiStatus SetBlend(float[] blendFactors, float[] blendPositions)
    {
        return SetStatus(GdiPlusNative.GdipSetLineBlend
            ((LineGradientHandle)nativeBrush, blendFactors, blendPositions, blendFactors.Length));
    }

    /// <summary>
    /// In GDI+, focus in 0..1 places the peak of a bell-shaped falloff along the gradient, and
    /// scale in 0..1 sets how far toward the end color it reaches.
    /// </summary>
    private GdiStatus SetSigmaBellShape(float focus, float scale)
    {
        return SetStatus(GdiPlusNative.GdipSetLineSigmaBlend((LineGradientHandle)nativeBrush, focus, scale));
    }

    /// <summary>
    /// Takes the same focus and scale as SetSigmaBellShape, but the falloff is linear (triangular).
    /// </summary>
    private GdiStatus SetLinearBlend(float focus, float scale)
    {
        return SetStatus(GdiPlusNative.GdipSetLineLinearBlend((LineGradientHandle)nativeBrush, focus, scale));
    }

    private GdiStatus SetGammaCorrection(bool useGammaCorrection)
    {
        return SetStatus(GdiPlusNative.GdipSetLineGammaCorrection((LineGradientHandle)nativeBrush, useGammaCorrection));
    }

    private GdiStatus SetPresetBlend(Color[] presetColors, float[] presetBlendPositions)
    {
        // Colors are converted to ARGB integers first. With two colors and positions {0, 1}, the
        // gradient runs from the first color at the start to the second color at the end.
        int count = presetColors.Length;
        int[] argbValues = new int[count];
        for (int index = 0; index < count; index++)
        {
            argbValues[index] = presetColors[index].ToArgb();
        }
        return SetStatus(GdiPlusNative.GdipSetLinePresetBlend((LineGradientHandle)nativeBrush, argbValues, presetBlendPositions, argbValues.Length));
    }

    private GdiStatus SetLineColors(Color color1, Color color2)
    {
        return SetStatus(GdiPlusNative.GdipSetLineColors((LineGradientHandle)nativeBrush, color1.ToArgb(), color2.ToArgb()));
    }

    private GdiStatus SetWrapMode(WrapMode wrapMode)
    {
        return SetStatus(GdiPlusNative.GdipSetLineWrapMode((LineGradientHandle)nativeBrush, wrapMode));
    }
}
