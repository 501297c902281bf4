using System;
using System.Drawing;
using System.Windows.Forms;
using EvreRex.iMenu;
using EvreRex.ToolBar;
using ToolBar = EvreRex.ToolBar.ToolBar;

namespace ToolBarExample
{
	/// <summary>
	/// One window with a ToolBar of six tools, four to a page, filled from code. Tap a tool to
	/// select it (its name shows below); swipe left or right to change the page.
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
			form.Text = "ToolBar example";
			form.ClientSize = new Size(240, 120);

			ToolBar toolBar = new ToolBar();
			toolBar.Bounds = new Rectangle(0, 0, 240, 64);
			toolBar.ToolsPerPage = 4;
			toolBar.Radius = 6;
			string[] names = { "Scan", "Bins", "Send", "Info", "Sites", "Exit" };
			Color[] colors = { Color.Tomato, Color.Gold, Color.LimeGreen, Color.DeepSkyBlue, Color.Orchid, Color.Orange };
			for (int i = 0; i < names.Length; i++)
			{
				TImage image = new TImage();
				image.ImageInDesigner = MakeIcon(colors[i]);
				toolBar.Images.Add(image);
				Tool tool = new Tool();
				tool.Text = names[i];
				tool.ImageIndex = i;
				tool.ImageSelectedIndex = i;
				tool.ForeColor = Color.White;
				tool.ForeColorSelected = Color.Yellow;
				toolBar.Tools.Add(tool);
			}

			Label status = new Label();
			status.Bounds = new Rectangle(4, 70, 232, 40);
			status.Text = "Tap a tool, swipe to page";
			toolBar.SelectedToolIndexChanged += delegate
			{
				status.Text = toolBar.Tools[toolBar.SelectedToolIndex].Text + " selected (page " + (toolBar.ActivePage + 1) + ")";
			};

			form.Controls.Add(toolBar);
			form.Controls.Add(status);
			return form;
		}

		private static Bitmap MakeIcon(Color color)
		{
			Bitmap icon = new Bitmap(32, 32);
			using (Graphics g = Graphics.FromImage(icon))
			using (SolidBrush brush = new SolidBrush(color))
			{
				g.Clear(Color.Transparent);
				g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
				g.FillEllipse(brush, 2, 2, 28, 28);
			}
			return icon;
		}
	}
}
