using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;

/// <summary>
/// Shared brushes and pens, one per colour (and width), kept for the life of the process; callers
/// must not dispose them.
/// </summary>
internal static class BrushFactory
{
    private static Dictionary<Color, SolidBrush> s_Brushes = new Dictionary<Color, SolidBrush>();
    private static Dictionary<KeyValuePair<Color, float>, Pen> s_Pens = new Dictionary<KeyValuePair<Color, float>, Pen>();

    public static SolidBrush GetSolidBrush(Color color)
    {
        SolidBrush brush;
        if (!s_Brushes.TryGetValue(color, out brush))
        {
            brush = new SolidBrush(color);
            s_Brushes[color] = brush;
        }
        return brush;
    }

    public static Pen GetPenWithLineWitdh(Color color, float width)
    {
        KeyValuePair<Color, float> key = new KeyValuePair<Color, float>(color, width);
        Pen pen;
        if (!s_Pens.TryGetValue(key, out pen))
        {
            pen = new Pen(color, width);
            s_Pens[key] = pen;
        }
        return pen;
    }
}

/// <summary>
/// Linear two-colour fills.
/// </summary>
internal static class GradientHelpers
{
    internal enum GradientDirection
    {
        Vertical,
        Horizontal
    }

    /// <summary>
    /// Fills r from c1 (top or left) to c2 (bottom or right); an empty rectangle draws nothing.
    /// </summary>
    public static void DrawGradientLinear(Graphics g, Rectangle r, Color c1, Color c2, GradientDirection direction)
    {
        DrawGradient(g, r, c1, c2, direction == GradientDirection.Vertical ? LinearGradientMode.Vertical : LinearGradientMode.Horizontal, null);
    }

    internal static void DrawGradient(Graphics g, Rectangle r, Color c1, Color c2, LinearGradientMode mode, Blend blend)
    {
        if (r.Width <= 0 || r.Height <= 0)
        {
            return;
        }
        using (LinearGradientBrush brush = new LinearGradientBrush(r, c1, c2, mode))
        {
            if (blend != null)
            {
                brush.Blend = blend;
            }
            // Without flipping, GDI+ wraps the end colour onto the first row of the rectangle.
            brush.WrapMode = WrapMode.TileFlipXY;
            g.FillRectangle(brush, r);
        }
    }
}

/// <summary>
/// Shading of the cylinder surface.
/// </summary>
internal static class GradientPainter
{
    internal enum GradientStyle
    {
        /// <summary>
        /// Vertical from c1 to c2 along an S curve: flat at both edges, steepest in the middle,
        /// so two bands with swapped colours mirror each other.
        /// </summary>
        PlasticMid
    }

    public static void Highlight(Graphics g, Rectangle r, Color c1, Color c2, GradientStyle style)
    {
        Blend blend = new Blend(5);
        blend.Positions = new float[] { 0f, 0.25f, 0.5f, 0.75f, 1f };
        blend.Factors = new float[] { 0f, 0.16f, 0.5f, 0.84f, 1f };
        GradientHelpers.DrawGradient(g, r, c1, c2, LinearGradientMode.Vertical, blend);
    }
}
