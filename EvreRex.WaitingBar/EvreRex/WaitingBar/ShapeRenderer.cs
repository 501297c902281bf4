using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace EvreRex.WaitingBar
{
    /// <summary>
    /// Draws the rounded frame, the lines and the gradient indicator of the bar with System.Drawing
    /// </summary>
    internal class ShapeRenderer : IDisposable
    {
        private SmoothingMode m_smoothing = SmoothingMode.SmoothingModeDefault;

        public void Smooth(SmoothingMode mode)
        {
            this.m_smoothing = mode;
        }

        /// <summary>
        /// Fills a rounded rectangle with the four colors of fill (Color1 first, Color4 last) and
        /// outlines it with border.
        /// </summary>
        public void DrawRoundRectangle(Graphics g, Rectangle rect, float radius, InkColor fill,
            Color border, float width, GradientFillDirection direction)
        {
            if (rect.Width <= 0 || rect.Height <= 0)
                return;
            this.Apply(g);
            using (GraphicsPath path = RoundedPath(rect, radius))
            {
                LinearGradientMode mode = direction == GradientFillDirection.TopToBottom
                    ? LinearGradientMode.Vertical : LinearGradientMode.Horizontal;
                using (LinearGradientBrush brush = new LinearGradientBrush(
                    new Rectangle(rect.X, rect.Y, rect.Width + 1, rect.Height + 1), fill.Color1, fill.Color4, mode))
                {
                    ColorBlend blend = new ColorBlend(4);
                    blend.Colors = new Color[] { fill.Color1, fill.Color2, fill.Color3, fill.Color4 };
                    blend.Positions = new float[] { 0f, 1f / 3f, 2f / 3f, 1f };
                    brush.InterpolationColors = blend;
                    g.FillPath(brush, path);
                }
                using (Pen pen = new Pen(border, width))
                {
                    g.DrawPath(pen, path);
                }
            }
        }

        public void drawLine(Graphics g, Color color, float x1, float y1, float x2, float y2, float width)
        {
            this.Apply(g);
            using (Pen pen = new Pen(color, width))
            {
                g.DrawLine(pen, x1, y1, x2, y2);
            }
        }

        /// <summary>
        /// Fills rect with a left to right gradient from colorFrom to colorTo.
        /// </summary>
        public void GradientFill(Graphics g, Rectangle rect, Color colorFrom, Color colorTo)
        {
            if (rect.Width <= 0 || rect.Height <= 0)
                return;
            using (LinearGradientBrush brush = new LinearGradientBrush(
                new Rectangle(rect.X - 1, rect.Y, rect.Width + 2, rect.Height), colorFrom, colorTo, LinearGradientMode.Horizontal))
            {
                g.FillRectangle(brush, rect);
            }
        }

        private void Apply(Graphics g)
        {
            if (this.m_smoothing != SmoothingMode.SmoothingModeInvalid)
                g.SmoothingMode = (System.Drawing.Drawing2D.SmoothingMode)(int)this.m_smoothing;
        }

        /// <summary>
        /// The outline of rect with corners of radius (a plain rectangle when there is none); EvreRex.iMenu's
        /// transparent controls and EvreRex.RoundTextBox's box draw their frames with it too.
        /// </summary>
        internal static GraphicsPath RoundedPath(Rectangle rect, float radius)
        {
            GraphicsPath path = new GraphicsPath();
            float d = Math.Min(2 * radius, Math.Min(rect.Width, rect.Height));
            if (d <= 0)
            {
                path.AddRectangle(rect);
                return path;
            }
            path.AddArc(rect.X, rect.Y, d, d, 180, 90);
            path.AddArc(rect.Right - d, rect.Y, d, d, 270, 90);
            path.AddArc(rect.Right - d, rect.Bottom - d, d, d, 0, 90);
            path.AddArc(rect.X, rect.Bottom - d, d, d, 90, 90);
            path.CloseFigure();
            return path;
        }

        public void Dispose()
        {
        }
    }
}
