using System.Drawing;
using System.Drawing.Drawing2D;

namespace EvreRex.RoundTextBox
{
    /// <summary>
    /// Fill of the text box: a top to bottom gradient made from one color
    /// </summary>
    internal class GradientBuilder
    {
        private Color m_color = Color.White;
        private ColorBlend m_blend;

        public void SetGradient(Color color)
        {
            this.m_color = color;
        }

        /// <summary>
        /// The color slightly darkened at the top, reaching the color itself at a third of the height.
        /// </summary>
        public ColorBlend CreateGradient()
        {
            Color top = Color.FromArgb(this.m_color.A, this.m_color.R * 9 / 10, this.m_color.G * 9 / 10, this.m_color.B * 9 / 10);
            ColorBlend blend = new ColorBlend(3);
            blend.Colors = new Color[] { top, this.m_color, this.m_color };
            blend.Positions = new float[] { 0f, 0.3f, 1f };
            return blend;
        }

        public void SetColorBlend(ColorBlend blend)
        {
            this.m_blend = blend;
        }

        internal Brush CreateBrush(Rectangle rect)
        {
            if (this.m_blend == null)
                return new SolidBrush(this.m_color);
            LinearGradientBrush brush = new LinearGradientBrush(
                new Rectangle(rect.X, rect.Y - 1, rect.Width + 1, rect.Height + 2), this.m_color, this.m_color, LinearGradientMode.Vertical);
            brush.InterpolationColors = this.m_blend;
            return brush;
        }
    }
}
