using System.Drawing;
using System.Drawing.Drawing2D;
using EvreRex.WaitingBar;

namespace EvreRex.TransparentControls
{
	/// <summary>
	/// Managed drawing shared by the transparent controls.
	/// </summary>
	internal static class InkPainter
	{
		/// <summary>
		/// Fills a (rounded) rectangle top to bottom with the four colours at 0, 49, 50 and 100 %,
		/// as EvreRex.ComboBox builds its colour stops: an empty Color2 or Color3 adds no stop, so with both
		/// empty the fill runs from Color1 to Color4. Every colour is scaled by opacity (0..255).
		/// </summary>
		internal static void FillGradient(Graphics g, Rectangle rect, InkColor ink, byte opacity, int radius)
		{
			if (rect.Width <= 0 || rect.Height <= 0)
				return;
			Color[] colors = new Color[4];
			float[] positions = new float[4];
			int count = 0;
			AddStop(colors, positions, ref count, ink.Color1, 0f, opacity);
			if (!ink.Color2.Equals(Color.Empty))
				AddStop(colors, positions, ref count, ink.Color2, 0.49f, opacity);
			if (!ink.Color3.Equals(Color.Empty))
				AddStop(colors, positions, ref count, ink.Color3, 0.50f, opacity);
			AddStop(colors, positions, ref count, ink.Color4, 1f, opacity);

			ColorBlend blend = new ColorBlend(count);
			System.Array.Copy(colors, blend.Colors, count);
			System.Array.Copy(positions, blend.Positions, count);
			// The brush spans one pixel more than the rectangle so the last row gets Color4.
			Rectangle brushRect = new Rectangle(rect.X, rect.Y - 1, rect.Width, rect.Height + 2);
			using (LinearGradientBrush brush = new LinearGradientBrush(brushRect, colors[0], colors[count - 1], LinearGradientMode.Vertical))
			{
				brush.InterpolationColors = blend;
				if (radius <= 0)
				{
					g.FillRectangle(brush, rect);
					return;
				}
				using (GraphicsPath path = ShapeRenderer.RoundedPath(rect, radius))
				{
					g.FillPath(brush, path);
				}
			}
		}

		private static void AddStop(Color[] colors, float[] positions, ref int count, Color color, float position, byte opacity)
		{
			colors[count] = Color.FromArgb(color.A * opacity / 255, color);
			positions[count] = position;
			count++;
		}
	}
}
