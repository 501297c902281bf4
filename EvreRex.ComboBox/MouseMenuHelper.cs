using System;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// Recognises the context-menu gesture on a mouse press: the right button, or the left button held
/// still for half a second (tap and hold).
/// </summary>
internal static class MouseMenuHelper
{
	internal static bool IsContextMenuGesture(MouseEventArgs e, IntPtr hwnd)
	{
		if (e.Button == MouseButtons.Right)
		{
			return true;
		}
		Point start = Control.MousePosition;
		DateTime until = DateTime.Now.AddMilliseconds(500);
		while (Control.MouseButtons == MouseButtons.Left)
		{
			Point now = Control.MousePosition;
			if (Math.Abs(now.X - start.X) > 5 || Math.Abs(now.Y - start.Y) > 5)
			{
				return false;
			}
			if (DateTime.Now >= until)
			{
				return true;
			}
			System.Threading.Thread.Sleep(20);
		}
		return false;
	}
}
