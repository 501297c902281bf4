/*
 * Implements an owner-drawn, vertically scrolling list for a combo box, with touch-style flick
 * scrolling, overscroll rebound and keyboard navigation. Row data comes from the parent
 * ComboBoxHost: CreateRowBlock supplies a LayoutCell per position and RequestRowItem supplies
 * per-item styles, and both are cached in the RowViewport. A LayoutCell's Width and Height are
 * used as keys into the rows template collection, for the normal and the selected look of that
 * row. The scroll position is the pair topIndex/topRowOffset, plus overscrollTop and
 * overscrollBottom while the list is pulled past its ends. FlickScroller drives that state through
 * SetOffsetY and HandleFlick, while mouse and key handlers move the selection through
 * SetSelectedIndex followed by SelectIndex. Painting renders into an offscreen bitmap that is then
 * copied to the screen.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using EvreRex.ComboBox;

internal sealed class ComboBoxList : UserControl, IGestureHandler
{
	/// <summary>
	/// The viewport built here uses Parent, which is still null for a newly constructed control.
	/// SetItemCount rebuilds the viewport once the control is hosted and the item count changes.
	/// </summary>
	public ComboBoxList()
	{
		this.InitializeComponent();
		this.renderer = new GraphicsRenderer();
		this.inkColors = new InkColor();
		this.inkColors.Color1 = Color.FromArgb(177, 216, 233);
		this.inkColors.Color2 = Color.FromArgb(57, 99, 175);
		this.inkColors.Color3 = Color.FromArgb(0, 64, 128);
		this.inkColors.Color4 = Color.FromArgb(57, 99, 175);
		// The subscription lets any change to a single ink colour discard the cached cursor bitmap
		// and repaint.
		this.inkColors.PropertyChanged += new PropertyChangedEventHandler(this.OnInkColorsPropertyChanged);
		this.rowViewport = new RowViewport(base.Parent as ComboBoxHost);
		this.scrollBar = new VerticalScrollBar();
		this.scrollBar.Minimum = 0;
		this.scrollBar.Visible = false;
		this.scrollBar.SmallChange = 1;
		this.scrollBar.LargeChange = 5;
		// The first repeat comes 100 ms after a key press. OnKeyRepeatTick then shortens the
		// interval to 10 ms, so a held arrow key starts slowly and then runs fast.
		this.keyRepeatTimer = new Timer();
		this.keyRepeatTimer.Interval = 100;
		this.keyRepeatTimer.Tick += new EventHandler(this.OnKeyRepeatTick);
		this.InitializeFlickScroller();
	}

	/// <summary>
	/// Moves one row per tick in scrollDirection, clamped to the list bounds. SetSelectedIndex
	/// ignores disabled rows, so on such a row the selected index stays put while SelectIndex still
	/// scrolls toward the new position.
	/// </summary>
	private void OnKeyRepeatTick(object sender, EventArgs e)
	{
		this.keyRepeatTimer.Interval = 10;
		if (this.scrollDirection == ComboBoxList.ScrollDirection.Down)
		{
			if (this.GetSelectedIndex() + 1 < this.GetItemCount())
			{
				int next = this.GetSelectedIndex() + 1;
				this.SetSelectedIndex(next);
				this.SelectIndex(next, true, SelectionType.ByKeyboard);
			}
		}
		else if (this.GetSelectedIndex() - 1 >= 0)
		{
			int previous = this.GetSelectedIndex() - 1;
			this.SetSelectedIndex(previous);
			this.SelectIndex(previous, true, SelectionType.ByKeyboard);
		}
	}

	/// <summary>
	/// Each Add/Remove pair combines or removes delegates under a lock on this instance, which the
	/// Synchronized attribute gives instance methods. The Raise methods call the resulting
	/// multicast list synchronously.
	/// </summary>
	[MethodImpl(MethodImplOptions.Synchronized)]
	public void AddCommitted(EventHandler e)
	{
		this.committedHandler = (EventHandler)Delegate.Combine(this.committedHandler, e);
	}
	[MethodImpl(MethodImplOptions.Synchronized)]
	public void RemoveCommitted(EventHandler e)
	{
		this.committedHandler = (EventHandler)Delegate.Remove(this.committedHandler, e);
	}
	/// <summary>
	/// Raised after Activated when Return is pressed.
	/// </summary>
	private void RaiseCommitted()
	{
		if (this.committedHandler != null)
		{
			this.committedHandler(this, EventArgs.Empty);
		}
	}
	private EventHandler committedHandler;

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void AddActivated(EventHandler e)
	{
		this.activatedHandler = (EventHandler)Delegate.Combine(this.activatedHandler, e);
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void RemoveActivated(EventHandler e)
	{
		this.activatedHandler = (EventHandler)Delegate.Remove(this.activatedHandler, e);
	}
	protected void RaiseActivated()
	{
		if (this.activatedHandler != null)
		{
			this.activatedHandler(this, EventArgs.Empty);
		}
	}
	private EventHandler activatedHandler;

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void AddReselected(EventHandler e)
	{
		this.reselectedHandler = (EventHandler)Delegate.Combine(this.reselectedHandler, e);
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void RemoveReselected(EventHandler e)
	{
		this.reselectedHandler = (EventHandler)Delegate.Remove(this.reselectedHandler, e);
	}
	protected void RaiseReselected()
	{
		if (this.reselectedHandler != null)
		{
			this.reselectedHandler(this, EventArgs.Empty);
		}
	}
	private EventHandler reselectedHandler;

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void AddSelectedIndexChanged(SelectedIndexChangedEventHandler e)
	{
		this.selectedIndexChangedHandler = (SelectedIndexChangedEventHandler)Delegate.Combine(this.selectedIndexChangedHandler, e);
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void RemoveSelectedIndexChanged(SelectedIndexChangedEventHandler e)
	{
		this.selectedIndexChangedHandler = (SelectedIndexChangedEventHandler)Delegate.Remove(this.selectedIndexChangedHandler, e);
	}
	/// <summary>
	/// Raised by SelectIndex only when the selected index differs from the one last reported.
	/// </summary>
	protected void RaiseSelectedIndexChanged(SelectionType e)
	{
		if (this.selectedIndexChangedHandler != null)
		{
			SelectedIndexChangedEventArgs selectedIndexChangedEventArgs = new SelectedIndexChangedEventArgs(e);
			this.selectedIndexChangedHandler(this, selectedIndexChangedEventArgs);
		}
	}
	private SelectedIndexChangedEventHandler selectedIndexChangedHandler;

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void AddRowItemClicked(RowItemClickedEventHandler e)
	{
		this.rowItemClickedHandler = (RowItemClickedEventHandler)Delegate.Combine(this.rowItemClickedHandler, e);
	}

	[MethodImpl(MethodImplOptions.Synchronized)]
	public void RemoveRowItemClicked(RowItemClickedEventHandler e)
	{
		this.rowItemClickedHandler = (RowItemClickedEventHandler)Delegate.Remove(this.rowItemClickedHandler, e);
	}
	/// <summary>
	/// Raised only for a tap whose row top is not above the control's top edge. The text is that of
	/// the layout item under the tap.
	/// </summary>
	protected void RaiseRowItemClicked(string e, int index)
	{
		if (this.rowItemClickedHandler != null)
		{
			RowItemClickedEventArgs rowItemClickedEventArgs = new RowItemClickedEventArgs(e, index);
			this.rowItemClickedHandler(this, rowItemClickedEventArgs);
		}
	}
	private RowItemClickedEventHandler rowItemClickedHandler;


	/// <summary>
	/// Truncates toward zero. For example, width 5 at scale 1.5 gives 7.
	/// </summary>
	internal int GetScaledScrollBarWidth()
	{
		return (int)((float)this.scrollBarWidth * ComboBoxList.scaleFactor.Width);
	}

	internal void SetScrollBarWidth(int e)
	{
		this.scrollBarWidth = e;
	}

	internal bool GetAllowOverscroll()
	{
		return this.allowOverscroll;
	}

	internal void SetAllowOverscroll(bool e)
	{
		this.allowOverscroll = e;
	}

	internal int GetTopIndex()
	{
		return this.topIndex;
	}

	/// <summary>
	/// Clamps to 0..itemCount-1, so 12 with 10 items becomes 9, and an empty list gives 0. The
	/// scroll bar's Value is kept in row units to match, which is why LayoutScrollBar sets Maximum
	/// to the item count.
	/// </summary>
	internal void SetTopIndex(int value)
	{
		if (value < 0)
		{
			this.topIndex = 0;
		}
		else if (value >= this.itemCount)
		{
			this.topIndex = ((this.itemCount == 0) ? 0 : (this.itemCount - 1));
		}
		else
		{
			this.topIndex = value;
		}
		this.scrollBar.Value = this.topIndex;
	}

	public int GetItemCount()
	{
		return this.itemCount;
	}

	/// <summary>
	/// Acts only on a real change. It drops the cached last-visible index and replaces the viewport
	/// so that no cell loaded for the old count is reused.
	/// </summary>
	public void SetItemCount(int value)
	{
		if (this.itemCount != value)
		{
			this.itemCount = value;
			this.lastVisibleIndex = -1;
			this.rowViewport = new RowViewport(this.Parent as ComboBoxHost);
		}
	}

	/// <summary>
	/// The gesture anchor and decay values are stored as the flick scroller's short and long
	/// timeouts.
	/// </summary>
	public int GetGestureAnchor()
	{
		return this.flickScroller.GetShortTimeout();
	}

	public void SetGestureAnchor(int value)
	{
		this.flickScroller.SetShortTimeout(value);
	}

	public int GetGestureDecay()
	{
		return this.flickScroller.GetLongTimeout();
	}

	public void SetGestureDecay(int value)
	{
		this.flickScroller.SetLongTimeout(value);
	}

	public bool GetUseGradientBackground()
	{
		return this.useGradientBackground;
	}

	public void SetUseGradientBackground(bool value)
	{
		this.useGradientBackground = value;
		base.Invalidate();
	}
	/// <summary>
	/// By the WinForms designer convention, the property is written to designer code only while it
	/// is true.
	/// </summary>
	protected bool ShouldSerializeUseGradientBackground()
	{
		return this.useGradientBackground;
	}

	public GradientFill.FillDirection GetBackgroundFillDirection()
	{
		return this.backgroundFillDirection;
	}

	public void SetBackgroundFillDirection(GradientFill.FillDirection value)
	{
		this.backgroundFillDirection = value;
		base.Invalidate();
	}

	public Color GetGradientFrom()
	{
		return this.gradientFrom;
	}

	public void SetGradientFrom(Color value)
	{
		this.gradientFrom = value;
		base.Invalidate();
	}

	public Color GetGradientTo()
	{
		return this.gradientTo;
	}

	public void SetGradientTo(Color value)
	{
		this.gradientTo = value;
		base.Invalidate();
	}

	public bool GetUseGradientCursor()
	{
		return this.useGradientCursor;
	}

	public void SetUseGradientCursor(bool value)
	{
		this.useGradientCursor = value;
		base.Invalidate();
	}
	protected bool ShouldSerializeUseGradientCursor()
	{
		return this.useGradientCursor;
	}

	public GradientFill.FillDirection GetCursorFillDirection()
	{
		return this.cursorFillDirection;
	}

	public void SetCursorFillDirection(GradientFill.FillDirection value)
	{
		this.cursorFillDirection = value;
		base.Invalidate();
	}

	public Color GetCursorFrom()
	{
		return this.cursorFrom;
	}

	public void SetCursorFrom(Color value)
	{
		this.cursorFrom = value;
		base.Invalidate();
	}

	public Color GetCursorTo()
	{
		return this.cursorTo;
	}

	public void SetCursorTo(Color value)
	{
		this.cursorTo = value;
		base.Invalidate();
	}

	public InkColor GetInkColors()
	{
		return this.inkColors;
	}

	/// <summary>
	/// Swaps objects only when at least one of the four colours differs. The change handler moves
	/// from the old object to the new one, so edits to the old object no longer affect this list.
	/// The cursor bitmap is dropped so that DrawGradientCursor rebuilds it with the new colours.
	/// </summary>
	public void SetInkColors(InkColor value)
	{
		if (!this.inkColors.Color1.Equals(value.Color1) || !this.inkColors.Color2.Equals(value.Color2) || !this.inkColors.Color3.Equals(value.Color3) || !this.inkColors.Color4.Equals(value.Color4))
		{
			this.inkColors.PropertyChanged -= this.OnInkColorsPropertyChanged;
			this.inkColors = value;
			this.inkColors.PropertyChanged += this.OnInkColorsPropertyChanged;
			if (this.cursorBitmap != null)
			{
				this.cursorBitmap.Dispose();
				this.cursorBitmap = null;
			}
		}
	}

	public Bitmap GetBackgroundImage()
	{
		return this.backgroundImage;
	}

	/// <summary>
	/// Discards the scaled copy so that DrawBackground rescales the new image. ReleaseResources
	/// disposes whatever image is current at disposal, but not one replaced here.
	/// </summary>
	public void SetBackgroundImage(Bitmap value)
	{
		this.backgroundImage = value;
		if (this.scaledBackground != null)
		{
			this.scaledBackground.Dispose();
			this.scaledBackground = null;
		}
	}

	public bool GetShowDividers()
	{
		return this.showDividers;
	}

	public void SetShowDividers(bool value)
	{
		this.showDividers = value;
	}

	public Color GetDividerColor()
	{
		return this.dividerColor;
	}

	public void SetDividerColor(Color value)
	{
		this.dividerColor = value;
	}

	public Color GetBorderColor()
	{
		return this.borderColor;
	}

	public void SetBorderColor(Color value)
	{
		this.borderColor = value;
		base.Invalidate();
	}

	public ImageList GetImageList()
	{
		return this.imageList;
	}

	public void SetImageList(ImageList value)
	{
		this.imageList = value;
	}

	/// <summary>
	/// With the default scale of 6 and a scale factor of 1, this gives 6. DrawGradientCursor passes
	/// the value to DrawInkRectangle.
	/// </summary>
	public float GetScaledRowHeight()
	{
		return this.rowHeightScale * ComboBoxList.scaleFactor.Height;
	}

	/// <summary>
	/// The cursor bitmap depends on this value, so a changed value discards it.
	/// </summary>
	public void SetRowHeightScale(float value)
	{
		if (this.rowHeightScale != value)
		{
			this.rowHeightScale = value;
			if (this.cursorBitmap != null)
			{
				this.cursorBitmap.Dispose();
				this.cursorBitmap = null;
			}
		}
	}

	public string GetEmptyMessage()
	{
		return this.emptyMessage;
	}

	public void SetEmptyMessage(string value)
	{
		this.emptyMessage = value;
	}

	private void OnInkColorsPropertyChanged(object sender, PropertyChangedEventArgs e)
	{
		if (this.cursorBitmap != null)
		{
			this.cursorBitmap.Dispose();
			this.cursorBitmap = null;
		}
		base.Invalidate();
	}

	private void InitializeFlickScroller()
	{
		this.flickScroller = new FlickScroller(this);
		this.flickScroller.SetEnabled(true);
	}

	/// <summary>
	/// Snaps back whatever overscroll remains at either end.
	/// </summary>
	internal void HandleDecelerationTick(object sender, EventArgs e)
	{
		if (this.overscrollTop > 0)
		{
			this.ReboundTop();
		}
		if (this.overscrollBottom > 0)
		{
			this.ReboundBottom();
		}
	}

	/// <summary>
	/// Returns the list to row 0 with no partial offset. overscrollBottom is left as it is.
	/// </summary>
	public void ResetScroll()
	{
		this.overscrollTop = 0;
		this.topRowOffset = 0;
		this.SetTopIndex(0);
	}

	/// <summary>
	/// Returns Color.Empty if a scroll bar other than VerticalScrollBar was installed through
	/// SetScrollBar.
	/// </summary>
	public Color GetScrollBarColor()
	{
		VerticalScrollBar verticalScrollBar = this.scrollBar as VerticalScrollBar;
		if (verticalScrollBar != null)
		{
			return verticalScrollBar.ThumbFillColor;
		}
		return Color.Empty;
	}

	public void SetScrollBarColor(Color value)
	{
		VerticalScrollBar verticalScrollBar = this.scrollBar as VerticalScrollBar;
		if (verticalScrollBar != null)
		{
			verticalScrollBar.ThumbBorderColor = value;
			verticalScrollBar.ThumbFillColor = value;
		}
	}

	/// <summary>
	/// Top overscroll counts as negative position and bottom overscroll as extra. For example, with
	/// scrollPosition 0 and a list pulled down 20 px, the result is -20.
	/// </summary>
	public int GetScrollPosition()
	{
		return this.scrollPosition - this.overscrollTop + this.overscrollBottom;
	}

	/// <summary>
	/// An offset below scrollMinimum means pulling past the top, and one above scrollLimit means
	/// pulling past the bottom. The excess becomes the overscroll only while it is smaller than the
	/// control height. With no finger down and an excess under half the height, momentum is
	/// cancelled and the list rebounds. For example, at height 200 an offset of -50 gives
	/// overscrollTop 50, and 50 &lt; 100 triggers the rebound. The offset is then applied in every
	/// case.
	/// </summary>
	public void ApplyDragOffset(int value)
	{
		if (value < this.scrollMinimum)
		{
			if (!this.mouseIsDown && -value < base.Height / 2)
			{
				this.flickScroller.ResetDrag();
				this.HandleFlick(FlickPhase.FingerLift);
			}
			if (-value < base.Height)
			{
				this.overscrollTop = -value;
			}
		}
		else if (value > this.scrollLimit)
		{
			if (!this.mouseIsDown && value - this.scrollLimit < base.Height / 2)
			{
				this.flickScroller.ResetDrag();
				this.HandleFlick(FlickPhase.FingerLift);
			}
			if (value - this.scrollLimit < base.Height)
			{
				this.overscrollBottom = value - this.scrollLimit;
			}
		}
		this.ScrollByOffset(value);
	}

	/// <summary>
	/// The sign chooses the direction. A negative offset moves the view toward the start of the
	/// list.
	/// </summary>
	public void ScrollByOffset(int value)
	{
		if (value < 0)
		{
			this.ScrollUp(-value);
			return;
		}
		this.ScrollDown(value);
	}

	/// <summary>
	/// Walks backward from the top row, adding row heights until the target position falls inside a
	/// row. For example, with 40 px rows, top 5, offset 10 and a scroll of 20: topRowVisible is 30,
	/// and the second row summed (row 4, running total 80) exceeds 50, so the offset becomes
	/// 80-20-30 = 30. That is position 190 = 210-20. If row 0 is passed, the rest becomes top
	/// overscroll: from top 0, offset 10, a scroll of 30 adds 20.
	/// </summary>
	private void ScrollUp(int scrollValue)
	{
		int rowIndex = this.GetTopIndex();
		int heightSum = 0;
		int topRowVisible = this.GetRowHeight(this.GetTopIndex()) - this.topRowOffset;
		while (rowIndex < this.GetItemCount())
		{
			int rowHeight = this.GetRowHeight(rowIndex);
			heightSum += rowHeight;
			if (topRowVisible + scrollValue < heightSum)
			{
				this.topRowOffset = heightSum - scrollValue - topRowVisible;
				this.SetTopIndex(rowIndex);
				return;
			}
			rowIndex--;
			if (rowIndex < 0)
			{
				break;
			}
		}
		if (this.allowOverscroll)
		{
			this.overscrollTop += scrollValue - this.topRowOffset;
		}
		this.SetTopIndex(0);
		this.topRowOffset = 0;
	}

	/// <summary>
	/// A value of -1 marks the cache as stale. SetItemCount, SetSelectedIndex and OnResize reset
	/// it, because row heights or the control height may have changed.
	/// </summary>
	internal int GetLastVisibleIndex()
	{
		if (this.lastVisibleIndex == -1)
		{
			this.ComputeLastVisibleIndex();
		}
		return this.lastVisibleIndex;
	}

	internal void SetLastVisibleIndex(int value)
	{
		this.lastVisibleIndex = value;
	}

	/// <summary>
	/// Any top overscroll is used up first. For example, with overscrollTop 30, a scroll of 50
	/// clears it and moves rows by 20, while a scroll of 10 only reduces it to 20. The forward walk
	/// never goes past the last visible index, so the list cannot scroll beyond its end here.
	/// </summary>
	private void ScrollDown(int scrollValue)
	{
		if (this.overscrollTop > 0)
		{
			if (this.overscrollTop <= scrollValue)
			{
				scrollValue -= this.overscrollTop;
				this.overscrollTop = 0;
			}
			else
			{
				this.overscrollTop -= scrollValue;
				return;
			}
		}
		int rowIndex = this.GetTopIndex();
		int heightSum = 0;
		while (rowIndex <= this.GetLastVisibleIndex())
		{
			int rowHeight = this.GetRowHeight(rowIndex);
			heightSum += rowHeight;
			// The scroll ends inside row rowIndex once the running height passes topRowOffset +
			// scrollValue. The new offset is how far into that row the target lies. For example,
			// with rows of 40, offset 10 and a scroll of 50, the target lands in the second row at
			// 10 + 50 - 80 + 40 = 20.
			if (this.topRowOffset + scrollValue < heightSum)
			{
				this.topRowOffset = scrollValue + this.topRowOffset - heightSum + rowHeight;
				// On the last possible top row, the offset is capped so the final row's bottom
				// stays on the control's bottom edge.
				if (rowIndex == this.GetLastVisibleIndex() && this.topRowOffset > this.lastRowOverflow)
				{
					this.topRowOffset = this.lastRowOverflow;
				}
				this.SetTopIndex(rowIndex);
				return;
			}
			rowIndex++;
		}
		// The target lies past the end, so the view is pinned to the bottom-most position.
		this.SetTopIndex(this.GetLastVisibleIndex());
		this.topRowOffset = this.lastRowOverflow;
	}

	public void SetOffsetX(int scrollValue)
	{
	}

	/// <summary>
	/// A call from a thread other than the UI thread is re-posted to the UI thread with
	/// BeginInvoke. Offsets apply while the finger is down, or while the top overscroll is at most
	/// a quarter of the height. Past that (for example 60 px at height 200), momentum stops and the
	/// list rebounds. Clearing flickIdle makes OnMouseDown treat a touch during a flick as a stop,
	/// not a tap.
	/// </summary>
	public void SetOffsetY(int scrollValue)
	{
		if (base.InvokeRequired)
		{
			this.offsetCallback = new ComboBoxList.ScrollOffsetHandler(this.SetOffsetY);
			base.BeginInvoke(this.offsetCallback, new object[] { scrollValue });
			return;
		}
		if (this.mouseIsDown || this.overscrollTop <= base.Height / 4)
		{
			this.flickIdle = false;
			this.ScrollByOffset(scrollValue);
			// Draws immediately instead of invalidating, so each flick step shows at once.
			this.RedrawOnScreen();
			return;
		}
		this.flickScroller.ResetDrag();
		this.HandleFlick(FlickPhase.FlickFinished);
	}

	/// <summary>
	/// Marshals to the UI thread like SetOffsetY. It marks the flick as over, then animates any
	/// overscroll back to zero.
	/// </summary>
	public void HandleFlick(FlickPhase state)
	{
		if (base.InvokeRequired)
		{
			this.stateCallback = new ComboBoxList.ScrollStateHandler(this.HandleFlick);
			base.BeginInvoke(this.stateCallback, new object[] { state });
			return;
		}
		this.flickIdle = true;
		if (this.overscrollTop > 0)
		{
			this.ReboundTop();
		}
		if (this.overscrollBottom > 0)
		{
			this.ReboundBottom();
		}
	}

	public void Reset()
	{
		this.ResetScroll();
	}

	public void FinishFlick()
	{
		this.HandleFlick(FlickPhase.FlickFinished);
	}

	[SpecialName]
	public SizeF GetContentSize()
	{
		return ComboBoxList.scaleFactor;
	}

	/// <summary>
	/// Walks upward from the last item until the summed heights exceed the control height. That row
	/// is the largest usable topIndex, and lastRowOverflow is how far it must be offset. For
	/// example, with 10 rows of 40 px and height 150, the result is row 6 with overflow 10, so rows
	/// 6–9 end exactly at the bottom. If every row fits, the result is 0 and 0. With no items
	/// nothing is stored, so the cache stays -1.
	/// </summary>
	internal void ComputeLastVisibleIndex()
	{
		if (this.GetItemCount() == 0)
		{
			return;
		}
		int rowIndex = this.GetItemCount() - 1;
		int heightSum = 0;
		while (rowIndex > -1)
		{
			int rowHeight = this.GetRowHeight(rowIndex);
			heightSum += rowHeight;
			if (heightSum > base.Height)
			{
				this.lastRowOverflow = heightSum - base.Height;
				this.SetLastVisibleIndex(rowIndex);
				return;
			}
			rowIndex--;
		}
		this.SetLastVisibleIndex(0);
		this.lastRowOverflow = 0;
	}

	/// <summary>
	/// Uses the selected or the normal template for the row, then hit-tests its items from last to
	/// first, so the item drawn last wins where items overlap. The coordinates are relative to the
	/// row's top. The result is an empty string when there is no template or no hit.
	/// </summary>
	protected string GetItemTextAt(int pos, int x, int y)
	{
		ComboRow comboRow;
		if (pos == this.GetSelectedIndex())
		{
			comboRow = this.rows.GetRow(this.GetSelectedRowKey(pos));
		}
		else
		{
			comboRow = this.rows.GetRow(this.GetNormalRowKey(pos));
		}
		if (comboRow == null)
		{
			return string.Empty;
		}
		for (int i = comboRow.GetLayout().Count - 1; i >= 0; i--)
		{
			RowItemBase rowItemBase = comboRow.GetLayout().GetItem(i);
			if (rowItemBase.GetContentBounds().Contains(x, y))
			{
				return rowItemBase.GetText();
			}
		}
		return string.Empty;
	}

	/// <summary>
	/// Height comes from the template the row is drawn with, so the selected row can differ in
	/// height from the others. The result is 0 when no template is found.
	/// </summary>
	protected int GetRowHeight(int position)
	{
		ComboRow comboRow;
		if (position == this.GetSelectedIndex())
		{
			comboRow = this.rows.GetRow(this.GetSelectedRowKey(position));
		}
		else
		{
			comboRow = this.rows.GetRow(this.GetNormalRowKey(position));
		}
		if (comboRow == null)
		{
			return 0;
		}
		return comboRow.GetHeight();
	}

	/// <summary>
	/// Stored in a private field. OnMouseDown shows the menu itself when the host reports a
	/// context-menu gesture.
	/// </summary>
	public override ContextMenu ContextMenu
	{
		get
		{
			return this.contextMenu;
		}
		set
		{
			this.contextMenu = value;
		}
	}

	public RowViewport GetRowViewport()
	{
		return this.rowViewport;
	}

	public int GetScrollMaximum()
	{
		return this.scrollBar.Maximum;
	}

	public void SetScrollMaximum(int value)
	{
		this.scrollBar.Maximum = value;
	}

	protected Bitmap GetOffscreenBitmap()
	{
		return this.offscreenBitmap;
	}

	internal IVScrollBar GetScrollBar()
	{
		return this.scrollBar;
	}

	internal void SetScrollBar(IVScrollBar iv)
	{
		this.scrollBar = iv;
	}

	/// <summary>
	/// There are three cases. A row above the view, or a top row that is only partly shown, is
	/// moved to the top (or the view is pinned at the end if that row is past the last usable top).
	/// A row below the view is brought in bottom-aligned. A row already visible only repaints when
	/// asked. Events compare the current selected index, not pos, so callers set SelectedIndex
	/// first. With an empty list, no event is raised.
	/// </summary>
	public void SelectIndex(int pos, bool repaint, SelectionType sel)
	{
		if (this.GetItemCount() == 0)
		{
			if (repaint)
			{
				base.Refresh();
			}
			return;
		}
		if (pos < this.GetTopIndex() || (pos == this.GetTopIndex() && this.topRowOffset != 0))
		{
			if (pos > this.GetLastVisibleIndex())
			{
				this.SetTopIndex(this.GetLastVisibleIndex());
				this.topRowOffset = this.lastRowOverflow;
			}
			else
			{
				this.SetTopIndex(pos);
				this.topRowOffset = 0;
			}
			base.Refresh();
		}
		else if (!this.IsFullyVisible(pos))
		{
			this.ScrollToShow(pos);
			base.Refresh();
		}
		else if (repaint)
		{
			base.Refresh();
		}
		if (this.previousSelectedIndex != this.GetSelectedIndex())
		{
			this.RaiseSelectedIndexChanged(sel);
		}
		else
		{
			this.RaiseReselected();
		}
		this.previousSelectedIndex = this.GetSelectedIndex();
	}

	/// <summary>
	/// Walks upward from the row until the summed heights exceed the control height. That row
	/// becomes the top, offset so the selected row's bottom sits on the bottom edge. For example,
	/// with 40 px rows, height 150 and row 8, the sums 40, 80, 120 and 160 stop at row 5 with
	/// offset 10.
	/// </summary>
	private void ScrollToShow(int selectedPosition)
	{
		int rowIndex = selectedPosition;
		int heightSum = 0;
		while (rowIndex >= 0)
		{
			heightSum += this.GetRowHeight(rowIndex);
			if (heightSum > base.Height)
			{
				break;
			}
			rowIndex--;
		}
		if (rowIndex > this.GetLastVisibleIndex())
		{
			this.SetTopIndex(this.GetLastVisibleIndex());
			this.topRowOffset = this.lastRowOverflow;
			return;
		}
		this.SetTopIndex(rowIndex);
		this.topRowOffset = heightSum - base.Height;
	}

	/// <summary>
	/// Accumulates row bottoms from the current top, starting at -topRowOffset, and fails as soon
	/// as one passes the bottom edge. For example, top 5, offset 10, 40 px rows and height 150 put
	/// row 8's bottom at exactly 150, which counts as visible.
	/// </summary>
	private bool IsFullyVisible(int selectedPosition)
	{
		int rowIndex = this.GetTopIndex();
		int rowBottom = -this.topRowOffset;
		while (rowIndex <= selectedPosition)
		{
			rowBottom += this.GetRowHeight(rowIndex);
			rowIndex++;
			if (rowBottom > base.Height)
			{
				return false;
			}
		}
		return true;
	}

	// Up and Down move the cursor (OnKeyDown), not the focus.
	protected override bool IsInputKey(Keys keyData)
	{
		switch (keyData & Keys.KeyCode)
		{
			case Keys.Up: case Keys.Down: return true;
		}
		return base.IsInputKey(keyData);
	}

	/// <summary>
	/// While the repeat timer drives movement, the system's auto-repeat key-down messages are
	/// swallowed, so rows do not move twice. Arrow keys skip rows whose cell is disabled, and
	/// Return raises Activated before Committed.
	/// </summary>
	protected override void OnKeyDown(KeyEventArgs e)
	{
		if (this.keyRepeating)
		{
			e.Handled = true;
			return;
		}
		int targetIndex;
		switch (e.KeyCode)
		{
		case Keys.Down:
			targetIndex = this.GetSelectedIndex() + 1;
			if (targetIndex < this.GetItemCount())
			{
				do
				{
					LayoutCell cell = this.GetRowEntry(targetIndex);
					if (cell.IsEnabled)
					{
						break;
					}
					targetIndex++;
				}
				while (targetIndex < this.GetItemCount());
				if (targetIndex < this.GetItemCount())
				{
					this.SetSelectedIndex(targetIndex);
					this.SelectIndex(this.GetSelectedIndex(), true, SelectionType.ByKeyboard);
					this.keyRepeating = true;
					this.scrollDirection = ComboBoxList.ScrollDirection.Down;
					this.keyRepeatTimer.Interval = 100;
					this.keyRepeatTimer.Enabled = true;
				}
				else
				{
					// No enabled row lies below, so nothing is selected. Only the end of the list
					// is scrolled toward.
					this.SelectIndex(this.GetItemCount(), true, SelectionType.ByKeyboard);
				}
			}
			break;
		case Keys.Up:
			targetIndex = this.GetSelectedIndex() - 1;
			if (targetIndex >= 0)
			{
				do
				{
					LayoutCell cell = this.GetRowEntry(targetIndex);
					if (cell.IsEnabled)
					{
						break;
					}
					targetIndex--;
				}
				while (targetIndex >= 0);
				if (targetIndex >= 0)
				{
					this.SetSelectedIndex(targetIndex);
					this.SelectIndex(this.GetSelectedIndex(), true, SelectionType.ByKeyboard);
					this.keyRepeating = true;
					this.scrollDirection = ComboBoxList.ScrollDirection.Up;
					this.keyRepeatTimer.Interval = 100;
					this.keyRepeatTimer.Enabled = true;
				}
				else
				{
					this.SelectIndex(0, true, SelectionType.ByKeyboard);
				}
			}
			break;
		case Keys.Return:
			this.RaiseActivated();
			this.RaiseCommitted();
			break;
		}
		base.OnKeyDown(e);
	}

	/// <summary>
	/// Any key release stops a running repeat and clears the direction.
	/// </summary>
	protected override void OnKeyUp(KeyEventArgs e)
	{
		bool enabled = this.keyRepeatTimer.Enabled;
		if (enabled)
		{
			this.keyRepeatTimer.Enabled = false;
			this.keyRepeating = false;
			this.scrollDirection = ComboBoxList.ScrollDirection.None;
		}
		base.OnKeyUp(e);
	}

	protected override void OnGotFocus(EventArgs e)
	{
		base.OnGotFocus(e);
	}

	public override bool Focused
	{
		get
		{
			return base.Focused;
		}
	}

	/// <summary>
	/// A repeat is stopped here as well, so it does not keep moving the selection after focus
	/// leaves the list.
	/// </summary>
	protected override void OnLostFocus(EventArgs e)
	{
		bool enabled = this.keyRepeatTimer.Enabled;
		if (enabled)
		{
			this.keyRepeatTimer.Enabled = false;
			this.keyRepeating = false;
			this.scrollDirection = ComboBoxList.ScrollDirection.None;
		}
		base.OnLostFocus(e);
	}

	/// <summary>
	/// Scroll-bar layout is refreshed first, so a changed item count is reflected before rows are
	/// drawn. The offscreen buffer is created on the first paint if OnResize has not already made
	/// one.
	/// </summary>
	protected override void OnPaint(PaintEventArgs e)
	{
		this.UpdateScrollBarIfNeeded();
		if (this.offscreenBitmap == null)
		{
			this.offscreenBitmap = new Bitmap(base.ClientSize.Width, base.ClientSize.Height);
			this.offscreenGraphics = Graphics.FromImage(this.offscreenBitmap);
		}
		this.Render(this.offscreenGraphics);
		e.Graphics.DrawImage(this.GetOffscreenBitmap(), 0, 0);
	}

	/// <summary>
	/// Paints synchronously, outside the paint message. This is how scrolling and the rebound loops
	/// show each frame.
	/// </summary>
	internal void RedrawOnScreen()
	{
		using (Graphics graphics = base.CreateGraphics())
		{
			this.DrawToGraphics(graphics);
		}
	}

	/// <summary>
	/// Needs offscreenGraphics and offscreenBitmap to exist, which OnPaint or OnResize creates.
	/// </summary>
	internal void DrawToGraphics(Graphics g)
	{
		this.UpdateScrollBarIfNeeded();
		this.Render(this.offscreenGraphics);
		g.DrawImage(this.GetOffscreenBitmap(), 0, 0);
	}

	/// <summary>
	/// Scroll-bar layout runs only when the item count has changed since the last check.
	/// </summary>
	private void UpdateScrollBarIfNeeded()
	{
		if (this.lastItemCount != this.GetItemCount())
		{
			this.LayoutScrollBar();
			this.lastItemCount = this.GetItemCount();
		}
	}

	/// <summary>
	/// An empty list on a non-WinCE platform shows the row templates as a preview. An empty list on
	/// WinCE shows the empty message at the top instead.
	/// </summary>
	private void Render(Graphics g)
	{
		this.DrawBackground(g);
		int messageTop = 0;
		if (this.GetItemCount() == 0 && Environment.OSVersion.Platform != PlatformID.WinCE)
		{
			this.RenderDesignRows(g);
			this.GetScrollBar().Draw(g);
		}
		else
		{
			if (this.GetItemCount() == 0 && Environment.OSVersion.Platform == PlatformID.WinCE)
			{
				this.DrawEmptyMessage(g, messageTop);
			}
			else
			{
				this.RenderRows(g);
				this.GetScrollBar().Draw(g);
			}
		}
	}

	/// <summary>
	/// Stacks every template from y 0 with no scrolling, and draws the cursor behind highlighted
	/// ones.
	/// </summary>
	private void RenderDesignRows(Graphics g)
	{
		int rowTop = 0;
		for (int i = 0; i < this.rows.Count; i++)
		{
			ComboRow comboRow = this.rows.GetRow(i);
			if (comboRow.GetIsHighlighted())
			{
				this.DrawDivider(g, rowTop, comboRow.GetHeight());
				this.DrawCursor(g, rowTop, comboRow.GetHeight());
			}
			else
			{
				this.DrawDivider(g, rowTop, comboRow.GetHeight());
			}
			ComboBoxItemCollection items = comboRow.GetLayout();
			for (int j = 0; j < items.Count; j++)
			{
				RowItemBase rowItemBase = items.GetItem(j);
				this.DrawRowItem(g, i, rowItemBase, rowTop);
			}
			rowTop += comboRow.GetHeight();
		}
	}

	/// <summary>
	/// Rows start at -topRowOffset shifted down by overscrollTop, so pulling past the top moves all
	/// rows down. Drawing stops at a missing or not-yet-loaded cell, or once a row reaches the
	/// bottom edge. An enabled selected row uses the cell's Height key and the cursor; every other
	/// row uses the Width key.
	/// </summary>
	private void RenderRows(Graphics g)
	{
		int rowIndex = this.GetTopIndex();
		int rowTop = -this.topRowOffset + this.overscrollTop;
		while (rowIndex < this.GetItemCount())
		{
			LayoutCell cell = this.GetRowEntry(rowIndex);
			if (cell == null || cell.IsExpanded)
			{
				break;
			}
			bool isSelected = rowIndex == this.GetSelectedIndex();
			ComboRow comboRow;
			if (isSelected)
			{
				if (this.rowViewport.GetCell(rowIndex).IsEnabled)
				{
					comboRow = this.rows.GetRow(cell.Height);
					this.DrawDivider(g, rowTop, comboRow.GetHeight());
					this.DrawCursor(g, rowTop, comboRow.GetHeight());
				}
				else
				{
					comboRow = this.rows.GetRow(cell.Width);
					this.DrawDivider(g, rowTop, comboRow.GetHeight());
				}
			}
			else
			{
				comboRow = this.rows.GetRow(cell.Width);
				this.DrawDivider(g, rowTop, comboRow.GetHeight());
			}
			ComboBoxItemCollection items = comboRow.GetLayout();
			for (int i = 0; i < items.Count; i++)
			{
				RowItemBase rowItemBase = items.GetItem(i);
				if (rowItemBase == null)
				{
					Debugger.Break();
				}
				else
				{
					string key = rowItemBase.GetText();
					RowItemBase2 itemStyle;
					// Styles are cached per cell under the item's text. The host is asked only the
					// first time. Two items with the same text in one row share one style, and the
					// check also keeps Add from failing on that duplicate.
					if (cell.Items.ContainsKey(key))
					{
						itemStyle = cell.Items[key];
					}
					else
					{
						this.LoadRowItemStyle(out itemStyle, rowIndex, items.GetItem(i), isSelected);
						cell.Items.Add(key, itemStyle);
					}
					RowItemBase layoutItem = items.GetItem(i);
					this.DrawRowItemStyled(g, itemStyle, rowIndex, layoutItem, rowTop);
				}
			}
			rowTop += comboRow.GetHeight();
			rowIndex++;
			if (rowTop >= base.Height)
			{
				break;
			}
		}
		// The page size becomes the number of rows drawn. For example, rows 5 to 9 give 5.
		this.GetScrollBar().LargeChange = rowIndex - this.GetTopIndex();
	}

	public int GetSelectedIndex()
	{
		return this.selectedIndex;
	}

	/// <summary>
	/// A disabled row is refused. A null cell, for an out-of-range position or a missing host, is
	/// accepted. The last-visible cache is cleared because the selected row may use a template of
	/// another height.
	/// </summary>
	public void SetSelectedIndex(int value)
	{
		LayoutCell cell = this.GetRowEntry(value);
		if (cell == null || cell.IsEnabled)
		{
			this.selectedIndex = value;
			this.lastVisibleIndex = -1;
		}
	}

	/// <summary>
	/// Used for template previews. Dispatches on the item's runtime type and draws nothing for any
	/// other type.
	/// </summary>
	private void DrawRowItem(Graphics g, int position, RowItemBase rowItem, int offset)
	{
		if (rowItem is TextRowItem2)
		{
			TextRowItem2 rowItemText = rowItem as TextRowItem2;
			if (rowItemText == null)
			{
				Debugger.Break();
				return;
			}
			rowItemText.DrawText(g, offset);
		}
		else
		{
			if (rowItem is ImageRowItem)
			{
				ImageRowItem rowItemImage = rowItem as ImageRowItem;
				if (rowItemImage == null)
				{
					Debugger.Break();
					return;
				}
				rowItemImage.DrawImage(g, offset);
			}
			else
			{
				if (rowItem is RectangleRowItem)
				{
					RectangleRowItem rowItemRectangle = rowItem as RectangleRowItem;
					if (rowItemRectangle == null)
					{
						Debugger.Break();
						return;
					}
					rowItemRectangle.PaintAt(g, offset);
				}
			}
		}
	}

	/// <summary>
	/// Dispatches on the style's ItemType. The layout item and the style must have matching types,
	/// or the item is skipped after a debugger break.
	/// </summary>
	private void DrawRowItemStyled(Graphics g, RowItemBase2 rowItemBase, int position, RowItemBase rowItem, int offset)
	{
		if (rowItemBase.ItemType == RowItemType.RowItemText)
		{
			TextRowItem2 rowItemText = rowItem as TextRowItem2;
			TextRowItem textStyle = rowItemBase as TextRowItem;
			if (rowItemText == null || textStyle == null)
			{
				Debugger.Break();
				return;
			}
			rowItemText.DrawTextFromSource(g, textStyle, offset);
		}
		else
		{
			if (rowItemBase.ItemType == RowItemType.RowItemImage)
			{
				ImageRowItem rowItemImage = rowItem as ImageRowItem;
				ImageItemStyle imageStyle = rowItemBase as ImageItemStyle;
				if (rowItemImage == null || imageStyle == null)
				{
					Debugger.Break();
					return;
				}
				rowItemImage.DrawItem(g, imageStyle, offset);
			}
			else
			{
				if (rowItemBase.ItemType == RowItemType.RowItemRectangle)
				{
					RectangleRowItem rowItemRectangle = rowItem as RectangleRowItem;
					RectangleItemStyle rectangleStyle = rowItemBase as RectangleItemStyle;
					if (rowItemRectangle == null || rectangleStyle == null)
					{
						Debugger.Break();
						return;
					}
					rowItemRectangle.PaintAt(g, rectangleStyle, offset);
				}
			}
		}
	}

	/// <summary>
	/// In both modes the width leaves out the scroll bar while it is visible.
	/// </summary>
	private void DrawCursor(Graphics g, int y, int height)
	{
		if (this.useGradientCursor)
		{
			Rectangle rectangle = new Rectangle(0, y, base.ClientSize.Width - (this.GetScrollBar().Visible ? this.GetScrollBar().Size.Width : 0), height);
			Color backColor = this.inkColors.Color4;
			this.DrawGradientCursor(g, rectangle, this.inkColors, backColor);
		}
		else
		{
			g.FillRectangle(BrushFactory.GetSolidBrush(SystemColors.Highlight), 0, y, base.ClientSize.Width - (this.GetScrollBar().Visible ? this.GetScrollBar().Size.Width : 0), height);
		}
	}

	/// <summary>
	/// The bitmap is built once, at the size of the first rectangle, and stretched into later
	/// rectangles. Pixels left in the magenta clear colour are made transparent through the colour
	/// key in ImageAttributes. The outline rectangle is one pixel smaller so its edges fall inside
	/// the bitmap.
	/// </summary>
	private void DrawGradientCursor(Graphics g, Rectangle r, InkColor color, Color backcolor)
	{
		if (this.cursorBitmap == null)
		{
			this.cursorBitmap = new Bitmap(r.Width, r.Height);
			this.cursorAttributes = new ImageAttributes();
			this.cursorAttributes.SetColorKey(this.transparentKey, this.transparentKey);
			using (Graphics graphics = Graphics.FromImage(this.cursorBitmap))
			{
				Rectangle cursorBounds = new Rectangle(0, 0, r.Width - 1, r.Height - 1);
				graphics.Clear(this.transparentKey);
				this.renderer.SetRenderMode(DrawMode.TopToBottom);
				this.renderer.DrawInkRectangle(graphics, cursorBounds, this.GetScaledRowHeight(), color, backcolor);
			}
		}
		g.DrawImage(this.cursorBitmap, r, 0, 0, this.cursorBitmap.Width, this.cursorBitmap.Height, GraphicsUnit.Pixel, this.cursorAttributes);
	}

	/// <summary>
	/// The line lies along the row's bottom edge, at y + height.
	/// </summary>
	private void DrawDivider(Graphics g, int y, int height)
	{
		if (this.showDividers)
		{
			g.DrawLine(BrushFactory.GetPen(this.dividerColor), 0, y + height, base.ClientSize.Width - (this.GetScrollBar().Visible ? this.GetScrollBar().Size.Width : 0), y + height);
		}
	}

	/// <summary>
	/// Centred horizontally over the full width at the given y.
	/// </summary>
	private void DrawEmptyMessage(Graphics g, int y)
	{
		SizeF sizeF = g.MeasureString(this.emptyMessage, this.emptyMessageFont);
		g.DrawString(this.emptyMessage, this.emptyMessageFont, BrushFactory.GetSolidBrush(this.ForeColor), ((float)base.Width - sizeF.Width) / 2f, (float)y);
	}

	/// <summary>
	/// The order is: explicit image, then gradient, then the host's default image, then the
	/// parent's back colour. Images are scaled once into scaledBackground at the control's size.
	/// The rectangle named destRect is passed as the source rectangle. Both image paths share that
	/// cache.
	/// </summary>
	private void DrawBackground(Graphics g)
	{
		if (this.backgroundImage != null)
		{
			if (this.scaledBackground == null)
			{
				this.scaledBackground = new Bitmap(base.Width, base.Height);
				using (Graphics graphics = Graphics.FromImage(this.scaledBackground))
				{
					Rectangle destRect = new Rectangle(0, 0, this.backgroundImage.Width, this.backgroundImage.Height);
					Rectangle rectangle = new Rectangle(0, 0, base.Width, base.Height);
					graphics.DrawImage(this.backgroundImage, rectangle, destRect, GraphicsUnit.Pixel);
				}
			}
			g.DrawImage(this.scaledBackground, 0, 0);
		}
		else
		{
			if (this.useGradientBackground)
			{
				this.DrawGradientBackground(g);
			}
			else
			{
				if (ComboBoxHost.DefaultImage != null)
				{
					if (this.scaledBackground == null)
					{
						this.scaledBackground = new Bitmap(base.Width, base.Height);
						using (Graphics graphics = Graphics.FromImage(this.scaledBackground))
						{
							Rectangle destRect = new Rectangle(0, 0, ComboBoxHost.DefaultImage.Width, ComboBoxHost.DefaultImage.Height);
							Rectangle rectangle = new Rectangle(0, 0, base.Width, base.Height);
							graphics.DrawImage(ComboBoxHost.DefaultImage, rectangle, destRect, GraphicsUnit.Pixel);
						}
					}
					g.DrawImage(this.scaledBackground, 0, 0);
				}
				else
				{
					g.Clear(base.Parent.BackColor);
				}
			}
		}
	}

	private void DrawGradientBackground(Graphics g)
	{
		if (this.useGradientBackground)
		{
			GradientFill.Fill(g, base.ClientRectangle, this.gradientFrom, this.gradientTo, this.backgroundFillDirection);
		}
	}

	/// <summary>
	/// Left empty because Render covers the whole surface from the offscreen buffer, so the usual
	/// erase would only add flicker.
	/// </summary>
	protected override void OnPaintBackground(PaintEventArgs e)
	{
	}

	/// <summary>
	/// A tap candidate is recorded only when no flick is running; (-1,-1) means "not a tap". The
	/// tolerance is a third of the height of the row under the pointer, so a 45 px row allows 15
	/// px. A context-menu gesture shows the menu and starts no drag.
	/// </summary>
	protected override void OnMouseDown(MouseEventArgs e)
	{
		if (e.Button != MouseButtons.Left)
		{
			base.OnMouseDown(e);
		}
		else
		{
			this.mouseIsDown = true;
			this.tapStart = (this.flickIdle ? new Point(e.X, e.Y) : new Point(-1, -1));
			int rowTop;
			int rowIndex = this.GetRowAt(e.X, e.Y, out rowTop);
			this.tapTolerance = this.GetRowHeight(rowIndex) / 3;
			if (this.ContextMenu != null && MouseMenuHelper.IsContextMenuGesture(e, base.Handle))
			{
				this.ContextMenu.Show(this, new Point(e.X, e.Y));
			}
			else
			{
				this.flickScroller.BeginDrag(e.X, e.Y);
				base.OnMouseDown(e);
			}
		}
	}

	protected override void OnMouseMove(MouseEventArgs e)
	{
		base.OnMouseMove(e);
		if (e.Button == MouseButtons.Left)
		{
			// Moving beyond the tolerance on either axis turns the touch into a drag, so releasing
			// will not select.
			if (this.tapStart.Y != -1 && (Math.Abs(this.tapStart.Y - e.Y) > this.tapTolerance || Math.Abs(this.tapStart.X - e.X) > this.tapTolerance))
			{
				this.tapStart = new Point(-1, -1);
			}
			this.flickScroller.UpdateDrag(e.X, e.Y);
		}
	}

	/// <summary>
	/// A tap hit-tests the row under the pointer. A partly hidden top row has a negative top, so it
	/// selects but raises no RowItemClicked. Without overscroll, the flick scroller receives the
	/// release to compute momentum; otherwise momentum is cancelled and the list rebounds.
	/// </summary>
	protected override void OnMouseUp(MouseEventArgs e)
	{
		if (e.Button != MouseButtons.Left)
		{
			base.OnMouseUp(e);
		}
		else
		{
			this.mouseIsDown = false;
			if (this.tapStart.Y != -1 && Math.Abs(this.tapStart.Y - e.Y) < this.tapTolerance && Math.Abs(this.tapStart.X - e.X) < this.tapTolerance)
			{
				int rowTop;
				int rowIndex = this.GetRowAtMouse(e, out rowTop);
				if (rowTop >= 0 && this.rowItemClickedHandler != null)
				{
					string text = this.GetItemTextAt(rowIndex, e.X, e.Y - rowTop);
					this.RaiseRowItemClicked(text, rowIndex);
				}
				if (rowIndex >= 0 && rowIndex < this.GetItemCount())
				{
					this.SetSelectedIndex(rowIndex);
					this.SelectIndex(this.GetSelectedIndex(), true, SelectionType.ByMouse);
				}
			}
			if (this.overscrollTop == 0 && this.overscrollBottom == 0)
			{
				this.flickScroller.EndDrag(e.X, e.Y);
			}
			else
			{
				this.flickScroller.ResetDrag();
				this.HandleFlick(FlickPhase.FlickFinished);
			}
			base.OnMouseUp(e);
			this.tapStart = new Point(-1, -1);
		}
	}

	private int GetRowAtMouse(MouseEventArgs e, out int startY)
	{
		return this.GetRowAt(e.X, e.Y, out startY);
	}

	/// <summary>
	/// Adds row heights from -topRowOffset until passing y, and returns the row with its top in
	/// startY. For example, with top 5, offset 10, 40 px rows and y 75, the result is row 7 at 70.
	/// It returns -1 when the walk leaves the item range. Overscroll and x are ignored.
	/// </summary>
	private int GetRowAt(int x, int y, out int startY)
	{
		int rowIndex = this.GetTopIndex();
		int rowTop = -this.topRowOffset;
		startY = -1;
		do
		{
			if (rowIndex < 0 || rowIndex >= this.GetItemCount())
			{
				return -1;
			}
			LayoutCell cell = this.GetRowEntry(rowIndex);
			if (cell == null || cell.IsExpanded)
			{
				Debugger.Break();
				break;
			}
			ComboRow comboRow;
			if (rowIndex == this.GetSelectedIndex())
			{
				comboRow = this.rows.GetRow(cell.Height);
			}
			else
			{
				comboRow = this.rows.GetRow(cell.Width);
			}
			startY = rowTop;
			rowTop += comboRow.GetHeight();
			rowIndex++;
		}
		while (rowTop < y);
		return rowIndex - 1;
	}

	/// <summary>
	/// Halves the overscroll on each redrawn frame until it is at most 10 scaled pixels, then
	/// zeroes it and redraws. For example, 80 is drawn at 80, 40 and 20, then reaches 10 and ends
	/// at 0. Frames run back to back on the calling thread with no delay.
	/// </summary>
	private void ReboundBottom()
	{
		int divisor = 2;
		do
		{
			this.RedrawOnScreen();
			this.overscrollBottom -= this.overscrollBottom / divisor;
		}
		while ((float)this.overscrollBottom > 10f * ComboBoxList.scaleFactor.Height);
		this.overscrollBottom = 0;
		this.RedrawOnScreen();
	}

	/// <summary>
	/// Mirrors ReboundBottom for the top edge.
	/// </summary>
	private void ReboundTop()
	{
		int divisor = 2;
		do
		{
			this.RedrawOnScreen();
			this.overscrollTop -= this.overscrollTop / divisor;
		}
		while ((float)this.overscrollTop > 10f * ComboBoxList.scaleFactor.Height);
		this.overscrollTop = 0;
		this.RedrawOnScreen();
	}

	/// <summary>
	/// Clears the flick scroller's target so it no longer calls back into this control. The
	/// offscreen Graphics is disposed before the bitmap it draws into.
	/// </summary>
	private void ReleaseResources()
	{
		this.flickScroller.ResetDrag();
		this.flickScroller.SetTarget(null);
		if (this.renderer != null)
		{
			this.renderer.ReleaseNativeHandle();
		}
		if (this.emptyMessageFont != null)
		{
			this.emptyMessageFont.Dispose();
			this.emptyMessageFont = null;
		}
		if (this.backgroundImage != null)
		{
			this.backgroundImage.Dispose();
			this.backgroundImage = null;
		}
		if (this.scaledBackground != null)
		{
			this.scaledBackground.Dispose();
			this.scaledBackground = null;
		}
		if (this.cursorBitmap != null)
		{
			this.cursorBitmap.Dispose();
			this.cursorBitmap = null;
		}
		if (this.offscreenGraphics != null)
		{
			this.offscreenGraphics.Dispose();
			this.offscreenGraphics = null;
		}
		if (this.offscreenBitmap != null)
		{
			this.offscreenBitmap.Dispose();
			this.offscreenBitmap = null;
		}
	}

	/// <summary>
	/// Every cache sized to the old dimensions is dropped. The offscreen buffer is rebuilt at the
	/// new size, and the scroll bar is laid out again because its visibility depends on height.
	/// </summary>
	protected override void OnResize(EventArgs e)
	{
		this.lastVisibleIndex = -1;
		if (this.scaledBackground != null)
		{
			this.scaledBackground.Dispose();
			this.scaledBackground = null;
		}
		if (this.cursorBitmap != null)
		{
			this.cursorBitmap.Dispose();
			this.cursorBitmap = null;
		}
		if (this.offscreenGraphics != null)
		{
			this.offscreenGraphics.Dispose();
			this.offscreenGraphics = null;
		}
		if (this.offscreenBitmap != null)
		{
			this.offscreenBitmap.Dispose();
			this.offscreenBitmap = null;
		}
		this.offscreenBitmap = new Bitmap(base.Width, base.Height);
		this.offscreenGraphics = Graphics.FromImage(this.offscreenBitmap);
		this.LayoutScrollBar();
	}

	/// <summary>
	/// The bar is placed full-height on the right edge and shown only when the rows are taller than
	/// the control. Row templates get an item width narrowed by the bar's width while it is
	/// visible.
	/// </summary>
	public void LayoutScrollBar()
	{
		if (this.scrollBar != null)
		{
			this.scrollBar.Size = new Size(this.GetScaledScrollBarWidth(), base.Height);
			this.scrollBar.Location = new Point(base.Width - this.scrollBar.Size.Width, 0);
			if (this.IsScrollBarNeeded())
			{
				this.scrollBar.Visible = true;
			}
			else
			{
				this.scrollBar.Visible = false;
			}
			int itemWidth;
			if (this.scrollBar != null && this.scrollBar.Visible)
			{
				itemWidth = base.Width - this.GetScaledScrollBarWidth();
			}
			else
			{
				itemWidth = base.Width;
			}
			if (this.rows != null)
			{
				int i = 0;
				while (i < this.rows.Count)
				{
					this.rows.GetRow(i).SetItemWidth(itemWidth);
					i++;
				}
			}
			this.scrollBar.Maximum = this.GetItemCount();
		}
	}

	/// <summary>
	/// With no templates and both default keys at -1 there is nothing to measure. Otherwise heights
	/// are summed from row 0 until they exceed the control height (a bar is needed) or the items
	/// run out (no bar).
	/// </summary>
	private bool IsScrollBarNeeded()
	{
		bool result;
		if (LayoutCell.DefaultWidth == -1 && LayoutCell.DefaultHeight == -1 && this.rows.Count == 0)
		{
			result = false;
		}
		else
		{
			int rowIndex = 0;
			int heightSum = 0;
			for (;;)
			{
				heightSum += this.GetRowHeight(rowIndex);
				rowIndex++;
				if (heightSum > base.Height)
				{
					break;
				}
				if (rowIndex >= this.GetItemCount())
				{
					return false;
				}
			}
			result = true;
		}
		return result;
	}

	/// <summary>
	/// The byte channels are summed as int, so they cannot overflow. For example, (100,100,100)
	/// sums to 300, which gives black, while (80,80,80) sums to 240, which gives white. Color.Empty
	/// gives black.
	/// </summary>
	protected Color GetContrastColor(Color c)
	{
		bool equals = c.Equals(Color.Empty);
		Color result;
		if (equals)
		{
			result = Color.Black;
		}
		else
		{
			int channelSum = (int)(c.R + c.G + c.B);
			if (channelSum > 256)
			{
				result = Color.Black;
			}
			else
			{
				result = Color.White;
			}
		}
		return result;
	}

	protected bool IsDesktopPlatform()
	{
		return Environment.OSVersion.Platform != PlatformID.WinCE;
	}

	/// <summary>
	/// Key of the template used for a row when it is not selected. A cell that is not yet loaded
	/// (past the viewport, or flagged IsExpanded) falls back to the default key, and a position out
	/// of range gives -1.
	/// </summary>
	protected int GetNormalRowKey(int position)
	{
		int result;
		if (position < 0 || position >= this.GetItemCount())
		{
			result = -1;
		}
		else
		{
			if (position >= this.GetRowViewport().Count || this.GetRowViewport().GetCell(position).IsExpanded)
			{
				result = LayoutCell.DefaultWidth;
			}
			else
			{
				result = this.GetRowViewport().GetCell(position).Width;
			}
		}
		return result;
	}

	/// <summary>
	/// Same as GetNormalRowKey, but uses the cell's Height and the default height key for the
	/// selected look.
	/// </summary>
	protected int GetSelectedRowKey(int position)
	{
		int result;
		if (position < 0 || position >= this.GetItemCount())
		{
			result = -1;
		}
		else
		{
			if (position >= this.GetRowViewport().Count || this.GetRowViewport().GetCell(position).IsExpanded)
			{
				result = LayoutCell.DefaultHeight;
			}
			else
			{
				result = this.GetRowViewport().GetCell(position).Height;
			}
		}
		return result;
	}

	/// <summary>
	/// Loads a cell from the host on first use and caches it in the viewport with IsExpanded
	/// cleared, marking it loaded. A null from the host is not cached, so the next call asks again.
	/// </summary>
	protected LayoutCell GetRowEntry(int position)
	{
		LayoutCell result;
		if (position < 0 || position >= this.GetItemCount())
		{
			result = null;
		}
		else
		{
			if (position >= this.GetRowViewport().Count || this.GetRowViewport().GetCell(position).IsExpanded)
			{
				LayoutCell cell = this.LoadRowEntry(position);
				if (cell != null)
				{
					this.GetRowViewport().SetCell(position, cell);
					this.GetRowViewport().GetCell(position).IsExpanded = false;
				}
				result = cell;
			}
			else
			{
				result = this.GetRowViewport().GetCell(position);
			}
		}
		return result;
	}

	/// <summary>
	/// Gives null unless the parent is a ComboBoxHost.
	/// </summary>
	protected LayoutCell LoadRowEntry(int position)
	{
		LayoutCell result;
		if (this.Parent == null)
		{
			result = null;
		}
		else
		{
			ComboBoxHost host = this.Parent as ComboBoxHost;
			if (host == null)
			{
				result = null;
			}
			else
			{
				result = host.CreateRowBlock(position);
			}
		}
		return result;
	}

	/// <summary>
	/// Sets the out value to null unless the parent is a ComboBoxHost.
	/// </summary>
	protected void LoadRowItemStyle(out RowItemBase2 rowItem, int position, RowItemBase curRowItemBase, bool selected)
	{
		if (this.Parent == null)
		{
			rowItem = null;
		}
		else
		{
			ComboBoxHost host = this.Parent as ComboBoxHost;
			if (host == null)
			{
				rowItem = null;
			}
			else
			{
				host.RequestRowItem(out rowItem, position, curRowItemBase, selected);
			}
		}
	}

	/// <summary>
	/// Native resources are released on both the disposing and the finalizer paths. Only the
	/// designer container depends on disposing.
	/// </summary>
	protected override void Dispose(bool disposing)
	{
		this.isDisposed = true;
		this.ReleaseResources();
		if (disposing && this.components != null)
		{
			this.components.Dispose();
		}
		base.Dispose(disposing);
	}

	private void InitializeComponent()
	{
		this.components = new Container();
		base.AutoScaleMode = AutoScaleMode.Dpi;
	}

	private Color dividerColor = Color.LightGray;

	private Color borderColor = Color.Gray;

	private Font emptyMessageFont = new Font(FontFamily.GenericSansSerif, 8f, FontStyle.Bold);

	private ImageList imageList;

	/// <summary>
	/// Multiplied by scaleFactor.Height in GetScaledRowHeight.
	/// </summary>
	private float rowHeightScale = 6f;

	private string emptyMessage = ComboBoxList.defaultEmptyMessage;

	/// <summary>
	/// Unscaled width in pixels, multiplied by scaleFactor.Width when used.
	/// </summary>
	private int scrollBarWidth = 5;

	private bool allowOverscroll = true;

	private bool showDividers;

	private Bitmap backgroundImage;

	private Bitmap scaledBackground;

	/// <summary>
	/// Item count at the last scroll-bar layout. UpdateScrollBarIfNeeded compares it with the
	/// current count.
	/// </summary>
	private int lastItemCount = 0;

	/// <summary>
	/// Row templates, looked up by the keys that LayoutCell Width and Height hold.
	/// </summary>
	internal ComboRowCollection rows;

	private int selectedIndex;

	protected Bitmap offscreenBitmap;

	protected Graphics offscreenGraphics;

	private IVScrollBar scrollBar;

	/// <summary>
	/// Pixels the content is pulled down past the first row; RenderRows adds it to each row's y.
	/// </summary>
	protected int overscrollTop = 0;

	/// <summary>
	/// Pixels the content is pulled past its end. It is set only by ApplyDragOffset.
	/// </summary>
	protected int overscrollBottom = 0;

	private int topIndex = 0;

	/// <summary>
	/// Pixels of the top row hidden above the top edge. Together with topIndex, it defines the
	/// scroll position.
	/// </summary>
	protected int topRowOffset = 0;

	private RowViewport rowViewport;

	private int itemCount = 0;

	private Timer keyRepeatTimer;

	private bool keyRepeating = false;

	private ComboBoxList.ScrollDirection scrollDirection = ComboBoxList.ScrollDirection.None;

	private ContextMenu contextMenu;

	private FlickScroller flickScroller;

	/// <summary>
	/// False while a flick is delivering offsets. OnMouseDown then does not record a tap.
	/// </summary>
	private bool flickIdle = true;

	private bool isDisposed;

	private bool useGradientBackground = true;

	private GradientFill.FillDirection backgroundFillDirection;

	private Color gradientFrom = Color.White;

	private Color gradientTo = Color.LightBlue;

	private bool useGradientCursor = true;

	private GradientFill.FillDirection cursorFillDirection = GradientFill.FillDirection.TopToBottom;

	private Color cursorFrom = Color.Black;

	private Color cursorTo = Color.Gray;

	private GraphicsRenderer renderer;

	private InkColor inkColors;

	private int scrollPosition;

	private int scrollMinimum;

	/// <summary>
	/// Bottom bound used by ApplyDragOffset, in the same units as the offsets it receives.
	/// </summary>
	private int scrollLimit = 1600;

	private int lastVisibleIndex = -1;

	/// <summary>
	/// How far the last usable top row must be offset so the list ends flush with the bottom.
	/// Computed alongside lastVisibleIndex.
	/// </summary>
	private int lastRowOverflow;

	private ComboBoxList.ScrollOffsetHandler offsetCallback;

	/// <summary>
	/// Starting at -1 makes the first SelectIndex with a valid selection raise
	/// SelectedIndexChanged.
	/// </summary>
	private int previousSelectedIndex = -1;

	private ComboBoxList.ScrollStateHandler stateCallback;

	private Bitmap cursorBitmap;

	/// <summary>
	/// Fill colour that DrawGradientCursor keys out as transparent.
	/// </summary>
	private Color transparentKey = Color.Magenta;

	private ImageAttributes cursorAttributes;

	private bool mouseIsDown = false;

	/// <summary>
	/// Initial value only. OnMouseDown replaces it with a third of the touched row's height.
	/// </summary>
	private int tapTolerance = (int)(30f * ComboBoxList.scaleFactor.Height);

	private Point tapStart;

	private IContainer components;

	/// <summary>
	/// Shared by every instance. It scales the scroll-bar width, the row height, the rebound
	/// threshold and the initial tap tolerance.
	/// </summary>
	internal static SizeF scaleFactor = new SizeF(1f, 1f);

	/// <summary>
	/// Loaded from the string table once for the type, and used as the initial empty message of
	/// each instance.
	/// </summary>
	private static string defaultEmptyMessage = StringTable.GetString(1078647119);

	private enum ScrollDirection
	{
		None = -1,
		Up,
		Down,
		Left,
		Right
	}

	/// <summary>
	/// Used with BeginInvoke so that SetOffsetY runs on the UI thread.
	/// </summary>
	private delegate void ScrollOffsetHandler(int scrollValue);

	/// <summary>
	/// Used with BeginInvoke so that HandleFlick runs on the UI thread.
	/// </summary>
	private delegate void ScrollStateHandler(FlickPhase state);
}
