using System;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace CSharpTests.WaitingBar
{
	/// <summary>
	/// The bar on a shown form under Xvfb; what it draws is read back with DrawToBitmap.
	/// </summary>
	public class WaitingBarTests
	{
		static Form Show(Control c)
		{
			Form form = new Form();
			form.StartPosition = FormStartPosition.Manual;
			form.Location = new Point(0, 0);
			form.ClientSize = new Size(300, 100);
			form.Controls.Add(c);
			form.Show();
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

		/// <summary>Pixels of the indicator band (8 rows at 3/4 of the height) that differ between two drawings.</summary>
		static int BandDifference(Bitmap a, Bitmap b)
		{
			int y0 = (int)(0.75f * a.Height - 2), n = 0;
			for (int y = y0; y < y0 + 8 && y < a.Height; y++)
				for (int x = 0; x < a.Width; x++)
					if (a.GetPixel(x, y).ToArgb() != b.GetPixel(x, y).ToArgb()) n++;
			return n;
		}

		[Fact]
		public void Animation_moves_the_indicator_until_stopped()
		{
			var bar = new EvreRex.WaitingBar.WaitingBar { Size = new Size(240, 50), SleepTime = 10 };
			using (Form form = Show(bar))
			{
				Bitmap before = Draw(bar);
				bar.AnimationStart();
				DateTime end = DateTime.Now.AddMilliseconds(400);
				while (DateTime.Now < end) { Application.DoEvents(); Thread.Sleep(5); }
				bar.AnimationStop();
				Bitmap moved = Draw(bar);
				Assert.True(BandDifference(before, moved) > 20);

				Thread.Sleep(100);
				Assert.Equal(0, BandDifference(moved, Draw(bar)));
			}

			// Started before the bar has a window, the animation skips its redraws.
			var unshown = new EvreRex.WaitingBar.WaitingBar { Size = new Size(240, 50), SleepTime = 10 };
			unshown.AnimationStart();
			Thread.Sleep(100);
			unshown.AnimationStop();
			unshown.Dispose();
		}

		[Fact]
		public void ProgressBar_fills_to_Value_in_its_GradientColors()
		{
			// As BinReceipt's prgCurrentBinCount is set up and updated.
			var bar = new EvreRex.ProgressBar.ProgressBar { Font = new Font("Tahoma", 9f, FontStyle.Bold), Maximum = 32, Size = new Size(231, 23), Title = "0 of 0" };
			using (Form form = Show(bar))
			{
				Bitmap empty = Draw(bar);
				bar.Value = 8; bar.Title = "8 of 32"; bar.Update();
				int quarter = BandDifference(empty, Draw(bar));
				bar.Value = 24; bar.Title = "24 of 32"; bar.Update();
				int threeQuarters = BandDifference(empty, Draw(bar));
				Assert.True(quarter > 0);
				Assert.True(threeQuarters > 2 * quarter);

				// A Value over Maximum is drawn as full.
				bar.Value = 40;
				Assert.Equal(32, bar.Value);

				bar.GradientColors.Color1 = Color.OrangeRed; bar.GradientColors.Color2 = Color.Red;
				bar.GradientColors.Color3 = Color.Red; bar.GradientColors.Color4 = Color.OrangeRed;
				bar.Update();
				Color c = Draw(bar).GetPixel(12, (int)(0.75f * bar.Height + 2));
				Assert.True(c.R > 200 && c.G < 60 && c.B < 60, c.ToString());

				// the designer's serialize and reset of a color the bar was built without
				System.ComponentModel.PropertyDescriptor color1 = System.ComponentModel.TypeDescriptor.GetProperties(bar.GradientColors)["Color1"];
				Assert.True(color1.ShouldSerializeValue(bar.GradientColors));
				color1.ResetValue(bar.GradientColors);
				Assert.Equal(Color.Empty, bar.GradientColors.Color1);
			}
		}
	}
}
