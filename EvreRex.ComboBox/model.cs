/*
 * Holds the data model behind combo box rows: a float vector value type, a base class for items
 * laid out inside a row, a component hosting an image list, that list itself, and a wrapper for a
 * GDI+ image attributes handle. Row items store unscaled paddings that are multiplied by
 * ComboBoxList.scaleFactor on read. They compute their content area from the owning row, which
 * they reach through the collection given to SetLayout. Change notifications go through delegates
 * whose add and remove methods lock the instance. ColorAttributes routes native calls through
 * SetStatus so failures stick in lastStatus until TakeLastStatus reads and clears them.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Runtime.CompilerServices;

internal struct FloatVector
{
	public float X;

	public float Y;

	/// <summary>
	/// Copy constructor taking X and Y from another vector.
	/// </summary>
	public FloatVector(FloatVector other)
	{
		X = other.X;
		Y = other.Y;
	}

	public FloatVector(float x, float y)
	{
		X = x;
		Y = y;
	}

	public static FloatVector operator +(FloatVector left, FloatVector right)
	{
		return new FloatVector(left.X + right.X, left.Y + right.Y);
	}

	public static FloatVector operator -(FloatVector left, FloatVector right)
	{
		return new FloatVector(left.X - right.X, left.Y - right.Y);
	}

	/// <summary>
	/// Returns false for null or for any object that is not a FloatVector, then compares the
	/// components exactly.
	/// </summary>
	public override bool Equals(object obj)
	{
		if (obj == null || !(obj is FloatVector))
		{
			return false;
		}
		return IsEqualTo((FloatVector)obj);
	}

	/// <summary>
	/// Exact float comparison with no tolerance: 0.1f + 0.2f against 0.3f is compared
	/// bit-for-value, and NaN components never compare equal.
	/// </summary>
	public bool IsEqualTo(FloatVector other)
	{
		return X == other.X && Y == other.Y;
	}

	public bool IsZero()
	{
		return X == 0f && Y == 0f;
	}
}
/// <summary>
/// Base for content placed inside a combo row; the row is reached through the collection set by
/// SetLayout, and the hit-test rectangle is kept in bounds.
/// </summary>
internal class RowItemBase : IDisposable
{
	private ItemChangedEventHandler itemChanged;

	private ComboBoxItemCollection layout;

	private Rectangle bounds;

	private EvreRex.ComboBox.Alignment alignment;

	private string text;

	private EvreRex.ComboBox.RowItemType rowItemType;

	private Color backColor = Color.Transparent;

	/// <summary>
	/// Paddings are kept unscaled; the getters apply the current scale factor each time they are
	/// read.
	/// </summary>
	private int paddingLeft = 2;

	private int paddingRight = 2;

	private int paddingTop = 2;

	private int paddingBottom = 2;

	public RowItemBase()
	{
	}

	/// <summary>
	/// Synchronized, so the add and remove methods lock on this instance.
	/// </summary>
	[MethodImpl(MethodImplOptions.Synchronized)]
	internal void AddItemChanged(ItemChangedEventHandler handler)
	{
		itemChanged += handler;
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	internal void RemoveItemChanged(ItemChangedEventHandler handler)
	{
		itemChanged -= handler;
	}

	protected void OnItemChanged(EvreRex.ComboBox.ItemChangedEventArgs e)
	{
		if (itemChanged != null)
		{
			itemChanged(this, e);
		}
	}

	/// <summary>
	/// Raises ContentChanged directly, without going through the virtual NotifyContentChanged.
	/// </summary>
	protected void OnContentChanged()
	{
		EvreRex.ComboBox.ItemChangedEventArgs e = new EvreRex.ComboBox.ItemChangedEventArgs(EvreRex.ComboBox.ItemChangeType.ContentChanged);
		if (itemChanged != null)
		{
			itemChanged(this, e);
		}
	}

	internal void SetLayout(ComboBoxItemCollection value)
	{
		layout = value;
	}

	internal void ClearLayout()
	{
		layout = null;
	}

	internal Rectangle GetContentBounds()
	{
		return ComputeContentBounds();
	}

	private void SetBounds(Rectangle value)
	{
		bounds = value;
	}

	internal int GetWidth()
	{
		return GetContentBounds().Width;
	}

	internal int GetHeight()
	{
		return GetContentBounds().Height;
	}

	public Color GetBackColor()
	{
		return backColor;
	}

	public void SetBackColor(Color value)
	{
		backColor = value;
	}

	public int GetPaddingLeft()
	{
		// Scales and truncates: a padding of 2 at a scale of 1.5 gives 3, and at 1.25 gives 2.
		return (int)(paddingLeft * ComboBoxList.scaleFactor.Width);
	}

	public void SetPaddingLeft(int value)
	{
		// The padding, alignment and padding setters raise ContentChanged; SetText, SetRowItemType
		// and SetBackColor do not.
		paddingLeft = value;
		OnContentChanged();
	}

	public int GetPaddingRight()
	{
		return (int)(paddingRight * ComboBoxList.scaleFactor.Width);
	}

	public void SetPaddingRight(int value)
	{
		paddingRight = value;
		OnContentChanged();
	}

	public int GetPaddingTop()
	{
		return (int)(paddingTop * ComboBoxList.scaleFactor.Height);
	}

	public void SetPaddingTop(int value)
	{
		paddingTop = value;
		OnContentChanged();
	}

	public int GetPaddingBottom()
	{
		return (int)(paddingBottom * ComboBoxList.scaleFactor.Height);
	}

	public void SetPaddingBottom(int value)
	{
		paddingBottom = value;
		OnContentChanged();
	}

	public EvreRex.ComboBox.Alignment GetAlignment()
	{
		return alignment;
	}

	public void SetAlignment(EvreRex.ComboBox.Alignment value)
	{
		alignment = value;
		OnContentChanged();
	}

	public string GetText()
	{
		return text;
	}

	public void SetText(string value)
	{
		text = value;
	}

	public EvreRex.ComboBox.RowItemType GetRowItemType()
	{
		return rowItemType;
	}

	public void SetRowItemType(EvreRex.ComboBox.RowItemType value)
	{
		rowItemType = value;
	}

	/// <summary>
	/// Hit-tests against the stored bounds, not the padded content rectangle.
	/// </summary>
	internal bool ContainsCoords(int x, int y)
	{
		return bounds.Contains(x, y);
	}

	internal bool ContainsPoint(Point point)
	{
		return bounds.Contains(point);
	}

	public virtual void Dispose()
	{
	}

	internal virtual void DrawContent(Graphics graphics)
	{
	}

	internal virtual void NotifyContentChanged()
	{
		EvreRex.ComboBox.ItemChangedEventArgs e = new EvreRex.ComboBox.ItemChangedEventArgs(EvreRex.ComboBox.ItemChangeType.ContentChanged);
		OnItemChanged(e);
	}

	/// <summary>
	/// Requires SetLayout to have been called, since it reads the owning row through layout. The
	/// result is relative to the item and starts at the scaled padding. For example, at scale 1
	/// with an item width of 100 and a row height of 20, it returns (2, 2, 96, 16). Widths and
	/// heights that the padding would make negative are clamped to 0.
	/// </summary>
	protected virtual Rectangle ComputeContentBounds()
	{
		ComboRow row = layout.owner;
		int width = row.GetItemWidth() - GetPaddingLeft() - GetPaddingRight();
		int height = row.GetHeight() - GetPaddingTop() - GetPaddingBottom();
		if (width < 0)
		{
			width = 0;
		}
		if (height < 0)
		{
			height = 0;
		}
		return new Rectangle(GetPaddingLeft(), GetPaddingTop(), width, height);
	}

	/// <summary>
	/// Paints nothing when the back color equals Color.Transparent.
	/// </summary>
	protected void FillBackground(Graphics graphics, Rectangle area)
	{
		if (!GetBackColor().Equals(Color.Transparent))
		{
			using (SolidBrush brush = new SolidBrush(GetBackColor()))
			{
				graphics.FillRectangle(brush, area);
			}
		}
	}

	/// <summary>
	/// The rectangle is a copy, so shifting its Y here does not change the caller's value.
	/// </summary>
	protected void FillBackgroundOffset(Graphics graphics, Rectangle area, int offset)
	{
		area.Y += offset;
		FillBackground(graphics, area);
	}
}
/// <summary>
/// Component owning an image list; the changed event fires only when the whole list is replaced
/// through SetItems, not when items inside it change.
/// </summary>
internal sealed class ItemCollectionHost : Component
{
	private EventHandler changed;

	private ItemCollection items = new ItemCollection();

	public ItemCollectionHost()
	{
	}

	public ItemCollection GetItems()
	{
		return items;
	}

	public void SetItems(ItemCollection value)
	{
		items = value;
		OnItemsChanged();
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void AddChanged(EventHandler handler)
	{
		changed += handler;
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void RemoveChanged(EventHandler handler)
	{
		changed -= handler;
	}

	private void OnItemsChanged()
	{
		if (changed != null)
		{
			changed(this, EventArgs.Empty);
		}
	}
}
[DefaultMember("Item")]
internal sealed class ItemCollection : CollectionBase
{
	public ItemCollection()
	{
	}

	public int AddItem(ResourceImage item)
	{
		return base.List.Add(item);
	}

	public int IndexOfItem(ResourceImage item)
	{
		return base.List.IndexOf(item);
	}

	public void InsertItem(int index, ResourceImage item)
	{
		base.List.Insert(index, item);
	}

	public void RemoveItem(ResourceImage item)
	{
		// Disposes the item before removing it from the list, so a removed item must not be used
		// afterwards.
		item.Dispose();
		base.List.Remove(item);
	}

	public void RemoveItemAt(int index)
	{
		RemoveItem(GetItemAt(index));
	}

	/// <summary>
	/// Walks from the last index down, so each removal leaves the indices still to be visited
	/// valid; every item is disposed.
	/// </summary>
	public void ClearItems()
	{
		for (int index = base.List.Count - 1; index >= 0; index--)
		{
			RemoveItemAt(index);
		}
	}

	public bool ContainsItem(ResourceImage item)
	{
		return base.List.Contains(item);
	}

	/// <summary>
	/// Throws ArgumentOutOfRangeException for any index outside 0 to Count - 1, including on an
	/// empty list.
	/// </summary>
	public ResourceImage GetItemAt(int index)
	{
		if (index >= 0 && index < base.List.Count)
		{
			return (ResourceImage)base.List[index];
		}
		throw new ArgumentOutOfRangeException();
	}

	/// <summary>
	/// Replaces the entry in place; the previous item is not disposed.
	/// </summary>
	public void SetItemAt(int index, ResourceImage item)
	{
		if (index >= 0 && index < base.List.Count)
		{
			base.List[index] = item;
			return;
		}
		throw new ArgumentOutOfRangeException();
	}
}
/// <summary>
/// Wraps a native GDI+ image attributes handle and remembers the most recent failed status.
/// </summary>
internal sealed class ColorAttributes
{
	private GdiStatus lastStatus;

	internal BitmapHandle Attributes;

	/// <summary>
	/// Creates a new native attributes object and records the creation status.
	/// </summary>
	private ColorAttributes()
	{
		Attributes = default(BitmapHandle);
		lastStatus = GdiPlusNative.GdipCreateImageAttributes(out Attributes);
	}

	internal ColorAttributes(BitmapHandle handle, GdiStatus status)
	{
		SetAttributes(handle);
		lastStatus = status;
	}

	/// <summary>
	/// The Clear methods pass false to switch the setting off for the given adjust type; the
	/// matching Set methods pass true.
	/// </summary>
	private GdiStatus ClearColorKey(ColorAdjustType type)
	{
		return SetStatus(GdiPlusNative.GdipSetImageAttributesColorKeys(Attributes, type, false, 0, 0));
	}

	private GdiStatus ClearGamma(ColorAdjustType type)
	{
		return SetStatus(GdiPlusNative.GdipSetImageAttributesGamma(Attributes, type, false, 0f));
	}

	private GdiStatus ClearNoOp(ColorAdjustType type)
	{
		return SetStatus(GdiPlusNative.GdipSetImageAttributesNoOp(Attributes, type, false));
	}

	/// <summary>
	/// The clone starts with this object's current lastStatus, which includes any failure from the
	/// clone call itself.
	/// </summary>
	private ColorAttributes Clone()
	{
		BitmapHandle clone;
		SetStatus(GdiPlusNative.GdipCloneImageAttributes(Attributes, out clone));
		return new ColorAttributes(clone, lastStatus);
	}

	private void DisposeNative()
	{
		GdiPlusNative.GdipDisposeImageAttributes(Attributes);
	}

	/// <summary>
	/// Returns the recorded status and resets it to Ok, so a second call without new failures
	/// returns Ok.
	/// </summary>
	private GdiStatus TakeLastStatus()
	{
		GdiStatus status = lastStatus;
		lastStatus = GdiStatus.Ok;
		return status;
	}

	private GdiStatus Reset(ColorAdjustType type)
	{
		return SetStatus(GdiPlusNative.GdipResetImageAttributes(Attributes, type));
	}

	private GdiStatus SetColorKey(Color low, Color high, ColorAdjustType type)
	{
		// Colors are passed to GDI+ as packed ARGB integers.
		return SetStatus(GdiPlusNative.GdipSetImageAttributesColorKeys(Attributes, type, true, low.ToArgb(), high.ToArgb()));
	}

	private GdiStatus SetGamma(float gamma, ColorAdjustType type)
	{
		return SetStatus(GdiPlusNative.GdipSetImageAttributesGamma(Attributes, type, true, gamma));
	}

	internal void SetAttributes(BitmapHandle handle)
	{
		Attributes = handle;
	}

	private GdiStatus SetNoOp(ColorAdjustType type)
	{
		return SetStatus(GdiPlusNative.GdipSetImageAttributesNoOp(Attributes, type, true));
	}

	/// <summary>
	/// Only non-Ok results are stored, so a later successful call does not clear an earlier
	/// failure; the status is returned either way.
	/// </summary>
	private GdiStatus SetStatus(GdiStatus status)
	{
		if (status != GdiStatus.Ok)
		{
			return lastStatus = status;
		}
		return status;
	}

	private GdiStatus SetToIdentity(ColorAdjustType type)
	{
		return SetStatus(GdiPlusNative.GdipSetImageAttributesToIdentity(Attributes, type));
	}
}
