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
	public ComboBoxList()
	{
		this.InitializeComponent();
		this.renderer = new GraphicsRenderer();
		this.inkColors = new InkColor();
		this.inkColors.Color1 = Color.FromArgb(177, 216, 233);
		this.inkColors.Color2 = Color.FromArgb(57, 99, 175);
		this.inkColors.Color3 = Color.FromArgb(0, 64, 128);
		this.inkColors.Color4 = Color.FromArgb(57, 99, 175);
		this.inkColors.PropertyChanged += new PropertyChangedEventHandler(this.OnInkColorsPropertyChanged);
		this.rowViewport = new RowViewport(base.Parent as ComboBoxHost);
		this.scrollBar = new VerticalScrollBar();
		this.scrollBar.Minimum = 0;
		this.scrollBar.Visible = false;
		this.scrollBar.SmallChange = 1;
		this.scrollBar.LargeChange = 5;
		this.keyRepeatTimer = new Timer();
		this.keyRepeatTimer.Interval = 100;
		this.keyRepeatTimer.Tick += new EventHandler(this.OnKeyRepeatTick);
		this.InitializeFlickScroller();
	}

	/// <summary>
	/// The first tick fires after 100 ms, then the interval drops to 10 ms for fast repeat. Unlike
	/// OnKeyDown, this loop does not skip disabled rows, and SetSelectedIndex ignores them.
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
	protected void RaiseRowItemClicked(string e, int index)
	{
		if (this.rowItemClickedHandler != null)
		{
			RowItemClickedEventArgs rowItemClickedEventArgs = new RowItemClickedEventArgs(e, index);
			this.rowItemClickedHandler(this, rowItemClickedEventArgs);
		}
	}
	private RowItemClickedEventHandler rowItemClickedHandler;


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
	/// Clamps to the range 0 to ItemCount - 1, which is 0 when the list is empty, and keeps the
	/// scroll bar in step.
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
	/// Changing the count discards all cached cells by creating a new viewport.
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
	/// Nothing happens unless one of the four colors differs. The handler moves to the new object
	/// and the cached cursor is dropped.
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

	public float GetScaledRowHeight()
	{
		return this.rowHeightScale * ComboBoxList.scaleFactor.Height;
	}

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

	public void ResetScroll()
	{
		this.overscrollTop = 0;
		this.topRowOffset = 0;
		this.SetTopIndex(0);
	}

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

	public int GetScrollPosition()
	{
		return this.scrollPosition - this.overscrollTop + this.overscrollBottom;
	}

	/// <summary>
	/// A value below scrollMinimum or above scrollLimit counts as overscroll. Once the finger is up
	/// and the overscroll is under half the height, the flick is stopped and a rebound starts.
	/// Overscroll of a full height or more is not recorded.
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
	/// Walks upward from the top row, adding row heights, until the scroll distance fits inside one
	/// row. If it reaches index 0 first, the remainder becomes top overscroll when that is allowed.
	/// </summary>
	private void ScrollUp(int scrollValue)
	{
		int num = this.GetTopIndex();
		int num2 = 0;
		// This is the visible part of the current top row, measured from its top edge.
		int num3 = this.GetRowHeight(this.GetTopIndex()) - this.topRowOffset;
		while (num < this.GetItemCount())
		{
			int num4 = this.GetRowHeight(num);
			num2 += num4;
			if (num3 + scrollValue < num2)
			{
				this.topRowOffset = num2 - scrollValue - num3;
				this.SetTopIndex(num);
				return;
			}
			num--;
			if (num < 0)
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
	/// Scrolling down first takes up any top overscroll. Only what is left over moves the rows. For
	/// example, with overscrollTop 30 and a scroll of 50, the overscroll goes to 0 and the rows
	/// move by 20.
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
		int num = this.GetTopIndex();
		int num2 = 0;
		while (num <= this.GetLastVisibleIndex())
		{
			int num3 = this.GetRowHeight(num);
			num2 += num3;
			// The scroll ends inside row num once the running height passes topRowOffset +
			// scrollValue. The new offset is how far into that row the target lies. For example,
			// with rows of 40, offset 10 and a scroll of 50, the target lands in the second row at
			// 10 + 50 - 80 + 40 = 20.
			if (this.topRowOffset + scrollValue < num2)
			{
				this.topRowOffset = scrollValue + this.topRowOffset - num2 + num3;
				// The last scrollable top row may only be offset by lastRowOverflow, so the final
				// row stays aligned with the bottom edge and no blank space shows below it.
				if (num == this.GetLastVisibleIndex() && this.topRowOffset > this.lastRowOverflow)
				{
					this.topRowOffset = this.lastRowOverflow;
				}
				this.SetTopIndex(num);
				return;
			}
			num++;
		}
		this.SetTopIndex(this.GetLastVisibleIndex());
		this.topRowOffset = this.lastRowOverflow;
	}

	public void SetOffsetX(int scrollValue)
	{
	}

	public void SetOffsetY(int scrollValue)
	{
		// Flick callbacks can come from another thread, so the call is marshalled to the UI thread
		// before any drawing or state change.
		if (base.InvokeRequired)
		{
			this.offsetCallback = new ComboBoxList.ScrollOffsetHandler(this.SetOffsetY);
			base.BeginInvoke(this.offsetCallback, new object[] { scrollValue });
			return;
		}
		// While the finger is down, or the top overscroll is within a quarter of the height, the
		// offset is applied and drawn at once. Past that, the flick is stopped and the list
		// springs back.
		if (this.mouseIsDown || this.overscrollTop <= base.Height / 4)
		{
			this.flickIdle = false;
			this.ScrollByOffset(scrollValue);
			this.RedrawOnScreen();
			return;
		}
		this.flickScroller.ResetDrag();
		this.HandleFlick(FlickPhase.FlickFinished);
	}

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
	/// Sums row heights from the last item upward until they exceed the control height. The row
	/// that crosses the line is the furthest the list can scroll as a top row, and the excess is
	/// how far it may be offset. For example, with a height of 100 and rows of 30, four rows give
	/// 120, so that row is the top row with an overflow of 20.
	/// </summary>
	internal void ComputeLastVisibleIndex()
	{
		if (this.GetItemCount() == 0)
		{
			return;
		}
		int num = this.GetItemCount() - 1;
		int num2 = 0;
		while (num > -1)
		{
			int num3 = this.GetRowHeight(num);
			num2 += num3;
			if (num2 > base.Height)
			{
				this.lastRowOverflow = num2 - base.Height;
				this.SetLastVisibleIndex(num);
				return;
			}
			num--;
		}
		// When every row fits, the list never scrolls, so index 0 with no overflow is the resting
		// position.
		this.SetLastVisibleIndex(0);
		this.lastRowOverflow = 0;
	}

	protected string GetItemTextAt(int pos, int x, int y)
	{
		bool flag = pos == this.GetSelectedIndex();
		ComboRow comboRow;
		if (flag)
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
	/// The selected row may use a different template, and so a different height, than normal rows.
	/// A row with no template counts as 0 high.
	/// </summary>
	protected int GetRowHeight(int position)
	{
		bool flag = position == this.GetSelectedIndex();
		ComboRow comboRow;
		if (flag)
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
		// If the target row is above the top or only partly shown at the top, it becomes the top
		// row, limited to the last scrollable position. If it runs off the bottom, the list
		// scrolls just enough to show it.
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
		// SelectedIndexChanged is raised only when the index differs from the one seen on the
		// previous call. Otherwise Reselected is raised, which includes a tap on the row that is
		// already selected.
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
	/// Walks upward from the target row until the summed heights pass the control height. That row
	/// becomes the top row, offset by the excess, so the target ends flush with the bottom edge.
	/// </summary>
	private void ScrollToShow(int selectedPosition)
	{
		int num = selectedPosition;
		int num2 = 0;
		while (num >= 0)
		{
			num2 += this.GetRowHeight(num);
			if (num2 > base.Height)
			{
				break;
			}
			num--;
		}
		if (num > this.GetLastVisibleIndex())
		{
			this.SetTopIndex(this.GetLastVisibleIndex());
			this.topRowOffset = this.lastRowOverflow;
			return;
		}
		this.SetTopIndex(num);
		this.topRowOffset = num2 - base.Height;
	}

	/// <summary>
	/// Returns false as soon as any row up to and including the target ends below the control's
	/// bottom edge.
	/// </summary>
	private bool IsFullyVisible(int selectedPosition)
	{
		int num = this.GetTopIndex();
		int num2 = -this.topRowOffset;
		while (num <= selectedPosition)
		{
			num2 += this.GetRowHeight(num);
			num++;
			if (num2 > base.Height)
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
	/// While a key repeat is running, further KeyDown events are swallowed, so the timer alone
	/// drives the movement until KeyUp.
	/// </summary>
	protected override void OnKeyDown(KeyEventArgs e)
	{
		if (this.keyRepeating)
		{
			e.Handled = true;
			return;
		}
		int num;
		switch (e.KeyCode)
		{
		case Keys.Down:
			num = this.GetSelectedIndex() + 1;
			if (num < this.GetItemCount())
			{
				// Disabled rows are skipped. If none is enabled below, SelectIndex gets ItemCount,
				// one past the end, and only refreshes and raises the events.
				do
				{
					LayoutCell cell = this.GetRowEntry(num);
					if (cell.IsEnabled)
					{
						break;
					}
					num++;
				}
				while (num < this.GetItemCount());
				if (num < this.GetItemCount())
				{
					this.SetSelectedIndex(num);
					this.SelectIndex(this.GetSelectedIndex(), true, SelectionType.ByKeyboard);
					this.keyRepeating = true;
					this.scrollDirection = ComboBoxList.ScrollDirection.Down;
					this.keyRepeatTimer.Interval = 100;
					this.keyRepeatTimer.Enabled = true;
				}
				else
				{
					this.SelectIndex(this.GetItemCount(), true, SelectionType.ByKeyboard);
				}
			}
			break;
		case Keys.Up:
			num = this.GetSelectedIndex() - 1;
			if (num >= 0)
			{
				do
				{
					LayoutCell cell2 = this.GetRowEntry(num);
					if (cell2.IsEnabled)
					{
						break;
					}
					num--;
				}
				while (num >= 0);
				if (num >= 0)
				{
					this.SetSelectedIndex(num);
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

	protected override void OnPaint(PaintEventArgs e)
	{
		this.UpdateScrollBarIfNeeded();
		bool flag = this.offscreenBitmap == null;
		if (flag)
		{
			this.offscreenBitmap = new Bitmap(base.ClientSize.Width, base.ClientSize.Height);
			this.offscreenGraphics = Graphics.FromImage(this.offscreenBitmap);
		}
		this.Render(this.offscreenGraphics);
		// Drawing goes to an off-screen bitmap first, then is copied in one step to avoid flicker.
		// OnPaintBackground is empty for the same reason.
		e.Graphics.DrawImage(this.GetOffscreenBitmap(), 0, 0);
	}

	internal void RedrawOnScreen()
	{
		using (Graphics graphics = base.CreateGraphics())
		{
			this.DrawToGraphics(graphics);
		}
	}

	internal void DrawToGraphics(Graphics g)
	{
		this.UpdateScrollBarIfNeeded();
		this.Render(this.offscreenGraphics);
		g.DrawImage(this.GetOffscreenBitmap(), 0, 0);
	}

	private void UpdateScrollBarIfNeeded()
	{
		bool flag = this.lastItemCount != this.GetItemCount();
		if (flag)
		{
			this.LayoutScrollBar();
			this.lastItemCount = this.GetItemCount();
		}
	}

	private void Render(Graphics g)
	{
		this.DrawBackground(g);
		int num = 0;
		// Off the device, an empty list shows the template rows as a design-time preview. On
		// Windows CE an empty list shows the empty message instead.
		bool flag = this.GetItemCount() == 0 && Environment.OSVersion.Platform != PlatformID.WinCE;
		if (flag)
		{
			this.RenderDesignRows(g);
			this.GetScrollBar().Draw(g);
		}
		else
		{
			bool flag2 = this.GetItemCount() == 0 && Environment.OSVersion.Platform == PlatformID.WinCE;
			if (flag2)
			{
				this.DrawEmptyMessage(g, num);
			}
			else
			{
				this.RenderRows(g);
				this.GetScrollBar().Draw(g);
			}
		}
	}

	private void RenderDesignRows(Graphics g)
	{
		int num = 0;
		for (int i = 0; i < this.rows.Count; i++)
		{
			ComboRow comboRow = this.rows.GetRow(i);
			bool flag = comboRow.GetIsHighlighted();
			if (flag)
			{
				this.DrawDivider(g, num, comboRow.GetHeight());
				this.DrawCursor(g, num, comboRow.GetHeight());
			}
			else
			{
				this.DrawDivider(g, num, comboRow.GetHeight());
			}
			ComboBoxItemCollection items = comboRow.GetLayout();
			for (int j = 0; j < items.Count; j++)
			{
				RowItemBase rowItemBase = items.GetItem(j);
				this.DrawRowItem(g, i, rowItemBase, num);
			}
			num += comboRow.GetHeight();
		}
	}

	/// <summary>
	/// Paints rows from the top index downward, starting at minus the top row's hidden part plus
	/// any top overscroll, and stops at the first row without a loaded cell or once the next row
	/// would start at or below the bottom edge. LargeChange is then set to the number of rows
	/// drawn.
	/// </summary>
	private void RenderRows(Graphics g)
	{
		int num = this.GetTopIndex();
		int num2 = -this.topRowOffset + this.overscrollTop;
		while (num < this.GetItemCount())
		{
			LayoutCell cell = this.GetRowEntry(num);
			bool flag = cell == null || cell.IsExpanded;
			if (flag)
			{
				break;
			}
			bool flag2 = num == this.GetSelectedIndex();
			ComboRow comboRow;
			if (flag2)
			{
				// The selected row uses the selected template (cell.Height) only when its cell is
				// enabled. Otherwise it is drawn with the normal template (cell.Width) and gets no
				// cursor.
				bool flag3 = this.rowViewport.GetCell(num).IsEnabled;
				if (flag3)
				{
					comboRow = this.rows.GetRow(cell.Height);
					this.DrawDivider(g, num2, comboRow.GetHeight());
					this.DrawCursor(g, num2, comboRow.GetHeight());
				}
				else
				{
					comboRow = this.rows.GetRow(cell.Width);
					this.DrawDivider(g, num2, comboRow.GetHeight());
				}
			}
			else
			{
				comboRow = this.rows.GetRow(cell.Width);
				this.DrawDivider(g, num2, comboRow.GetHeight());
			}
			ComboBoxItemCollection items = comboRow.GetLayout();
			for (int i = 0; i < items.Count; i++)
			{
				RowItemBase rowItemBase = items.GetItem(i);
				bool flag4 = rowItemBase == null;
				if (flag4)
				{
					Debugger.Break();
				}
				else
				{
					string key = rowItemBase.GetText();
					RowItemBase2 rowItemBase2;
					// Item styles are cached per cell, keyed by the item's text, so the host's
					// RequestRowItem runs once per row and text. Two items in one row with equal
					// text share a single style.
					bool flag5 = cell.Items.ContainsKey(key);
					if (flag5)
					{
						rowItemBase2 = cell.Items[key];
					}
					else
					{
						this.LoadRowItemStyle(out rowItemBase2, num, items.GetItem(i), flag2);
						cell.Items.Add(key, rowItemBase2);
					}
					RowItemBase pv = items.GetItem(i);
					this.DrawRowItemStyled(g, rowItemBase2, num, pv, num2);
				}
			}
			num2 += comboRow.GetHeight();
			num++;
			if (num2 >= base.Height)
			{
				break;
			}
		}
		this.GetScrollBar().LargeChange = num - this.GetTopIndex();
	}

	public int GetSelectedIndex()
	{
		return this.selectedIndex;
	}

	/// <summary>
	/// A disabled row is never selected. The call is ignored. A null cell, meaning out of range or
	/// not loadable, is accepted. The cached last visible index is reset because the selected row's
	/// height may differ.
	/// </summary>
	public void SetSelectedIndex(int value)
	{
		LayoutCell cell = this.GetRowEntry(value);
		bool flag = cell == null || cell.IsEnabled;
		if (flag)
		{
			this.selectedIndex = value;
			this.lastVisibleIndex = -1;
		}
	}

	private void DrawRowItem(Graphics g, int position, RowItemBase rowItem, int offset)
	{
		bool flag = rowItem is TextRowItem2;
		if (flag)
		{
			TextRowItem2 rowItemText = rowItem as TextRowItem2;
			bool flag2 = rowItemText == null;
			if (flag2)
			{
				Debugger.Break();
				return;
			}
			rowItemText.DrawText(g, offset);
		}
		else
		{
			bool flag3 = rowItem is ImageRowItem;
			if (flag3)
			{
				ImageRowItem rowItemImage = rowItem as ImageRowItem;
				bool flag4 = rowItemImage == null;
				if (flag4)
				{
					Debugger.Break();
					return;
				}
				rowItemImage.DrawImage(g, offset);
			}
			else
			{
				bool flag5 = rowItem is RectangleRowItem;
				if (flag5)
				{
					RectangleRowItem rowItemRectangle = rowItem as RectangleRowItem;
					bool flag6 = rowItemRectangle == null;
					if (flag6)
					{
						Debugger.Break();
						return;
					}
					rowItemRectangle.PaintAt(g, offset);
				}
			}
		}
	}

	private void DrawRowItemStyled(Graphics g, RowItemBase2 rowItemBase, int position, RowItemBase rowItem, int offset)
	{
		bool flag = rowItemBase.ItemType == RowItemType.RowItemText;
		if (flag)
		{
			TextRowItem2 rowItemText = rowItem as TextRowItem2;
			TextRowItem rowItemText2 = rowItemBase as TextRowItem;
			bool flag2 = rowItemText == null || rowItemText2 == null;
			if (flag2)
			{
				Debugger.Break();
				return;
			}
			rowItemText.DrawTextFromSource(g, rowItemText2, offset);
		}
		else
		{
			bool flag3 = rowItemBase.ItemType == RowItemType.RowItemImage;
			if (flag3)
			{
				ImageRowItem rowItemImage = rowItem as ImageRowItem;
				ImageItemStyle rowItemImage2 = rowItemBase as ImageItemStyle;
				bool flag4 = rowItemImage == null || rowItemImage2 == null;
				if (flag4)
				{
					Debugger.Break();
					return;
				}
				rowItemImage.DrawItem(g, rowItemImage2, offset);
			}
			else
			{
				bool flag5 = rowItemBase.ItemType == RowItemType.RowItemRectangle;
				if (flag5)
				{
					RectangleRowItem rowItemRectangle = rowItem as RectangleRowItem;
					RectangleItemStyle rowItemRectangle2 = rowItemBase as RectangleItemStyle;
					bool flag6 = rowItemRectangle == null || rowItemRectangle2 == null;
					if (flag6)
					{
						Debugger.Break();
						return;
					}
					rowItemRectangle.PaintAt(g, rowItemRectangle2, offset);
				}
			}
		}
	}

	private void DrawCursor(Graphics g, int y, int height)
	{
		bool flag = this.useGradientCursor;
		if (flag)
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
	/// The cursor bitmap is built once per size and colors, then blitted with magenta as
	/// transparent. It is released whenever the ink colors, row height scale or size change.
	/// </summary>
	private void DrawGradientCursor(Graphics g, Rectangle r, InkColor color, Color backcolor)
	{
		bool flag = this.cursorBitmap == null;
		if (flag)
		{
			this.cursorBitmap = new Bitmap(r.Width, r.Height);
			this.cursorAttributes = new ImageAttributes();
			this.cursorAttributes.SetColorKey(this.transparentKey, this.transparentKey);
			using (Graphics graphics = Graphics.FromImage(this.cursorBitmap))
			{
				Rectangle r2 = new Rectangle(0, 0, r.Width - 1, r.Height - 1);
				graphics.Clear(this.transparentKey);
				this.renderer.SetRenderMode(DrawMode.TopToBottom);
				this.renderer.DrawInkRectangle(graphics, r2, this.GetScaledRowHeight(), color, backcolor);
			}
		}
		g.DrawImage(this.cursorBitmap, r, 0, 0, this.cursorBitmap.Width, this.cursorBitmap.Height, GraphicsUnit.Pixel, this.cursorAttributes);
	}

	private void DrawDivider(Graphics g, int y, int height)
	{
		bool flag = this.showDividers;
		if (flag)
		{
			g.DrawLine(BrushFactory.GetPen(this.dividerColor), 0, y + height, base.ClientSize.Width - (this.GetScrollBar().Visible ? this.GetScrollBar().Size.Width : 0), y + height);
		}
	}

	private void DrawEmptyMessage(Graphics g, int y)
	{
		SizeF sizeF = g.MeasureString(this.emptyMessage, this.emptyMessageFont);
		g.DrawString(this.emptyMessage, this.emptyMessageFont, BrushFactory.GetSolidBrush(this.ForeColor), ((float)base.Width - sizeF.Width) / 2f, (float)y);
	}

	/// <summary>
	/// Order of precedence: the explicit background image, then the gradient, then the host's
	/// default image, then the parent's back color. Scaled images are cached until resize.
	/// </summary>
	private void DrawBackground(Graphics g)
	{
		bool flag = this.backgroundImage != null;
		if (flag)
		{
			bool flag2 = this.scaledBackground == null;
			if (flag2)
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
			bool flag3 = this.useGradientBackground;
			if (flag3)
			{
				this.DrawGradientBackground(g);
			}
			else
			{
				bool flag4 = ComboBoxHost.DefaultImage != null;
				if (flag4)
				{
					bool flag5 = this.scaledBackground == null;
					if (flag5)
					{
						this.scaledBackground = new Bitmap(base.Width, base.Height);
						using (Graphics graphics2 = Graphics.FromImage(this.scaledBackground))
						{
							Rectangle destRect = new Rectangle(0, 0, ComboBoxHost.DefaultImage.Width, ComboBoxHost.DefaultImage.Height);
							Rectangle rectangle = new Rectangle(0, 0, base.Width, base.Height);
							graphics2.DrawImage(ComboBoxHost.DefaultImage, rectangle, destRect, GraphicsUnit.Pixel);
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
		bool flag = !this.useGradientBackground;
		if (!flag)
		{
			GradientFill.Fill(g, base.ClientRectangle, this.gradientFrom, this.gradientTo, this.backgroundFillDirection);
		}
	}

	protected override void OnPaintBackground(PaintEventArgs e)
	{
	}

	protected override void OnMouseDown(MouseEventArgs e)
	{
		bool flag = e.Button != MouseButtons.Left;
		if (flag)
		{
			base.OnMouseDown(e);
		}
		else
		{
			this.mouseIsDown = true;
			// A tap is tracked only when no flick is in motion. A point of (-1, -1) marks the tap
			// as cancelled.
			this.tapStart = (this.flickIdle ? new Point(e.X, e.Y) : new Point(-1, -1));
			int num;
			int num2 = this.GetRowAt(e.X, e.Y, out num);
			// A tap is cancelled once the pointer moves more than a third of the touched row's
			// height.
			this.tapTolerance = this.GetRowHeight(num2) / 3;
			bool flag2 = this.ContextMenu != null && MouseMenuHelper.IsContextMenuGesture(e, base.Handle);
			if (flag2)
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
		bool flag = e.Button != MouseButtons.Left;
		if (!flag)
		{
			bool flag2 = this.tapStart.Y != -1 && (Math.Abs(this.tapStart.Y - e.Y) > this.tapTolerance || Math.Abs(this.tapStart.X - e.X) > this.tapTolerance);
			if (flag2)
			{
				this.tapStart = new Point(-1, -1);
			}
			this.flickScroller.UpdateDrag(e.X, e.Y);
		}
	}

	protected override void OnMouseUp(MouseEventArgs e)
	{
		bool flag = e.Button != MouseButtons.Left;
		if (flag)
		{
			base.OnMouseUp(e);
		}
		else
		{
			this.mouseIsDown = false;
			bool flag2 = this.tapStart.Y != -1 && Math.Abs(this.tapStart.Y - e.Y) < this.tapTolerance && Math.Abs(this.tapStart.X - e.X) < this.tapTolerance;
			if (flag2)
			{
				int num;
				int num2 = this.GetRowAtMouse(e, out num);
				bool flag3 = num >= 0 && this.rowItemClickedHandler != null;
				if (flag3)
				{
					// Item bounds are relative to the row, so y is given as an offset from the
					// row's top.
					string text = this.GetItemTextAt(num2, e.X, e.Y - num);
					this.RaiseRowItemClicked(text, num2);
				}
				bool flag4 = num2 >= 0 && num2 < this.GetItemCount();
				if (flag4)
				{
					this.SetSelectedIndex(num2);
					this.SelectIndex(this.GetSelectedIndex(), true, SelectionType.ByMouse);
				}
			}
			// With no overscroll the scroller may continue a flick. Otherwise it is stopped and
			// the list springs back.
			bool flag5 = this.overscrollTop == 0 && this.overscrollBottom == 0;
			if (flag5)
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
	/// Walks down from the top row until a row's bottom reaches y. startY returns that row's top
	/// edge, which is -1 when the walk stops before any row. The method returns -1 when it runs
	/// past the item range.
	/// </summary>
	private int GetRowAt(int x, int y, out int startY)
	{
		int num = this.GetTopIndex();
		int num2 = -this.topRowOffset;
		startY = -1;
		do
		{
			bool flag = num < 0 || num >= this.GetItemCount();
			if (flag)
			{
				return -1;
			}
			LayoutCell cell = this.GetRowEntry(num);
			bool flag2 = cell == null || cell.IsExpanded;
			if (flag2)
			{
				Debugger.Break();
				break;
			}
			bool flag3 = num == this.GetSelectedIndex();
			ComboRow comboRow;
			if (flag3)
			{
				comboRow = this.rows.GetRow(cell.Height);
			}
			else
			{
				comboRow = this.rows.GetRow(cell.Width);
			}
			startY = num2;
			num2 += comboRow.GetHeight();
			num++;
		}
		while (num2 < y);
		return num - 1;
	}

	/// <summary>
	/// Halves the overscroll on each frame, drawing each step, until it falls to 10 scaled pixels
	/// or less, then snaps it to 0. For example, 80 goes to 40, 20 and then 10 before snapping to
	/// 0. This loop blocks the UI thread.
	/// </summary>
	private void ReboundBottom()
	{
		int num = 2;
		do
		{
			this.RedrawOnScreen();
			this.overscrollBottom -= this.overscrollBottom / num;
		}
		while ((float)this.overscrollBottom > 10f * ComboBoxList.scaleFactor.Height);
		this.overscrollBottom = 0;
		this.RedrawOnScreen();
	}

	private void ReboundTop()
	{
		int num = 2;
		do
		{
			this.RedrawOnScreen();
			this.overscrollTop -= this.overscrollTop / num;
		}
		while ((float)this.overscrollTop > 10f * ComboBoxList.scaleFactor.Height);
		this.overscrollTop = 0;
		this.RedrawOnScreen();
	}

	private void ReleaseResources()
	{
		this.flickScroller.ResetDrag();
		this.flickScroller.SetTarget(null);
		bool flag = this.renderer != null;
		if (flag)
		{
			this.renderer.ReleaseNativeHandle();
		}
		bool flag2 = this.emptyMessageFont != null;
		if (flag2)
		{
			this.emptyMessageFont.Dispose();
			this.emptyMessageFont = null;
		}
		bool flag3 = this.backgroundImage != null;
		if (flag3)
		{
			this.backgroundImage.Dispose();
			this.backgroundImage = null;
		}
		bool flag4 = this.scaledBackground != null;
		if (flag4)
		{
			this.scaledBackground.Dispose();
			this.scaledBackground = null;
		}
		bool flag5 = this.cursorBitmap != null;
		if (flag5)
		{
			this.cursorBitmap.Dispose();
			this.cursorBitmap = null;
		}
		bool flag6 = this.offscreenGraphics != null;
		if (flag6)
		{
			this.offscreenGraphics.Dispose();
			this.offscreenGraphics = null;
		}
		bool flag7 = this.offscreenBitmap != null;
		if (flag7)
		{
			this.offscreenBitmap.Dispose();
			this.offscreenBitmap = null;
		}
	}

	/// <summary>
	/// Off-screen buffers and cached bitmaps depend on size, so they are rebuilt here along with
	/// the scroll bar layout.
	/// </summary>
	protected override void OnResize(EventArgs e)
	{
		this.lastVisibleIndex = -1;
		bool flag = this.scaledBackground != null;
		if (flag)
		{
			this.scaledBackground.Dispose();
			this.scaledBackground = null;
		}
		bool flag2 = this.cursorBitmap != null;
		if (flag2)
		{
			this.cursorBitmap.Dispose();
			this.cursorBitmap = null;
		}
		bool flag3 = this.offscreenGraphics != null;
		if (flag3)
		{
			this.offscreenGraphics.Dispose();
			this.offscreenGraphics = null;
		}
		bool flag4 = this.offscreenBitmap != null;
		if (flag4)
		{
			this.offscreenBitmap.Dispose();
			this.offscreenBitmap = null;
		}
		this.offscreenBitmap = new Bitmap(base.Width, base.Height);
		this.offscreenGraphics = Graphics.FromImage(this.offscreenBitmap);
		this.LayoutScrollBar();
	}

	public void LayoutScrollBar()
	{
		bool flag = this.scrollBar != null;
		if (flag)
		{
			this.scrollBar.Size = new Size(this.GetScaledScrollBarWidth(), base.Height);
			this.scrollBar.Location = new Point(base.Width - this.scrollBar.Size.Width, 0);
			bool flag2 = this.IsScrollBarNeeded();
			if (flag2)
			{
				this.scrollBar.Visible = true;
			}
			else
			{
				this.scrollBar.Visible = false;
			}
			int num;
			bool flag3 = this.scrollBar != null && this.scrollBar.Visible;
			if (flag3)
			{
				num = base.Width - this.GetScaledScrollBarWidth();
			}
			else
			{
				num = base.Width;
			}
			bool flag4 = this.rows != null;
			if (flag4)
			{
				int i = 0;
				while (i < this.rows.Count)
				{
					this.rows.GetRow(i).SetItemWidth(num);
					i++;
				}
			}
			this.scrollBar.Maximum = this.GetItemCount();
		}
	}

	/// <summary>
	/// The scroll bar is shown only when the summed row heights exceed the control height.
	/// </summary>
	private bool IsScrollBarNeeded()
	{
		bool flag = LayoutCell.DefaultWidth == -1 && LayoutCell.DefaultHeight == -1 && this.rows.Count == 0;
		bool result;
		if (flag)
		{
			result = false;
		}
		else
		{
			int num = 0;
			int num2 = 0;
			for (;;)
			{
				num2 += this.GetRowHeight(num);
				num++;
				if (num2 > base.Height)
				{
					break;
				}
				if (num >= this.GetItemCount())
				{
					return false;
				}
			}
			result = true;
		}
		return result;
	}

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
			// Uses the sum of the channels, 0 to 765. Above 256 the color counts as light and gets
			// black text.
			int num = (int)(c.R + c.G + c.B);
			bool flag = num > 256;
			if (flag)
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
	/// Normal rows use the cell's Width as their template key, and selected rows use its Height.
	/// Unloaded cells fall back to the LayoutCell defaults, and out-of-range positions return -1.
	/// </summary>
	protected int GetNormalRowKey(int position)
	{
		bool flag = position < 0 || position >= this.GetItemCount();
		int result;
		if (flag)
		{
			result = -1;
		}
		else
		{
			bool flag2 = position >= this.GetRowViewport().Count || this.GetRowViewport().GetCell(position).IsExpanded;
			if (flag2)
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

	protected int GetSelectedRowKey(int position)
	{
		bool flag = position < 0 || position >= this.GetItemCount();
		int result;
		if (flag)
		{
			result = -1;
		}
		else
		{
			bool flag2 = position >= this.GetRowViewport().Count || this.GetRowViewport().GetCell(position).IsExpanded;
			if (flag2)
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
	/// Loads a row's cell from the host on first use and stores it in the viewport. Out-of-range
	/// positions return null.
	/// </summary>
	protected LayoutCell GetRowEntry(int position)
	{
		bool flag = position < 0 || position >= this.GetItemCount();
		LayoutCell result;
		if (flag)
		{
			result = null;
		}
		else
		{
			bool flag2 = position >= this.GetRowViewport().Count || this.GetRowViewport().GetCell(position).IsExpanded;
			if (flag2)
			{
				LayoutCell cell = this.LoadRowEntry(position);
				bool flag3 = cell != null;
				if (flag3)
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

	protected LayoutCell LoadRowEntry(int position)
	{
		bool flag = this.Parent == null;
		LayoutCell result;
		if (flag)
		{
			result = null;
		}
		else
		{
			ComboBoxHost host = this.Parent as ComboBoxHost;
			bool flag2 = host == null;
			if (flag2)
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

	protected void LoadRowItemStyle(out RowItemBase2 rowItem, int position, RowItemBase curRowItemBase, bool selected)
	{
		bool flag = this.Parent == null;
		if (flag)
		{
			rowItem = null;
		}
		else
		{
			ComboBoxHost host = this.Parent as ComboBoxHost;
			bool flag2 = host == null;
			if (flag2)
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
	/// Resources are released on both the dispose and finalizer paths.
	/// </summary>
	protected override void Dispose(bool disposing)
	{
		this.isDisposed = true;
		this.ReleaseResources();
		bool flag = disposing && this.components != null;
		if (flag)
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

	private float rowHeightScale = 6f;

	private string emptyMessage = ComboBoxList.defaultEmptyMessage;

	private int scrollBarWidth = 5;

	private bool allowOverscroll = true;

	private bool showDividers;

	private Bitmap backgroundImage;

	private Bitmap scaledBackground;

	private int lastItemCount = 0;

	internal ComboRowCollection rows;

	private int selectedIndex;

	protected Bitmap offscreenBitmap;

	protected Graphics offscreenGraphics;

	private IVScrollBar scrollBar;

	protected int overscrollTop = 0;

	protected int overscrollBottom = 0;

	private int topIndex = 0;

	protected int topRowOffset = 0;

	private RowViewport rowViewport;

	private int itemCount = 0;

	private Timer keyRepeatTimer;

	private bool keyRepeating = false;

	private ComboBoxList.ScrollDirection scrollDirection = ComboBoxList.ScrollDirection.None;

	private ContextMenu contextMenu;

	private FlickScroller flickScroller;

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

	private int scrollLimit = 1600;

	private int lastVisibleIndex = -1;

	private int lastRowOverflow;

	private ComboBoxList.ScrollOffsetHandler offsetCallback;

	private int previousSelectedIndex = -1;

	private ComboBoxList.ScrollStateHandler stateCallback;

	private Bitmap cursorBitmap;

	private Color transparentKey = Color.Magenta;

	private ImageAttributes cursorAttributes;

	private bool mouseIsDown = false;

	private int tapTolerance = (int)(30f * ComboBoxList.scaleFactor.Height);

	private Point tapStart;

	private IContainer components;

	internal static SizeF scaleFactor = new SizeF(1f, 1f);

	private static string defaultEmptyMessage = StringTable.GetString(1078647119);

	private enum ScrollDirection
	{
		None = -1,
		Up,
		Down,
		Left,
		Right
	}

	private delegate void ScrollOffsetHandler(int scrollValue);

	private delegate void ScrollStateHandler(FlickPhase state);
}
