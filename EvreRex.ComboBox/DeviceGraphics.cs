using System;
using System.Drawing;

/// <summary>
/// A native GDI+ graphics object over a device context (Graphics.GetHdc): rounded frames, colour-stop
/// gradients, lines, polygons and ellipses drawn through the flat API. Dispose it before the device
/// context is released. EvreRex.ToolBar draws with it too (its NativeGraphics).
/// </summary>
internal sealed class DeviceGraphics : IDisposable
{
	private IntPtr graphics;

	public DeviceGraphics(NativePointer hdc)
	{
		GdiPlusNative.GdipCreateFromHDC(hdc, out graphics);
	}

	public static DeviceGraphics FromHdc(NativePointer hdc)
	{
		return new DeviceGraphics(hdc);
	}

	public void Dispose()
	{
		if (graphics != IntPtr.Zero)
		{
			GdiPlusNative.GdipDeleteGraphics(graphics);
			graphics = IntPtr.Zero;
		}
	}

	public DrawMode GetDrawMode()
	{
		DrawMode mode;
		GdiPlusNative.GdipGetSmoothingMode(graphics, out mode);
		return mode;
	}

	public GdiStatus SetDrawMode(DrawMode mode)
	{
		return GdiPlusNative.GdipSetSmoothingMode(graphics, mode);
	}

	public void FillFrame(ColorStopCollection stops, float x, float y, float width, float height, FrameKind kind, float radius)
	{
		FillStops(stops, new RectangleF(x, y, width, height), kind, radius, 1);
	}

	public void DrawFrame(NativePen pen, float x, float y, float width, float height, FrameKind kind, float radius)
	{
		DrawShape(pen, new RectangleF(x, y, width, height), kind, radius);
	}

	public void FillRoundedRectangle(ColorStopCollection stops, RectangleF rect, float radius)
	{
		FillStops(stops, rect, FrameKind.Rounded, radius, 1);
	}

	public void FillColorStops(ColorStopCollection stops, RectangleF rect, float radius)
	{
		FillStops(stops, rect, FrameKind.Rounded, radius, 1);
	}

	public void DrawRoundedRectangle(NativePen pen, float x, float y, float width, float height, float radius)
	{
		DrawShape(pen, new RectangleF(x, y, width, height), FrameKind.Rounded, radius);
	}

	public void DrawRectangle(NativePen pen, float x, float y, float width, float height, float radius)
	{
		DrawShape(pen, new RectangleF(x, y, width, height), FrameKind.Rounded, radius);
	}

	/// <summary>
	/// Top-to-bottom gradient from the first to the second colour.
	/// </summary>
	public void FillGradient(RectangleF rect, Color from, Color to, float radius)
	{
		FillStops(TwoStops(from, to), rect, FrameKind.Rounded, radius, 1);
	}

	/// <summary>
	/// Left-to-right gradient from the first to the second colour.
	/// </summary>
	public void FillGradientAlternate(RectangleF rect, Color from, Color to, float radius)
	{
		FillStops(TwoStops(from, to), rect, FrameKind.Rounded, radius, 0);
	}

	public void FillPolygon(GdiBrush brush, NativePointF[] points)
	{
		GdiPlusNative.GdipFillPolygon(graphics, brush.nativeBrush, points, points.Length, 0);
	}

	public void DrawLines(NativePen pen, NativePointF[] points)
	{
		GdiPlusNative.GdipDrawLines(graphics, pen.NativeHandle, points, points.Length);
	}

	public void DrawLine(NativePen pen, IntPoint from, IntPoint to)
	{
		GdiPlusNative.GdipDrawLineI(graphics, pen.NativeHandle, from.X, from.Y, to.X, to.Y);
	}

	public void DrawEllipse(NativePen pen, float x, float y, float width, float height)
	{
		GdiPlusNative.GdipDrawEllipse(graphics, pen.NativeHandle, x, y, width, height);
	}

	public void FillEllipse(GdiBrush brush, float x, float y, float width, float height)
	{
		GdiPlusNative.GdipFillEllipse(graphics, brush.nativeBrush, x, y, width, height);
	}

	public void DrawCircle(NativePen pen, float x, float y, float diameter)
	{
		DrawEllipse(pen, x, y, diameter, diameter);
	}

	private static ColorStopCollection TwoStops(Color from, Color to)
	{
		ColorStopCollection stops = new ColorStopCollection();
		stops.AddStop(new ColorStop(0, from));
		stops.AddStop(new ColorStop(100, to));
		return stops;
	}

	/// <summary>
	/// Fills the shape with a line brush whose preset blend holds the stops (offsets 0..100);
	/// mode 1 runs top to bottom, 0 left to right.
	/// </summary>
	private void FillStops(ColorStopCollection stops, RectangleF rect, FrameKind kind, float radius, int mode)
	{
		if (rect.Width <= 0 || rect.Height <= 0 || stops.Count == 0)
		{
			return;
		}
		int[] argb = new int[stops.Count];
		float[] positions = new float[stops.Count];
		for (int i = 0; i < stops.Count; i++)
		{
			argb[i] = stops.GetStop(i).Color.ToArgb();
			positions[i] = stops.GetStop(i).Offset / 100f;
		}
		IntPtr brush;
		// The brush rectangle is one pixel larger so the last row or column does not wrap to the
		// first colour.
		RectangleF brushRect = new RectangleF(rect.X - 1, rect.Y - 1, rect.Width + 2, rect.Height + 2);
		GdiPlusNative.GdipCreateLineBrushFromRect(ref brushRect, argb[0], argb[argb.Length - 1], mode, (int)WrapMode.TileFlipXY, out brush);
		if (argb.Length > 1)
		{
			positions[0] = 0f;
			positions[positions.Length - 1] = 1f;
			GdiPlusNative.GdipSetLinePresetBlend(brush, argb, positions, argb.Length);
		}
		IntPtr path = CreatePath(rect, kind, radius);
		GdiPlusNative.GdipFillPath(graphics, brush, path);
		GdiPlusNative.GdipDeletePath(path);
		GdiPlusNative.GdipDeleteBrush(brush);
	}

	private void DrawShape(NativePen pen, RectangleF rect, FrameKind kind, float radius)
	{
		IntPtr path = CreatePath(rect, kind, radius);
		GdiPlusNative.GdipDrawPath(graphics, pen.NativeHandle, path);
		GdiPlusNative.GdipDeletePath(path);
	}

	/// <summary>
	/// A closed rectangle whose corners chosen by kind are arcs of the given radius (none when the
	/// radius is 0).
	/// </summary>
	private static IntPtr CreatePath(RectangleF r, FrameKind kind, float radius)
	{
		bool left = kind == FrameKind.Raised || kind == FrameKind.Rounded;
		bool right = kind == FrameKind.Sunken || kind == FrameKind.Rounded;
		bool top = kind == FrameKind.Beveled || kind == FrameKind.Rounded;
		float d = Math.Min(2 * radius, Math.Min(r.Width, r.Height));
		IntPtr path;
		GdiPlusNative.GdipCreatePath(0, out path);
		Corner(path, r.X, r.Y, d, 180, left || top);
		Corner(path, r.Right - d, r.Y, d, 270, right || top);
		Corner(path, r.Right - d, r.Bottom - d, d, 0, right || kind == FrameKind.Rounded || kind == FrameKind.Etched);
		Corner(path, r.X, r.Bottom - d, d, 90, left || kind == FrameKind.Rounded || kind == FrameKind.Etched);
		GdiPlusNative.GdipClosePathFigure(path);
		return path;
	}

	private static void Corner(IntPtr path, float x, float y, float d, float angle, bool round)
	{
		if (round && d > 0)
		{
			GdiPlusNative.GdipAddPathArc(path, x, y, d, d, angle, 90);
			return;
		}
		// A square corner is the corner point itself.
		float cx = (angle == 180 || angle == 90) ? x : x + d;
		float cy = (angle == 180 || angle == 270) ? y : y + d;
		GdiPlusNative.GdipAddPathLine(path, cx, cy, cx, cy);
	}
}
