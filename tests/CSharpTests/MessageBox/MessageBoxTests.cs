using System;
using System.Drawing;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using EvreRex.MessageBox;
using Xunit;

namespace CSharpTests.MessageBox
{
	/// <summary>
	/// The modal message box under Xvfb. Its form is one shared instance, so every test runs on one
	/// UI thread of its own. While the box is open a timer on that thread reads the panel and presses
	/// keys or taps through the panel's WndProc, as the message loop hands them on.
	/// </summary>
	public class MessageBoxTests
	{
		const int WM_KEYDOWN = 0x100, WM_KEYUP = 0x101, WM_LBUTTONDOWN = 0x201, WM_LBUTTONUP = 0x202;
		const BindingFlags Any = BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic;

		static readonly Thread ui;
		static readonly System.Collections.Concurrent.BlockingCollection<Action> work = new System.Collections.Concurrent.BlockingCollection<Action>();
		static System.Windows.Forms.Timer timer;

		static MessageBoxTests()
		{
			ui = new Thread(delegate () { foreach (Action a in work.GetConsumingEnumerable()) a(); });
			ui.IsBackground = true;
			ui.SetApartmentState(ApartmentState.STA);
			ui.Start();
		}

		static void OnUiThread(Action action)
		{
			Exception error = null;
			using (ManualResetEvent done = new ManualResetEvent(false))
			{
				work.Add(delegate { try { action(); } catch (Exception e) { error = e; } finally { timer.Dispose(); done.Set(); } });
				Assert.True(done.WaitOne(30000), "UI thread timed out");
			}
			if (error != null) throw new Exception(error.Message, error);
		}

		static void Send(Control c, int msg, int wParam, int lParam)
		{
			Message m = Message.Create(c.Handle, msg, (IntPtr)wParam, (IntPtr)lParam);
			typeof(Control).GetMethod("WndProc", Any).Invoke(c, new object[] { m });
		}

		/// <summary>What the open message box showed.</summary>
		class Seen
		{
			public string Text, Title;
			public string[] Buttons;
		}

		/// <summary>
		/// Once the message box shows, notes what its panel shows and hands the panel to act (which
		/// presses a button). Gives up after 5 s by closing the box.
		/// </summary>
		static Seen WhenShown(Action<Control> act)
		{
			Seen shown = new Seen();
			timer = new System.Windows.Forms.Timer { Interval = 100 };
			int ticks = 0;
			timer.Tick += delegate
			{
				foreach (Form f in Application.OpenForms)
				{
					if (f is MessageBoxModal && f.Visible)
					{
						timer.Stop();
						Control panel = (Control)typeof(MessageBoxModal).GetField("content", Any).GetValue(f);
						shown.Text = panel.Text;
						shown.Title = (string)panel.GetType().GetProperty("Title").GetValue(panel, null);
						shown.Buttons = (string[])panel.GetType().GetProperty("Buttons").GetValue(panel, null);
						act(panel);
						return;
					}
				}
				if (++ticks > 50)
				{
					timer.Stop();
					foreach (Form f in Application.OpenForms)
						if (f is MessageBoxModal) { typeof(MessageBoxModal).GetField("okClicked", Any).SetValue(f, true); f.Close(); }
				}
			};
			timer.Start();
			return shown;
		}

		static Action<Control> Keys(params Keys[] keys)
		{
			return panel =>
			{
				foreach (Keys k in keys)
				{
					Send(panel, WM_KEYDOWN, (int)k, 0);
					Send(panel, WM_KEYUP, (int)k, 0);
				}
			};
		}

		static Action<Control> TapButton(int index)
		{
			return panel =>
			{
				Rectangle r = ((Rectangle[])panel.GetType().GetField("buttonRects", Any).GetValue(panel))[index];
				int lParam = ((r.Y + r.Height / 2) << 16) | (r.X + r.Width / 2);
				Send(panel, WM_LBUTTONDOWN, 1, lParam);
				Send(panel, WM_LBUTTONUP, 0, lParam);
			};
		}

		static Form ShowParent()
		{
			Form parent = new Form { StartPosition = FormStartPosition.Manual, Location = new Point(0, 0), ClientSize = new Size(240, 320), BackColor = Color.White };
			parent.Show();
			Application.DoEvents();
			return parent;
		}

		public static TheoryData<EvreRex.MessageBox.MessageBoxButtons, bool, string, int, int> Presses = new TheoryData<EvreRex.MessageBox.MessageBoxButtons, bool, string, int, int>
		{
			// buttons, with a parent form, how pressed, buttons shown, index returned
			{ EvreRex.MessageBox.MessageBoxButtons.OK, true, "Enter", 1, 0 },
			{ EvreRex.MessageBox.MessageBoxButtons.OKCancel, true, "Esc", 2, 1 },
			{ EvreRex.MessageBox.MessageBoxButtons.YesNo, true, "Right Enter", 2, 1 },
			{ EvreRex.MessageBox.MessageBoxButtons.YesNo, true, "Tap 1", 2, 1 },
			{ EvreRex.MessageBox.MessageBoxButtons.YesNo, false, "Tap 0", 2, 0 },
		};

		[Theory]
		[MemberData(nameof(Presses))]
		public void Show_returns_the_index_of_the_button_pressed(EvreRex.MessageBox.MessageBoxButtons buttons, bool withParent, string press, int shownButtons, int expected)
		{
			OnUiThread(delegate
			{
				Action<Control> act =
					press == "Enter" ? Keys(System.Windows.Forms.Keys.Enter) :
					press == "Esc" ? Keys(System.Windows.Forms.Keys.Escape) :
					press == "Right Enter" ? Keys(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Enter) :
					TapButton(int.Parse(press.Substring(4)));
				using (Form parent = ShowParent())
				{
					Seen shown = WhenShown(act);
					// As BusinessObjects' DisplayMessageBox calls it.
					int index = MessageBoxModal.Show(withParent ? parent : null, "Bin 4711 is already received.\r\nDelete it?", "Warning", buttons);
					Assert.Equal("Warning", shown.Title);
					Assert.Equal(shownButtons, shown.Buttons.Length);
					Assert.Equal(expected, index);
				}
			});
		}

		[Fact]
		public void Backdrop_is_the_screen_under_the_box()
		{
			OnUiThread(delegate
			{
				using (Form parent = ShowParent())
				{
					parent.Paint += (sender, e) => e.Graphics.FillRectangle(Brushes.Green, 0, 0, 20, 20);
					parent.Refresh();
					Application.DoEvents();
					Color corner = Color.Empty;
					WhenShown(panel =>
					{
						corner = ((Bitmap)panel.GetType().GetProperty("Background").GetValue(panel, null)).GetPixel(5, 5);
						Keys(System.Windows.Forms.Keys.Enter)(panel);
					});
					// The box shows at (0,0), over the parent's green corner.
					MessageBoxModal.Show(parent, "Bin 4711 is received.", "Bin");
					Assert.Equal(Color.Green.ToArgb(), corner.ToArgb());
				}
			});
		}

		[Fact]
		public void MessageBox_component_shows_its_settings_and_reports_the_button()
		{
			OnUiThread(delegate
			{
				using (Form parent = ShowParent())
				using (var box = new EvreRex.MessageBox.MessageBox())
				{
					box.Text = "Send the load now?";
					box.Title = "Load";
					box.Buttons = new string[] { "Now", "Later", "Never" };
					// Left from the first button wraps to the last.
					Seen shown = WhenShown(Keys(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Enter));
					box.ShowDialog(parent);
					Assert.Equal("Send the load now?", shown.Text);
					Assert.Equal("Load", shown.Title);
					Assert.Equal(new string[] { "Now", "Later", "Never" }, shown.Buttons);
					Assert.Equal(2, box.ClickedButtonIndex);
				}
			});
		}
	}
}
