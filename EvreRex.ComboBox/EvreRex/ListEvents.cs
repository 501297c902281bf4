namespace EvreRex
{
	/// <summary>
	/// How the selected row of a TouchList changed (the list engine's event data).
	/// </summary>
	public class SelectedIndexChangedEventArgs : EvreRex.ComboBox.SelectedIndexChangedEventArgs
	{
		public SelectedIndexChangedEventArgs(EvreRex.ComboBox.SelectionType aSelection)
			: base(aSelection)
		{
		}
	}

	/// <summary>
	/// The row tapped in a TouchList and the Name of the item style tapped in it.
	/// </summary>
	public class RowItemClickedEventArgs : EvreRex.ComboBox.RowItemClickedEventArgs
	{
		public RowItemClickedEventArgs(string aName, int aRowIndex)
			: base(aName, aRowIndex)
		{
		}
	}

	public delegate void SelectedIndexChangedEventHandler(object sender, SelectedIndexChangedEventArgs args);

	public delegate void RowItemClickedEventHandler(object sender, RowItemClickedEventArgs args);
}
