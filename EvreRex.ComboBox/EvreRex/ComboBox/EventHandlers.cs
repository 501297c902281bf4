/*
 * Declares the handler signatures for row-click and selected-index-change events.
 */
namespace EvreRex.ComboBox
{
	public delegate void RowItemClickedEventHandler (object sender, RowItemClickedEventArgs args);

	public delegate void SelectedIndexChangedEventHandler (object sender, SelectedIndexChangedEventArgs args);
}
