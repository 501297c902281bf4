/*
 * Each public draw or fill method checks forceManaged and GdiPlusHost.gdiplusMissing. If either is
 * set it draws with System.Drawing or InkRenderer; otherwise it calls a private native
 * counterpart. Native counterparts start GDI+ on demand through EnsureGdiPlus, take the Graphics'
 * HDC and wrap it in a DeviceGraphics. They draw, then release the HDC once the wrapper is
 * disposed. Gradient fills build a ColorStopCollection from the InkColor, fill in default draw
 * mode, draw an optional border and restore the earlier mode. ShutdownGdiPlus or Dispose on any
 * one instance ends GDI+ for all of them, until the next EnsureGdiPlus starts it again.
 */
using System;
using System.Drawing;
using EvreRex.ToolBar;

/// <summary>
/// Draws shapes through GDI+ when possible and falls back to System.Drawing when forceManaged or
/// GdiPlusHost.gdiplusMissing is set. The GDI+ token is static and shared by all instances.
/// </summary>
internal sealed class ShapeRenderer : IDisposable {
    /// <summary>
    /// Receives the startup output of TryStartGdiplus; like the token it comes with, it is static.
    /// </summary>
    private static GdiPlusStartupOutput startupOutput;
    /// <summary>
    /// Holds the enum's default until SetSmoothingMode changes it. DrawLineNative,
    /// DrawPolylineNative, DrawRoundedRectangleNative and the native FillPolygon path apply it.
    /// </summary>
    private SmoothingMode smoothingMode;
    /// <summary>
    /// Set by ReleaseResources, so a second Dispose on the same instance does not shut GDI+ down
    /// again.
    /// </summary>
    private bool disposed;
    public ShapeRenderer() {
        // When forceManaged is set no GDI+ session is started, because every public method then
        // takes the managed path.
        if (forceManaged) {
            return;
        }
        // A zero token means no session is running. Only the first instance, or the first one
        // after a shutdown, starts GDI+, and later instances reuse that session.
        if (gdiPlusToken == IntPtr.Zero) {
            GdiPlusHost.TryStartGdiplus(out gdiPlusToken, new GdiplusStartupInput(), out startupOutput);
        }
    }
    /// <summary>
    /// Static and read on every call, so changing it switches all instances between managed and
    /// native drawing at once.
    /// </summary>
    internal static bool forceManaged = false;
    private static IntPtr gdiPlusToken = IntPtr.Zero;
    /// <summary>
    /// Ends the shared session for every instance and zeroes the token, so the constructor or
    /// EnsureGdiPlus can start a new one. Does nothing while forceManaged is set.
    /// </summary>
    public void ShutdownGdiPlus() {
        if (forceManaged) {
            return;
        }
        if (gdiPlusToken != IntPtr.Zero) {
            GdiPlusHost.TryShutdownGdiplus(gdiPlusToken);
            gdiPlusToken = IntPtr.Zero;
        }
    }
    public void Dispose() {
        ReleaseResources(true);
        GC.SuppressFinalize((object)this);
    }
    /// <summary>
    /// Both paths size the circle from the shorter side of bounds.
    /// </summary>
    public void DrawCircle(Graphics graphics, Color color, Rectangle bounds, float width) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            DrawCircleManaged(graphics, color, bounds, width);
            return;
        }
        DrawCircleNative(graphics, color, bounds, width);
    }
    public void DrawEllipseOutline(Graphics graphics, Color color, Rectangle bounds, float width) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            // The managed outline uses the Graphics' own smoothing setting, not smoothingMode.
            using (Pen pen = new Pen(color, width)) {
                graphics.DrawEllipse(pen, bounds);
            }
        } else {
            DrawEllipseNative(graphics, color, bounds, width);
        }
    }
    public void DrawLine(Graphics graphics, Color color, float x1, float y1, float x2, float y2, float width) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            using (Pen pen = new Pen(color, width)) {
                // Both this path and DrawLineNative truncate the float coordinates to int, so 2.9
                // becomes 2 and sub-pixel positions are lost either way.
                graphics.DrawLine(pen, (int)x1, (int)y1, (int)x2, (int)y2);
            }
        } else {
            DrawLineNative(graphics, color, x1, y1, x2, y2, width);
        }
    }
    public void DrawPolyline(Graphics graphics, Point[] points, Color color, float width) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            DrawPolylineManaged(graphics, points, color, width);
            return;
        }
        DrawPolylineNative(graphics, points, color, width);
    }
    /// <summary>
    /// The managed path passes the radius to InkRenderer.DrawOutline truncated to int.
    /// </summary>
    public void DrawRoundedRectangle(Graphics graphics, Rectangle bounds, float radius, Color color, float width) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            DrawRoundedRectangleManaged(graphics, bounds, radius, color, width);
            return;
        }
        DrawRoundedRectangleNative(graphics, bounds, radius, color, width);
    }
    public void FillGradientRectangleInk(Graphics graphics, Rectangle bounds, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            // The managed path draws InkRenderer's ink border over the whole bounds. The native
            // path instead fills a square the size of the shorter side with fully rounded corners
            // (see FillGradientCircleNative). The direction's numeric value is reused as a
            // FrameStyle.
            InkRenderer.DrawInkBorder(graphics, bounds, RendererInk(fill), borderColor, borderWidth, (FrameStyle)direction);
            return;
        }
        FillGradientCircleNative(graphics, bounds, fill, borderColor, borderWidth, direction);
    }
    public void FillEllipse(Graphics graphics, Color color, Rectangle bounds) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            using (SolidBrush brush = new SolidBrush(color)) {
                graphics.FillEllipse(brush, bounds);
            }
        } else {
            FillEllipseNative(graphics, color, bounds);
        }
    }
    public void FillPolygon(Graphics graphics, Color color, Point[] points) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            using (SolidBrush brush = new SolidBrush(color)) {
                graphics.FillPolygon(brush, points);
            }
        } else {
            IntPtr hdc = graphics.GetHdc();
            using (DeviceGraphics nativeGraphics = DeviceGraphics.FromHdc((NativePointer)hdc)) {
                // Point coordinates are converted to floats for the native polygon, and the stored
                // smoothingMode is applied before filling.
                NativePointF[] nativePoints = new NativePointF[points.Length];
                for (int index = 0; index < points.Length; index++) {
                    nativePoints[index] = new NativePointF((float)points[index].X, (float)points[index].Y);
                }
                nativeGraphics.SetDrawMode((DrawMode)smoothingMode);
                using (SolidFillBrush brush = new SolidFillBrush(color)) {
                    nativeGraphics.FillPolygon(brush, nativePoints);
                }
            }
            graphics.ReleaseHdc(hdc);
        }
    }
    public void FillGradientCapsule(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            FillGradientCapsuleManaged(graphics, bounds, radius, fill, borderColor, borderWidth, direction);
            return;
        }
        FillGradientCapsuleNative(graphics, bounds, radius, fill, borderColor, borderWidth, direction);
    }
    public void FillGradientRoundedBox(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            FillGradientRoundedBoxManaged(graphics, bounds, radius, fill, borderColor, borderWidth, direction);
            return;
        }
        FillGradientRoundedBoxNative(graphics, bounds, radius, fill, borderColor, borderWidth, direction);
    }
    public void FillGradientRounded(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            FillGradientRoundedManaged(graphics, bounds, radius, fill, borderColor, borderWidth, direction);
            return;
        }
        FillGradientRoundedNative(graphics, bounds, radius, fill, borderColor, borderWidth, direction);
    }
    public void FillGradientRoundedDefault(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor) {
        // Shorthand for a 1-unit border and a top-to-bottom gradient.
        FillGradientRounded(graphics, bounds, radius, fill, borderColor, 1f, GradientFillDirection.TopToBottom);
    }
    public void FillGradientRoundedLarge(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            FillGradientRoundedLargeManaged(graphics, bounds, radius, fill, borderColor, borderWidth, direction);
            return;
        }
        FillGradientRoundedLargeNative(graphics, bounds, radius, fill, borderColor, borderWidth, direction);
    }
    public void FillGradientRoundedLargeDefault(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor) {
        // Uses the same defaults as FillGradientRoundedDefault, but for the sunken frame.
        FillGradientRoundedLarge(graphics, bounds, radius, fill, borderColor, 1f, GradientFillDirection.TopToBottom);
    }
    public void FillGradientRectangle(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            FillGradientRectangleManaged(graphics, bounds, radius, fill, borderColor, borderWidth, direction);
            return;
        }
        FillGradientRectangleNative(graphics, bounds, radius, fill, borderColor, borderWidth, direction);
    }
    /// <summary>
    /// This is ignored while GdiPlusHost.gdiplusMissing is set, so the stored mode keeps its previous value.
    /// The mode only affects native paths that apply the field.
    /// </summary>
    public void SetSmoothingMode(SmoothingMode mode) {
        if (GdiPlusHost.gdiplusMissing) {
            return;
        }
        smoothingMode = mode;
    }
    private ColorStopCollection CreateGradient(InkColor fill, GradientFillDirection direction) {
        // Color1 and Color4 get stops at 0 and 100, and Color2 and then Color3 each get a stop at
        // 50 when present. With only Color2 set the stops are 0, 50 and 100; with both set, two
        // stops share position 50.
        ColorStopCollection gradient = new ColorStopCollection();
        // The direction's numeric value is reused as the collection's FrameStyle.
        gradient.WrapMode = (FrameStyle)direction;
        gradient.AddStop(new ColorStop(0, fill.Color1));
        Color secondColor = fill.Color2;
        // Only the Color.Empty value itself is skipped. A transparent colour built with FromArgb
        // does not equal Color.Empty, so it still adds a stop.
        if (!secondColor.Equals((object)Color.Empty)) {
            gradient.AddStop(new ColorStop(50, fill.Color2));
        }
        if (!fill.Color3.Equals((object)Color.Empty)) {
            gradient.AddStop(new ColorStop(50, fill.Color3));
        }
        gradient.AddStop(new ColorStop(100, fill.Color4));
        return gradient;
    }
    /// <summary>
    /// InkRenderer is EvreRex.ComboBox's and takes its InkColor: the same four colours.
    /// </summary>
    private static EvreRex.ComboBox.InkColor RendererInk(InkColor fill) {
        EvreRex.ComboBox.InkColor ink = new EvreRex.ComboBox.InkColor();
        ink.Color1 = fill.Color1;
        ink.Color2 = fill.Color2;
        ink.Color3 = fill.Color3;
        ink.Color4 = fill.Color4;
        return ink;
    }
    private void DrawLineNative(Graphics graphics, Color color, float x1, float y1, float x2, float y2, float width) {
        // EnsureGdiPlus runs before GetHdc, so a session exists by the time DeviceGraphics wraps
        // the HDC. The other native draw helpers follow the same order.
        EnsureGdiPlus();
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = DeviceGraphics.FromHdc((NativePointer)hdc)) {
            nativeGraphics.SetDrawMode((DrawMode)smoothingMode);
            using (NativePen pen = new NativePen(color, width)) {
                nativeGraphics.DrawLine(pen, new IntPoint((int)x1, (int)y1), new IntPoint((int)x2, (int)y2));
            }
        }
        graphics.ReleaseHdc(hdc);
    }
    private void DrawPolylineNative(Graphics graphics, Point[] points, Color color, float width) {
        EnsureGdiPlus();
        // Points are copied field by field into float points. Any int coordinate up to 16,777,216
        // converts exactly.
        NativePointF[] nativePoints = new NativePointF[points.Length];
        int index;
        for (index = 0; index < points.Length; index++) {
            nativePoints[index].X = points[index].X;
            nativePoints[index].Y = points[index].Y;
        }
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = DeviceGraphics.FromHdc((NativePointer)hdc)) {
            nativeGraphics.SetDrawMode((DrawMode)smoothingMode);
            using (NativePen pen = new NativePen(color, width)) {
                nativeGraphics.DrawLines(pen, nativePoints);
            }
        }
        graphics.ReleaseHdc(hdc);
    }
    private void DrawPolylineManaged(Graphics graphics, Point[] points, Color color, float width) {
        using (Pen pen = new Pen(color, width)) {
            graphics.DrawLines(pen, points);
        }
    }
    private void FillGradientRoundedNative(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        EnsureGdiPlus();
        RectangleF boundsF = (RectangleF)bounds;
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = new DeviceGraphics((NativePointer)hdc)) {
            // The mode is saved here and put back after both fill and border. The fill itself
            // always runs in default mode, ignoring smoothingMode.
            SmoothingMode previousMode = (SmoothingMode)nativeGraphics.GetDrawMode();
            nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeDefault);
            ColorStopCollection gradient = CreateGradient(fill, direction);
            float cornerRadius = radius;
            // Uses integer division: width 25 gives a limit of 12, so radius 20 becomes 12 while
            // radius 10 stays as it is.
            if (radius > bounds.Width / 2) {
                cornerRadius = (float)(bounds.Width / 2);
            }
            nativeGraphics.FillFrame(gradient, bounds.X, bounds.Y, bounds.Width, bounds.Height, FrameKind.Raised, cornerRadius);
            NativePen pen;
            // The border is skipped only for the Color.Transparent value; any other fully
            // transparent colour still creates and draws a pen.
            if (!Color.Transparent.Equals((object)borderColor)) {
                // On Windows CE only the border is drawn anti-aliased. Elsewhere it keeps the
                // default mode set for the fill.
                if (Environment.OSVersion.Platform == PlatformID.WinCE) {
                    nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeAntiAlias);
                }
                pen = new NativePen(borderColor, borderWidth);
                try {
                    nativeGraphics.DrawFrame(pen, boundsF.X, boundsF.Y, boundsF.Width, boundsF.Height, FrameKind.Raised, cornerRadius);
                } finally {
                    if (pen != null) {
                        ((IDisposable)pen).Dispose();
                    }
                }
            }
            nativeGraphics.SetDrawMode((DrawMode)previousMode);
        }
        graphics.ReleaseHdc(hdc);
    }
    private void FillGradientRoundedManaged(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        InkRenderer.RenderMode style = InkRenderer.RenderMode.Raised;
        // radius is truncated to int and not clamped, unlike on the native path. InkRenderer's
        // Raised mode pairs with the native FrameKind.Raised.
        InkRenderer.DrawFrame(graphics, bounds, (int)radius, style, RendererInk(fill), borderColor, borderWidth, (FrameStyle)direction);
    }
    /// <summary>
    /// Follows the same steps as FillGradientRoundedNative, including the width clamp, but uses
    /// FrameKind.Sunken for both fill and border.
    /// </summary>
    private void FillGradientRoundedLargeNative(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        EnsureGdiPlus();
        RectangleF boundsF = (RectangleF)bounds;
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = new DeviceGraphics((NativePointer)hdc)) {
            SmoothingMode previousMode = (SmoothingMode)nativeGraphics.GetDrawMode();
            nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeDefault);
            ColorStopCollection gradient = CreateGradient(fill, direction);
            float cornerRadius = radius;
            if (radius > bounds.Width / 2) {
                cornerRadius = (float)(bounds.Width / 2);
            }
            nativeGraphics.FillFrame(gradient, bounds.X, bounds.Y, bounds.Width, bounds.Height, FrameKind.Sunken, cornerRadius);
            NativePen pen;
            if (!Color.Transparent.Equals((object)borderColor)) {
                if (Environment.OSVersion.Platform == PlatformID.WinCE) {
                    nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeAntiAlias);
                }
                pen = new NativePen(borderColor, borderWidth);
                try {
                    nativeGraphics.DrawFrame(pen, boundsF.X, boundsF.Y, boundsF.Width, boundsF.Height, FrameKind.Sunken, cornerRadius);
                } finally {
                    if (pen != null) {
                        ((IDisposable)pen).Dispose();
                    }
                }
            }
            nativeGraphics.SetDrawMode((DrawMode)previousMode);
        }
        graphics.ReleaseHdc(hdc);
    }
    private void FillGradientRoundedLargeManaged(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        // Sunken mode pairs with the native FrameKind.Sunken, and radius is truncated to int
        // without a clamp.
        InkRenderer.RenderMode style = InkRenderer.RenderMode.Sunken;
        InkRenderer.DrawFrame(graphics, bounds, (int)radius, style, RendererInk(fill), borderColor, borderWidth, (FrameStyle)direction);
    }
    private void FillGradientRoundedBoxNative(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        EnsureGdiPlus();
        RectangleF boundsF = (RectangleF)bounds;
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = new DeviceGraphics((NativePointer)hdc)) {
            SmoothingMode previousMode = (SmoothingMode)nativeGraphics.GetDrawMode();
            nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeDefault);
            ColorStopCollection gradient = CreateGradient(fill, direction);
            // There is no clamp here: radius reaches FillFrame and DrawFrame unchanged.
            nativeGraphics.FillFrame(gradient, bounds.X, bounds.Y, bounds.Width, bounds.Height, FrameKind.Etched, radius);
            NativePen pen;
            if (!Color.Transparent.Equals((object)borderColor)) {
                if (Environment.OSVersion.Platform == PlatformID.WinCE) {
                    nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeAntiAlias);
                }
                pen = new NativePen(borderColor, borderWidth);
                try {
                    nativeGraphics.DrawFrame(pen, boundsF.X, boundsF.Y, boundsF.Width, boundsF.Height, FrameKind.Etched, radius);
                } finally {
                    if (pen != null) {
                        ((IDisposable)pen).Dispose();
                    }
                }
            }
            nativeGraphics.SetDrawMode((DrawMode)previousMode);
        }
        graphics.ReleaseHdc(hdc);
    }
    private void FillGradientRoundedBoxManaged(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        InkRenderer.RenderMode style = InkRenderer.RenderMode.Etched;
        // The managed box always draws a 1-unit border. The borderWidth argument only reaches the
        // native path.
        InkRenderer.DrawFrame(graphics, bounds, (int)radius, style, RendererInk(fill), borderColor, 1f, (FrameStyle)direction);
    }
    private void FillGradientCapsuleNative(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        EnsureGdiPlus();
        RectangleF boundsF = (RectangleF)bounds;
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = new DeviceGraphics((NativePointer)hdc)) {
            SmoothingMode previousMode = (SmoothingMode)nativeGraphics.GetDrawMode();
            nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeDefault);
            ColorStopCollection gradient = CreateGradient(fill, direction);
            float cornerRadius = radius;
            // The capsule caps its radius by half the height, not the width: height 30 and radius
            // 100 give 15.
            if (radius > bounds.Height / 2) {
                cornerRadius = (float)(bounds.Height / 2);
            }
            nativeGraphics.FillFrame(gradient, bounds.X, bounds.Y, bounds.Width, bounds.Height, FrameKind.Beveled, cornerRadius);
            NativePen pen;
            if (!Color.Transparent.Equals((object)borderColor)) {
                if (Environment.OSVersion.Platform == PlatformID.WinCE) {
                    nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeAntiAlias);
                }
                pen = new NativePen(borderColor, borderWidth);
                try {
                    nativeGraphics.DrawFrame(pen, boundsF.X, boundsF.Y, boundsF.Width, boundsF.Height, FrameKind.Beveled, cornerRadius);
                } finally {
                    if (pen != null) {
                        ((IDisposable)pen).Dispose();
                    }
                }
            }
            nativeGraphics.SetDrawMode((DrawMode)previousMode);
        }
        graphics.ReleaseHdc(hdc);
    }
    private void FillGradientCapsuleManaged(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        InkRenderer.RenderMode style = InkRenderer.RenderMode.Beveled;
        // Like the managed box, this always draws a 1-unit border whatever borderWidth holds.
        InkRenderer.DrawFrame(graphics, bounds, (int)radius, style, RendererInk(fill), borderColor, 1f, (FrameStyle)direction);
    }
    private void EnsureGdiPlus() {
        // Uses the same guard as the constructor. Native helpers call it so that a session ended
        // by ShutdownGdiPlus or another instance's Dispose is started again before drawing.
        if (forceManaged || GdiPlusHost.gdiplusMissing) {
            return;
        }
        if (gdiPlusToken == IntPtr.Zero) {
            GdiPlusHost.TryStartGdiplus(out gdiPlusToken, new GdiplusStartupInput(), out startupOutput);
        }
    }
    private void FillGradientRectangleNative(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        EnsureGdiPlus();
        RectangleF boundsF = (RectangleF)bounds;
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = new DeviceGraphics((NativePointer)hdc)) {
            SmoothingMode previousMode = (SmoothingMode)nativeGraphics.GetDrawMode();
            nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeDefault);
            ColorStopCollection gradient = CreateGradient(fill, direction);
            // Fills through FillRoundedRectangle rather than FillFrame, and radius is passed
            // unclamped.
            nativeGraphics.FillRoundedRectangle(gradient, boundsF, radius);
            // Here the Windows CE anti-alias switch comes before the border check, so it happens
            // even when no border is drawn.
            if (Environment.OSVersion.Platform == PlatformID.WinCE) {
                nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeAntiAlias);
            }
            NativePen pen;
            if (!Color.Transparent.Equals((object)borderColor)) {
                pen = new NativePen(borderColor, borderWidth);
                try {
                    nativeGraphics.DrawRoundedRectangle(pen, boundsF.X, boundsF.Y, boundsF.Width, boundsF.Height, radius);
                } finally {
                    if (pen != null) {
                        ((IDisposable)pen).Dispose();
                    }
                }
            }
            nativeGraphics.SetDrawMode((DrawMode)previousMode);
        }
        graphics.ReleaseHdc(hdc);
    }
    private void FillGradientRectangleManaged(Graphics graphics, Rectangle bounds, float radius, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        // DrawFlatFrame takes no render mode, and radius is truncated to int.
        InkRenderer.DrawFlatFrame(graphics, bounds, (int)radius, RendererInk(fill), borderColor, borderWidth, (FrameStyle)direction);
    }
    private void DrawRoundedRectangleNative(Graphics graphics, Rectangle bounds, float radius, Color color, float width) {
        EnsureGdiPlus();
        RectangleF boundsF = (RectangleF)bounds;
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = new DeviceGraphics((NativePointer)hdc)) {
            // The outline applies smoothingMode, unlike the gradient fills, which run in default
            // mode.
            nativeGraphics.SetDrawMode((DrawMode)smoothingMode);
            using (NativePen pen = new NativePen(color, width)) {
                nativeGraphics.DrawRoundedRectangle(pen, boundsF.X, boundsF.Y, boundsF.Width, boundsF.Height, radius);
            }
        }
        graphics.ReleaseHdc(hdc);
    }
    private void DrawRoundedRectangleManaged(Graphics graphics, Rectangle bounds, float radius, Color color, float width) {
        InkRenderer.DrawOutline(graphics, bounds, (int)radius, color, width);
    }
    private void DrawEllipseNative(Graphics graphics, Color color, Rectangle bounds, float width) {
        EnsureGdiPlus();
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = DeviceGraphics.FromHdc((NativePointer)hdc)) {
            // Neither ellipse helper sets a draw mode, so smoothingMode has no effect on them.
            using (NativePen pen = new NativePen(color, width)) {
                nativeGraphics.DrawEllipse(pen, bounds.X, bounds.Y, bounds.Width, bounds.Height);
            }
        }
        graphics.ReleaseHdc(hdc);
    }
    private void FillEllipseNative(Graphics graphics, Color color, Rectangle bounds) {
        EnsureGdiPlus();
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = DeviceGraphics.FromHdc((NativePointer)hdc)) {
            using (SolidFillBrush brush = new SolidFillBrush(color)) {
                nativeGraphics.FillEllipse(brush, bounds.X, bounds.Y, bounds.Width, bounds.Height);
            }
        }
        graphics.ReleaseHdc(hdc);
    }
    private void DrawCircleNative(Graphics graphics, Color color, Rectangle bounds, float width) {
        EnsureGdiPlus();
        IntPtr hdc = graphics.GetHdc();
        using (DeviceGraphics nativeGraphics = DeviceGraphics.FromHdc((NativePointer)hdc)) {
            // Anti-alias is forced whatever smoothingMode holds.
            nativeGraphics.SetDrawMode((DrawMode)SmoothingMode.SmoothingModeAntiAlias);
            using (NativePen pen = new NativePen(color, width)) {
                // The shorter side is passed as the size, anchored at the top-left: bounds 50×30
                // passes 30 at (X, Y).
                if (bounds.Height <= bounds.Width) {
                    nativeGraphics.DrawCircle(pen, bounds.X, bounds.Y, bounds.Height);
                } else {
                    nativeGraphics.DrawCircle(pen, bounds.X, bounds.Y, bounds.Width);
                }
            }
        }
        graphics.ReleaseHdc(hdc);
    }
    private void DrawCircleManaged(Graphics graphics, Color color, Rectangle bounds, float width) {
        Rectangle square = new Rectangle(bounds.X, bounds.Y, bounds.Width, bounds.Height);
        // Width 50 and height 30 give a 30×30 square at (X, Y), so the circle is not centred in
        // bounds.
        if (bounds.Height <= bounds.Width) {
            square.Width = square.Height;
        } else {
            square.Height = square.Width;
        }
        using (Pen pen = new Pen(color, width)) {
            graphics.DrawEllipse(pen, square);
        }
    }
    private void FillGradientCircleNative(Graphics graphics, Rectangle bounds, InkColor fill, Color borderColor, float borderWidth, GradientFillDirection direction) {
        // The square's corner radius is half its side. Bounds 40×21 give a 21×21 square with
        // radius 10, because int division drops the half.
        if (bounds.Height <= bounds.Width) {
            FillGradientRectangleNative(graphics, new Rectangle(bounds.X, bounds.Y, bounds.Height, bounds.Height), bounds.Height / 2, fill, borderColor, borderWidth, direction);
            return;
        }
        FillGradientRectangleNative(graphics, new Rectangle(bounds.X, bounds.Y, bounds.Width, bounds.Width), bounds.Width / 2, fill, borderColor, borderWidth, direction);
    }
    protected void ReleaseResources(bool disposing) {
        // The token is shared, so disposing any one instance ends GDI+ for every instance.
        // disposed is set whether or not a shutdown happened, so each instance tries at most once.
        if (!disposed && !forceManaged && gdiPlusToken != IntPtr.Zero) {
            GdiPlusHost.TryShutdownGdiplus(gdiPlusToken);
            gdiPlusToken = IntPtr.Zero;
        }
        disposed = true;
    }
}
