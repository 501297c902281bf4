using System;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using EvreRex.iWheel;
using Xunit;
using Wheel = EvreRex.iWheel.iWheel;

namespace CSharpTests.iWheel
{
	/// <summary>
	/// The date wheel as the Bin Receipt screens build it (Month and Day text cylinders) on a
	/// shown form under Xvfb. Pointer input goes through the control's WndProc as the message
	/// loop hands it on; what the wheel shows is read back from the screen.
	/// </summary>
	public class iWheelTests : IDisposable
	{
		const int WM_MOUSEMOVE = 0x200, WM_LBUTTONDOWN = 0x201, WM_LBUTTONUP = 0x202;
		// 10 px margins, 180 px of content and 5 visible items: rows of 36 px, the centre row at
		// y 82..118; the Day cylinder spans x 61..111.
		const int Row = 36, CentreTop = 82, DayX = 86;

		private Form form;
		private Wheel wheel;
		private TextCylinder month, day;
		private List<string> events = new List<string>();

		public iWheelTests()
		{
			wheel = new Wheel();
			wheel.BackColor = Color.FromArgb(201, 220, 233);
			wheel.ShadowColor = Color.White;
			month = new TextCylinder(new string[] { "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec" });
			month.Name = "Month";
			month.ContinuousList = true;
			string[] days = new string[31];
			for (int i = 0; i < days.Length; i++)
				days[i] = (i + 1).ToString();
			day = new TextCylinder(days);
			day.Name = "Day";
			day.ContinuousList = true;
			wheel.Cylinders.Add(month);
			wheel.Cylinders.Add(day);
			wheel.Size = new Size(150, 200);
			wheel.VisibleItems = 5;
			day.SelectedIndexChanged += delegate(object s, IndexChangedEventArgs e) { events.Add("index " + e.OriginalIndex + ">" + e.NewIndex); };
			wheel.CylinderSpinningComplete += delegate(object s, CylinderSpinningCompleteEventArgs e) { events.Add("complete " + e.CylinderIndex); };
			wheel.SpinningComplete += delegate(object s, EventArgs e) { events.Add("spun"); };
			form = new Form();
			form.StartPosition = FormStartPosition.Manual;
			form.Location = new Point(0, 0);
			form.ClientSize = new Size(170, 220);
			form.Controls.Add(wheel);
			form.Show();
			Application.DoEvents();
		}

		public void Dispose()
		{
			form.Dispose();
		}

		private void Mouse(int msg, int x, int y)
		{
			Message m = Message.Create(wheel.Handle, msg, (IntPtr)(msg == WM_LBUTTONUP ? 0 : 1), (IntPtr)((y << 16) | x));
			typeof(Control).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(wheel, new object[] { m });
			Application.DoEvents();
		}

		/// <summary>
		/// Drags the Day cylinder from y 150 up through the given points, 10 ms apart.
		/// </summary>
		private void Drag(params int[] ys)
		{
			Mouse(WM_LBUTTONDOWN, DayX, 150);
			foreach (int y in ys)
			{
				Thread.Sleep(10);
				Mouse(WM_MOUSEMOVE, DayX, y);
			}
		}

		private void WaitFor(string e)
		{
			for (DateTime end = DateTime.Now.AddSeconds(10); !events.Contains(e) && DateTime.Now < end; Thread.Sleep(5))
				Application.DoEvents();
			Assert.Contains(e, events);
		}

		private Bitmap Capture()
		{
			wheel.Refresh();
			Application.DoEvents();
			Bitmap bmp = new Bitmap(wheel.Width, wheel.Height);
			Point origin = wheel.PointToScreen(Point.Empty);
			using (Graphics g = Graphics.FromImage(bmp))
				g.CopyFromScreen(origin.X, origin.Y, 0, 0, bmp.Size);
			return bmp;
		}

		/// <summary>
		/// The dark (text) pixels of one row of the Day cylinder.
		/// </summary>
		private static string TextOf(Bitmap bmp, int top)
		{
			StringBuilder sb = new StringBuilder();
			for (int y = top; y < top + Row; y++)
				for (int x = 64; x < 109; x++)
					sb.Append(bmp.GetPixel(x, y).R < 128 ? '#' : '.');
			return sb.ToString();
		}

		[Fact]
		public void WheelShowsTheSelectedItemsInTheCentreRow()
		{
			wheel.CursorOpacity = 0;
			day.ContinuousList = false;
			day.SelectedIndex = 0;
			Bitmap first = Capture();
			// The first item sits in the centre row, with nothing above it.
			Assert.DoesNotContain('#', TextOf(first, CentreTop - Row));
			Assert.Contains('#', TextOf(first, CentreTop));
			// "2" moves up from the row below the centre into the centre row.
			day.SelectedIndex = 1;
			Assert.Equal(TextOf(first, CentreTop + Row), TextOf(Capture(), CentreTop));
		}

		[Fact]
		public void CursorCoversTheCentreRowAtItsDefaultOpacityOf60Percent()
		{
			// Lower half of the bar, about (122, 127, 148), at 60 % over the white cylinder.
			Color c = Capture().GetPixel(15, 110);
			Assert.InRange(c.R, 171, 179);
			Assert.InRange(c.B, 187, 195);
		}

		[Fact]
		public void ATransparentWheelOnAPanelShowsThePanelsBackgroundImage()
		{
			Panel panel = new Panel();
			panel.Bounds = new Rectangle(0, 0, 170, 220);
			panel.BackColor = Color.White;
			panel.BackgroundImage = new Bitmap(170, 220);
			using (Graphics g = Graphics.FromImage(panel.BackgroundImage))
				g.Clear(Color.Magenta);
			form.Controls.Add(panel);
			panel.Controls.Add(wheel);
			wheel.BackColorFill = BackColorFillType.Transparent;
			Assert.Equal(Color.Magenta.ToArgb(), Capture().GetPixel(2, 2).ToArgb());
		}

		[Fact]
		public void DraggingACylinderScrollsItAndLandsCentredOnAnItem()
		{
			day.SelectedIndex = 10;
			events.Clear();
			// 50 px up: one row and 14 px on; the release after a rest does not fling.
			Drag(140, 130, 120, 110, 100);
			Thread.Sleep(150);
			Mouse(WM_LBUTTONUP, DayX, 100);
			WaitFor("complete 1");
			Assert.Equal(new string[] { "index 10>11", "complete 1" }, events);
			Bitmap landed = Capture();
			day.SelectedIndex = 11;
			Assert.Equal(TextOf(Capture(), CentreTop), TextOf(landed, CentreTop));
		}

		[Fact]
		public void AQuickReleaseFlingsTheCylinderOnUntilItSlowsDown()
		{
			day.SelectedIndex = 10;
			Drag(130, 110, 90);
			Mouse(WM_LBUTTONUP, DayX, 90);
			Assert.True(day.IsSpun);
			WaitFor("complete 1");
			Assert.False(day.IsSpun);
			// The pointer moved 60 px, under two rows; the fling carries the cylinder further.
			Assert.InRange(day.SelectedIndex, 13, 30);
		}

		[Fact]
		public void AFlingThatReachesTheEndOfAListStopsOnTheLastItemAndReports()
		{
			day.ContinuousList = false;
			day.SelectedIndex = 29;
			// The drag already reaches the last item, so the fling runs into the end at once.
			Drag(130, 110, 90);
			Mouse(WM_LBUTTONUP, DayX, 90);
			WaitFor("complete 1");
			Assert.Equal(30, day.SelectedIndex);
		}

		[Fact]
		public void BeginSpinningSpinsToTheSpinInfoTargetsAndReportsTheEnd()
		{
			// Started again on this (the UI) thread while a spin runs: the first spin stops and
			// reports its end, then the new one runs.
			wheel.BeginSpinning(new List<SpinInfo> { new SpinInfo(1, 20, 10, 10000) });
			Thread.Sleep(50);
			wheel.BeginSpinning(new List<SpinInfo> { new SpinInfo(1, 14, 10, 300), new SpinInfo(0, 4, 5, 150) });
			WaitFor("spun");
			events.Clear();
			WaitFor("spun");
			Assert.Equal(4, month.SelectedIndex);
			Assert.Equal(14, day.SelectedIndex);
			// The day cylinder passed other items on its way before landing on 14.
			Assert.True(events.FindAll(delegate(string e) { return e.StartsWith("index"); }).Count > 1);
		}

		[Fact]
		public void SpinningCompleteCanStartTheNextSpin()
		{
			bool first = true;
			wheel.SpinningComplete += delegate
			{
				if (first)
					wheel.BeginSpinning(new List<SpinInfo> { new SpinInfo(1, 14, 10, 100) });
				first = false;
			};
			wheel.BeginSpinning(new List<SpinInfo> { new SpinInfo(1, 3, 10, 100) });
			WaitFor("spun");
			events.Remove("spun");
			WaitFor("spun");
			Assert.Equal(14, day.SelectedIndex);
		}

		[Fact]
		public void ClosingTheFormMidSpinEndsTheSpinThread()
		{
			// A spin thread left running would Invoke on the closed wheel; the exception on that
			// thread ends the process.
			wheel.BeginSpinning(new List<SpinInfo> { new SpinInfo(1, 20, 10, 10000) });
			Thread.Sleep(50);
			Thread spin = (Thread)typeof(Wheel).GetField("_thrdSpin", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(wheel);
			form.Close();
			Assert.False(spin.IsAlive);
		}

		[Fact]
		public void ASpinInfoListLargerThanTheCylindersIsRefused()
		{
			List<SpinInfo> spinInfo = new List<SpinInfo> { new SpinInfo(0, 1, 5, 100), new SpinInfo(1, 1, 5, 100), new SpinInfo(2, 1, 5, 100) };
			SpinInfoException ex = Assert.Throws<SpinInfoException>(delegate { wheel.BeginSpinning(spinInfo); });
			Assert.Equal("There are more SpinInfo entries than cylinders.", ex.Message);
		}
	}
}
