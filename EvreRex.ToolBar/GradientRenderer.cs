/*
 * Fills a rectangle with a two-colour linear gradient, either with one GDI GradientFill call on
 * the Graphics' device context or by drawing one-pixel lines in managed code. FillGradient chooses
 * between them using three static switches: useManagedFallback here, GdiPlusHost.gdiplusMissing
 * and ToolBar.UseManagedGradient. If any one of them is set, the managed path runs. Both paths
 * blend from startColor at the top or left edge to endColor at the opposite edge, along the given
 * orientation.
 */
using System;
using System.Drawing;
using EvreRex.ToolBar;

internal sealed partial class GradientRenderer {
    /// <summary>
    /// Static, so it is shared by every caller. Once set, FillGradient takes the managed path no
    /// matter what the other switches hold.
    /// </summary>
    internal static bool useManagedFallback;
    public GradientRenderer() {
    }
    static GradientRenderer() {
    }
    public static bool FillGradientNative(Graphics graphics, Rectangle bounds, Color startColor, Color endColor, GradientOrientation orientation) {
        // A GDI rectangle mesh needs only two vertices: the top-left corner carries startColor and
        // the bottom-right carries endColor. orientation then decides whether colour changes
        // across the width or down the height.
        GdiGradient.ColorVertex[] vertices = new GdiGradient.ColorVertex[2];
        vertices[0] = new GdiGradient.ColorVertex(bounds.X, bounds.Y, startColor);
        vertices[1] = new GdiGradient.ColorVertex(bounds.Right, bounds.Bottom, endColor);
        GdiGradient.GradientTriangle[] meshes;
        IntPtr hdc;
        bool result;
        GdiGradient.GradientTriangle[] mesh = new GdiGradient.GradientTriangle[1];
        // Indices 0 and 1 tie the single rectangle to the two vertices above.
        mesh[0] = new GdiGradient.GradientTriangle(0u, 1u);
        meshes = mesh;
        // The Graphics must not be drawn on while its HDC is held, so the HDC is released straight
        // after the fill.
        hdc = graphics.GetHdc();
        // The orientation's numeric value is passed as GradientFill's mode argument.
        result = GdiGradient.GradientFill(hdc, vertices, (uint)vertices.Length, meshes, (uint)meshes.Length, (uint)orientation);
        graphics.ReleaseHdc(hdc);
        return result;
    }
    public static bool FillGradientManaged(Graphics graphics, Rectangle bounds, Color startColor, Color endColor, GradientOrientation orientation) {
        Color color;
        int red, green, blue;
        double ratio;
        int height = bounds.Height;
        int width = bounds.Width;
        double heightValue = height;
        double widthValue = width;
        if (orientation == GradientOrientation.Vertical) {
            // The <= bound draws height+1 lines, so the last line lands on bounds.Bottom. A zero
            // height uses ratio 0 for row 0.
            for (int row = 0; row <= height; row++) {
                ratio = height == 0 ? 0.0 : row / heightValue;
                // Each channel is interpolated linearly and then truncated by the int cast. With
                // start red 0, end red 200 and height 4, row 3 gives ratio 0.75 and red 150, and
                // row 1 gives 50. Alpha is dropped, so every line is opaque.
                red = (int)(startColor.R + (endColor.R - startColor.R) * ratio);
                green = (int)(startColor.G + (endColor.G - startColor.G) * ratio);
                blue = (int)(startColor.B + (endColor.B - startColor.B) * ratio);
                color = Color.FromArgb(red, green, blue);
                // Each line gets its own Pen, disposed at once, so a bounds 100 high creates 101
                // pens.
                using (Pen pen = new Pen(color)) {
                    graphics.DrawLine(pen, bounds.X, bounds.Y + row, bounds.X + bounds.Width, bounds.Y + row);
                }
            }
        } else {
            // The column loop mirrors the row loop: it draws width+1 vertical lines, so the last
            // one lands on bounds.Right.
            for (int column = 0; column <= width; column++) {
                ratio = width == 0 ? 0.0 : column / widthValue;
                red = (int)(startColor.R + (endColor.R - startColor.R) * ratio);
                green = (int)(startColor.G + (endColor.G - startColor.G) * ratio);
                blue = (int)(startColor.B + (endColor.B - startColor.B) * ratio);
                color = Color.FromArgb(red, green, blue);
                using (Pen pen = new Pen(color)) {
                    graphics.DrawLine(pen, bounds.X + column, bounds.Y, bounds.X + column, bounds.Y + bounds.Height);
                }
            }
        }
        return true;
    }
    public static bool FillGradient(Graphics graphics, Rectangle bounds, Color startColor, Color endColor, GradientOrientation orientation) {
        // Whichever path runs, its result is discarded and true is returned.
        if (useManagedFallback || GdiPlusHost.gdiplusMissing || EvreRex.ToolBar.ToolBar.UseManagedGradient) {
            FillGradientManaged(graphics, bounds, startColor, endColor, orientation);
        } else {
            FillGradientNative(graphics, bounds, startColor, endColor, orientation);
        }
        return true;
    }
}
