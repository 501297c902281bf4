using System;
using System.Drawing;
using System.Windows.Forms;
using CSharpTests.EvreRexComboBox;
using EvreRex.RoundTextBox;
using Xunit;

namespace CSharpTests.RoundTextBox
{
	/// <summary>
	/// RoundTextBox on a shown form under Xvfb. Keys go through the form's key preview and the box's
	/// WndProc as the message loop hands them on (ListUi); what it draws is read back with DrawToBitmap. A button holds the focus,
	/// so the boxes are drawn unfocused.
	/// </summary>
	public class RoundTextBoxTests
	{
		const int WM_CHAR = 0x102;

		static void Type(Control c, string text)
		{
			foreach (char ch in text)
				ListUi.Send(c, WM_CHAR, ch, 0);
		}

		static Form Show(params Control[] boxes)
		{
			Form form = new Form();
			form.StartPosition = FormStartPosition.Manual;
			form.Location = new Point(0, 0);
			form.ClientSize = new Size(240, 160);
			form.BackColor = Color.White;
			Button focus = new Button { Location = new Point(0, 130) };
			form.Controls.Add(focus);
			for (int i = 0; i < boxes.Length; i++)
			{
				boxes[i].Location = new Point(10, 10 + 30 * i);
				form.Controls.Add(boxes[i]);
			}
			form.Show();
			focus.Focus();
			Application.DoEvents();
			return form;
		}

		static Bitmap Draw(Control c)
		{
			Application.DoEvents();
			Bitmap bmp = new Bitmap(c.Width, c.Height);
			c.DrawToBitmap(bmp, new Rectangle(0, 0, c.Width, c.Height));
			return bmp;
		}

		static int CountPixels(Bitmap b, Func<Color, bool> match)
		{
			int n = 0;
			for (int y = 0; y < b.Height; y++)
				for (int x = 0; x < b.Width; x++)
					if (match(b.GetPixel(x, y))) n++;
			return n;
		}

		[Fact]
		public void Typed_keys_edit_the_text_at_the_caret()
		{
			var box = new EvreRex.RoundTextBox.RoundTextBox();
			int changed = 0;
			box.TextChanged += delegate { changed++; };
			using (Show(box))
			{
				Type(box, "abd");
				ListUi.Key(box, Keys.Left);
				Type(box, "c");
				ListUi.Key(box, Keys.End);
				ListUi.Key(box, Keys.Back);
				Assert.Equal("abc", box.Text);
				Assert.Equal(3, box.SelectionStart);
				Assert.Equal(5, changed);

				// Shift+Left at the start selects nothing.
				ListUi.Key(box, Keys.Home);
				ListUi.Key(box, Keys.Left | Keys.Shift);
				Assert.Equal(0, box.SelectionStart);
				Assert.Equal(0, box.SelectionLength);
			}
		}

		[Fact]
		public void ShadowText_is_drawn_only_while_the_text_is_empty()
		{
			var box = new EvreRex.RoundTextBox.RoundTextBox { ShadowText = "Scan bin", ShadowTextColor = Color.Red, Opacity = 100 };
			Func<Color, bool> red = c => c.R > 150 && c.G < 100 && c.B < 100;
			using (Show(box))
			{
				Assert.True(CountPixels(Draw(box), red) > 10);
				box.Text = "4711";
				Assert.Equal(0, CountPixels(Draw(box), red));
			}
		}

		[Fact]
		public void PasswordChar_masks_what_is_drawn_but_not_the_text()
		{
			var masked = new EvreRex.RoundTextBox.RoundTextBox { PasswordChar = '*' };
			var plain = new EvreRex.RoundTextBox.RoundTextBox { Text = "****" };
			using (Show(masked, plain))
			{
				Type(masked, "pass");
				Assert.Equal("pass", masked.Text);
				Bitmap a = Draw(masked), b = Draw(plain);
				Assert.Equal(0, Diff(a, b));
			}
		}

		static int Diff(Bitmap a, Bitmap b)
		{
			int n = 0;
			for (int y = 0; y < a.Height; y++)
				for (int x = 0; x < a.Width; x++)
					if (a.GetPixel(x, y) != b.GetPixel(x, y)) n++;
			return n;
		}

		[Fact]
		public void NumericInputOnly_refuses_letters()
		{
			var box = new EvreRex.RoundTextBox.RoundTextBox { NumericInputOnly = true };
			using (Show(box))
			{
				Type(box, "1a2-B3");
				Assert.Equal("123", box.Text);
			}
		}

		[Fact]
		public void Enter_raises_EnterPressed()
		{
			var box = new EvreRex.RoundTextBox.RoundTextBox();
			int entered = 0;
			box.EnterPressed += delegate { entered++; };
			using (Show(box))
			{
				box.Focus();
				Type(box, "5");
				ListUi.Key(box, Keys.Enter);
				Assert.Equal(1, entered);
				Assert.Equal("5", box.Text);
			}
		}
	}
}
