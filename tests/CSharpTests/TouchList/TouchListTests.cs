using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using CSharpTests.EvreRexComboBox;
using EvreRex;
using Xunit;

namespace CSharpTests.EvreRexTouchList
{
	/// <summary>
	/// TouchList bound to a DataTable as the bin screens set it up (a normal and a selected RowStyle of
	/// two text items and a check box item), and TouchListLite with its two-line items.
	/// </summary>
	public class TouchListTests
	{
		private static Bitmap Box(Color color)
		{
			Bitmap bmp = new Bitmap(12, 12);
			using (Graphics g = Graphics.FromImage(bmp))
				g.Clear(color);
			return bmp;
		}

		/// <summary>
		/// Images 0 blue, 1 green (checked), 2 red (unchecked).
		/// </summary>
		private static TImageList Images()
		{
			TImageList images = new TImageList();
			foreach (Color c in new Color[] { Color.Blue, Color.Lime, Color.Red })
			{
				TImage image = new TImage();
				image.ImageInDesigner = Box(c);
				images.Images.Add(image);
			}
			return images;
		}

		private static bool Green(Color c) { return c.G > 200 && c.R < 60 && c.B < 60; }

		private static bool Red(Color c) { return c.R > 200 && c.G < 60 && c.B < 60; }

		/// <summary>
		/// Rows 20 high: "Bin Lot" text at x 0-99, "Temperature" at 100-199, the EndOfMA check box
		/// from 200 on.
		/// </summary>
		private static TouchList NewList(DataTable table)
		{
			TouchList list = new TouchList();
			list.Location = new Point(0, 0);
			list.Size = new Size(262, 122);
			list.UseGradientCursor = false;
			TImageList images = Images();
			foreach (string name in new string[] { "NormalRow", "SelectedRow" })
			{
				EvreRex.RowStyle row = new EvreRex.RowStyle();
				ItemStyleText lot = new ItemStyleText();
				lot.Name = "Bin Lot";
				lot.DisplayMember = "BinLot";
				lot.Font = new Font("Tahoma", 9f, FontStyle.Bold);
				lot.MarginRight = 160;
				ItemStyleText temperature = new ItemStyleText();
				temperature.Name = "Temperature";
				temperature.DisplayMember = "BinTemperature";
				temperature.Alignment = EvreRex.Alignment.HCenter;
				temperature.MarginLeft = 100;
				temperature.MarginRight = 60;
				ItemStyleCheckBox endOfMA = new ItemStyleCheckBox();
				endOfMA.Name = "EndOFMaturityArea";
				endOfMA.DisplayMember = "EndOfMA";
				endOfMA.Alignment = EvreRex.Alignment.MiddleRight;
				endOfMA.ImageIndexUnChecked = 2;
				endOfMA.TImageList = images;
				endOfMA.MarginLeft = 200;
				row.ItemStyles.Add(lot);
				row.ItemStyles.Add(temperature);
				row.ItemStyles.Add(endOfMA);
				row.Name = name;
				row.RowHeight = 20;
				list.RowStyles.Add(row);
			}
			list.DataSource = table;
			return list;
		}

		private static DataTable Bins(int count)
		{
			DataTable table = new DataTable("EndOFMA");
			table.Columns.Add("BinLot");
			table.Columns.Add("EndOfMA");
			table.Columns.Add("BinTemperature");
			for (int i = 0; i < count; i++)
				table.Rows.Add("Lot " + (9000 + i), i == 1 ? "1" : "0", i.ToString());
			return table;
		}

		private static Rectangle Row(int index, int x, int width)
		{
			return new Rectangle(x, index * 20 + 1, width, 18);
		}

		[Fact]
		public void ShowsOneRowPerDataRowWithItsColumns()
		{
			DataTable table = Bins(3);
			TouchList list = NewList(table);
			list.SelectedIndex = -1;
			Form form = ListUi.Show(new Size(300, 200), list);
			try
			{
				Assert.Equal(3, list.AllRowsCount);
				Bitmap bmp = ListUi.Draw(ListUi.ListOf(list.Controls[0]));
				for (int i = 0; i < 3; i++)
				{
					Assert.True(ListUi.Count(bmp, Row(i, 0, 100), ListUi.Dark) > 20, "lot text in row " + i);
					Assert.True(ListUi.Count(bmp, Row(i, 100, 100), ListUi.Dark) > 5, "temperature in row " + i);
				}
				Assert.Equal(0, ListUi.Count(bmp, new Rectangle(0, 61, 260, 55), ListUi.Dark));
				// The check box column shows the checked image only in row 1.
				Assert.Equal(0, ListUi.Count(bmp, Row(0, 200, 60), Green));
				Assert.True(ListUi.Count(bmp, Row(0, 200, 60), Red) > 50);
				Assert.True(ListUi.Count(bmp, Row(1, 200, 60), Green) > 50);

				// A changed value is drawn after ForceRefresh, and only in its row.
				Bitmap before = bmp;
				table.Rows[2]["BinLot"] = "Lot 1";
				list.ForceRefresh();
				bmp = ListUi.Draw(ListUi.ListOf(list.Controls[0]));
				Assert.NotEqual(ListUi.Count(before, Row(2, 0, 100), ListUi.Dark), ListUi.Count(bmp, Row(2, 0, 100), ListUi.Dark));
				Assert.Equal(ListUi.Count(before, Row(0, 0, 100), ListUi.Dark), ListUi.Count(bmp, Row(0, 0, 100), ListUi.Dark));
			}
			finally
			{
				form.Dispose();
			}
		}

		[Fact]
		public void TapReportsItemAndRowThenSelectsTheRow()
		{
			DataTable table = Bins(4);
			TouchList list = NewList(table);
			List<string> log = new List<string>();
			list.RowItemClicked += (s, e) => log.Add("clicked " + e.Name + " " + e.RowIndex);
			list.SelectedIndexChanged += (s, e) => log.Add("selected " + list.SelectedIndex + (e.Selection == EvreRex.ComboBox.SelectionType.ByMouse ? " by tap" : ""));
			Form form = ListUi.Show(new Size(300, 200), list);
			try
			{
				ListUi.Tap(ListUi.ListOf(list.Controls[0]), 150, 2 * 20 + 10);
				Assert.Equal(new[] { "clicked Temperature 2", "selected 2 by tap" }, log);
				Assert.Equal(2, list.SelectedIndex);
				list.SelectedIndex = -1;
				Assert.Equal(-1, list.SelectedIndex);
			}
			finally
			{
				form.Dispose();
			}
		}

		[Fact]
		public void TapOnCheckBoxSwitchesItsColumn()
		{
			DataTable table = Bins(3);
			TouchList list = NewList(table);
			Form form = ListUi.Show(new Size(300, 200), list);
			try
			{
				Control surface = ListUi.ListOf(list.Controls[0]);
				ListUi.Tap(surface, 230, 10);
				ListUi.Tap(surface, 230, 30);
				Assert.Equal("1", table.Rows[0]["EndOfMA"]);
				Assert.Equal("0", table.Rows[1]["EndOfMA"]);
				Bitmap bmp = ListUi.Draw(surface);
				Assert.True(ListUi.Count(bmp, Row(0, 200, 60), Green) > 50);
				Assert.Equal(0, ListUi.Count(bmp, Row(1, 200, 60), Green));
			}
			finally
			{
				form.Dispose();
			}
		}

		[Fact]
		public void DragScrollsWhenRowsOverflow()
		{
			TouchList list = NewList(Bins(30));
			Form form = ListUi.Show(new Size(300, 200), list);
			try
			{
				Control surface = ListUi.ListOf(list.Controls[0]);
				Assert.Equal(0, list.ScrollBarValue);
				ListUi.Mouse(surface, ListUi.WM_LBUTTONDOWN, 50, 100);
				ListUi.Mouse(surface, ListUi.WM_MOUSEMOVE, 50, 60);
				ListUi.Mouse(surface, ListUi.WM_MOUSEMOVE, 50, 20);
				Assert.Equal(4, list.ScrollBarValue);
				ListUi.Mouse(surface, ListUi.WM_LBUTTONUP, 50, 20);
				Assert.Equal(0, list.SelectedIndex);
			}
			finally
			{
				form.Dispose();
			}
		}

		[Fact]
		public void TouchListLiteShowsTwoLinesPerItemAndReportsTheTappedItem()
		{
			TouchListLite lite = new TouchListLite();
			lite.Size = new Size(262, 122);
			lite.ImageList = Images();
			lite.Text1Font = new Font("Microsoft Sans Serif", 8f);
			lite.Text2Font = new Font("Microsoft Sans Serif", 8f);
			lite.Text1ForeColor = Color.Black;
			lite.Text2ForeColor = Color.Black;
			lite.RightImageMarginLeft = 230;
			lite.Items = new string[] { "0|12345678 on 14/12/2026|3 of 20 bins.|-1", "2|87654321 on 13/12/2026|20 of 20 bins.|1" };
			lite.SelectedItemIndex = -1;
			Form form = ListUi.Show(new Size(300, 200), lite);
			try
			{
				Control surface = ListUi.ListOf(lite.Controls[0]);
				int line = lite.Text1Font.Height, rowHeight = 2 + line + 2 + line + 2;
				Bitmap bmp = ListUi.Draw(surface);
				for (int i = 0; i < 2; i++)
				{
					int top = i * rowHeight;
					Assert.True(ListUi.Count(bmp, new Rectangle(20, top + 2, 200, line), ListUi.Dark) > 20, "first line of item " + i);
					Assert.True(ListUi.Count(bmp, new Rectangle(20, top + 4 + line, 200, line), ListUi.Dark) > 20, "second line of item " + i);
				}
				Assert.Equal(0, ListUi.Count(bmp, new Rectangle(0, 2 * rowHeight + 1, 260, 20), ListUi.Dark));
				// Left images 0 (blue) and 2 (red); only item 1 has a right image (green).
				Assert.True(ListUi.Count(bmp, new Rectangle(0, rowHeight + 1, 18, rowHeight - 2), Red) > 50);
				Assert.True(ListUi.Count(bmp, new Rectangle(230, rowHeight + 1, 30, rowHeight - 2), Green) > 50);
				Assert.Equal(0, ListUi.Count(bmp, new Rectangle(230, 1, 30, rowHeight - 2), Green));

				ListUi.Tap(surface, 100, rowHeight + 5);
				Assert.Equal(1, lite.SelectedItemIndex);
				lite.Items = new string[] { "0|only one|left|-1" };
				Assert.Equal(-1, lite.SelectedItemIndex);
			}
			finally
			{
				form.Dispose();
			}
		}
	}
}
