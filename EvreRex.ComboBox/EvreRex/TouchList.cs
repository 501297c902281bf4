using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace EvreRex
{
	/// <summary>
	/// A touch-scrolled list of the rows of a DataTable, drawn by its RowStyles (the first for normal
	/// rows, the second for the selected row) on the RoundComboBox's list engine. A tap selects a row
	/// and reports the item tapped; dragging scrolls.
	/// </summary>
	public class TouchList : UserControl, IFrameRenderer
	{
		private ComboBoxHost host = new ComboBoxHost();

		private RowStyleCollection rowStyles;

		private DataTable dataSource;

		public event SelectedIndexChangedEventHandler SelectedIndexChanged;

		public event RowItemClickedEventHandler RowItemClicked;

		public TouchList()
		{
			// Rows use the first style, the selected row the second.
			LayoutCell.DefaultWidth = 0;
			LayoutCell.DefaultHeight = 1;
			host.RowStyles().Clear();
			rowStyles = new RowStyleCollection(host.RowStyles());
			host.ExternalHandler = this;
			host.Dock = DockStyle.Fill;
			host.AddSelectionChanged(OnHostSelectionChanged);
			host.AddRowClicked(OnHostRowClicked);
			Controls.Add(host);
		}

		public RowStyleCollection RowStyles
		{
			get { return rowStyles; }
		}

		/// <summary>
		/// The DataTable whose rows are shown; setting it scrolls back to the top.
		/// </summary>
		public object DataSource
		{
			get { return dataSource; }
			set
			{
				dataSource = value as DataTable;
				ForceRefresh();
				host.RefreshCore();
			}
		}

		public int SelectedIndex
		{
			get { return host.ScrollOffset(); }
			set
			{
				host.ScrollOffset(value);
				host.SetSelection(value, true, EvreRex.ComboBox.SelectionType.Unknown);
			}
		}

		public int AllRowsCount
		{
			get { return host.AllRowsCount(); }
			set { host.AllRowsCount(value); }
		}

		public int ScrollBarValue
		{
			get { return host.VerticalScrollBar().Value; }
			set { host.VerticalScrollBar().Value = value; }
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

		public bool UseGradientCursor
		{
			get { return host.UseGradientCursor(); }
			set { host.UseGradientCursor(value); }
		}

		/// <summary>
		/// How long (ms) a drag may pause and still end in a flick, at 96 dpi.
		/// </summary>
		public int MouseMoveTimeThresholdQVGA
		{
			get { return host.BorderWidth(); }
			set { host.BorderWidth(value); }
		}

		/// <summary>
		/// The same at higher resolutions.
		/// </summary>
		public int MouseMoveTimeThresholdVGA
		{
			get { return host.ShadowWidth(); }
			set { host.ShadowWidth(value); }
		}

		/// <summary>
		/// Reads the rows again from the DataTable and redraws them.
		/// </summary>
		public void ForceRefresh()
		{
			host.AllRowsCount(dataSource == null ? 0 : dataSource.Rows.Count);
			host.Rows().Clear();
			host.ScrollOffset(host.ScrollOffset());
			host.Redraw();
		}

		public void UpdateControl()
		{
			ForceRefresh();
		}

		/// <summary>
		/// The list engine asks for the data of one item of a row: the text of its column, or for a
		/// check box item its image.
		/// </summary>
		void IFrameRenderer.RenderFrame(out RowItemBase2 frame, int index, RowItemBase item, bool selected)
		{
			ItemStyle style = FindStyle(item);
			ItemStyleCheckBox checkBox = style as ItemStyleCheckBox;
			if (checkBox != null)
			{
				frame = new ImageItemStyle(new ImageColumn(() => dataSource.Rows.Count, (row) => checkBox.GetImage(dataSource, row)), index);
				return;
			}
			TextRowItem text = new TextRowItem();
			text.SetText(style == null ? string.Empty : Convert.ToString(style.GetValue(dataSource, index)));
			frame = text;
		}

		private ItemStyle FindStyle(RowItemBase item)
		{
			foreach (RowStyle row in rowStyles)
			{
				foreach (ItemStyle style in row.ItemStyles)
				{
					if (style.Template == item)
					{
						return style;
					}
				}
			}
			return null;
		}

		private void OnHostSelectionChanged(object sender, EvreRex.ComboBox.SelectedIndexChangedEventArgs args)
		{
			if (SelectedIndexChanged != null)
			{
				SelectedIndexChanged(this, new SelectedIndexChangedEventArgs(args.Selection));
			}
		}

		/// <summary>
		/// A tap on a check box item switches its value before RowItemClicked is raised.
		/// </summary>
		private void OnHostRowClicked(object sender, EvreRex.ComboBox.RowItemClickedEventArgs args)
		{
			ToggleCheckBox(args.Name, args.RowIndex);
			if (RowItemClicked != null)
			{
				RowItemClicked(this, new RowItemClickedEventArgs(args.Name, args.RowIndex));
			}
		}

		private void ToggleCheckBox(string name, int row)
		{
			foreach (RowStyle rowStyle in rowStyles)
			{
				foreach (ItemStyle style in rowStyle.ItemStyles)
				{
					ItemStyleCheckBox checkBox = style as ItemStyleCheckBox;
					if (checkBox != null && checkBox.Name == name && dataSource != null)
					{
						checkBox.Toggle(dataSource, row);
						ForceRefresh();
						return;
					}
				}
			}
		}
	}
}
