using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using EvreRex.ComboBox;
using Xunit;

namespace CSharpTests.EvreRexComboBox
{
	/// <summary>
	/// Input and drawing helpers for the list controls on a shown form under Xvfb: messages go
	/// through the form's key preview and the control's WndProc as the message loop hands them on.
	/// </summary>
	internal static class ListUi
	{
		internal const int WM_KEYDOWN = 0x100, WM_KEYUP = 0x101, WM_MOUSEMOVE = 0x200, WM_LBUTTONDOWN = 0x201, WM_LBUTTONUP = 0x202;

		internal static void Send(Control c, int msg, int wParam, int lParam)
		{
			Message m = Message.Create(c.Handle, msg, (IntPtr)wParam, (IntPtr)lParam);
			typeof(Control).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(c, new object[] { m });
			Application.DoEvents();
		}

		internal static void Mouse(Control c, int msg, int x, int y)
		{
			Send(c, msg, msg == WM_LBUTTONUP ? 0 : 1, (y << 16) | (x & 0xFFFF));
		}

		internal static void Tap(Control c, int x, int y)
		{
			Mouse(c, WM_LBUTTONDOWN, x, y);
			Mouse(c, WM_LBUTTONUP, x, y);
		}

		internal static void Key(Control c, Keys key)
		{
			// The message loop first offers a key down to the form (focus keys), as Mono does.
			Message m = Message.Create(c.Handle, WM_KEYDOWN, (IntPtr)(int)key, IntPtr.Zero);
			if (!c.PreProcessMessage(ref m))
				Send(c, WM_KEYDOWN, (int)key, 0);
			Send(c, WM_KEYUP, (int)key, 0);
		}

		internal static Form Show(Size size, params Control[] controls)
		{
			Form form = new Form();
			form.StartPosition = FormStartPosition.Manual;
			form.Location = new Point(0, 0);
			form.ClientSize = size;
			form.BackColor = Color.White;
			form.Controls.AddRange(controls);
			form.Show();
			Application.DoEvents();
			return form;
		}

		internal static Bitmap Draw(Control c)
		{
			Bitmap bmp = new Bitmap(c.Width, c.Height);
			c.DrawToBitmap(bmp, new Rectangle(0, 0, c.Width, c.Height));
			return bmp;
		}

		/// <summary>
		/// The drawing surface of a list control: the engine's list inside its host.
		/// </summary>
		internal static Control ListOf(Control host)
		{
			return host.Controls[0];
		}

		internal static int Count(Bitmap bmp, Rectangle area, Func<Color, bool> match)
		{
			int n = 0;
			for (int x = Math.Max(0, area.Left); x < Math.Min(bmp.Width, area.Right); x++)
				for (int y = Math.Max(0, area.Top); y < Math.Min(bmp.Height, area.Bottom); y++)
					if (match(bmp.GetPixel(x, y)))
						n++;
			return n;
		}

		internal static bool Dark(Color c)
		{
			return c.R < 90 && c.G < 90 && c.B < 90;
		}

		/// <summary>
		/// Text drawn in a grey (the list's row text), not the light gradient behind it.
		/// </summary>
		internal static bool Gray(Color c)
		{
			return c.R < 160 && Math.Abs(c.R - c.G) < 16 && Math.Abs(c.R - c.B) < 16;
		}
	}

	/// <summary>
	/// The RoundComboBox as the forms use it: a list of items, the face showing the selected one, the
	/// drop-down list and its selection by tap or keys, and binding to a DataTable.
	/// </summary>
	public class RoundComboBoxTests
	{
		private static RoundComboBox NewCombo(List<string> log)
		{
			RoundComboBox combo = new RoundComboBox();
			combo.Location = new Point(10, 10);
			combo.Size = new Size(200, 21);
			combo.RowHeight = 25;
			combo.ForeColor = Color.Black;
			foreach (Color c in new Color[] { Color.Red })
			{
				combo.CursorGradientBackground.Color1 = c;
				combo.CursorGradientBackground.Color4 = c;
			}
			combo.SelectedItemChanging += (s, e) => log.Add("changing " + e.OldIndex + ">" + e.NewIndex);
			combo.SelectedItemChanged += (s, e) => log.Add("changed " + combo.SelectedItemIndex);
			return combo;
		}

		private static Control DropDownOf(Form form)
		{
			foreach (Control c in form.Controls)
				if (c.GetType().Name == "ComboBoxHost")
					return c;
			return null;
		}

		[Fact]
		public void FaceShowsSelectedItemAndOpenListDrawsItsRows()
		{
			List<string> log = new List<string>();
			RoundComboBox combo = NewCombo(log);
			Form form = ListUi.Show(new Size(260, 260), combo);
			try
			{
				Rectangle textArea = new Rectangle(5, 3, 150, 15);
				Assert.Equal(0, ListUi.Count(ListUi.Draw(combo), textArea, ListUi.Dark));
				combo.Items = new string[] { "Apple", "Banana", "Cherry", "Date" };
				Assert.Equal(0, combo.SelectedItemIndex);
				Assert.True(ListUi.Count(ListUi.Draw(combo), textArea, ListUi.Dark) > 10);

				combo.IsExpanded = true;
				Application.DoEvents();
				Control host = DropDownOf(form);
				Assert.True(host.Visible);
				Assert.Equal(4 * 25 + 2, host.Height);
				Bitmap list = ListUi.Draw(ListUi.ListOf(host));
				// The selected row 0 carries the red cursor, the others the list's gradient and text.
				Func<Color, bool> red = c => c.R > 200 && c.G < 60 && c.B < 60;
				Assert.True(ListUi.Count(list, new Rectangle(0, 0, list.Width, 24), red) > 500);
				Assert.Equal(0, ListUi.Count(list, new Rectangle(0, 26, list.Width, 73), red));
				Assert.True(ListUi.Count(list, new Rectangle(0, 26, 60, 73), ListUi.Gray) > 20);
				Assert.Empty(log);
			}
			finally
			{
				form.Dispose();
			}
		}

		[Fact]
		public void TapOnRowSelectsItAndClosesTheList()
		{
			List<string> log = new List<string>();
			RoundComboBox combo = NewCombo(log);
			Form form = ListUi.Show(new Size(260, 260), combo);
			try
			{
				combo.Items = new string[] { "Apple", "Banana", "Cherry", "Date" };
				combo.IsExpanded = true;
				ListUi.Tap(ListUi.ListOf(DropDownOf(form)), 30, 2 * 25 + 10);
				Assert.Equal(2, combo.SelectedItemIndex);
				Assert.Equal("Cherry", combo.SelectedValue);
				Assert.False(combo.IsExpanded);
				Assert.False(DropDownOf(form).Visible);
				Assert.Equal(new[] { "changing 0>2", "changed 2" }, log);
			}
			finally
			{
				form.Dispose();
			}
		}

		[Fact]
		public void ArrowKeysMoveTheCursorAndEnterCommits()
		{
			List<string> log = new List<string>();
			RoundComboBox combo = NewCombo(log);
			Form form = ListUi.Show(new Size(260, 260), combo);
			try
			{
				combo.Items = new string[] { "Apple", "Banana", "Cherry", "Date" };
				combo.IsExpanded = true;
				Control list = ListUi.ListOf(DropDownOf(form));
				ListUi.Key(list, Keys.Down);
				ListUi.Key(list, Keys.Down);
				ListUi.Key(list, Keys.Up);
				Assert.True(combo.IsExpanded);
				Assert.Equal(0, combo.SelectedItemIndex);
				ListUi.Key(list, Keys.Return);
				Assert.False(combo.IsExpanded);
				Assert.Equal(1, combo.SelectedItemIndex);
				Assert.Equal("Banana", combo.SelectedValue);
				Assert.Equal(new[] { "changing 0>1", "changed 1" }, log);
			}
			finally
			{
				form.Dispose();
			}
		}

		[Fact]
		public void UpAndDownOnTheClosedComboReachTheScreensKeyDown()
		{
			List<string> log = new List<string>();
			RoundComboBox combo = NewCombo(log);
			combo.KeyDown += delegate(object sender, KeyEventArgs e) { log.Add("key " + e.KeyCode); };
			Form form = ListUi.Show(new Size(260, 260), combo);
			try
			{
				combo.Items = new string[] { "Apple", "Banana" };
				ListUi.Key(combo, Keys.Up);
				ListUi.Key(combo, Keys.Down);
				Assert.Equal(new[] { "key Up", "key Down" }, log);
			}
			finally
			{
				form.Dispose();
			}
		}

		[Fact]
		public void CancelledChangeKeepsTheOldItem()
		{
			List<string> log = new List<string>();
			RoundComboBox combo = NewCombo(log);
			Form form = ListUi.Show(new Size(260, 260), combo);
			try
			{
				combo.Items = new string[] { "Apple", "Banana", "Cherry" };
				combo.SelectedItemIndex = 1;
				combo.SelectedItemChanging += (s, e) => e.Cancel = true;
				combo.IsExpanded = true;
				ListUi.Tap(ListUi.ListOf(DropDownOf(form)), 30, 2 * 25 + 10);
				Assert.Equal(1, combo.SelectedItemIndex);
				Assert.Equal("Banana", combo.SelectedValue);
				Assert.Equal(new[] { "changing 0>1", "changed 1", "changing 1>2" }, log);
			}
			finally
			{
				form.Dispose();
			}
		}

		[Fact]
		public void DataSourceBindsDisplayAndValueMembers()
		{
			List<string> log = new List<string>();
			RoundComboBox combo = NewCombo(log);
			Form form = ListUi.Show(new Size(260, 260), combo);
			try
			{
				DataTable table = new DataTable();
				table.Columns.Add("Id", typeof(int));
				table.Columns.Add("Name");
				table.Rows.Add(7, "Room A");
				table.Rows.Add(8, "Room B");
				table.Rows.Add(9, "Room C");
				combo.ValueMember = "Id";
				combo.DisplayMember = "Name";
				combo.DataSource = table;
				Assert.Equal(new[] { "Room A", "Room B", "Room C" }, combo.Items);
				combo.SelectedValue = "9";
				Assert.Equal(2, combo.SelectedItemIndex);
				Assert.Equal("9", combo.SelectedValue);
				table.Rows.Add(10, "Room D");
				Assert.Equal(4, combo.Items.Length);
				Assert.Equal("Room D", combo.Items[3]);
			}
			finally
			{
				form.Dispose();
			}
		}
	}
}
