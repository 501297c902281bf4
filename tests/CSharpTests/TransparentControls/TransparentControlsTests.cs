using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using EvreRex.TransparentControls;
using Xunit;

namespace CSharpTests.TransparentControls
{
	/// <summary>
	/// The transparent controls on a shown form under Xvfb. Input goes through the controls'
	/// message handling (PreProcessMessage, then WndProc) as the message loop hands it on; the
	/// drawing is read back from the form's own bitmap.
	/// </summary>
	public class TransparentControlsTests
	{
		internal const int WM_KEYDOWN = 0x100, WM_KEYUP = 0x101, WM_LBUTTONDOWN = 0x201, WM_LBUTTONUP = 0x202;

		internal static void Send(Control c, int msg, int wParam, int x, int y)
		{
			Message m = Message.Create(c.Handle, msg, (IntPtr)wParam, (IntPtr)((y << 16) | (x & 0xFFFF)));
			if ((msg == WM_KEYDOWN || msg == WM_KEYUP) && c.PreProcessMessage(ref m))
				return;
			typeof(Control).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(c, new object[] { m });
			Application.DoEvents();
		}

		internal static void Tap(Control c, int x, int y, int upX, int upY)
		{
			Send(c, WM_LBUTTONDOWN, 1, x, y);
			Send(c, WM_LBUTTONUP, 0, upX, upY);
		}

		internal static Form ShowForm(Size size, params Control[] controls)
		{
			Form form = new Form();
			form.StartPosition = FormStartPosition.Manual;
			form.Location = new Point(0, 0);
			form.ClientSize = size;
			form.BackColor = Color.Blue;
			form.Controls.AddRange(controls);
			form.Show();
			Application.DoEvents();
			return form;
		}

		internal static Bitmap Render(Control c)
		{
			Bitmap bmp = new Bitmap(c.Width, c.Height);
			c.DrawToBitmap(bmp, new Rectangle(0, 0, c.Width, c.Height));
			return bmp;
		}

		/// <summary>
		/// What the screen shows of the control (DrawToBitmap leaves out the children on Mono);
		/// without refresh only what the control has invalidated itself is repainted first.
		/// </summary>
		internal static Bitmap Capture(Control c, bool refresh = true)
		{
			if (refresh)
				c.Refresh();
			Application.DoEvents();
			Bitmap bmp = new Bitmap(c.Width, c.Height);
			Point origin = c.PointToScreen(Point.Empty);
			using (Graphics g = Graphics.FromImage(bmp))
				g.CopyFromScreen(origin.X, origin.Y, 0, 0, bmp.Size);
			return bmp;
		}

		internal static bool Near(Color a, Color b, int tolerance)
		{
			return Math.Abs(a.R - b.R) <= tolerance && Math.Abs(a.G - b.G) <= tolerance && Math.Abs(a.B - b.B) <= tolerance;
		}

		private static TVistaButton NewButton()
		{
			TVistaButton button = new TVistaButton();
			button.Bounds = new Rectangle(10, 10, 100, 40);
			button.Opacity = 255;
			foreach (EvreRex.WaitingBar.InkColor ink in new[] { button.GradientBackground, button.GradientBackgroundFocused })
			{
				ink.Color1 = Color.Green;
				ink.Color2 = Color.Empty;
				ink.Color3 = Color.Empty;
				ink.Color4 = Color.Green;
			}
			button.GradientBackgroundPressed.Color1 = Color.Yellow;
			button.GradientBackgroundPressed.Color2 = Color.Empty;
			button.GradientBackgroundPressed.Color3 = Color.Empty;
			button.GradientBackgroundPressed.Color4 = Color.Red;
			return button;
		}

		[Fact]
		public void VistaButton_ClicksOnTapEnterAndSpace_NotOnTapDraggedOff()
		{
			TVistaButton button = NewButton();
			int clicks = 0;
			button.Click += delegate { clicks++; };
			using (Form form = ShowForm(new Size(200, 100), button))
			{
				Tap(button, 20, 20, 25, 25);
				Assert.Equal(1, clicks);
				Tap(button, 20, 20, 150, 25);
				Assert.Equal(1, clicks);

				button.Focus();
				Send(button, WM_KEYDOWN, (int)Keys.Enter, 0, 0);
				Send(button, WM_KEYUP, (int)Keys.Enter, 0, 0);
				Assert.Equal(2, clicks);
				Send(button, WM_KEYDOWN, (int)Keys.Space, 0, 0);
				Assert.Equal(2, clicks);
				Send(button, WM_KEYUP, (int)Keys.Space, 0, 0);
				Assert.Equal(3, clicks);
			}
		}

		[Fact]
		public void VistaButton_DrawsPressedAndDisabledGradientsAndItsIcon()
		{
			TVistaButton button = NewButton();
			button.GradientBackgroundDisabled.Color1 = Color.Gray;
			button.GradientBackgroundDisabled.Color2 = Color.Empty;
			button.GradientBackgroundDisabled.Color3 = Color.Empty;
			button.GradientBackgroundDisabled.Color4 = Color.Gray;
			Bitmap icon = new Bitmap(16, 16);
			using (Graphics g = Graphics.FromImage(icon))
				g.Clear(Color.Magenta);
			button.ImageDesignerIcon = icon;
			button.IconPosition = new Point(4, 12);
			using (Form form = ShowForm(new Size(200, 100), button))
			{
				using (Bitmap normal = Render(button))
				{
					Assert.True(Near(normal.GetPixel(80, 20), Color.Green, 8), normal.GetPixel(80, 20).ToString());
					Assert.True(Near(normal.GetPixel(10, 20), Color.Magenta, 8), normal.GetPixel(10, 20).ToString());
				}

				Send(button, WM_LBUTTONDOWN, 1, 20, 20);
				using (Bitmap pressed = Render(button))
				{
					// Yellow at the top, red at the bottom.
					Assert.True(Near(pressed.GetPixel(80, 3), Color.Yellow, 40), pressed.GetPixel(80, 3).ToString());
					Assert.True(Near(pressed.GetPixel(80, 36), Color.Red, 40), pressed.GetPixel(80, 36).ToString());
				}
				Send(button, WM_LBUTTONUP, 0, 20, 20);

				button.Enabled = false;
				using (Bitmap disabled = Render(button))
					Assert.True(Near(disabled.GetPixel(80, 20), Color.Gray, 8), disabled.GetPixel(80, 20).ToString());

				// With Opacity 0 only the parent shows behind the gradient.
				button.Enabled = true;
				button.Opacity = 0;
				using (Bitmap clear = Render(button))
					Assert.True(Near(clear.GetPixel(80, 20), Color.Blue, 8), clear.GetPixel(80, 20).ToString());
			}
		}

		[Fact]
		public void VistaButton_ShowsItsCaptionWholeBesideTheIcon()
		{
			// Start's buttons (icon at the left) and the designers' Next buttons (icon at the right).
			int[][] buttons = { new[] { 240, 2 }, new[] { 73, 55 }, new[] { 112, 92 }, new[] { 115, 95 } };
			int whole = 0;
			foreach (int[] size in buttons)
			{
				TVistaButton button = new TVistaButton();
				button.Bounds = new Rectangle(0, 0, size[0], 28);
				button.Font = new Font("Tahoma", 9f, FontStyle.Bold);
				button.Text = "Next";
				button.ImageDesignerIcon = new Bitmap(16, 16);
				button.IconPosition = new Point(size[1], 5);
				using (Form form = ShowForm(new Size(240, 40), button))
				using (Bitmap bmp = Render(button))
				{
					Rectangle text = InkBounds(bmp, Color.Black);
					if (size[1] == 2)
					{
						whole = text.Width;
						Assert.True(text.Left > 2 + 16, text.ToString());
					}
					else
						Assert.True(text.Width == whole && text.Right <= size[1], text.ToString());
				}
			}
		}

		private static Rectangle InkBounds(Bitmap bmp, Color ink)
		{
			int left = bmp.Width, top = bmp.Height, right = -1, bottom = -1;
			for (int y = 0; y < bmp.Height; y++)
				for (int x = 0; x < bmp.Width; x++)
					if (Near(bmp.GetPixel(x, y), ink, 60))
					{
						left = Math.Min(left, x); top = Math.Min(top, y);
						right = Math.Max(right, x); bottom = Math.Max(bottom, y);
					}
			return Rectangle.FromLTRB(left, top, right + 1, bottom + 1);
		}

		[Fact]
		public void Label_DrawsAlignedTextInsideMarginsBlendedOverParent()
		{
			TLabel label = new TLabel();
			label.Bounds = new Rectangle(10, 10, 160, 60);
			label.Text = "Bin";
			label.Font = new Font(FontFamily.GenericSansSerif, 12f, FontStyle.Bold);
			label.ForeColor = Color.White;
			label.BackColor = Color.Red;
			label.BackColorOpacity = 128;
			label.MarginLeftRight = 10;
			label.MarginTopBottom = 8;
			label.TextAlignHorizontal = StringAlignment.Far;
			label.TextAlignVertical = StringAlignment.Far;
			using (Form form = ShowForm(new Size(200, 100), label))
			{
				using (Bitmap bmp = Render(label))
				{
					// Half red over the blue form.
					Assert.True(Near(bmp.GetPixel(2, 2), Color.FromArgb(128, 0, 127), 6), bmp.GetPixel(2, 2).ToString());
					Rectangle text = InkBounds(bmp, Color.White);
					Assert.InRange(text.Right, 160 - 10 - 12, 160 - 10);
					Assert.InRange(text.Bottom, 60 - 8 - 12, 60 - 8);
				}

				label.TextAlignHorizontal = StringAlignment.Near;
				label.TextAlignVertical = StringAlignment.Center;
				label.BackColor = Color.Transparent;
				using (Bitmap bmp = Render(label))
				{
					Assert.True(Near(bmp.GetPixel(2, 2), Color.Blue, 6), bmp.GetPixel(2, 2).ToString());
					Rectangle text = InkBounds(bmp, Color.White);
					Assert.InRange(text.Left, 10, 10 + 8);
					Assert.InRange(text.Top + text.Height / 2, 30 - 4, 30 + 4);
				}
			}
		}

		[Fact]
		public void Label_TakesTheFocusSoTheBoxLeftValidates()
		{
			TextBox box = new TextBox();
			box.Bounds = new Rectangle(0, 0, 100, 20);
			TLabel label = new TLabel();
			label.Bounds = new Rectangle(0, 30, 100, 20);
			int validated = 0;
			box.Validated += delegate { validated++; };
			using (Form form = ShowForm(new Size(200, 100), box, label))
			{
				box.Focus();
				Application.DoEvents();
				Assert.True(label.Focus());
				Application.DoEvents();
				Assert.Equal(1, validated);
			}
		}

		[Fact]
		public void Panel_ShowsAndHidesItsChildrenAsAUnit()
		{
			TPanelVista panel = new TPanelVista();
			panel.Bounds = new Rectangle(0, 0, 200, 100);
			panel.EnableDoubleBuffering = true;
			panel.GradientBackground.Color1 = Color.White;
			panel.GradientBackground.Color4 = Color.Black;
			TLabel label = new TLabel();
			label.Bounds = new Rectangle(10, 10, 50, 20);
			label.BackColor = Color.Red;
			TVistaButton button = NewButton();
			button.Location = new Point(80, 40);
			panel.Controls.Add(label);
			panel.Controls.Add(button);
			using (Form form = ShowForm(new Size(200, 100), panel))
			{
				using (Bitmap shown = Capture(form))
				{
					Assert.True(Near(shown.GetPixel(15, 15), Color.Red, 6), shown.GetPixel(15, 15).ToString());
					// The label over the panel's gradient: the panel paints around it.
					Assert.True(shown.GetPixel(5, 95).GetBrightness() < 0.2f, shown.GetPixel(5, 95).ToString());
				}
				panel.Visible = false;
				Application.DoEvents();
				Assert.False(label.Visible);
				Assert.False(button.Visible);
				using (Bitmap hidden = Capture(form))
					Assert.True(Near(hidden.GetPixel(15, 15), Color.Blue, 6), hidden.GetPixel(15, 15).ToString());
				panel.Visible = true;
				Application.DoEvents();
				Assert.True(label.Visible && button.Visible);
			}
		}
	}
}
