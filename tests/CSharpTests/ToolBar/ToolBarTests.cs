using System.Drawing;
using System.IO;
using System.Windows.Forms;
using EvreRex.iMenu;
using EvreRex.ToolBar;
using Xunit;
using T = CSharpTests.TransparentControls.TransparentControlsTests;

namespace CSharpTests.ToolBar
{
	/// <summary>
	/// A ToolBar of six tools, four to a page (tap slots 60 px wide), on a shown form, driven by
	/// taps and swipes as the message loop hands them on.
	/// </summary>
	public class ToolBarTests
	{
		private static EvreRex.ToolBar.ToolBar NewToolBar()
		{
			EvreRex.ToolBar.ToolBar toolBar = new EvreRex.ToolBar.ToolBar();
			toolBar.Bounds = new Rectangle(0, 0, 240, 64);
			toolBar.ToolsPerPage = 4;
			TImage image = new TImage();
			image.ImageInDesigner = new Bitmap(24, 24);
			using (Graphics g = Graphics.FromImage(image.ImageInDesigner))
				g.Clear(Color.Magenta);
			toolBar.Images.Add(image);
			for (int i = 0; i < 6; i++)
			{
				Tool tool = new Tool();
				tool.Text = "T" + i;
				tool.ImageIndex = i == 2 ? 0 : -1;
				toolBar.Tools.Add(tool);
			}
			return toolBar;
		}

		[Fact]
		public void TapSelectsTheToolUnderIt_SwipePagesAndTapsThere()
		{
			EvreRex.ToolBar.ToolBar toolBar = NewToolBar();
			int changed = 0, again = 0;
			toolBar.SelectedToolIndexChanged += delegate { changed++; };
			toolBar.SelectedToolPressedAgain += delegate { again++; };
			using (Form form = T.ShowForm(new Size(240, 64), toolBar))
			{
				using (Bitmap first = T.Capture(toolBar))
					Assert.True(T.Near(first.GetPixel(150, 20), Color.Magenta, 8), first.GetPixel(150, 20).ToString());

				T.Tap(toolBar, 150, 30, 152, 30);
				Assert.Equal(2, toolBar.SelectedToolIndex);
				Assert.Equal(1, changed);
				T.Tap(toolBar, 150, 30, 150, 30);
				Assert.Equal(1, changed);
				Assert.Equal(1, again);

				T.Tap(toolBar, 200, 30, 100, 30);
				Assert.Equal(1, toolBar.ActivePage);
				Assert.Equal(2, toolBar.SelectedToolIndex);
				// Page two holds tools 4 and 5; the tool image of page one is gone.
				using (Bitmap second = T.Capture(toolBar))
					Assert.False(T.Near(second.GetPixel(150, 20), Color.Magenta, 8));
				T.Tap(toolBar, 70, 30, 70, 30);
				Assert.Equal(5, toolBar.SelectedToolIndex);
				T.Tap(toolBar, 170, 30, 170, 30);
				Assert.Equal(5, toolBar.SelectedToolIndex);

				T.Tap(toolBar, 100, 30, 200, 30);
				Assert.Equal(0, toolBar.ActivePage);

				// With rounded ends the slots start after the radius, as they are drawn: x = 170
				// lies in the fourth slot.
				toolBar.Radius = 30;
				T.Tap(toolBar, 170, 30, 170, 30);
				Assert.Equal(3, toolBar.SelectedToolIndex);
			}
		}

		[Fact]
		public void SelectedToolIndexSetBeforeTheToolBarIsShownIsCheckedAndReported()
		{
			EvreRex.ToolBar.ToolBar toolBar = NewToolBar();
			int changed = 0;
			toolBar.SelectedToolIndexChanged += delegate { changed++; };
			toolBar.SelectedToolIndex = 0;
			Assert.Equal(1, changed);
			// an index past the tools keeps the one before
			toolBar.SelectedToolIndex = 9;
			Assert.Equal(0, toolBar.SelectedToolIndex);
			Assert.Equal(1, changed);
		}

		[Fact]
		public void DisposingAToolBarLeavesSystemDrawingWorking()
		{
			using (Form form = T.ShowForm(new Size(240, 64), NewToolBar()))
				T.Capture(form).Dispose();
			using (Bitmap bitmap = new Bitmap(8, 8))
			using (MemoryStream stream = new MemoryStream())
			{
				bitmap.Save(stream, System.Drawing.Imaging.ImageFormat.Png);
				Assert.True(stream.Length > 0);
			}
		}
	}
}
