using System.Drawing;
using System.Drawing.Drawing2D;

/// <summary>
/// Direction of the stripes of a gradient: Horizontal stripes change color from top to bottom,
/// Vertical stripes from left to right.
/// </summary>
internal enum StripeOrientation
{
    Horizontal,
    Vertical,
}

internal static class StripeRenderer
{
    /// <summary>
    /// Fills r with a linear gradient from color1 to color2 across the stripes.
    /// </summary>
    internal static void DrawLinearGradient(Graphics g, Rectangle r, Color color1, Color color2, StripeOrientation lineDirect)
    {
        if (r.Width <= 0 || r.Height <= 0)
            return;
        LinearGradientMode mode = lineDirect == StripeOrientation.Horizontal
            ? LinearGradientMode.Vertical : LinearGradientMode.Horizontal;
        using (LinearGradientBrush brush = new LinearGradientBrush(r, color1, color2, mode))
        {
            brush.WrapMode = WrapMode.TileFlipXY;
            g.FillRectangle(brush, r);
        }
    }
}
