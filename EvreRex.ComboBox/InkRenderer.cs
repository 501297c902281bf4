using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using InkColor = EvreRex.ComboBox.InkColor;

/// <summary>
/// Managed System.Drawing counterpart of DeviceGraphics, used when native GDI+ drawing is off:
/// rounded frames filled with the four InkColor stops (0, 49, 50, 100; an empty Color2 or Color3 is
/// left out) and their outlines. EvreRex.ToolBar draws with it too.
/// </summary>
internal static class InkRenderer
{
	/// <summary>
	/// Which corners are rounded: the left ones, the right ones, the top ones, or all four.
	/// </summary>
	internal enum RenderMode { Raised, Sunken, Beveled, Rounded, Etched }

	public static void DrawFrame(Graphics g, Rectangle rect, int radius, RenderMode mode, InkColor ink, Color border, float width, FrameStyle style)
	{
		using (GraphicsPath path = CreatePath(rect, radius, mode))
		{
			FillPath(g, path, rect, ink);
			DrawPath(g, path, border, width);
		}
	}

	public static void DrawFlatFrame(Graphics g, Rectangle rect, int radius, InkColor ink, Color border, float width, FrameStyle style)
	{
		DrawFrame(g, rect, radius, RenderMode.Rounded, ink, border, width, style);
	}

	/// <summary>
	/// A filled circle on the shorter side of the rectangle, anchored at its top-left corner.
	/// </summary>
	public static void DrawInkBorder(Graphics g, Rectangle rect, InkColor ink, Color border, float width, FrameStyle style)
	{
		int side = Math.Min(rect.Width, rect.Height);
		DrawFrame(g, new Rectangle(rect.X, rect.Y, side, side), side / 2, RenderMode.Rounded, ink, border, width, style);
	}

	/// <summary>
	/// Outline only, like the native path it stands in for.
	/// </summary>
	public static void FillRoundedRect(Graphics g, Rectangle rect, int radius, Color color, float width)
	{
		DrawOutline(g, rect, radius, color, width);
	}

	public static void DrawOutline(Graphics g, Rectangle rect, int radius, Color color, float width)
	{
		using (GraphicsPath path = CreatePath(rect, radius, RenderMode.Rounded))
		{
			DrawPath(g, path, color, width);
		}
	}

	/// <summary>
	/// Fills from Color1 at the top to Color4 at the bottom; the border colour is not drawn.
	/// </summary>
	public static void DrawGradient(Graphics g, Rectangle rect, int radius, InkColor ink, Color border, float width, FrameStyle style)
	{
		InkColor two = new InkColor();
		two.Color1 = ink.Color1;
		two.Color2 = Color.Empty;
		two.Color3 = Color.Empty;
		two.Color4 = ink.Color4;
		using (GraphicsPath path = CreatePath(rect, radius, RenderMode.Rounded))
		{
			FillPath(g, path, rect, two);
		}
	}

	public static void DrawInkRectangle(Graphics g, Rectangle rect, int radius, InkColor ink, Color border, float width)
	{
		DrawFrame(g, rect, radius, RenderMode.Rounded, ink, border, width, FrameStyle.Vertical);
	}

	private static void FillPath(Graphics g, GraphicsPath path, Rectangle rect, InkColor ink)
	{
		if (rect.Width <= 0 || rect.Height <= 0)
		{
			return;
		}
		Rectangle brushRect = new Rectangle(rect.X, rect.Y - 1, rect.Width, rect.Height + 2);
		using (LinearGradientBrush brush = new LinearGradientBrush(brushRect, ink.Color1, ink.Color4, LinearGradientMode.Vertical))
		{
			if (!ink.Color2.Equals(Color.Empty) || !ink.Color3.Equals(Color.Empty))
			{
				ColorBlend blend = new ColorBlend();
				if (ink.Color2.Equals(Color.Empty) || ink.Color3.Equals(Color.Empty))
				{
					Color middle = ink.Color2.Equals(Color.Empty) ? ink.Color3 : ink.Color2;
					blend.Colors = new Color[] { ink.Color1, middle, ink.Color4 };
					blend.Positions = new float[] { 0f, ink.Color2.Equals(Color.Empty) ? 0.5f : 0.49f, 1f };
				}
				else
				{
					blend.Colors = new Color[] { ink.Color1, ink.Color2, ink.Color3, ink.Color4 };
					blend.Positions = new float[] { 0f, 0.49f, 0.5f, 1f };
				}
				brush.InterpolationColors = blend;
			}
			g.FillPath(brush, path);
		}
	}

	/// <summary>
	/// A transparent colour draws no outline.
	/// </summary>
	private static void DrawPath(Graphics g, GraphicsPath path, Color color, float width)
	{
		if (Color.Transparent.Equals(color))
		{
			return;
		}
		using (Pen pen = new Pen(color, width))
		{
			g.DrawPath(pen, path);
		}
	}

	private static GraphicsPath CreatePath(Rectangle r, int radius, RenderMode mode)
	{
		bool left = mode == RenderMode.Raised || mode == RenderMode.Rounded;
		bool right = mode == RenderMode.Sunken || mode == RenderMode.Rounded;
		bool top = mode == RenderMode.Beveled || mode == RenderMode.Rounded;
		int d = Math.Min(2 * radius, Math.Min(r.Width, r.Height));
		GraphicsPath path = new GraphicsPath();
		Corner(path, r.X, r.Y, d, 180, left || top);
		Corner(path, r.Right - d, r.Y, d, 270, right || top);
		Corner(path, r.Right - d, r.Bottom - d, d, 0, right || mode == RenderMode.Etched);
		Corner(path, r.X, r.Bottom - d, d, 90, left || mode == RenderMode.Etched);
		path.CloseFigure();
		return path;
	}

	private static void Corner(GraphicsPath path, int x, int y, int d, float angle, bool round)
	{
		if (round && d > 0)
		{
			path.AddArc(x, y, d, d, angle, 90);
			return;
		}
		int cx = (angle == 180 || angle == 90) ? x : x + d;
		int cy = (angle == 180 || angle == 270) ? y : y + d;
		path.AddLine(cx, cy, cx, cy);
	}
}
