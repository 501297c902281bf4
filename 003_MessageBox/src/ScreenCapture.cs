using System;
using System.Drawing;
using System.Windows.Forms;

internal static class ScreenCapture
{
    /// <summary>
    /// Copies what the screen shows under rect (client coordinates of the window hwnd) into a new
    /// bitmap.
    /// </summary>
    internal static Bitmap GetDesktopImage(IntPtr hwnd, Rectangle rect)
    {
        Point origin = rect.Location;
        Control window = Control.FromHandle(hwnd);
        if (window != null)
            origin = window.PointToScreen(origin);
        Bitmap bitmap = new Bitmap(Math.Max(rect.Width, 1), Math.Max(rect.Height, 1));
        using (Graphics g = Graphics.FromImage(bitmap))
        {
            g.CopyFromScreen(origin, Point.Empty, bitmap.Size);
        }
        return bitmap;
    }
}
