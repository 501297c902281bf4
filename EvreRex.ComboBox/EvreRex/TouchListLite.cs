using System;
using System.Drawing;
using System.Windows.Forms;

namespace EvreRex
{
	/// <summary>
	/// A touch-scrolled list of strings on the RoundComboBox's list engine. Each item is
	/// "left image index|first line|second line|right image index" (-1: no image; an item without
	/// '|' is a first line only), drawn as two lines of text between two images from ImageList.
	/// </summary>
	public class TouchListLite : UserControl, IFrameRenderer
	{
		private ComboBoxHost host = new ComboBoxHost();

		private ComboRow row = new ComboRow();

		private ImageRowItem leftImage = new ImageRowItem();

		private TextRowItem2 text1 = new TextRowItem2();

		private TextRowItem2 text2 = new TextRowItem2();

		private ImageRowItem rightImage = new ImageRowItem();

		private string[] items = new string[0];

		private object[] tags = new object[0];

		private TImageList imageList;

		private Alignment leftImageAlignment = Alignment.MiddleLeft;

		private Alignment rightImageAlignment = Alignment.MiddleRight;

		private Alignment text1Alignment = Alignment.TopLeft;

		private Alignment text2Alignment = Alignment.MiddleLeft;

		private int rightImageMarginLeft;

		private int text1MarginBottom = 2;

		private int text1MarginLeft = 20;

		private int text1MarginRight = 20;

		private int text2MarginLeft = 20;

		private int text2MarginRight = 20;

		private Font text1Font;

		private Font text2Font;

		public TouchListLite()
		{
			LayoutCell.DefaultWidth = 0;
			LayoutCell.DefaultHeight = 1;
			// The item names only key the row's items; they are blank so that the preview an empty
			// list draws off Windows CE shows no text.
			leftImage.SetText(string.Empty);
			text1.SetText(" ");
			text2.SetText("  ");
			rightImage.SetText("   ");
			row.GetLayout().AddItem(leftImage);
			row.GetLayout().AddItem(text1);
			row.GetLayout().AddItem(text2);
			row.GetLayout().AddItem(rightImage);
			// The same style draws the normal rows and the selected row.
			host.RowStyles().Clear();
			host.RowStyles().AddRow(row);
			host.RowStyles().AddRow(row);
			host.ExternalHandler = this;
			host.Dock = DockStyle.Fill;
			Controls.Add(host);
			LayoutRow();
		}

		/// <summary>
		/// Setting the items keeps the selection while it is still in range, else clears it to -1.
		/// </summary>
		public string[] Items
		{
			get { return items; }
			set
			{
				items = value ?? new string[0];
				host.AllRowsCount(items.Length);
				host.Rows().Clear();
				SelectedItemIndex = SelectedItemIndex < items.Length ? SelectedItemIndex : -1;
				host.Redraw();
			}
		}

		public object[] Tags
		{
			get { return tags; }
			set { tags = value; }
		}

		public int SelectedItemIndex
		{
			get { return host.ScrollOffset(); }
			set
			{
				host.ScrollOffset(value);
				host.SetSelection(value, true, EvreRex.ComboBox.SelectionType.Unknown);
			}
		}

		public TImageList ImageList
		{
			get { return imageList; }
			set { imageList = value; }
		}

		public Alignment LeftImageAlignment
		{
			get { return leftImageAlignment; }
			set { leftImageAlignment = value; LayoutRow(); }
		}

		public Alignment RightImageAlignment
		{
			get { return rightImageAlignment; }
			set { rightImageAlignment = value; LayoutRow(); }
		}

		public int RightImageMarginLeft
		{
			get { return rightImageMarginLeft; }
			set { rightImageMarginLeft = value; LayoutRow(); }
		}

		public Alignment Text1Alignment
		{
			get { return text1Alignment; }
			set { text1Alignment = value; LayoutRow(); }
		}

		public Alignment Text2Alignment
		{
			get { return text2Alignment; }
			set { text2Alignment = value; LayoutRow(); }
		}

		public Font Text1Font
		{
			get { return text1Font ?? Font; }
			set { text1Font = value; LayoutRow(); }
		}

		public Font Text2Font
		{
			get { return text2Font ?? Font; }
			set { text2Font = value; LayoutRow(); }
		}

		public Color Text1ForeColor
		{
			get { return text1.GetTextColor(); }
			set { text1.SetTextColor(value); }
		}

		public Color Text2ForeColor
		{
			get { return text2.GetTextColor(); }
			set { text2.SetTextColor(value); }
		}

		public int Text1MarginBottom
		{
			get { return text1MarginBottom; }
			set { text1MarginBottom = value; LayoutRow(); }
		}

		public int Text1MarginLeft
		{
			get { return text1MarginLeft; }
			set { text1MarginLeft = value; LayoutRow(); }
		}

		public int Text1MarginRight
		{
			get { return text1MarginRight; }
			set { text1MarginRight = value; LayoutRow(); }
		}

		public int Text2MarginLeft
		{
			get { return text2MarginLeft; }
			set { text2MarginLeft = value; LayoutRow(); }
		}

		public int Text2MarginRight
		{
			get { return text2MarginRight; }
			set { text2MarginRight = value; LayoutRow(); }
		}

		public Color BackgroundStartColor
		{
			get { return host.GradientStartColor(); }
			set { host.GradientStartColor(value); }
		}

		public EvreRex.ComboBox.InkColor CursorGradientBackground
		{
			get { return host.CursorGradientBackground(); }
			set { host.CursorGradientBackground(value); }
		}

		protected override void OnFontChanged(EventArgs e)
		{
			base.OnFontChanged(e);
			LayoutRow();
		}

		/// <summary>
		/// The row is the first line over the second, with the images beside them across the whole
		/// row: 2 + first line + Text1MarginBottom + second line + 2 pixels high.
		/// </summary>
		private void LayoutRow()
		{
			int height1 = Text1Font.Height;
			int height2 = Text2Font.Height;
			int rowHeight = 2 + height1 + text1MarginBottom + height2 + 2;
			text1.SetFont(Text1Font);
			text2.SetFont(Text2Font);
			text1.SetAlignment(AlignmentMap.ToList(text1Alignment));
			text2.SetAlignment(AlignmentMap.ToList(text2Alignment));
			leftImage.SetAlignment(AlignmentMap.ToList(leftImageAlignment));
			rightImage.SetAlignment(AlignmentMap.ToList(rightImageAlignment));
			text1.SetPaddingBottom(rowHeight - 2 - height1);
			text1.SetPaddingLeft(text1MarginLeft);
			text1.SetPaddingRight(text1MarginRight);
			text2.SetPaddingTop(2 + height1 + text1MarginBottom);
			text2.SetPaddingLeft(text2MarginLeft);
			text2.SetPaddingRight(text2MarginRight);
			rightImage.SetPaddingLeft(rightImageMarginLeft);
			row.SetHeightFactor(rowHeight);
		}

		/// <summary>
		/// Part n of an item; an item without '|' is its first line.
		/// </summary>
		private string GetPart(int index, int part)
		{
			string[] parts = items[index].Split('|');
			if (parts.Length == 1)
			{
				parts = new string[] { "-1", parts[0] };
			}
			return part < parts.Length ? parts[part] : string.Empty;
		}

		private Bitmap GetImage(int index, int part)
		{
			int imageIndex;
			if (imageList == null || !int.TryParse(GetPart(index, part), out imageIndex))
			{
				return null;
			}
			return imageList.GetBitmap(imageIndex);
		}

		void IFrameRenderer.RenderFrame(out RowItemBase2 frame, int index, RowItemBase item, bool selected)
		{
			if (item is ImageRowItem)
			{
				int part = item == leftImage ? 0 : 3;
				frame = new ImageItemStyle(new ImageColumn(() => items.Length, (row) => GetImage(row, part)), index);
				return;
			}
			TextRowItem text = new TextRowItem();
			text.SetText(GetPart(index, item == text1 ? 1 : 2));
			frame = text;
		}
	}
}
