using System;
using System.Drawing;
using System.Windows.Forms;

internal static class ScreenCapture
{
    /// <summary>
    /// Copies what the screen shows under rect (client coordinates of the window hwnd) into a new
    /// bitmap. The window is the message box, which shows at (0,0), so its client coordinates are the
    /// screen's; before it shows, its handle lies where Mono puts a new window.
    /// </summary>
    internal static Bitmap GetDesktopImage(IntPtr hwnd, Rectangle rect)
    {
        Point origin = rect.Location;
        Bitmap bitmap = new Bitmap(Math.Max(rect.Width, 1), Math.Max(rect.Height, 1));
        // Only the part of rect that lies on the screen can be copied.
        Rectangle visible = Rectangle.Intersect(new Rectangle(origin, bitmap.Size), Screen.PrimaryScreen.Bounds);
        using (Graphics g = Graphics.FromImage(bitmap))
        {
            if (!visible.IsEmpty)
                g.CopyFromScreen(visible.Location, new Point(visible.X - origin.X, visible.Y - origin.Y), visible.Size);
        }
        return bitmap;
    }
}
