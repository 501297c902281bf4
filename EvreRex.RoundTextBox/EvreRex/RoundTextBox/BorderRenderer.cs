using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace EvreRex.RoundTextBox
{
    /// <summary>
    /// Draws the rounded, filled and outlined box of the text box and its caret with System.Drawing
    /// </summary>
    internal class BorderRenderer : IDisposable
    {
        private RenderMode m_mode = RenderMode.General;

        public void SetRenderingType(RenderMode mode)
        {
            this.m_mode = mode;
        }

        public void Render(Graphics g, Rectangle rect, int radius, GradientBuilder fill, Color border, float width, RenderQuality quality)
        {
            if (rect.Width <= 0 || rect.Height <= 0)
                return;
            System.Drawing.Drawing2D.SmoothingMode old = g.SmoothingMode;
            g.SmoothingMode = this.m_mode == RenderMode.Mobile
                ? System.Drawing.Drawing2D.SmoothingMode.None : System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            using (GraphicsPath path = ShapeRenderer.RoundedPath(rect, radius))
            {
                using (Brush brush = fill.CreateBrush(rect))
                {
                    g.FillPath(brush, path);
                }
                using (Pen pen = new Pen(border, width))
                {
                    g.DrawPath(pen, path);
                }
            }
            g.SmoothingMode = old;
        }

        public void RenderLine(Graphics g, Color color, int x1, int y1, int x2, int y2, float width)
        {
            using (Pen pen = new Pen(color, width))
            {
                g.DrawLine(pen, x1, y1, x2, y2);
            }
        }

        public void Dispose()
        {
        }
    }
}
