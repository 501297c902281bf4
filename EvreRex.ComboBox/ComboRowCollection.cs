/*
 * Holds the rows of one host. Each added row's itemChanged is hooked to OnRowChanged and the row
 * is pointed at the owner; rows are unhooked and detached as they are removed or cleared. Row
 * events reach the changed subscribers with the row as sender, while insert, remove and clear
 * events use the collection as sender. The CollectionBase completion hooks do this wiring for Add,
 * Insert, Remove and RemoveAt, and SetRow and OnClear do it themselves.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using EvreRex.ComboBox;

//
// Summary:
//     The rows of the list; forwards the changes of its rows to its subscribers.
internal sealed class ComboRowCollection : CollectionBase
{
	private ItemChangedEventHandler changed;

	private ComboBoxHost owner;

	public ComboRowCollection(ComboBoxHost owner)
	{
		this.owner = owner;
	}

	public ComboRowCollection(ComboBoxHost owner, int capacity)
		: base(capacity)
	{
		this.owner = owner;
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	internal void AddChangedHandler(ItemChangedEventHandler handler)
	{
		changed += handler;
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	internal void RemoveChangedHandler(ItemChangedEventHandler handler)
	{
		changed -= handler;
	}

	protected void OnItemChanged(ItemChangedEventArgs args)
	{
		if (changed != null)
		{
			changed(this, args);
		}
	}

	internal void SetOwner(ComboBoxHost value)
	{
		// Rows already in the collection keep the host they were given; only rows added afterwards
		// get the new owner.
		owner = value;
	}

	internal void ClearOwner()
	{
		owner = null;
	}

	public ComboRow GetRow(int index)
	{
		if (index >= 0 && index < List.Count)
		{
			return (ComboRow)List[index];
		}
		// Out-of-range indexes give null instead of an exception.
		return null;
	}

	public void SetRow(int index, ComboRow row)
	{
		// Replacing a row goes through the set hooks, which are not overridden here, so the old
		// row is detached and the new row is hooked up here.
		ComboRow old = (ComboRow)List[index];
		List[index] = row;
		if (old != null)
		{
			// A new delegate over the same method and target compares equal, so this removes the
			// handler that was added on insertion.
			old.RemoveItemChangedHandler(new ItemChangedEventHandler(OnRowChanged));
			old.ClearParentTable();
		}
		if (row != null)
		{
			row.AddItemChangedHandler(new ItemChangedEventHandler(OnRowChanged));
			row.SetParentTable(owner);
		}
	}

	public ComboBoxHost GetOwner()
	{
		return owner;
	}

	public int AddRow(ComboRow row)
	{
		return List.Add(row);
	}

	public bool Contains(ComboRow row)
	{
		return List.Contains(row);
	}

	public int IndexOf(ComboRow row)
	{
		return List.IndexOf(row);
	}

	public void Insert(int index, ComboRow row)
	{
		List.Insert(index, row);
	}

	public void Remove(ComboRow row)
	{
		List.Remove(row);
	}

	protected override void OnClear()
	{
		foreach (ComboRow row in List)
		{
			if (row != null)
			{
				row.RemoveItemChangedHandler(new ItemChangedEventHandler(OnRowChanged));
				row.ClearParentTable();
			}
		}
		base.OnClear();
		// OnClear runs before CollectionBase empties the list, so the rows can still be walked
		// above, and a subscriber reading the rows during this single event still sees them.
		ItemChangedEventArgs args = new ItemChangedEventArgs(ItemChangeType.AllRowItemsRemoved);
		OnRowChanged(this, args);
	}

	protected override void OnInsertComplete(int index, object value)
	{
		ComboRow row = value as ComboRow;
		if (row != null)
		{
			row.AddItemChangedHandler(new ItemChangedEventHandler(OnRowChanged));
			row.SetParentTable(owner);
			ItemChangedEventArgs args = new ItemChangedEventArgs(ItemChangeType.RowItemInserted);
			OnRowChanged(this, args);
		}
		base.OnInsertComplete(index, value);
	}

	protected override void OnRemoveComplete(int index, object value)
	{
		ComboRow row = value as ComboRow;
		if (row != null)
		{
			row.RemoveItemChangedHandler(new ItemChangedEventHandler(OnRowChanged));
			row.ClearParentTable();
			ItemChangedEventArgs args = new ItemChangedEventArgs(ItemChangeType.OneRowItemRemoved);
			OnRowChanged(this, args);
		}
		base.OnRemoveComplete(index, value);
	}

	private void OnRowChanged(object sender, ItemChangedEventArgs args)
	{
		if (changed != null)
		{
			changed(sender, args);
		}
	}
}
