/*
 * Draws bitmaps onto a Graphics with one constant alpha, and holds small GDI helpers for measuring
 * text, resizing, block copies and rounded borders. TryAlphaBlend picks a path for each call. Off
 * Windows CE it uses a managed colour matrix. On CE it first calls coredll AlphaBlend. If that
 * export is missing, it releases its HDCs, draws through the BeeAlphaBlend3 helper DLL and sets
 * the static GdiFallbackUsed flag. Every later CE call then goes straight to the helper. The flag
 * is shared by the whole process and is never cleared here.
 */
using System;

internal static class GdiBlitter
{
    /// <summary>
    /// Set only by TryAlphaBlend after coredll AlphaBlend proves missing, and returned from every
    /// TryAlphaBlend call; false until then.
    /// </summary>
    internal static bool GdiFallbackUsed = false;

    [System.Runtime.InteropServices.DllImport("coredll.dll")]
    public static extern int BitBlt(System.IntPtr hdc, int x, int y, int cx, int cy, System.IntPtr hdcSrc, int x1, int y1, uint rop);

    [System.Runtime.InteropServices.DllImport("coredll.dll")]
    private static extern int AlphaBlend(System.IntPtr hDCSrc, int srcX, int srcY, int srcW, int srcH, System.IntPtr hDCDst, int dstX, int dstY, int dstW, int dstH, BlendFunction blend);

    [System.Runtime.InteropServices.DllImport("gdi32.dll")]
    private static extern bool GdiAlphaBlend(System.IntPtr hdcDst, int dstX, int dstY, int dstW, int dstH, System.IntPtr hdcSrc, int srcX, int srcY, int srcW, int srcH, BlendFunction blend);

    [System.Runtime.InteropServices.DllImport("gdi32.dll", SetLastError = true)]
    private static extern System.IntPtr CreateCompatibleDC(System.IntPtr hDC);

    [System.Runtime.InteropServices.DllImport("gdi32.dll", SetLastError = true)]
    private static extern bool DeleteDC(System.IntPtr hDC);

    [System.Runtime.InteropServices.DllImport("gdi32.dll", SetLastError = true)]
    private static extern System.IntPtr SelectObject(System.IntPtr hDC, System.IntPtr hObj);

    [System.Runtime.InteropServices.DllImport("gdi32.dll", SetLastError = true)]
    private static extern bool DeleteObject(System.IntPtr hObj);

    [System.Runtime.InteropServices.DllImport("coredll.dll", EntryPoint = "DeleteObject", SetLastError = true)]
    private static extern bool DeleteObjectCE(System.IntPtr hObj);

    [System.Runtime.InteropServices.DllImport("EvreRex.Common.dll", SetLastError = true)]
    private static extern bool BeeAlphaBlend3(IntPtr hDSTDC, IntPtr hBmp, int dstX, int dstY, byte alpha);

    /// <summary>
    /// Desktop Windows path (gdi32; TryAlphaBlend now blends managed instead): selects an HBITMAP
    /// of bmp into a memory DC and blends it at (x, y) with one constant alpha over the whole
    /// bitmap.
    /// </summary>
    public static void DrawAlphaBitmap(System.Drawing.Graphics g, System.Drawing.Bitmap bmp, int x, int y, byte alpha)
    {
        // While this HDC is held, g can't be used for GDI+ drawing; it is released only at the
        // end.
        System.IntPtr hTempDC = g.GetHdc();
        System.IntPtr hDC = CreateCompatibleDC(hTempDC);
        // GetHbitmap makes a new GDI bitmap each call; the object it displaces is kept in old so
        // it can be put back.
        System.IntPtr old = SelectObject(hDC, bmp.GetHbitmap());
        // Source and destination rectangles have the bitmap's size, so nothing is stretched; blend
        // op 0 is source-over.
        GdiAlphaBlend(hTempDC, x, y, bmp.Width, bmp.Height, hDC, 0, 0, bmp.Width, bmp.Height, new BlendFunction(0, 0, alpha, 0));
        // A bitmap still selected into a DC can't be deleted, so the old object is restored first,
        // and the HBITMAP it hands back is then freed.
        System.IntPtr cur = SelectObject(hDC, old);
        DeleteObject(cur);
        DeleteDC(hDC);
        g.ReleaseHdc(hTempDC);
    }
    /// <summary>
    /// Blends bmp at (x, y) with alpha 0 (invisible) to 255 (opaque) and returns GdiFallbackUsed,
    /// which is true once the helper DLL path is in use.
    /// </summary>
    public static bool TryAlphaBlend(System.Drawing.Graphics g, System.Drawing.Bitmap bmp, byte alpha, int x, int y)
    {
        BlendFunction blend = new BlendFunction(0, 0, alpha, 0);
        if (System.Environment.OSVersion.Platform == System.PlatformID.WinCE)
        {
            if (GdiBlitter.GdiFallbackUsed)
            {
                TransparentByDLL(g, bmp, alpha, x, y);
            }
            else
            {
                // The source HDC comes from a Graphics over bmp itself, so this path creates no
                // HBITMAP; both HDCs must be released before the using block disposes graphics.
                using (System.Drawing.Graphics graphics = System.Drawing.Graphics.FromImage(bmp))
                {
                    System.IntPtr hDC = g.GetHdc();
                    System.IntPtr srcDC = graphics.GetHdc();
                    try
                    { AlphaBlend(hDC, x, y, bmp.Width, bmp.Height, srcDC, 0, 0, bmp.Width, bmp.Height, blend); }
                    catch (System.MissingMethodException)
                    {
                        // Both HDCs are released before the fallback, because TransparentByDLL
                        // calls g.GetHdc again; the flag is set only after the fallback returns,
                        // so if it throws, the flag stays false.
                        if (!IntPtr.Zero.Equals(hDC))
                        {
                            g.ReleaseHdc(hDC);
                            hDC = IntPtr.Zero;
                        }
                        if (!IntPtr.Zero.Equals(srcDC))
                        {
                            graphics.ReleaseHdc(srcDC);
                            srcDC = IntPtr.Zero;
                        }
                        TransparentByDLL(g, bmp, alpha, x, y);
                        GdiBlitter.GdiFallbackUsed = true;
                    }
                    // The catch zeroes each handle it released, so these checks stop a second
                    // ReleaseHdc on the same HDC.
                    if (!IntPtr.Zero.Equals(hDC))
                    {
                        g.ReleaseHdc(hDC);
                        hDC = IntPtr.Zero;
                    }
                    if (!IntPtr.Zero.Equals(srcDC))
                    {
                        graphics.ReleaseHdc(srcDC);
                        srcDC = IntPtr.Zero;
                    }
                }
            }
        }
        else
        {
            // Off Windows CE the blend is drawn managed through a colour matrix, since gdi32's
            // AlphaBlend and memory DCs are missing outside Windows.
            System.Drawing.Imaging.ColorMatrix matrix = new System.Drawing.Imaging.ColorMatrix();
            // A new ColorMatrix is the identity, so only the alpha channel is scaled: alpha 51
            // gives 0.2, multiplying each pixel's own alpha by 0.2.
            matrix.Matrix33 = alpha / 255f;
            using (System.Drawing.Imaging.ImageAttributes attributes = new System.Drawing.Imaging.ImageAttributes())
            {
                attributes.SetColorMatrix(matrix);
                g.DrawImage(bmp, new System.Drawing.Rectangle(x, y, bmp.Width, bmp.Height), 0, 0, bmp.Width, bmp.Height, System.Drawing.GraphicsUnit.Pixel, attributes);
            }
        }
        // Off CE this path never sets the flag, so the value returned is whatever an earlier CE
        // call left, false by default.
        return GdiBlitter.GdiFallbackUsed;
    }
    /// <summary>
    /// Calls the helper in EvreRex.Common.dll; that export receives alpha inverted, so 255 becomes
    /// 0 and 0 becomes 255.
    /// </summary>
    private static void TransparentByDLL(System.Drawing.Graphics g, System.Drawing.Bitmap bmp, byte alpha, int x, int y)
    {
        IntPtr hDSTDC = g.GetHdc();
        // The finally block frees this fresh GDI bitmap even when the native call throws.
        IntPtr hBmp = bmp.GetHbitmap();
        bool blended;
        try
        { blended = BeeAlphaBlend3(hDSTDC, hBmp, x, y, (byte)(255 - alpha)); }
        finally
        { DeleteObjectCE(hBmp); }

        // The HDC is released here too, because the throw skips the release below; the message box
        // blocks until it is dismissed, and only then is the exception raised.
        if (!blended)
        {
            g.ReleaseHdc(hDSTDC);
            string s = "Can't find method BeeAlphaBlend3 in EvreRex.Common.dll on PocketPC";
            System.Windows.Forms.MessageBox.Show(s);
            throw new System.MissingMethodException(s);
        }
        g.ReleaseHdc(hDSTDC);
    }
    /// <summary>
    /// Measures text with a Graphics created from the control and truncates toward zero (57.8
    /// becomes 57); any exception yields 20 by 20.
    /// </summary>
    public static System.Drawing.Size MeasureTextSize(System.Windows.Forms.Control phc, string text, System.Drawing.Font font)
    {
        System.Drawing.Size result;
        using (System.Drawing.Graphics graphics = phc.CreateGraphics())
        {
            try
            {
                System.Drawing.SizeF sizef = graphics.MeasureString(text, font);
                result = new System.Drawing.Size((int)sizef.Width, (int)(graphics.MeasureString(text, 
                    font).Height));
            }
            catch
            { result = new System.Drawing.Size(20, 20); }
        }
        return result;
    }

    /// <summary>
    /// When the size already matches, the same instance is returned, so disposing the result then
    /// disposes b; otherwise the whole source is stretched into the target, without keeping the
    /// aspect ratio (100x50 to 40x40 squashes it).
    /// </summary>
    public static System.Drawing.Bitmap ResizeBitmap(System.Drawing.Bitmap b, System.Drawing.Size size)
    {
        if ((b.Width == size.Width) && (b.Height == size.Height))
        {
            return b;
        }
        System.Drawing.Bitmap ret = new System.Drawing.Bitmap(size.Width, size.Height);
        System.Drawing.Graphics g = System.Drawing.Graphics.FromImage(ret);
        g.DrawImage(b, new System.Drawing.Rectangle(0, 0, size.Width, size.Height), 
            new System.Drawing.Rectangle(0, 0, b.Width, b.Height), 
            System.Drawing.GraphicsUnit.Pixel);
        g.Dispose();
        return ret;
    }

    public static int CopyPixels(IntPtr sourceDC, int width, int height, IntPtr destDC)
    {
        // 0xcc0020 is SRCCOPY, a straight pixel copy of a width by height block from origin 0,0 in
        // both DCs; returns BitBlt's nonzero-on-success result.
        return BitBlt(sourceDC, 0, 0, width, height, destDC, 0, 0, 0xcc0020);
    }

    /// <summary>
    /// Draws four straight edges and four corner ellipses, each filled with color and outlined with
    /// pen, and then fills an octagon last. For r (0,0,100,50) with border 10x10, the corners sit
    /// at (90,0), (90,40), (0,40) and (0,0), and the octagon runs (5,1) (95,1) (100,5) (100,45)
    /// (95,50) (5,50) (1,45) (1,5). The octagon therefore paints over the inner arcs of the corner
    /// outlines, leaving only rounded outer corners. The brush is disposed here; pen stays with the
    /// caller.
    /// </summary>
    internal static void DrawRoundedBorder(System.Drawing.Graphics g, System.Drawing.Pen pen, 
        System.Drawing.Color color, System.Drawing.Rectangle r, System.Drawing.Size border)
    {
        System.Drawing.Point[] pts = new System.Drawing.Point[8]{
    new System.Drawing.Point(r.Left + border.Width / 2,r.Top + 1),
    new System.Drawing.Point(r.Right - border.Width / 2,r.Top + 1 ),			
    new System.Drawing.Point(r.Right ,r.Top + border.Height / 2),
    new System.Drawing.Point(r.Right,r.Bottom - border.Height / 2),			
    new System.Drawing.Point(r.Right - border.Width / 2,r.Bottom),					
    new System.Drawing.Point(r.Left + border.Width / 2,r.Bottom),					
    new System.Drawing.Point(r.Left + 1, r.Bottom - border.Height / 2),					
    new System.Drawing.Point(r.Left + 1,r.Top + border.Height / 2)};
        System.Drawing.Brush brush = new System.Drawing.SolidBrush(color);
        g.DrawLine(pen, r.Left + border.Width / 2, r.Top, r.Right - border.Width / 2, r.Top);
        g.FillEllipse(brush, r.Right - border.Width, r.Top, border.Width, border.Height);
        g.DrawEllipse(pen, r.Right - border.Width, r.Top, border.Width, border.Height);
        g.DrawLine(pen, r.Right, r.Top + border.Height / 2, r.Right, r.Bottom - border.Height / 2);
        g.FillEllipse(brush, r.Right - border.Width, r.Bottom - border.Height, border.Width, border.Height);
        g.DrawEllipse(pen, r.Right - border.Width, r.Bottom - border.Height, border.Width, border.Height);
        g.DrawLine(pen, r.Right - border.Width / 2, r.Bottom, r.Left + border.Width / 2, r.Bottom);
        g.FillEllipse(brush, r.Left, r.Bottom - border.Height, border.Width, border.Height);
        g.DrawEllipse(pen, r.Left, r.Bottom - border.Height, border.Width, border.Height);
        g.DrawLine(pen, r.Left, r.Bottom - border.Height / 2, r.Left, r.Top + border.Height / 2);
        g.FillEllipse(brush, r.Left, r.Top, border.Width, border.Height);
        g.DrawEllipse(pen, r.Left, r.Top, border.Width, border.Height);
        g.FillPolygon(brush, pts);
        brush.Dispose();
    }
}

/// <summary>
/// BLENDFUNCTION of AlphaBlend: a constant alpha over the whole source when AlphaFormat is 0.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
internal struct BlendFunction
{
    /// <summary>
    /// The fields are laid out sequentially in the native BLENDFUNCTION order, so the struct
    /// marshals by value as four bytes.
    /// </summary>
    public byte BlendOp;
    public byte BlendFlags;
    public byte SourceConstantAlpha;
    public byte AlphaFormat;

    public BlendFunction(byte op, byte flags, byte alpha, byte format)
    {
        BlendOp = op;
        BlendFlags = flags;
        SourceConstantAlpha = alpha;
        AlphaFormat = format;
    }
}
