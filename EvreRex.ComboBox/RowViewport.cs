using System.Collections.Generic;

/// <summary>
/// The list's cache of loaded rows, by row index; the host may still be null when it is made.
/// </summary>
internal sealed class RowViewport
{
	private ComboBoxHost host;

	private List<LayoutCell> cells = new List<LayoutCell>();

	public RowViewport(ComboBoxHost host)
	{
		this.host = host;
	}

	public int Count
	{
		get { return cells.Count; }
	}

	public void Clear()
	{
		cells.Clear();
	}

	public LayoutCell GetCell(int index)
	{
		return cells[index];
	}

	/// <summary>
	/// Sets the cell at the index, appending when the index is the count.
	/// </summary>
	public void SetCell(int index, LayoutCell cell)
	{
		if (index == cells.Count)
		{
			cells.Add(cell);
			return;
		}
		cells[index] = cell;
	}

	public void AddCell(LayoutCell cell)
	{
		cells.Add(cell);
	}
}
