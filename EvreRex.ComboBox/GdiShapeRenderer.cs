/*
 * Draws shapes and gradient-filled frames onto a System.Drawing Graphics, choosing per call
 * between a native GDI+ path and a managed fallback. Each public drawing method takes the managed
 * path when NativeDisabled is set or GdiplusInterop reports GDI+ missing. Otherwise it makes sure
 * GDI+ is started and runs a Native helper. Native helpers borrow the device context with GetHdc,
 * wrap it in a DeviceGraphics, apply a draw mode, draw with native pens or brushes, then release
 * the context. The GDI+ startup token is static, so all instances share one started session, and
 * Shutdown or Dispose on any instance ends it for all until the next draw call restarts it.
 */
using System;
using System.Drawing;

internal sealed class GdiShapeRenderer : IDisposable
{
	/// <summary>
	/// Startup output filled by TryStartGdiplus; static, so it is shared by every instance just
	/// like the token.
	/// </summary>
	private static HandlePair startupOutput;

	/// <summary>
	/// Draw mode chosen through SetTarget. Only the native helpers that call SetDrawMode(drawMode)
	/// read it, and it stays at the enum's default value until SetTarget runs.
	/// </summary>
	private DrawMode drawMode;

	/// <summary>
	/// Set by DisposeCore so that a second Dispose of this instance does not try to shut GDI+ down
	/// again.
	/// </summary>
	private bool disposed;

	/// <summary>
	/// Starts GDI+ eagerly unless native drawing is disabled; each drawing method also starts it
	/// lazily through EnsureStarted, so a later shutdown is recovered from.
	/// </summary>
	public GdiShapeRenderer()
	{
		if (NativeDisabled)
		{
			return;
		}
		EnsureStarted();
	}

	/// <summary>
	/// Static switch: when true, every public drawing method uses the managed System.Drawing path,
	/// and construction, Shutdown and DisposeCore leave GDI+ alone.
	/// </summary>
	internal static bool NativeDisabled = false;

	/// <summary>
	/// Zero means GDI+ is not started; EnsureStarted tests it, and Shutdown and DisposeCore reset
	/// it to zero after shutting down.
	/// </summary>
	private static IntPtr gdiplusToken = IntPtr.Zero;

	/// <summary>
	/// Starts GDI+ only while no token is held, so the call made at the top of every native draw
	/// costs one comparison once a session exists.
	/// </summary>
	private static void EnsureStarted()
	{
		if (gdiplusToken == IntPtr.Zero)
		{
			GdiplusInterop.TryStartGdiplus(out gdiplusToken, new GdiplusStartupInput(), out startupOutput);
		}
	}

	/// <summary>
	/// Ends the shared GDI+ session and zeros the token without marking this instance disposed; the
	/// next native draw call starts GDI+ again via EnsureStarted.
	/// </summary>
	public void Shutdown()
	{
		if (NativeDisabled)
		{
			return;
		}
		if (gdiplusToken != IntPtr.Zero)
		{
			GdiplusInterop.TryShutdownGdiplus(gdiplusToken);
			gdiplusToken = IntPtr.Zero;
		}
	}

	/// <summary>
	/// Runs the shared cleanup with disposing set, then tells the garbage collector that this
	/// object needs no finalization.
	/// </summary>
	public void Dispose()
	{
		DisposeCore(true);
		GC.SuppressFinalize(this);
	}

	/// <summary>
	/// Draws a circle whose diameter is the smaller side of bounds, anchored at the top-left corner
	/// of bounds; both paths apply the same size choice.
	/// </summary>
	public void DrawCircle(Graphics graphics, Color color, Rectangle bounds, float width)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			DrawCircleManaged(graphics, color, bounds, width);
			return;
		}
		EnsureStarted();
		DrawCircleNative(graphics, color, bounds, width);
	}

	/// <summary>
	/// The managed path outlines the full bounds with a temporary Pen; the native path does the
	/// same with anti-aliasing forced on.
	/// </summary>
	public void DrawEllipseOutline(Graphics graphics, Color color, Rectangle bounds, float width)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			using (Pen pen = new Pen(color, width))
			{
				graphics.DrawEllipse(pen, bounds);
			}
		}
		else
		{
			EnsureStarted();
			DrawEllipseOutlineNative(graphics, color, bounds, width);
		}
	}

	/// <summary>
	/// Both paths truncate the float coordinates to int before drawing, so an endpoint at 3.7 is
	/// drawn at 3.
	/// </summary>
	public void DrawLine(Graphics graphics, Color color, float x1, float y1, float x2, float y2, float width)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			using (Pen pen = new Pen(color, width))
			{
				graphics.DrawLine(pen, (int)x1, (int)y1, (int)x2, (int)y2);
			}
		}
		else
		{
			EnsureStarted();
			DrawLineNative(graphics, color, x1, y1, x2, y2, width);
		}
	}

	/// <summary>
	/// Draws connected segments through the points in order; the managed path hands the array to
	/// Graphics.DrawLines unchanged.
	/// </summary>
	public void DrawPolyline(Graphics graphics, Point[] points, Color color, float width)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			DrawPolylineManaged(graphics, points, color, width);
			return;
		}
		EnsureStarted();
		DrawPolylineNative(graphics, points, color, width);
	}

	/// <summary>
	/// Both paths stroke a rounded rectangle with a pen of the given width; the managed path
	/// truncates the radius to int first.
	/// </summary>
	public void FillRoundedRect(Graphics graphics, Rectangle bounds, float radius, Color color, float width)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			FillRoundedRectManaged(graphics, bounds, radius, color, width);
			return;
		}
		EnsureStarted();
		FillRoundedRectNative(graphics, bounds, radius, color, width);
	}

	/// <summary>
	/// The managed path leaves the whole task to InkRenderer; the native path draws a circle-shaped
	/// flat frame in the square formed by the smaller side.
	/// </summary>
	public void DrawInkBorder(Graphics graphics, Rectangle bounds, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			InkRenderer.DrawInkBorder(graphics, bounds, inkColor, borderColor, borderWidth, style);
			return;
		}
		EnsureStarted();
		DrawInkBorderNative(graphics, bounds, inkColor, borderColor, borderWidth, style);
	}

	public void FillEllipse(Graphics graphics, Color color, Rectangle bounds)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			using (SolidBrush brush = new SolidBrush(color))
			{
				graphics.FillEllipse(brush, bounds);
			}
		}
		else
		{
			EnsureStarted();
			FillEllipseNative(graphics, color, bounds);
		}
	}

	/// <summary>
	/// Native path: converts the integer points to float pairs, applies the stored draw mode and
	/// fills with a native solid brush before the device context is released.
	/// </summary>
	public void FillPolygon(Graphics graphics, Color color, Point[] points)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			using (SolidBrush brush = new SolidBrush(color))
			{
				graphics.FillPolygon(brush, points);
			}
		}
		else
		{
			EnsureStarted();
			// The device context stays borrowed until ReleaseHdc, and the Graphics cannot be drawn
			// on through its own methods until then.
			IntPtr hdc = graphics.GetHdc();
			using (DeviceGraphics deviceGraphics = DeviceGraphics.FromHdc((NativePointer)hdc))
			{
				NativePointF[] nativePoints = new NativePointF[points.Length];
				for (int i = 0; i < points.Length; i++)
				{
					nativePoints[i] = new NativePointF((float)points[i].X, (float)points[i].Y);
				}
				deviceGraphics.SetDrawMode(drawMode);
				using (SolidFillBrush brush = new SolidFillBrush(color))
				{
					deviceGraphics.FillPolygon(brush, nativePoints);
				}
			}
			graphics.ReleaseHdc(hdc);
		}
	}

	/// <summary>
	/// Rounded, beveled, raised, sunken and flat frames all follow the same pattern: managed
	/// InkRenderer fallback or a native gradient fill plus optional outline.
	/// </summary>
	public void DrawRoundedFrame(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			DrawRoundedFrameManaged(graphics, bounds, radius, inkColor, borderColor, borderWidth, style);
			return;
		}
		EnsureStarted();
		DrawRoundedFrameNative(graphics, bounds, radius, inkColor, borderColor, borderWidth, style);
	}

	public void DrawBeveledFrame(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			DrawBeveledFrameManaged(graphics, bounds, radius, inkColor, borderColor, borderWidth, style);
			return;
		}
		EnsureStarted();
		DrawBeveledFrameNative(graphics, bounds, radius, inkColor, borderColor, borderWidth, style);
	}

	public void DrawRaisedFrame(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			DrawRaisedFrameManaged(graphics, bounds, radius, inkColor, borderColor, borderWidth, style);
			return;
		}
		EnsureStarted();
		DrawRaisedFrameNative(graphics, bounds, radius, inkColor, borderColor, borderWidth, style);
	}

	/// <summary>
	/// Shorthand for a raised frame with a one-unit border and vertical gradient style.
	/// </summary>
	public void DrawRaisedFrameDefault(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor)
	{
		DrawRaisedFrame(graphics, bounds, radius, inkColor, borderColor, 1f, FrameStyle.Vertical);
	}

	public void DrawSunkenFrame(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			DrawSunkenFrameManaged(graphics, bounds, radius, inkColor, borderColor, borderWidth, style);
			return;
		}
		EnsureStarted();
		DrawSunkenFrameNative(graphics, bounds, radius, inkColor, borderColor, borderWidth, style);
	}

	/// <summary>
	/// Shorthand for a sunken frame with a one-unit border and vertical gradient style.
	/// </summary>
	public void DrawSunkenFrameDefault(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor)
	{
		DrawSunkenFrame(graphics, bounds, radius, inkColor, borderColor, 1f, FrameStyle.Vertical);
	}

	public void DrawFlatFrame(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		if (NativeDisabled || GdiplusInterop.gdiplusMissing)
		{
			DrawFlatFrameManaged(graphics, bounds, radius, inkColor, borderColor, borderWidth, style);
			return;
		}
		EnsureStarted();
		DrawFlatFrameNative(graphics, bounds, radius, inkColor, borderColor, borderWidth, style);
	}

	/// <summary>
	/// Ignored while GDI+ is missing, because only the native helpers read drawMode.
	/// </summary>
	public void SetTarget(DrawMode mode)
	{
		if (GdiplusInterop.gdiplusMissing)
		{
			return;
		}
		drawMode = mode;
	}

	/// <summary>
	/// Builds gradient stops from the ink colors at positions 0, 49, 50 and 100, skipping Color2
	/// and Color3 when they equal Color.Empty. With only Color1 and Color4 set the result has two
	/// stops, 0 and 100; with all four set, Color2 and Color3 sit on the adjacent positions 49 and
	/// 50 at the middle. The frame style becomes the collection's wrap mode.
	/// </summary>
	private ColorStopCollection CreateColorStops(EvreRex.ComboBox.InkColor inkColor, FrameStyle style)
	{
		ColorStopCollection stops = new ColorStopCollection();
		stops.WrapMode = style;
		stops.AddStop(new ColorStop(0, inkColor.Color1));
		if (!inkColor.Color2.Equals(Color.Empty))
		{
			stops.AddStop(new ColorStop(49, inkColor.Color2));
		}
		if (!inkColor.Color3.Equals(Color.Empty))
		{
			stops.AddStop(new ColorStop(50, inkColor.Color3));
		}
		stops.AddStop(new ColorStop(100, inkColor.Color4));
		return stops;
	}

	/// <summary>
	/// Casts the float endpoints to int before building the native points, so fractional
	/// coordinates are truncated as in the managed path.
	/// </summary>
	private void DrawLineNative(Graphics graphics, Color color, float x1, float y1, float x2, float y2, float width)
	{
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = DeviceGraphics.FromHdc((NativePointer)hdc))
		{
			deviceGraphics.SetDrawMode(drawMode);
			using (NativePen pen = new NativePen(color, width))
			{
				deviceGraphics.DrawLine(pen, new IntPoint((int)x1, (int)y1), new IntPoint((int)x2, (int)y2));
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	/// <summary>
	/// Copies the integer points into float pairs before borrowing the device context, then draws
	/// the connected segments with a native pen.
	/// </summary>
	private void DrawPolylineNative(Graphics graphics, Point[] points, Color color, float width)
	{
		NativePointF[] nativePoints = new NativePointF[points.Length];
		for (int i = 0; i < points.Length; i++)
		{
			nativePoints[i].X = points[i].X;
			nativePoints[i].Y = points[i].Y;
		}
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = DeviceGraphics.FromHdc((NativePointer)hdc))
		{
			using (NativePen pen = new NativePen(color, width))
			{
				deviceGraphics.DrawLines(pen, nativePoints);
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	private void DrawPolylineManaged(Graphics graphics, Point[] points, Color color, float width)
	{
		using (Pen pen = new Pen(color, width))
		{
			graphics.DrawLines(pen, points);
		}
	}

	/// <summary>
	/// Fills the frame with the ink gradient and, unless the border color is Color.Transparent,
	/// outlines it with a native pen. The fill takes the integer bounds; the outline takes the same
	/// rectangle converted to floats.
	/// </summary>
	private void DrawRaisedFrameNative(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		RectangleF frame = bounds;
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = new DeviceGraphics((NativePointer)hdc))
		{
			deviceGraphics.SetDrawMode(drawMode);
			ColorStopCollection stops = CreateColorStops(inkColor, style);
			float limitedRadius = radius;
			// Caps the corner radius at half the width using integer division: a width of 25 gives
			// 12, so a radius of 20 becomes 12 for both fill and outline.
			if (radius > bounds.Width / 2)
			{
				limitedRadius = bounds.Width / 2;
			}
			deviceGraphics.FillFrame(stops, bounds.X, bounds.Y, bounds.Width, bounds.Height, FrameKind.Raised, limitedRadius);
			if (!Color.Transparent.Equals(borderColor))
			{
				using (NativePen pen = new NativePen(borderColor, borderWidth))
				{
					deviceGraphics.DrawFrame(pen, frame.X, frame.Y, frame.Width, frame.Height, FrameKind.Raised, limitedRadius);
				}
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	/// <summary>
	/// The managed fallback truncates the radius to int, so 4.8 becomes 4.
	/// </summary>
	private void DrawRaisedFrameManaged(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		InkRenderer.RenderMode mode = InkRenderer.RenderMode.Raised;
		InkRenderer.DrawFrame(graphics, bounds, (int)radius, mode, inkColor, borderColor, borderWidth, style);
	}

	/// <summary>
	/// Same steps as the raised variant with FrameKind.Sunken, including the width-based radius
	/// cap.
	/// </summary>
	private void DrawSunkenFrameNative(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		RectangleF frame = bounds;
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = new DeviceGraphics((NativePointer)hdc))
		{
			deviceGraphics.SetDrawMode(drawMode);
			ColorStopCollection stops = CreateColorStops(inkColor, style);
			float limitedRadius = radius;
			if (radius > bounds.Width / 2)
			{
				limitedRadius = bounds.Width / 2;
			}
			deviceGraphics.FillFrame(stops, bounds.X, bounds.Y, bounds.Width, bounds.Height, FrameKind.Sunken, limitedRadius);
			if (!Color.Transparent.Equals(borderColor))
			{
				using (NativePen pen = new NativePen(borderColor, borderWidth))
				{
					deviceGraphics.DrawFrame(pen, frame.X, frame.Y, frame.Width, frame.Height, FrameKind.Sunken, limitedRadius);
				}
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	private void DrawSunkenFrameManaged(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		InkRenderer.RenderMode mode = InkRenderer.RenderMode.Sunken;
		InkRenderer.DrawFrame(graphics, bounds, (int)radius, mode, inkColor, borderColor, borderWidth, style);
	}

	/// <summary>
	/// Beveled frames pass the radius to both fill and outline without any cap.
	/// </summary>
	private void DrawBeveledFrameNative(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		RectangleF frame = bounds;
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = new DeviceGraphics((NativePointer)hdc))
		{
			deviceGraphics.SetDrawMode(drawMode);
			ColorStopCollection stops = CreateColorStops(inkColor, style);
			deviceGraphics.FillFrame(stops, bounds.X, bounds.Y, bounds.Width, bounds.Height, FrameKind.Beveled, radius);
			if (!Color.Transparent.Equals(borderColor))
			{
				using (NativePen pen = new NativePen(borderColor, borderWidth))
				{
					deviceGraphics.DrawFrame(pen, frame.X, frame.Y, frame.Width, frame.Height, FrameKind.Beveled, radius);
				}
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	/// <summary>
	/// The managed beveled path passes a border width of 1 to InkRenderer, and borderWidth is not
	/// used.
	/// </summary>
	private void DrawBeveledFrameManaged(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		InkRenderer.RenderMode mode = InkRenderer.RenderMode.Beveled;
		InkRenderer.DrawFrame(graphics, bounds, (int)radius, mode, inkColor, borderColor, 1f, style);
	}

	/// <summary>
	/// Rounded frames cap the radius at half the height instead of the width: a height of 18 gives
	/// 9, so a radius of 12 becomes 9.
	/// </summary>
	private void DrawRoundedFrameNative(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		RectangleF frame = bounds;
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = new DeviceGraphics((NativePointer)hdc))
		{
			deviceGraphics.SetDrawMode(drawMode);
			ColorStopCollection stops = CreateColorStops(inkColor, style);
			float limitedRadius = radius;
			if (radius > bounds.Height / 2)
			{
				limitedRadius = bounds.Height / 2;
			}
			deviceGraphics.FillFrame(stops, bounds.X, bounds.Y, bounds.Width, bounds.Height, FrameKind.Rounded, limitedRadius);
			if (!Color.Transparent.Equals(borderColor))
			{
				using (NativePen pen = new NativePen(borderColor, borderWidth))
				{
					deviceGraphics.DrawFrame(pen, frame.X, frame.Y, frame.Width, frame.Height, FrameKind.Rounded, limitedRadius);
				}
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	/// <summary>
	/// Passes a border width of 1 to InkRenderer, as the beveled fallback does.
	/// </summary>
	private void DrawRoundedFrameManaged(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		InkRenderer.RenderMode mode = InkRenderer.RenderMode.Rounded;
		InkRenderer.DrawFrame(graphics, bounds, (int)radius, mode, inkColor, borderColor, 1f, style);
	}

	/// <summary>
	/// Flat frames fill a rounded rectangle with the gradient and use the radius uncapped for both
	/// fill and outline.
	/// </summary>
	private void DrawFlatFrameNative(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		RectangleF frame = bounds;
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = new DeviceGraphics((NativePointer)hdc))
		{
			deviceGraphics.SetDrawMode(drawMode);
			ColorStopCollection stops = CreateColorStops(inkColor, style);
			deviceGraphics.FillRoundedRectangle(stops, frame, radius);
			if (!Color.Transparent.Equals(borderColor))
			{
				using (NativePen pen = new NativePen(borderColor, borderWidth))
				{
					deviceGraphics.DrawRoundedRectangle(pen, frame.X, frame.Y, frame.Width, frame.Height, radius);
				}
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	private void DrawFlatFrameManaged(Graphics graphics, Rectangle bounds, float radius, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		InkRenderer.DrawFlatFrame(graphics, bounds, (int)radius, inkColor, borderColor, borderWidth, style);
	}

	/// <summary>
	/// Strokes the rounded outline with a pen of the given color and width; no brush fill is made
	/// on this path.
	/// </summary>
	private void FillRoundedRectNative(Graphics graphics, Rectangle bounds, float radius, Color color, float width)
	{
		RectangleF frame = bounds;
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = new DeviceGraphics((NativePointer)hdc))
		{
			deviceGraphics.SetDrawMode(drawMode);
			using (NativePen pen = new NativePen(color, width))
			{
				deviceGraphics.DrawRoundedRectangle(pen, frame.X, frame.Y, frame.Width, frame.Height, radius);
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	private void FillRoundedRectManaged(Graphics graphics, Rectangle bounds, float radius, Color color, float width)
	{
		InkRenderer.FillRoundedRect(graphics, bounds, (int)radius, color, width);
	}

	/// <summary>
	/// Forces anti-aliasing regardless of the mode set through SetTarget; FillEllipseNative and
	/// DrawCircleNative do the same.
	/// </summary>
	private void DrawEllipseOutlineNative(Graphics graphics, Color color, Rectangle bounds, float width)
	{
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = DeviceGraphics.FromHdc((NativePointer)hdc))
		{
			deviceGraphics.SetDrawMode(DrawMode.AntiAlias);
			using (NativePen pen = new NativePen(color, width))
			{
				deviceGraphics.DrawEllipse(pen, bounds.X, bounds.Y, bounds.Width, bounds.Height);
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	private void FillEllipseNative(Graphics graphics, Color color, Rectangle bounds)
	{
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = DeviceGraphics.FromHdc((NativePointer)hdc))
		{
			deviceGraphics.SetDrawMode(DrawMode.AntiAlias);
			using (SolidFillBrush brush = new SolidFillBrush(color))
			{
				deviceGraphics.FillEllipse(brush, bounds.X, bounds.Y, bounds.Width, bounds.Height);
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	/// <summary>
	/// Uses the smaller side as the diameter: bounds of 30 by 20 give a circle of diameter 20 drawn
	/// from (X, Y).
	/// </summary>
	private void DrawCircleNative(Graphics graphics, Color color, Rectangle bounds, float width)
	{
		IntPtr hdc = graphics.GetHdc();
		using (DeviceGraphics deviceGraphics = DeviceGraphics.FromHdc((NativePointer)hdc))
		{
			deviceGraphics.SetDrawMode(DrawMode.AntiAlias);
			using (NativePen pen = new NativePen(color, width))
			{
				if (bounds.Height <= bounds.Width)
				{
					deviceGraphics.DrawCircle(pen, bounds.X, bounds.Y, bounds.Height);
				}
				else
				{
					deviceGraphics.DrawCircle(pen, bounds.X, bounds.Y, bounds.Width);
				}
			}
		}
		graphics.ReleaseHdc(hdc);
	}

	/// <summary>
	/// Shrinks a copy of bounds to a square of the smaller side to match the native path: 30 by 20
	/// becomes 20 by 20 before DrawEllipse.
	/// </summary>
	private void DrawCircleManaged(Graphics graphics, Color color, Rectangle bounds, float width)
	{
		Rectangle square = new Rectangle(bounds.X, bounds.Y, bounds.Width, bounds.Height);
		if (bounds.Height <= bounds.Width)
		{
			square.Width = square.Height;
		}
		else
		{
			square.Height = square.Width;
		}
		using (Pen pen = new Pen(color, width))
		{
			graphics.DrawEllipse(pen, square);
		}
	}

	/// <summary>
	/// Draws a flat frame in the square of the smaller side, with a radius of half that side by
	/// integer division, which makes the frame round. For example, 40 by 24 gives a 24 by 24 square
	/// with radius 12.
	/// </summary>
	private void DrawInkBorderNative(Graphics graphics, Rectangle bounds, EvreRex.ComboBox.InkColor inkColor, Color borderColor, float borderWidth, FrameStyle style)
	{
		if (bounds.Height <= bounds.Width)
		{
			DrawFlatFrameNative(graphics, new Rectangle(bounds.X, bounds.Y, bounds.Height, bounds.Height), bounds.Height / 2, inkColor, borderColor, borderWidth, style);
			return;
		}
		DrawFlatFrameNative(graphics, new Rectangle(bounds.X, bounds.Y, bounds.Width, bounds.Width), bounds.Width / 2, inkColor, borderColor, borderWidth, style);
	}

	/// <summary>
	/// Shuts GDI+ down only on the first call, and only when native drawing is enabled and a token
	/// is held; the disposing argument is not consulted. Because the token is static, this ends
	/// GDI+ for every other instance as well.
	/// </summary>
	protected void DisposeCore(bool disposing)
	{
		if (!disposed && !NativeDisabled && gdiplusToken != IntPtr.Zero)
		{
			GdiplusInterop.TryShutdownGdiplus(gdiplusToken);
			gdiplusToken = IntPtr.Zero;
		}
		disposed = true;
	}
}
