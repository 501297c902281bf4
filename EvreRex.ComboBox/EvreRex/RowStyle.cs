using System;
using System.Collections;
using System.Data;
using System.Drawing;

namespace EvreRex
{
	/// <summary>
	/// How a TouchList draws a row: its height and its items. The first style of a list draws the
	/// normal rows, the second the selected row.
	/// </summary>
	public class RowStyle
	{
		internal ComboRow Row = new ComboRow();

		private ItemStyleCollection itemStyles;

		private int rowHeight = 32;

		public RowStyle()
		{
			itemStyles = new ItemStyleCollection(Row);
		}

		public string Name
		{
			get { return Row.GetCaption(); }
			set { Row.SetCaption(value); }
		}

		public int RowHeight
		{
			get { return rowHeight; }
			set
			{
				rowHeight = value;
				Row.SetHeightFactor(value);
			}
		}

		/// <summary>
		/// Whether the empty list's preview draws the cursor on this row.
		/// </summary>
		public bool ShowCursorInDesigner
		{
			get { return Row.GetIsHighlighted(); }
			set { Row.SetIsHighlighted(value); }
		}

		public ItemStyleCollection ItemStyles
		{
			get { return itemStyles; }
		}
	}

	public class RowStyleCollection : CollectionBase
	{
		private ComboRowCollection rows;

		internal RowStyleCollection(ComboRowCollection rows)
		{
			this.rows = rows;
		}

		public RowStyle this[int index]
		{
			get { return (RowStyle)List[index]; }
		}

		public int Add(RowStyle style)
		{
			return List.Add(style);
		}

		protected override void OnInsertComplete(int index, object value)
		{
			rows.Insert(index, ((RowStyle)value).Row);
			base.OnInsertComplete(index, value);
		}

		protected override void OnRemoveComplete(int index, object value)
		{
			rows.Remove(((RowStyle)value).Row);
			base.OnRemoveComplete(index, value);
		}

		protected override void OnClearComplete()
		{
			rows.Clear();
			base.OnClearComplete();
		}
	}

	public class ItemStyleCollection : CollectionBase
	{
		private ComboRow row;

		internal ItemStyleCollection(ComboRow row)
		{
			this.row = row;
		}

		public ItemStyle this[int index]
		{
			get { return (ItemStyle)List[index]; }
		}

		public int Add(ItemStyle style)
		{
			return List.Add(style);
		}

		protected override void OnInsertComplete(int index, object value)
		{
			row.GetLayout().Insert(index, ((ItemStyle)value).Template);
			base.OnInsertComplete(index, value);
		}

		protected override void OnRemoveComplete(int index, object value)
		{
			row.GetLayout().Remove(((ItemStyle)value).Template);
			base.OnRemoveComplete(index, value);
		}

		protected override void OnClearComplete()
		{
			row.GetLayout().Clear();
			base.OnClearComplete();
		}
	}

	/// <summary>
	/// One item of a row: it shows the DisplayMember column of the row's data in its area, which is
	/// the row less its margins. Its Name identifies it in RowItemClicked and must be unique in the row.
	/// </summary>
	public abstract class ItemStyle
	{
		internal RowItemBase Template;

		private Alignment alignment = Alignment.MiddleLeft;

		private string displayMember = string.Empty;

		internal ItemStyle(RowItemBase template)
		{
			Template = template;
			Template.SetText(string.Empty);
			Template.SetAlignment(AlignmentMap.ToList(alignment));
		}

		public string Name
		{
			get { return Template.GetText(); }
			set { Template.SetText(value ?? string.Empty); }
		}

		public string DisplayMember
		{
			get { return displayMember; }
			set { displayMember = value ?? string.Empty; }
		}

		public Alignment Alignment
		{
			get { return alignment; }
			set
			{
				alignment = value;
				Template.SetAlignment(AlignmentMap.ToList(value));
			}
		}

		public int MarginLeft
		{
			get { return Template.GetPaddingLeft(); }
			set { Template.SetPaddingLeft(value); }
		}

		public int MarginRight
		{
			get { return Template.GetPaddingRight(); }
			set { Template.SetPaddingRight(value); }
		}

		public int MarginTop
		{
			get { return Template.GetPaddingTop(); }
			set { Template.SetPaddingTop(value); }
		}

		public int MarginBottom
		{
			get { return Template.GetPaddingBottom(); }
			set { Template.SetPaddingBottom(value); }
		}

		/// <summary>
		/// The value of the DisplayMember column in the row; empty when there is none.
		/// </summary>
		internal object GetValue(DataTable table, int row)
		{
			if (table == null || row < 0 || row >= table.Rows.Count || !table.Columns.Contains(displayMember))
			{
				return null;
			}
			return table.Rows[row][displayMember];
		}
	}

	/// <summary>
	/// Shows the DisplayMember column as text.
	/// </summary>
	public class ItemStyleText : ItemStyle
	{
		public ItemStyleText()
			: base(new TextRowItem2())
		{
		}

		public Font Font
		{
			get { return ((TextRowItem2)Template).GetFont(); }
			set { ((TextRowItem2)Template).SetFont(value); }
		}
	}

	/// <summary>
	/// Shows a boolean DisplayMember column as a check box image from TImageList; a tap on the item
	/// switches the value.
	/// </summary>
	public class ItemStyleCheckBox : ItemStyle
	{
		private short imageIndexChecked = 1;

		private short imageIndexUnChecked;

		private TImageList imageList;

		public ItemStyleCheckBox()
			: base(new ImageRowItem())
		{
		}

		public short ImageIndexChecked
		{
			get { return imageIndexChecked; }
			set { imageIndexChecked = value; }
		}

		public short ImageIndexUnChecked
		{
			get { return imageIndexUnChecked; }
			set { imageIndexUnChecked = value; }
		}

		public TImageList TImageList
		{
			get { return imageList; }
			set { imageList = value; }
		}

		internal Bitmap GetImage(DataTable table, int row)
		{
			if (imageList == null)
			{
				return null;
			}
			return imageList.GetBitmap(IsChecked(GetValue(table, row)) ? imageIndexChecked : imageIndexUnChecked);
		}

		/// <summary>
		/// Switches the value in the row, written in the column's own type (true/false, 1/0 or "1"/"0").
		/// </summary>
		internal void Toggle(DataTable table, int row)
		{
			if (GetValue(table, row) == null)
			{
				return;
			}
			int value = IsChecked(GetValue(table, row)) ? 0 : 1;
			table.Rows[row][DisplayMember] = Convert.ChangeType(value, table.Columns[DisplayMember].DataType);
		}

		/// <summary>
		/// True for true, "True", "1" or any non-zero number.
		/// </summary>
		internal static bool IsChecked(object value)
		{
			if (value == null || value is DBNull)
			{
				return false;
			}
			if (value is bool)
			{
				return (bool)value;
			}
			bool result;
			if (bool.TryParse(value.ToString(), out result))
			{
				return result;
			}
			double number;
			return double.TryParse(value.ToString(), out number) && number != 0;
		}
	}
}
