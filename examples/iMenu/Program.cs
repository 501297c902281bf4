using System;
using System.Drawing;
using System.Windows.Forms;
using EvreRex.iMenu;

namespace iMenuExample
{
	/// <summary>
	/// One window with an iMenu of two pages (3 x 2 icons each), filled from code. Tap an icon to
	/// see its name below the menu; swipe left or right to change the page. Item text is left
	/// empty: the menu draws it through the hidden string table, which is not in the repository.
	/// </summary>
	internal static class Program
	{
		[STAThread]
		private static void Main()
		{
			Application.Run(CreateForm());
		}

		internal static Form CreateForm()
		{
			Form form = new Form();
			form.Text = "iMenu example";
			form.ClientSize = new Size(240, 300);

			iMenu menu = new iMenu();
			menu.Bounds = new Rectangle(0, 0, 240, 260);
			menu.BackColor = Color.FromArgb(40, 60, 90);
			menu.Dimension = new Size(3, 2);
			menu.AnimationOnClick = AnimationTypesOnClick.None;

			iMenuImages images = new iMenuImages();
			Color[] colors = { Color.Tomato, Color.Gold, Color.LimeGreen, Color.DeepSkyBlue, Color.Orchid, Color.Orange };
			foreach (Color color in colors)
			{
				TImage image = new TImage();
				image.ImageInDesigner = MakeIcon(color);
				images.Images.Add(image);
			}
			for (int p = 0; p < 2; p++)
			{
				iMenuPage page = new iMenuPage();
				page.Name = "Page " + (p + 1);
				for (int i = 0; i < (p == 0 ? 6 : 4); i++)
				{
					iMenuItem item = new iMenuItem();
					item.Name = page.Name + ", item " + (i + 1);
					item.iMenuImages = images;
					item.ImageIndex = (i + p) % colors.Length;
					page.Items.Add(item);
				}
				menu.Pages.Add(page);
			}

			Label status = new Label();
			status.Bounds = new Rectangle(0, 262, 240, 38);
			status.Text = "Tap an icon, swipe to page";
			menu.ItemClicked += delegate(iMenuItem item) { status.Text = item.Name + " clicked"; };

			form.Controls.Add(menu);
			form.Controls.Add(status);
			return form;
		}

		private static Bitmap MakeIcon(Color color)
		{
			Bitmap icon = new Bitmap(48, 48);
			using (Graphics g = Graphics.FromImage(icon))
			using (SolidBrush brush = new SolidBrush(color))
			{
				g.Clear(Color.Transparent);
				g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
				g.FillEllipse(brush, 2, 2, 44, 44);
				g.DrawEllipse(Pens.White, 2, 2, 44, 44);
			}
			return icon;
		}
	}
}
