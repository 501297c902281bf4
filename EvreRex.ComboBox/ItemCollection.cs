using System;
using System.Collections;
using System.Collections.Generic;
using System.Security.Permissions;
using System.Security;
using EvreRex.ComboBox;

internal sealed class ComboBoxItemCollection : CollectionBase
{
    private ItemChangedEventHandler ItemChanged;
    internal ComboRow owner;

    public ComboBoxItemCollection()
    {
    }

    public ComboBoxItemCollection(ComboRow owner)
    {
        this.owner = owner;
    }

    public ComboBoxItemCollection(ComboRow owner, int capacity)
        : base(capacity)
    {
        this.owner = owner;
    }

    // SubscribeItemChanged and UnsubscribeItemChanged are internal to avoid public exposure
    // and synchronized so handlers can be changed from different threads.
    //
    internal void SubscribeItemChanged(ItemChangedEventHandler value)
    {
        // Locking on the collection serializes handler changes made from different threads.
        lock (this)
        {
            this.ItemChanged += value;
        }
    }

    // Need a synchronized method to remove ItemChanged handlers
    //
    internal void UnsubscribeItemChanged(ItemChangedEventHandler value)
    {
        lock (this)
        {
            this.ItemChanged -= value;
        }
    }

    public RowItemBase GetItem(int index)
    {
        // Out-of-range indexes, including negative ones, yield null instead of throwing.
        if (index >= 0 && index < InnerList.Count)
        {
            RowItemBase row = InnerList[index] as RowItemBase;
            return row;
        }
        return null;
    }

    public void SetItem(int index, RowItemBase value)
    {
        this.List[index] = value;
        // the collection changed event will be raised by the OnSetComplete.
    }

    internal void SetOwner(ComboRow owner)
    {
        this.owner = owner;
    }

    internal void ClearOwner()
    {
        this.owner = null;
    }

    /// <summary>
    /// Adds a new item to the collection
    /// </summary>
    /// <param name="item"></param>
    /// <returns></returns>
    public int AddItem(RowItemBase item)
    {
        // Returns the zero-based position of the new row.
        return this.List.Add(item);
    }

    // Contains
    //
    /// <summary>
    /// Determines whether or not specified item is in the collection
    /// </summary>
    /// <param name="item"></param>
    /// <returns></returns>
    public bool Contains(RowItemBase item)
    {
        return this.List.Contains(item);
    }

    // IndexOf
    //
    /// <summary>
    /// Gets the zero based index of the specified Row Item.
    /// </summary>
    /// <param name="item"></param>
    /// <returns></returns>
    public int IndexOf(RowItemBase item)
    {
        return List.IndexOf(item);
    }

    // Insert
    //
    /// <summary>
    /// Inserts the specific item at the specified index.
    /// </summary>
    /// <param name="index"></param>
    /// <param name="item"></param>
    public void Insert(int index, RowItemBase item)
    {
        this.List.Insert(index, item);
    }

    // Remove
    //
    /// <summary>
    /// Removes the specified item from the collection.
    /// </summary>
    /// <param name="item"></param>
    public void Remove(RowItemBase item)
    {
        List.Remove(item);
    }

    protected override void OnClear()
    {
        // CollectionBase calls OnClear before the inner list is emptied, so every row can still be
        // visited here and unwired.
        foreach (RowItemBase item in this.List)
        {
            if (item != null)
            {
                // A fresh delegate removes the one added on insert, because delegates compare
                // equal by target and method; this unhooks the row so it no longer reports to this
                // collection.
                item.RemoveItemChanged(new ItemChangedEventHandler(this.ItemContentChanged));
                item.ClearLayout();
            }
        }
        base.OnClear();
    }

    protected override void OnClearComplete()
    {
        // raise the ItemChanged event
        ItemChangedEventArgs args = new ItemChangedEventArgs(ItemChangeType.AllRowItemsRemoved);
        this.ItemContentChanged(this, args);
        base.OnClearComplete();
    }

    protected override void OnInsertComplete(int index, object value)
    {
        RowItemBase item = value as RowItemBase;
        // Values that are not RowItemBase are neither wired nor announced.
        if (item != null)
        {
            // Add and Insert both arrive here, so every row entering the list is wired to forward
            // its own changes and is given this collection as its layout.
            item.AddItemChanged(new ItemChangedEventHandler(this.ItemContentChanged));
            item.SetLayout(this);

            // raise the ItemChanged event
            ItemChangedEventArgs args = new ItemChangedEventArgs(ItemChangeType.RowItemInserted);
            this.ItemContentChanged(this, args);
        }

        base.OnInsertComplete(index, value);
    }

    protected override void OnRemoveComplete(int index, object value)
    {
        RowItemBase item = value as RowItemBase;
        if (item != null)
        {
            // Only reached after a successful removal; CollectionBase.Remove throws when the row
            // is absent, so no event is raised then.
            item.RemoveItemChanged(new ItemChangedEventHandler(this.ItemContentChanged));
            item.ClearLayout();

            // raise the ItemChanged event
            ItemChangedEventArgs args = new ItemChangedEventArgs(ItemChangeType.OneRowItemRemoved);
            this.ItemContentChanged(this, args);
        }

        base.OnRemoveComplete(index, value);
    }

    protected override void OnSetComplete(int index, object oldValue, object newValue)
    {
        // A replaced row is unwired and announced as removed, the new one wired and announced as
        // inserted.
        this.OnRemoveComplete(index, oldValue);
        this.OnInsertComplete(index, newValue);
        base.OnSetComplete(index, oldValue, newValue);
    }

    // CollectionChanged callback
    //
    private void ItemContentChanged(object sender, ItemChangedEventArgs args)
    {
        if (this.ItemChanged != null)
        {
            this.ItemChanged(sender, args);
        }
    }
}


internal struct NativeHandle4
{
    /// <summary>
    /// Lets the handle be passed wherever an IntPtr is expected without an explicit cast.
    /// </summary>
    public static implicit operator IntPtr(NativeHandle4 row)
    {
        return row._rowData;
    }

    private IntPtr _rowData;
}
