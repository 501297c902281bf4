/*
 * Hosts a ComboBoxList child one pixel inside its own bounds and lets callers configure it through
 * paired get/set methods that pass straight through to the list. The host owns the row-style
 * collection and hands it to the list. It re-raises the list's events through its own handler
 * lists. The constructor order matters: InitializeComponent sets DPI scaling before the scale
 * factor is read, and rowStyles must exist and hold its defaults before CreateList hands it to the
 * list. CreateRowBlock builds viewport cells on demand and asks rowItemRequested subscribers, or
 * else ExternalHandler, for each item.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

internal sealed class ComboBoxHost : UserControl
{
    private IContainer components;

    /// <summary>
    /// Backing delegate for selection changes. The Add/Remove methods are Synchronized, so they
    /// lock on this instance while combining delegates; raising the event takes no lock.
    /// </summary>
    private EvreRex.ComboBox.SelectedIndexChangedEventHandler selectionChanged;

    private ImageChangedEventHandler rowItemRequested;

    private EventHandler scrolled;

    private EventHandler refreshed;

    private EvreRex.ComboBox.RowItemClickedEventHandler rowClicked;

    private ComboRowCollection rowStyles;

    private ComboBoxList list;

    private Font textFont;

    /// <summary>
    /// RequestRowItem consults this renderer only when no rowItemRequested handler is attached.
    /// </summary>
    public IFrameRenderer ExternalHandler;

    public static Bitmap DefaultImage;

    public ComboBoxHost()
    {
        InitializeComponent();
        // scaleFactor is static on ComboBoxList, so every new host overwrites it. At 120 DPI it
        // becomes 1.25 by 1.25.
        ComboBoxList.scaleFactor = GetScaleFactor();
        rowStyles = new ComboRowCollection(this);
        // Any change to a row style invalidates the list, except on WinCE (see OnRowStyleChanged).
        rowStyles.AddChangedHandler(new ItemChangedEventHandler(OnRowStyleChanged));
        CreateDefaultRowStyles();
        CreateList();
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing)
        {
            // Unhooks from the list before the base class disposes child controls.
            DetachHandlers();
        }
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        components = new Container();
        base.AutoScaleMode = AutoScaleMode.Dpi;
    }

    [MethodImpl(MethodImplOptions.Synchronized)]
    public void AddSelectionChanged(EvreRex.ComboBox.SelectedIndexChangedEventHandler handler)
    {
        selectionChanged += handler;
    }

    [MethodImpl(MethodImplOptions.Synchronized)]
    public void RemoveSelectionChanged(EvreRex.ComboBox.SelectedIndexChangedEventHandler handler)
    {
        selectionChanged -= handler;
    }

    private void RaiseSelectionChanged(EvreRex.ComboBox.SelectionType selection)
    {
        // With no subscribers, no event args object is allocated.
        if (selectionChanged != null)
        {
            EvreRex.ComboBox.SelectedIndexChangedEventArgs args = new EvreRex.ComboBox.SelectedIndexChangedEventArgs(selection);
            selectionChanged(this, args);
        }
    }

    [MethodImpl(MethodImplOptions.Synchronized)]
    public void AddRowItemRequested(ImageChangedEventHandler handler)
    {
        rowItemRequested += handler;
    }

    [MethodImpl(MethodImplOptions.Synchronized)]
    public void RemoveRowItemRequested(ImageChangedEventHandler handler)
    {
        rowItemRequested -= handler;
    }

    private void RaiseRowItemRequested(RowEventArgs args)
    {
        if (rowItemRequested != null)
        {
            rowItemRequested(this, args);
        }
    }

    [MethodImpl(MethodImplOptions.Synchronized)]
    public void AddScrolled(EventHandler handler)
    {
        scrolled += handler;
    }

    [MethodImpl(MethodImplOptions.Synchronized)]
    public void RemoveScrolled(EventHandler handler)
    {
        scrolled -= handler;
    }

    protected void OnScrolled()
    {
        if (scrolled != null)
        {
            scrolled(this, EventArgs.Empty);
        }
    }

    [MethodImpl(MethodImplOptions.Synchronized)]
    public void AddRefreshed(EventHandler handler)
    {
        refreshed += handler;
    }

    [MethodImpl(MethodImplOptions.Synchronized)]
    public void RemoveRefreshed(EventHandler handler)
    {
        refreshed -= handler;
    }

    protected void OnRefreshed()
    {
        if (refreshed != null)
        {
            refreshed(this, EventArgs.Empty);
        }
    }

    [MethodImpl(MethodImplOptions.Synchronized)]
    public void AddRowClicked(EvreRex.ComboBox.RowItemClickedEventHandler handler)
    {
        rowClicked += handler;
    }

    [MethodImpl(MethodImplOptions.Synchronized)]
    public void RemoveRowClicked(EvreRex.ComboBox.RowItemClickedEventHandler handler)
    {
        rowClicked -= handler;
    }

    protected void OnRowClicked(EvreRex.ComboBox.RowItemClickedEventArgs args)
    {
        if (rowClicked != null)
        {
            rowClicked(this, args);
        }
    }

    /// <summary>
    /// This and the following get/set pairs keep no copy in the host. They read or write the
    /// ComboBoxList created in the constructor.
    /// </summary>
    public int BorderWidth()
    {
        return list.GetGestureAnchor();
    }

    public void BorderWidth(int value)
    {
        list.SetGestureAnchor(value);
    }

    public int ShadowWidth()
    {
        return list.GetGestureDecay();
    }

    public void ShadowWidth(int value)
    {
        list.SetGestureDecay(value);
    }

    public bool UseGradientBackground()
    {
        return list.GetUseGradientBackground();
    }

    public void UseGradientBackground(bool value)
    {
        list.SetUseGradientBackground(value);
    }

    /// <summary>
    /// Designer convention: the property is written out only when this returns true, here when
    /// gradient background is off.
    /// </summary>
    protected bool ShouldSerializeUseGradientBackground()
    {
        return !list.GetUseGradientBackground();
    }

    public EvreRex.ComboBox.GradientFill.FillDirection BackgroundFillDirection()
    {
        return list.GetBackgroundFillDirection();
    }

    public void BackgroundFillDirection(EvreRex.ComboBox.GradientFill.FillDirection value)
    {
        list.SetBackgroundFillDirection(value);
    }

    protected bool ShouldSerializeBackgroundFillDirection()
    {
        // LeftToRight is treated as the default direction and is not serialized.
        return BackgroundFillDirection() != EvreRex.ComboBox.GradientFill.FillDirection.LeftToRight;
    }

    public Color GradientStartColor()
    {
        return list.GetGradientFrom();
    }

    public void GradientStartColor(Color value)
    {
        list.SetGradientFrom(value);
    }

    public Color GradientEndColor()
    {
        return list.GetGradientTo();
    }

    public void GradientEndColor(Color value)
    {
        list.SetGradientTo(value);
    }

    public EvreRex.ComboBox.InkColor CursorGradientBackground()
    {
        return list.GetInkColors();
    }

    public void CursorGradientBackground(EvreRex.ComboBox.InkColor value)
    {
        list.SetInkColors(value);
        // Ink colors are only picked up on the next paint, hence the explicit Invalidate.
        list.Invalidate();
    }

    protected bool ShouldSerializeCursorGradientBackground()
    {
        return list.GetInkColors() != null;
    }

    public bool UseGradientCursor()
    {
        return list.GetUseGradientCursor();
    }

    public void UseGradientCursor(bool value)
    {
        list.SetUseGradientCursor(value);
        list.Invalidate();
    }

    protected bool ShouldSerializeUseGradientCursor()
    {
        return !list.GetUseGradientCursor();
    }

    public int CursorRadius()
    {
        // The scaled row height is truncated to int. For example, 6.8 reads back as 6, which
        // ShouldSerializeCursorRadius treats as the default.
        return (int)list.GetScaledRowHeight();
    }

    public void CursorRadius(int value)
    {
        list.SetRowHeightScale(value);
        list.Invalidate();
    }

    protected bool ShouldSerializeCursorRadius()
    {
        return CursorRadius() != 6;
    }

    public string NoDataText()
    {
        return list.GetEmptyMessage();
    }

    public void NoDataText(string value)
    {
        list.SetEmptyMessage(value);
    }

    internal Font GetTextFont()
    {
        return textFont;
    }

    /// <summary>
    /// A null font falls back to an 8 point regular font. The default row styles 0 and 1 are
    /// updated so that they pick up the new font.
    /// </summary>
    internal void SetTextFont(Font font)
    {
        if (font == null)
        {
            textFont = new Font(StringTable.GetString(1078647451), 8f, FontStyle.Regular);
        }
        else
        {
            textFont = font;
        }
        // The existing default styles are updated in place, so the collection does not grow.
        for (int i = 0; i < 2 && i < rowStyles.Count; i++)
        {
            // Only the first layout item of each default style is updated, and only if it is a
            // TextRowItem2. Other items keep their font.
            if (rowStyles.GetRow(i).GetLayout().Count > 0)
            {
                TextRowItem2 text = rowStyles.GetRow(i).GetLayout().GetItem(0) as TextRowItem2;
                if (text != null)
                {
                    text.SetFont(textFont);
                }
            }
        }
        // Guarded because the list field is not yet assigned until CreateList runs.
        if (list != null)
        {
            list.Invalidate();
        }
    }

    protected bool ShouldSerializeNoDataText()
    {
        // Serialized only when the text differs from the default message taken from StringTable.
        return !NoDataText().Equals(StringTable.GetString(1078647119));
    }

    public EvreRex.ComboBox.IVScrollBar VerticalScrollBar()
    {
        return list.GetScrollBar();
    }

    public void VerticalScrollBar(EvreRex.ComboBox.IVScrollBar value)
    {
        list.SetScrollBar(value);
    }

    protected bool ShouldSerializeVScrollBar()
    {
        return false;
    }

    public bool SeparatorEnabled()
    {
        return list.GetShowDividers();
    }

    public void SeparatorEnabled(bool value)
    {
        list.SetShowDividers(value);
        list.Invalidate();
    }

    protected bool ShouldSerializeSeparatorEnabled()
    {
        return !SeparatorEnabled();
    }

    public Color SeparatorColor()
    {
        return list.GetDividerColor();
    }

    public void SeparatorColor(Color value)
    {
        list.SetDividerColor(value);
    }

    public Bitmap BackgroundBitmap()
    {
        return list.GetBackgroundImage();
    }

    public void BackgroundBitmap(Bitmap value)
    {
        list.SetBackgroundImage(value);
        list.Invalidate();
    }

    public RowViewport Rows()
    {
        return list.GetRowViewport();
    }

    public int AllRowsCount()
    {
        return list.GetItemCount();
    }

    public void AllRowsCount(int value)
    {
        list.SetItemCount(value);
    }

    protected bool ShouldSerializeAllRowsCount()
    {
        // A row count of zero or less is not serialized.
        return list.GetItemCount() > 0;
    }

    public bool OverScrollingEnabled()
    {
        return list.GetAllowOverscroll();
    }

    public void OverScrollingEnabled(bool value)
    {
        list.SetAllowOverscroll(value);
    }

    protected bool ShouldSerializeOverScrollingEnabled()
    {
        return !OverScrollingEnabled();
    }

    public ComboRowCollection RowStyles()
    {
        return rowStyles;
    }

    protected bool ShouldSerializeRowStyles()
    {
        return rowStyles != null;
    }

    public Color ScrollBarColor()
    {
        return list.GetScrollBarColor();
    }

    public void ScrollBarColor(Color value)
    {
        list.SetScrollBarColor(value);
    }

    protected bool ShouldSerializeScrollBarColor()
    {
        // Returns true exactly when the current color equals Color.DarkGray.
        return Color.DarkGray.Equals(ScrollBarColor());
    }

    public int ScrollBarThickness()
    {
        return list.GetScrollPosition();
    }

    public void ScrollBarThickness(int value)
    {
        list.ApplyDragOffset(value);
    }

    public int ScrollOffset()
    {
        return list.GetSelectedIndex();
    }

    public void ScrollOffset(int value)
    {
        list.SetSelectedIndex(value);
    }

    /// <summary>
    /// Empties the viewport cells, resets the list's scroll, then forces an immediate redraw rather
    /// than a queued one.
    /// </summary>
    public void ClearRows()
    {
        Rows().Clear();
        RefreshCore();
        list.RedrawOnScreen();
    }

    public void ResetRows()
    {
        Rows().Clear();
        RefreshCore();
        list.RedrawOnScreen();
    }

    public void RefreshCore()
    {
        list.ResetScroll();
    }

    internal void SetSelection(int index, bool notify, EvreRex.ComboBox.SelectionType selection)
    {
        list.SelectIndex(index, notify, selection);
    }

    private SizeF GetScaleFactor()
    {
        // In AutoScaleMode.Dpi these dimensions are the current DPI, so dividing by 96 gives the
        // scale relative to 100 %.
        SizeF dimensions = base.CurrentAutoScaleDimensions;
        return new SizeF(dimensions.Width / 96f, base.CurrentAutoScaleDimensions.Height / 96f);
    }

    private void CreateList()
    {
        list = new ComboBoxList();
        // The list shares this collection rather than a copy, so style edits made through
        // RowStyles() reach it directly.
        list.rows = rowStyles;
        list.Location = new Point(1, 1);
        // Inset by one pixel on every side. OnResize keeps this inset when the host size changes.
        list.Size = new Size(base.Width - 2, base.Height - 2);
        list.AddSelectedIndexChanged(OnListSelectedIndexChanged);
        list.AddActivated(OnListActivated);
        list.AddReselected(OnListReselected);
        // Uses the plain event because OnLostFocus below is empty. The host reports focus loss
        // only when the list itself loses focus.
        list.LostFocus += new EventHandler(OnListLostFocus);
        list.AddRowItemClicked(OnListRowItemClicked);
        // Dividers start on, matching ShouldSerializeSeparatorEnabled, which treats "on" as the
        // default.
        list.SetShowDividers(true);
        base.Controls.Add(list);
    }

    private void OnListLostFocus(object sender, EventArgs args)
    {
        base.OnLostFocus(args);
    }

    /// <summary>
    /// Adds styles 0 and 1. They differ only in text color (DimGray and White) and in their text
    /// and caption strings. SetTextFont later swaps the font of each style's first item.
    /// </summary>
    private void CreateDefaultRowStyles()
    {
        ComboRow borderRow = new ComboRow();
        TextRowItem2 borderText = new TextRowItem2();
        borderText.SetAlignment(EvreRex.ComboBox.Alignment.MiddleLeft);
        borderText.SetRowItemType(EvreRex.ComboBox.RowItemType.RowItemText);
        // textFont is still null during construction, so the 8 point fallback font is used here.
        borderText.SetFont((GetTextFont() == null) ? new Font(StringTable.GetString(1078647451), 8f, FontStyle.Regular) : GetTextFont());
        borderText.SetTextColor(Color.DimGray);
        borderText.SetText(StringTable.GetString(1078646969));
        borderRow.GetLayout().AddItem(borderText);
        borderRow.SetCaption(StringTable.GetString(1078646952));
        borderRow.SetHeightFactor(25);
        ComboRow plainRow = new ComboRow();
        TextRowItem2 plainText = new TextRowItem2();
        plainText.SetAlignment(EvreRex.ComboBox.Alignment.MiddleLeft);
        plainText.SetRowItemType(EvreRex.ComboBox.RowItemType.RowItemText);
        plainText.SetFont((GetTextFont() == null) ? new Font(StringTable.GetString(1078647451), 8f, FontStyle.Regular) : GetTextFont());
        plainText.SetTextColor(Color.White);
        plainText.SetText(StringTable.GetString(1078646913));
        plainRow.GetLayout().AddItem(plainText);
        plainRow.SetCaption(StringTable.GetString(1078647032));
        plainRow.SetHeightFactor(25);
        rowStyles.AddRow(borderRow);
        rowStyles.AddRow(plainRow);
    }

    private void OnListRowItemClicked(object sender, EvreRex.ComboBox.RowItemClickedEventArgs args)
    {
        OnRowClicked(args);
    }

    private void OnListReselected(object sender, EventArgs args)
    {
        // The list's Reselected notification surfaces as the host's Refreshed event, and Activated
        // (below) as Scrolled.
        OnRefreshed();
    }

    private void OnListActivated(object sender, EventArgs args)
    {
        OnScrolled();
    }

    private void OnListSelectedIndexChanged(object sender, EvreRex.ComboBox.SelectedIndexChangedEventArgs args)
    {
        RaiseSelectionChanged(args.Selection);
    }

    protected void DetachHandlers()
    {
        if (list != null)
        {
            list.RemoveSelectedIndexChanged(OnListSelectedIndexChanged);
        }
    }

    protected override void OnPaintBackground(PaintEventArgs e)
    {
        base.OnPaintBackground(e);
    }

    protected override void OnPaint(PaintEventArgs e)
    {
        base.OnPaint(e);
    }

    protected override void OnResize(EventArgs e)
    {
        base.OnResize(e);
        if (list != null)
        {
            Point location = list.Location;
            // The list is only moved when it has drifted, which avoids triggering a layout on
            // every resize.
            if (location.X != 1 || list.Location.Y != 1)
            {
                list.Location = new Point(1, 1);
            }
            if (list.Width != base.Width - 2 || list.Height != base.Height - 2)
            {
                // A host narrower or shorter than 2 pixels would give a negative size, so the list
                // is clamped to 1 by 1.
                if (base.Width - 2 < 0 || base.Height - 2 < 0)
                {
                    list.Size = new Size(1, 1);
                }
                else
                {
                    list.Size = new Size(base.Width - 2, base.Height - 2);
                }
            }
        }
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
    /// Deliberately does nothing. The host's LostFocus is raised only from OnListLostFocus.
    /// </summary>
    protected override void OnLostFocus(EventArgs e)
    {
    }

    public void Redraw()
    {
        // On WinCE the list repaints at once. Elsewhere Invalidate queues a paint message.
        if (Environment.OSVersion.Platform == PlatformID.WinCE)
        {
            list.RedrawOnScreen();
        }
        else
        {
            list.Invalidate();
        }
    }

    private void OnRowStyleChanged(object sender, EvreRex.ComboBox.ItemChangedEventArgs args)
    {
        if (Environment.OSVersion.Platform != PlatformID.WinCE && list != null)
        {
            list.Invalidate();
        }
    }

    /// <summary>
    /// Returns null when index is not below AllRowsCount. Missing cells are appended for every
    /// order up to index. For example, with 3 cells and index 5, cells 3, 4 and 5 are added and
    /// cell 5 is filled. The selected row takes its style index from cell.Height and other rows
    /// from cell.Width. An out-of-range style returns null. Each template item is requested and
    /// stored under its template text.
    /// </summary>
    internal LayoutCell CreateRowBlock(int index)
    {
        if (index >= AllRowsCount())
        {
            return null;
        }
        // This placeholder is replaced in both branches below.
        LayoutCell cell = new LayoutCell();
        if (index >= Rows().Count)
        {
            for (int order = Rows().Count; order <= index; order++)
            {
                cell = new LayoutCell();
                cell.Order = order;
                Rows().AddCell(cell);
            }
        }
        else
        {
            cell = Rows().GetCell(index);
        }
        if (index == list.GetSelectedIndex())
        {
            int styleIndex = cell.Height;
            if (styleIndex >= rowStyles.Count)
            {
                return null;
            }
            for (int count = rowStyles.GetRow(styleIndex).GetLayout().Count, i = 0; i < count; i++)
            {
                RowItemBase template = rowStyles.GetRow(styleIndex).GetLayout().GetItem(i);
                RequestRowItem(out RowItemBase2 rowItem, index, template, true);
                if (rowItem == null)
                {
                    throw new ArgumentNullException(StringTable.GetString(1078646817));
                }
                // Items go into the cell's existing dictionary. A template text that is already
                // present, whether from the same style or an earlier fill of this cell, throws
                // ArgumentException.
                if (cell.Items.ContainsKey(template.GetText()))
                {
                    throw new ArgumentException(StringTable.GetString(1078646874) + template.GetText() + StringTable.GetString(1078646850));
                }
                cell.Items.Add(template.GetText(), rowItem);
            }
        }
        else
        {
            int styleIndex = cell.Width;
            if (styleIndex >= rowStyles.Count)
            {
                return null;
            }
            for (int count = rowStyles.GetRow(styleIndex).GetLayout().Count, i = 0; i < count; i++)
            {
                RowItemBase template = rowStyles.GetRow(styleIndex).GetLayout().GetItem(i);
                RequestRowItem(out RowItemBase2 rowItem, index, template, false);
                if (rowItem == null)
                {
                    // Stops in an attached debugger before throwing, which makes a missing item
                    // visible while debugging.
                    Debugger.Break();
                    throw new ArgumentNullException();
                }
                if (cell.Items.ContainsKey(template.GetText()))
                {
                    throw new ArgumentException(StringTable.GetString(1078646874) + template.GetText() + StringTable.GetString(1078646850));
                }
                cell.Items.Add(template.GetText(), rowItem);
            }
        }
        // Order is set to the requested index even for a cell that was already present.
        cell.Order = index;
        return cell;
    }

    /// <summary>
    /// Event subscribers take priority over ExternalHandler. When neither exists the item is null,
    /// and CreateRowBlock turns that into an ArgumentNullException.
    /// </summary>
    internal void RequestRowItem(out RowItemBase2 rowItem, int index, RowItemBase template, bool selected)
    {
        if (rowItemRequested != null)
        {
            RowEventArgs args = new RowEventArgs(index, template, selected);
            RaiseRowItemRequested(args);
            // The item is read back from the shared args after all subscribers have run.
            rowItem = args.GetRow();
        }
        else if (ExternalHandler != null)
        {
            ExternalHandler.RenderFrame(out rowItem, index, template, selected);
        }
        else
        {
            rowItem = null;
        }
    }
}
