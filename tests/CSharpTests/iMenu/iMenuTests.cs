using System.Drawing;
using System.Windows.Forms;
using EvreRex.iMenu;
using Xunit;
using T = CSharpTests.TransparentControls.TransparentControlsTests;

namespace CSharpTests.iMenu
{
	/// <summary>
	/// An iMenu of two pages (3 x 2 cells of 80 x 122 px) on a shown form, driven by taps and a
	/// swipe as the message loop hands them on.
	/// </summary>
	public class iMenuTests
	{
		private const int WM_MOUSEMOVE = 0x200;

		private static EvreRex.iMenu.iMenu NewMenu()
		{
			EvreRex.iMenu.iMenu menu = new EvreRex.iMenu.iMenu();
			menu.Bounds = new Rectangle(0, 0, 240, 260);
			menu.BackColor = Color.Black;
			menu.Dimension = new Size(3, 2);
			menu.AnimationOnClick = AnimationTypesOnClick.None;
			iMenuImages images = new iMenuImages();
			TImage image = new TImage();
			image.ImageInDesigner = new Bitmap(40, 40);
			using (Graphics g = Graphics.FromImage(image.ImageInDesigner))
				g.Clear(Color.Orange);
			images.Images.Add(image);
			for (int p = 0; p < 2; p++)
			{
				iMenuPage page = new iMenuPage();
				for (int i = 0; i < (p == 0 ? 6 : 4); i++)
				{
					iMenuItem item = new iMenuItem();
					item.Name = p + "/" + i;
					item.iMenuImages = images;
					page.Items.Add(item);
				}
				menu.Pages.Add(page);
			}
			return menu;
		}

		[Fact]
		public void TapRaisesItemClickedForTheItemUnderIt_SwipeMovesToTheNextPage()
		{
			EvreRex.iMenu.iMenu menu = NewMenu();
			string clicked = null;
			menu.ItemClicked += delegate(iMenuItem item) { clicked = item.Name; };
			using (Form form = T.ShowForm(new Size(240, 260), menu))
			{
				using (Bitmap first = T.Capture(menu))
					Assert.True(T.Near(first.GetPixel(120, 183), Color.Orange, 8), first.GetPixel(120, 183).ToString());

				T.Tap(menu, 120, 180, 122, 182);
				Assert.Equal("0/4", clicked);

				clicked = null;
				T.Send(menu, T.WM_LBUTTONDOWN, 1, 200, 60);
				T.Send(menu, WM_MOUSEMOVE, 1, 150, 62);
				T.Send(menu, WM_MOUSEMOVE, 1, 100, 64);
				T.Send(menu, T.WM_LBUTTONUP, 0, 100, 64);
				Assert.Null(clicked);
				Assert.Equal(1, menu.ActivePageIndex);
				// The second page has four items, so the fifth cell is empty now.
				using (Bitmap second = T.Capture(menu))
					Assert.True(T.Near(second.GetPixel(120, 183), Color.Black, 8), second.GetPixel(120, 183).ToString());

				T.Tap(menu, 40, 180, 40, 180);
				Assert.Equal("1/3", clicked);

				// A page holding more items than cells: a tap below every cell hits nothing.
				clicked = null;
				for (int i = 0; i < 3; i++)
					menu.Pages[1].Items.Add(new iMenuItem());
				T.Tap(menu, 120, 252, 120, 252);
				Assert.Null(clicked);

				// A slow upward drag shorter than half the height snaps back to the same page.
				menu.ScrollingMode = ScrollModes.UpAndDown;
				menu.ActivePageIndex = 0;
				T.Send(menu, T.WM_LBUTTONDOWN, 1, 120, 200);
				T.Send(menu, WM_MOUSEMOVE, 1, 120, 160);
				T.Send(menu, WM_MOUSEMOVE, 1, 120, 120);
				System.Threading.Thread.Sleep(1100);
				T.Send(menu, T.WM_LBUTTONUP, 0, 120, 120);
				Assert.Equal(0, menu.ActivePageIndex);
			}
		}

		[Fact]
		public void RemovingTheActivePageMovesToTheLastPage_ItemChangesRepaint()
		{
			EvreRex.iMenu.iMenu menu = NewMenu();
			using (Form form = T.ShowForm(new Size(240, 260), menu))
			{
				menu.ActivePageIndex = 1;
				menu.Pages.RemoveAt(1);
				Assert.Equal(0, menu.ActivePageIndex);

				// An item changed on a page reaches the menu through the page and page collection.
				iMenuImages blue = new iMenuImages();
				TImage image = new TImage();
				image.ImageInDesigner = new Bitmap(40, 40);
				using (Graphics g = Graphics.FromImage(image.ImageInDesigner))
					g.Clear(Color.Blue);
				blue.Images.Add(image);
				T.Capture(menu).Dispose();
				menu.Pages[0].Items[4].iMenuImages = blue;
				using (Bitmap shot = T.Capture(menu, false))
					Assert.True(T.Near(shot.GetPixel(120, 183), Color.Blue, 8), shot.GetPixel(120, 183).ToString());
			}
		}
	}
}
