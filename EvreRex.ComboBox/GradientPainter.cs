/*
 * Chooses between two ways of filling a rectangle with a two-color gradient. Fill uses the
 * per-line software painter when UseSoftware is set or GdiplusInterop reports GDI+ missing.
 * Otherwise it uses the native GDI gradient call on the device context.
 */
using System;
using System.Drawing;
using EvreRex.ComboBox;

internal sealed class GradientPainter
{
    static GradientPainter()
    {
        UseSoftware = false;
    }

    /// <summary>
    /// Setting this to true forces the software painter whether or not GDI+ is available.
    /// </summary>
    internal static bool UseSoftware;

    public static bool FillNative(Graphics gr, Rectangle rc, Color startColor, 
        Color endColor, GradientFill.FillDirection fillDir)
    {
        GdiGradient.ColorVertex[] tvt = new GdiGradient.ColorVertex[2];

        tvt[0] = new GdiGradient.ColorVertex(rc.X, rc.Y, startColor);
        tvt[1] = new GdiGradient.ColorVertex(rc.Right, rc.Bottom, endColor);

        // One mesh element joining vertex 0 (top-left) and vertex 1 (bottom-right).
        GdiGradient.GradientTriangle[] vGradRect = new[]{ new GdiGradient.GradientTriangle(0, 1) };

        IntPtr hdc = gr.GetHdc();

        bool b = GdiGradient.GradientFill(hdc, tvt, (uint) tvt.Length,
               vGradRect, (uint) vGradRect.Length, (uint) fillDir);

        gr.ReleaseHdc(hdc);

        return b;
    }

    public static bool FillSoftware(Graphics gr, Rectangle rc, Color startColor, 
        Color endColor, GradientFill.FillDirection fillDir)
    {
        int iSteps;
        double r;
        int rStep, gStep, bStep;
        Color fillColor;

        if (fillDir == GradientFill.FillDirection.TopToBottom)
        {
            iSteps = rc.Height;
            r = iSteps;

            // The loop is inclusive, so Height + 1 lines are drawn and the last one lands at
            // rc.Bottom. For Height 4 and red running from 0 to 200, the fractions 0, .25, .5, .75
            // and 1 give reds 0, 50, 100, 150 and 200.
            for (int i = 0; i <= iSteps; i++)
            {
                // A zero height gives fraction 0, so a single line in the start color is drawn; a
                // negative height draws nothing.
                double curHeight = r > 0 ? i / r : 0;

                rStep = (int)(startColor.R + (endColor.R - startColor.R) * curHeight);
                gStep = (int)(startColor.G + (endColor.G - startColor.G) * curHeight);
                bStep = (int)(startColor.B + (endColor.B - startColor.B) * curHeight);

                // The fraction stays in 0..1, so each channel stays within 0..255. The
                // three-argument FromArgb makes every line opaque, dropping the alpha of both
                // colors.
                fillColor = Color.FromArgb(rStep, gStep, bStep);

                using (Pen p = new Pen(fillColor))
                {
                    gr.DrawLine(p, rc.X, rc.Y + i, rc.X + rc.Width, rc.Y + i);
                }
            }

        }
        else
        {

            // Every direction other than TopToBottom, ForwardDiagonal included, is painted as
            // left-to-right columns.
            iSteps = rc.Width;

            double r1 = iSteps;

            for (int i = 0; i <= iSteps; ++i)
            {
                double curWidth = r1 > 0 ? i / r1 : 0;

                rStep = (int)(startColor.R + (endColor.R - startColor.R) * curWidth);
                gStep = (int)(startColor.G + (endColor.G - startColor.G) * curWidth);
                bStep = (int)(startColor.B + (endColor.B - startColor.B) * curWidth);

                fillColor = Color.FromArgb(rStep, gStep, bStep);

                using (Pen p = new Pen(fillColor))
                {
                    gr.DrawLine(p, rc.X + i, rc.Y, rc.X + i, rc.Y + rc.Height);
                }
            }
        }

        return true;
    }

    public static bool Fill(Graphics gr, Rectangle rc, Color startColor, 
        Color endColor, GradientFill.FillDirection fillDir)
    {
        if (UseSoftware || GdiplusInterop.gdiplusMissing)
        {
            FillSoftware(gr, rc, startColor, endColor, fillDir);
        }
        else
        {
            FillNative(gr, rc, startColor, endColor, fillDir);
        }

        // True is returned whatever the chosen painter reports.
        return true;
    }
}
