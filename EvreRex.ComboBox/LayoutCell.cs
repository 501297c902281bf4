/*
 * Holds one layout cell's order, size, enabled and expanded flags, and its row items keyed by
 * string.
 */
using System.Collections.Generic;
using EvreRex.ComboBox;

internal sealed class LayoutCell
{
	#region Variable Declaration
	public int Order;
	public int Width;
	public int Height;
	public Dictionary<string, RowItemBase2> Items = new Dictionary<string, RowItemBase2>();
    internal bool IsExpanded = true;
	public bool IsEnabled = true;
	#endregion Variable Declaration
	#region Constructor
	public LayoutCell()
	{
		// The static defaults are -1 unless reassigned and are read only at construction, so later
		// changes leave existing cells alone.
		Width = DefaultWidth;
		Height = DefaultHeight;
	}

	public LayoutCell(int width, int height)
	{
		Width = width;
		Height = height;
	}
	#endregion Constructor

	public static int DefaultWidth = -1;
	public static int DefaultHeight = -1;
}
