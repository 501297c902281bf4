namespace EvreRex.ComboBox
{
	public enum ItemChangeType
	{
		DimensionsChanged = 0,
		ContentChanged = 1,
		NoVisualChanged = 2,
		AllRowItemsRemoved = 3,
		RowItemInserted = 4,
		OneRowItemRemoved = 5
	}

	public enum RowItemType
	{
		RowItem = 0,
		RowItemText = 1,
		RowItemImage = 2,
		RowItemRectangle = 3
	}

	/// <summary>
	/// Unknown is the fallback value held before a selection source is set.
	/// </summary>
	public enum SelectionType
	{
		ByMouse = 0,
		ByKeyboard = 1,
		Unknown = 2,
		/// <summary>
		/// The press that picks a row: a tap (stylus or mouse).
		/// </summary>
		KeyPress = ByMouse
	}
}
