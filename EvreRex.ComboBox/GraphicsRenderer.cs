/*
 * Draws outlines, gradient fills, blended rectangles and solid polygons, either through native
 * GDI+ on the Graphics' device context or through InkRenderer and System.Drawing. The choice is
 * made on each call: the managed path runs whenever UseManagedFallback is set or GdiplusInterop
 * reports GDI+ missing. All instances share one GDI+ session token counted by sessionUsers, and
 * each renderer calls ReleaseNativeHandle once so that the last one shuts the session down. Native
 * paths borrow the HDC, wrap it in DeviceGraphics with the instance's draw mode, and release the
 * HDC after the wrapper is disposed.
 */
using System;
using System.Drawing;
using EvreRex.ComboBox;

//
// Summary:
//     Draws the control's shapes through native GDI+, or with managed drawing
//     when GDI+ is not available.
internal sealed class GraphicsRenderer
{
	private static HandlePair startupOutput;

	private DrawMode drawMode;

	/// <summary>
	/// Read at construction and on every draw call; if it is set before a renderer is created, that
	/// renderer never joins the GDI+ session.
	/// </summary>
	internal static bool UseManagedFallback = false;

	//
	// Summary:
	//     The token of the started GDI+ session.
	private static IntPtr gdiplusToken = IntPtr.Zero;

	//
	// Summary:
	//     How many renderers use the shared session, and whether this one is among them.
	private static int sessionUsers;
	private bool usesSession;

	//
	// Summary:
	//     Starts GDI+ once unless managed drawing is forced.
	public GraphicsRenderer()
	{
		// GDI+ starts on the first renderer only; later instances reuse the token while it is
		// non-zero. Each counts as a user of the session.
		if (UseManagedFallback == false)
		{
			if (gdiplusToken == IntPtr.Zero)
			{
				// If the start leaves the token zero, the next renderer to be created tries again.
				GdiplusInterop.TryStartGdiplus(out gdiplusToken, new GdiplusStartupInput(), out startupOutput);
			}
			sessionUsers++;
			usesSession = true;
		}
	}

	//
	// Summary:
	//     Releases this renderer's use of GDI+; the last user to release it shuts GDI+ down.
	public void ReleaseNativeHandle()
	{
		// Shutdown is static-wide: it would end GDI+ for every renderer instance, so it waits
		// until no other renderer uses the session. A renderer releases its use once.
		if (UseManagedFallback || !usesSession)
		{
			return;
		}
		usesSession = false;
		if (--sessionUsers == 0 && gdiplusToken != IntPtr.Zero)
		{
			GdiplusInterop.TryShutdownGdiplus(gdiplusToken);
			gdiplusToken = IntPtr.Zero;
		}
	}

	public void SetRenderMode(DrawMode value)
	{
		// When GDI+ is missing the mode is never stored, so drawMode keeps its default; the
		// managed paths do not read it.
		if (GdiplusInterop.gdiplusMissing)
		{
			return;
		}
		this.drawMode = value;
	}

	public void DrawOutline(Graphics g, Rectangle rect, float radius, Color color, float penWidth)
	{
		if (UseManagedFallback || GdiplusInterop.gdiplusMissing)
		{
			DrawOutlineManaged(g, rect, radius, color, penWidth);
			return;
		}
		DrawOutlineNative(g, rect, radius, color, penWidth);
	}

	private void DrawOutlineManaged(Graphics g, Rectangle rect, float radius, Color color, float penWidth)
	{
		// The radius is truncated for the managed path, so 4.7 becomes 4.
		InkRenderer.DrawOutline(g, rect, (int)radius, color, penWidth);
	}

	private void DrawOutlineNative(Graphics g, Rectangle rect, float radius, Color color, float penWidth)
	{
		RectangleF rectangleF = rect;
		// The DeviceGraphics is disposed before ReleaseHdc so the native wrapper does not outlive
		// the borrowed handle; while the HDC is held, the Graphics object itself cannot be drawn
		// on.
		IntPtr hdc = g.GetHdc();
		using (DeviceGraphics g2 = new DeviceGraphics((NativePointer)hdc))
		{
			g2.SetDrawMode(drawMode);
			using (NativePen pen = new NativePen(color, penWidth))
			{
				g2.DrawRectangle(pen, rectangleF.X, rectangleF.Y, rectangleF.Width, rectangleF.Height, radius);
			}
		}
		g.ReleaseHdc(hdc);
	}

	public void DrawGradient(Graphics g, Rectangle rect, float radius, InkColor cb, Color color2)
	{
		if (UseManagedFallback || GdiplusInterop.gdiplusMissing)
		{
			DrawGradientManaged(g, rect, radius, cb, color2);
			return;
		}
		DrawGradientNative(g, rect, radius, cb, color2);
	}

	private void DrawGradientManaged(Graphics e, Rectangle bounds, float radius, InkColor cb, Color color2)
	{
		FrameStyle style = default(FrameStyle);
		InkRenderer.DrawGradient(e, bounds, (int)radius, cb, color2, 1f, style);
	}

	private void DrawGradientNative(Graphics e, Rectangle bounds, float radius, InkColor c, Color color2)
	{
		RectangleF rect = bounds;

		IntPtr hdc = e.GetHdc();
		using (DeviceGraphics gpGraphics = new DeviceGraphics((NativePointer)hdc))
		{
			gpGraphics.SetDrawMode(drawMode);
			gpGraphics.FillGradient(rect, c.Color1, c.Color4, radius);
		}
		e.ReleaseHdc(hdc);
	}

	public void DrawGradientAlternate(Graphics e, Rectangle bounds, float radius, InkColor ml, Color color2)
	{
		if (UseManagedFallback || GdiplusInterop.gdiplusMissing)
		{
			DrawGradientAlternateManaged(e, bounds, radius, ml, color2);
			return;
		}
		DrawGradientAlternateNative(e, bounds, radius, ml, color2);
	}

	private void DrawGradientAlternateManaged(Graphics e, Rectangle bounds, float radius, InkColor ml, Color color2)
	{
		FrameStyle style = default(FrameStyle);
		InkRenderer.DrawGradient(e, bounds, (int)radius, ml, color2, 1f, style);
	}

	private void DrawGradientAlternateNative(Graphics e, Rectangle bounds, float radius, InkColor ml, Color color2)
	{
		RectangleF rect = bounds;

		IntPtr hdc = e.GetHdc();
		using (DeviceGraphics gpGraphics = new DeviceGraphics((NativePointer)hdc))
		{
			gpGraphics.SetDrawMode(drawMode);
			gpGraphics.FillGradientAlternate(rect, ml.Color1, ml.Color4, radius);
		}
		e.ReleaseHdc(hdc);
	}

	public void DrawInkRectangle(Graphics g, Rectangle rect, float radius, InkColor cb, Color color2)
	{
		if (UseManagedFallback || GdiplusInterop.gdiplusMissing)
		{
			DrawInkRectangleManaged(g, rect, radius, cb, color2);
			return;
		}
		DrawInkRectangleNative(g, rect, radius, cb, color2);
	}

	private void DrawInkRectangleManaged(Graphics e, Rectangle bounds, float radius, InkColor cb, Color color2)
	{
		InkRenderer.DrawInkRectangle(e, bounds, (int)radius, cb, color2, 1f);
	}

	private void DrawInkRectangleNative(Graphics e, Rectangle bounds, float radius, InkColor cb, Color color2)
	{
		float penWidth = 1f;
		RectangleF rect = bounds;

		IntPtr hdc = e.GetHdc();
		using (DeviceGraphics gpGraphics = new DeviceGraphics((NativePointer)hdc))
		{
			// On Windows CE the blend is filled with DrawMode.None and only the border switches to
			// AntiAlias; on other platforms both use the instance's mode.
			if (Environment.OSVersion.Platform == PlatformID.WinCE)
			{
				gpGraphics.SetDrawMode(DrawMode.None);
			}
			else
			{
				gpGraphics.SetDrawMode(drawMode);
			}
			ColorStopCollection paintBlend = CreateColorStops(cb);

			gpGraphics.FillColorStops(paintBlend, rect, radius);
			if (Environment.OSVersion.Platform == PlatformID.WinCE)
			{
				gpGraphics.SetDrawMode(DrawMode.AntiAlias);
			}
			// The border is skipped only when color2 equals Color.Transparent; otherwise it is
			// drawn one unit wide with the same radius as the fill.
			if (!Color.Transparent.Equals(color2))
			{
				using (NativePen pen = new NativePen(color2, penWidth))
				{
					gpGraphics.DrawRectangle(pen, rect.X, rect.Y, rect.Width, rect.Height, radius);
				}
			}
		}
		e.ReleaseHdc(hdc);
	}

	/// <summary>
	/// Builds stops at positions 0, 49, 50 and 100, where the middle two are added only when Color2
	/// or Color3 is not Color.Empty. With both empty, the result is a plain two-stop blend from
	/// Color1 to Color4. With both set, Color2 ends the first half and Color3 starts the second one
	/// position later, so the colors change sharply in the middle.
	/// </summary>
	private ColorStopCollection CreateColorStops(InkColor c)
	{
		ColorStopCollection paintBlend = new ColorStopCollection();
		paintBlend.WrapMode = default(FrameStyle);
		paintBlend.AddStop(new ColorStop(0, c.Color1));
		Color color2 = c.Color2;
		if (!color2.Equals(Color.Empty))
		{
			paintBlend.AddStop(new ColorStop(49, c.Color2));
		}
		if (!c.Color3.Equals(Color.Empty))
		{
			paintBlend.AddStop(new ColorStop(50, c.Color3));
		}
		paintBlend.AddStop(new ColorStop(100, c.Color4));
		return paintBlend;
	}

	public void FillPolygonSolid(Graphics g, Color color, Point[] ps)
	{
		if (UseManagedFallback || GdiplusInterop.gdiplusMissing)
		{
			using (SolidBrush brush = new SolidBrush(color))
			{
				g.FillPolygon(brush, ps);
			}
			return;
		}
		IntPtr hdc = g.GetHdc();
		// This path builds the wrapper with FromHdc and converts each integer point to a
		// NativePointF, keeping the same count and order.
		using (DeviceGraphics gpGraphics = DeviceGraphics.FromHdc((NativePointer)hdc))
		{
			NativePointF[] source = new NativePointF[ps.Length];
			for (int i = 0; i < ps.Length; i++)
			{
				source[i] = new NativePointF(ps[i].X, ps[i].Y);
			}
			gpGraphics.SetDrawMode(drawMode);
			using (SolidFillBrush brush = new SolidFillBrush(color))
			{
				gpGraphics.FillPolygon(brush, source);
			}
		}
		g.ReleaseHdc(hdc);
	}
}
