/*
 * Represents one list row that owns a collection of items and passes that collection's change
 * events, plus its own content changes, on to subscribers of itemChanged. The height is the height
 * factor scaled by ComboBoxList.scaleFactor. Only the height, layout and highlight setters raise a
 * content change; caption and item width are stored silently.
 */
using System.Runtime.CompilerServices;
using EvreRex.ComboBox;

//
// Summary:
//     A row of the list that reports changes of its content and of its items.
internal sealed class ComboRow
{
	private ItemChangedEventHandler itemChanged;

	private ComboBoxHost parentTable;

	private string caption;

	private ComboBoxItemCollection layout;

	private bool isHighlighted;

	private int heightFactor = 32;

	private int itemWidth = 150;

	public ComboRow()
	{
		layout = new ComboBoxItemCollection(this);
		// The first collection is captured here, and its handler forwards only while that
		// collection is still the current layout, so events from a collection that SetLayout has
		// replaced are dropped.
		ComboBoxItemCollection initialLayout = layout;
		layout.SubscribeItemChanged(new ItemChangedEventHandler((object sender, ItemChangedEventArgs args) =>
		{
			if (initialLayout == layout)
			{
				OnItemChanged(args);
			}
		}));
	}

	/// <summary>
	/// Synchronized locks on the row instance, so handlers added and removed from several threads
	/// cannot lose an update to the delegate.
	/// </summary>
	[MethodImpl(MethodImplOptions.Synchronized)]
	internal void AddItemChangedHandler(ItemChangedEventHandler handler)
	{
		itemChanged += handler;
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	internal void RemoveItemChangedHandler(ItemChangedEventHandler handler)
	{
		itemChanged -= handler;
	}

	protected void OnItemChanged(ItemChangedEventArgs args)
	{
		if (itemChanged != null)
		{
			itemChanged(this, args);
		}
	}

	protected void RaiseContentChanged()
	{
		ItemChangedEventArgs args = new ItemChangedEventArgs(ItemChangeType.ContentChanged);
		if (itemChanged != null)
		{
			itemChanged(this, args);
		}
	}

	internal void SetParentTable(ComboBoxHost host)
	{
		parentTable = host;
	}

	internal void ClearParentTable()
	{
		parentTable = null;
	}

	public string GetCaption()
	{
		return caption;
	}

	public void SetCaption(string value)
	{
		caption = value;
	}

	protected bool HasCaption()
	{
		return caption != null && caption.Length > 0;
	}

	public int GetHeight()
	{
		// The cast truncates: a factor of 32 with a scale height of 1.5 gives 48, and with 1.3 it
		// gives 41 (41.6 truncated).
		return (int)(heightFactor * ComboBoxList.scaleFactor.Height);
	}

	public void SetHeightFactor(int value)
	{
		heightFactor = value;
		RaiseContentChanged();
	}

	internal int GetItemWidth()
	{
		return itemWidth;
	}

	internal void SetItemWidth(int value)
	{
		itemWidth = value;
	}

	public ComboBoxItemCollection GetLayout()
	{
		return layout;
	}

	public void SetLayout(ComboBoxItemCollection value)
	{
		// The new collection is subscribed so changes to its items are forwarded; changes from a
		// replaced collection are ignored.
		if (value != null && value != layout)
		{
			value.SubscribeItemChanged(new ItemChangedEventHandler((object sender, ItemChangedEventArgs args) =>
			{
				if (value == layout)
				{
					OnItemChanged(args);
				}
			}));
		}
		// A null value is stored without subscribing, and the content change is raised even when
		// the same collection is set again.
		layout = value;
		RaiseContentChanged();
	}

	public bool GetIsHighlighted()
	{
		return isHighlighted;
	}

	public void SetIsHighlighted(bool value)
	{
		isHighlighted = value;
		RaiseContentChanged();
	}
}
