/*
 * A Windows Forms control that draws a rounded, gradient-filled combo box face and shows a
 * separate ComboBoxHost list, which it adds to the top-level form when opened. Painting copies one
 * of two cached frame bitmaps (normal, or focused and open) into a buffer bitmap, then draws the
 * arrow and the wrapped selected text on top. Every selection goes through SelectedItemIndex: it
 * raises a cancellable changing event, moves the list cursor and any bound CurrencyManager, sets
 * SelectedValue, then raises the changed event. With binding, the item strings are rebuilt from a
 * CurrencyManager's list and kept current from its change notifications. Most list styling
 * properties forward to the host, and the ShouldSerialize methods tell the designer which values
 * differ from their defaults.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Text;
using System.Reflection;

namespace EvreRex.ComboBox
{
	/// <summary>
	/// Control with customizable Round corner buttons including Back an fore color and Gradient fills (vertical or horizontal)
	/// </summary>
public class RoundComboBox : System.Windows.Forms.UserControl
{

    #region "Variables"
    /// <summary>
    /// The hosted list. It is created in InitializeDropDown, so every property that forwards to it
    /// needs the constructor to have run that method first.
    /// </summary>
    private ComboBoxHost dropDownList;
    /// <summary>
    /// One display string per row. The same array is handed to textFactory, which supplies the
    /// list's row text.
    /// </summary>
    private string[] items = new string[0];
    private GdiShapeRenderer renderer;
    /// <summary>
    /// The normal frame, the focused frame and the compositing buffer each pair a bitmap with a
    /// Graphics drawn into it. ResetBitmaps disposes all six, and the Ensure methods recreate them
    /// on the next paint.
    /// </summary>
    private Bitmap normalBitmap;
    private Graphics normalGraphics;
    private Bitmap focusedBitmap;
    private Graphics focusedGraphics;
    private Bitmap bufferBitmap;
    private Graphics bufferGraphics;

    //when <= -1 no value is selected
    private int selectedIndex = -1;
    /// <summary>
    /// Supplies row text to the hosted list as its ExternalHandler. Its texts field must be
    /// reassigned whenever items is replaced.
    /// </summary>
    private TextItemFactory textFactory = new TextItemFactory();

    /// <summary>
    /// Backing field for IsExpanded. Change it only through the property, so that the list is
    /// actually shown or hidden.
    /// </summary>
    private bool expanded;

    /// <summary>
    /// Owned by this control and disposed in Dispose.
    /// </summary>
    private Font fontInList;

    private Color topColor;
    private Color bottomColor;
    private Color focusedBorderColor;
    private Color borderColor;
    private Color arrowBackgroundTopColor;
    private Color arrowBackgroundBottomColor;
    private Color arrowColor;

    private int radius;
    private int arrowRegionWidth;

    /// <summary>
    /// The color setters raise these flags so that OnPaint redraws the cached frame bitmaps with
    /// the new colors.
    /// </summary>
    private bool normalFrameDirty;
    private bool focusedFrameDirty;
    /// <summary>
    /// Set by the SelectedItemIndex setter, from items when unbound or from the ValueMember
    /// property when bound.
    /// </summary>
    private string selectedValue;
    /// <summary>
    /// Unscaled limit for the list height. GetDropDownSize multiplies it by the scale factor.
    /// </summary>
    private int maxHeight;

    private EventHandler itemEntered;
    private SelectedItemChangingHandler selectedItemChanging;
    private EventHandler selectedItemChanged;
    private EventHandler selectedIndexHandlers;
    private EventHandler selectedItemPressed;
    /// <summary>
    /// Created once in InitializeDataBinding and kept, so that the same delegate instances can be
    /// unsubscribed when the CurrencyManager is replaced.
    /// </summary>
    private ListChangedEventHandler listChangedHandler;
    private EventHandler positionChangedHandler;
    private object dataSource;
    private string dataMember;
    private string valueMember;
    private string displayMember = string.Empty;
    /// <summary>
    /// Null while unbound. Items then come only from the Items property.
    /// </summary>
    private CurrencyManager dataManager;
    private IContainer components;

    /// <summary>
    /// Replaced by the host's own row style objects in InitializeDropDown, and pushed back to the
    /// host each time the list opens.
    /// </summary>
    private ComboRow normalRows = new ComboRow();
    private ComboRow selectedRows = new ComboRow();
    /// <summary>
    /// Reusable scratch list for inserting or removing a single item.
    /// </summary>
    private List<string> itemBuffer = new List<string>();
    #endregion

    public delegate void SelectedItemChangingHandler(object sender, IndexEventArgs e);

    #region "Events"
    public event EventHandler ItemEnteredEvent
    {
        // Synchronized accessors lock on the instance while combining delegates, and every
        // accessor pair below does the same.
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        add
        {
            itemEntered += value;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        remove
        {
            itemEntered -= value;
        }
    }

    /// <summary>
    /// SelectedItemChanging event occurs when the SelectedItemIndex is about to be changed and can be cancelled.
    ///  e.Cancel = False allow changing SelectedItemIndex to value
    ///  e.Cancel = True the SelectedItemIndex will not be changed
    /// </summary>
    public event SelectedItemChangingHandler SelectedItemChanging
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        add
        {
            selectedItemChanging += value;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        remove
        {
            selectedItemChanging -= value;
        }
    }

    /// <summary>
    /// SelectedItemChanged event occurs AFTER the SelectedItemIndex has been changed
    /// and can NOT be cancelled.
    /// </summary>
    public event EventHandler SelectedItemChanged
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        add
        {
            selectedItemChanged += value;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        remove
        {
            selectedItemChanged -= value;
        }
    }

    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
    internal void AddSelectedIndexHandler(EventHandler handler)
    {
        selectedIndexHandlers += handler;
    }

    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
    internal void RemoveSelectedIndexHandler(EventHandler handler)
    {
        selectedIndexHandlers -= handler;
    }

    public event EventHandler SelectedItemPressed
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        add
        {
            selectedItemPressed += value;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        remove
        {
            selectedItemPressed -= value;
        }
    }

    /// <summary>
    /// Raises the same delegate as RaiseSelectedItemChanged, but with caller-supplied arguments.
    /// </summary>
    protected virtual void OnSelectedItemChangedChanged(System.EventArgs e)
    {
        if (selectedItemChanged != null)
            selectedItemChanged(this, e);
    }

	/// <summary>
	/// Use UseManagedGradient = true to use managed GDIPlus for gradient fill, or false
	/// to use PInvoke native GDI for gradient fill
	/// </summary>
	public static bool UseManagedGradient = false;
	/// <summary>
	/// Static reference row styles, used only as the comparison point in
	/// ShouldSerializeNormalRowStructure.
	/// </summary>
	internal static ComboRow defaultNormalRows = new ComboRow();
	internal static ComboRow defaultSelectedRows = new ComboRow();

    //Background radial or linear fill.
    public bool UseGradientBackground
    {
        get
        {
            // No local copy is kept; the value lives entirely in the hosted list.
            return dropDownList.UseGradientBackground();
        }
        set
        {
            dropDownList.UseGradientBackground(value);
        }
    }

    /// <summary>
    /// The designer writes the value only when it is false, so true counts as the default.
    /// InitializeDropDown sets true.
    /// </summary>
    protected bool ShouldSerializeUseGradientBackground()
    {
        return !(dropDownList.UseGradientBackground());
    }

    //Direction of gradient
    public GradientFill.FillDirection BackgroundFillDirection
    {
        get
        {
            return dropDownList.BackgroundFillDirection();
        }
        set
        {
            dropDownList.BackgroundFillDirection(value);
        }
    }

    /// <summary>
    /// Only LeftToRight is treated as the default direction.
    /// </summary>
    protected bool ShouldSerializeBackgroundFillDirection()
    {
        return !(BackgroundFillDirection == GradientFill.FillDirection.LeftToRight);
    }

    public System.Drawing.Color BackgroundStartColor
    {
        get
        {
            return dropDownList.GradientStartColor();
        }
        set
        {
            dropDownList.GradientStartColor(value);
        }
    }

    public System.Drawing.Color BackgroundEndColor
    {
        get
        {
            return dropDownList.GradientEndColor();
        }
        set
        {
            dropDownList.GradientEndColor(value);
        }
    }

    public InkColor CursorGradientBackground
    {
        get
        {
            return dropDownList.CursorGradientBackground();
        }
        set
        {
            dropDownList.CursorGradientBackground(value);
            // Repaints the list so the cursor shows the new fill at once.
            dropDownList.Invalidate();
        }
    }

    protected virtual bool ShouldSerializeCursorGradientBackground()
    {
        // Serialized whenever a cursor fill object exists.
        return (dropDownList.CursorGradientBackground() == null) == false;
    }

    //Cursor radial or linear fill.
    public bool UseGradientCursor
    {
        get
        {
            return dropDownList.UseGradientCursor();
        }
        set
        {
            dropDownList.UseGradientCursor(value);
        }
    }

    protected bool ShouldSerializeUseGradientCursor()
    {
        // True counts as the default, matching InitializeDropDown.
        return !(dropDownList.UseGradientCursor());
    }

    public int CursorRadius
    {
        get
        {
            return dropDownList.CursorRadius();
        }
        set
        {
            dropDownList.CursorRadius(value);
        }
    }

    protected bool ShouldSerializeCursorRadius()
    {
        // Any radius other than 6 is written by the designer.
        return CursorRadius != 6;
    }

    public bool SeparatorEnabled
    {
        get
        {
            return dropDownList.SeparatorEnabled();
        }
        set
        {
            dropDownList.SeparatorEnabled(value);
            // Repaints the list so separators appear or disappear immediately.
            dropDownList.Invalidate();
        }
    }

    protected bool ShouldSerializeSeparatorEnabled()
    {
        return !SeparatorEnabled;
    }

    public System.Drawing.Color SeparatorColor
    {
        get
        {
            return dropDownList.SeparatorColor();
        }
        set
        {
            dropDownList.SeparatorColor(value);
        }
    }

    protected bool ShouldSerializeSeparatorColor()
    {
        // LightGray counts as the default separator color.
        return !(dropDownList.SeparatorColor().Equals(System.Drawing.Color.LightGray));
    }

    protected bool ShouldSerializeFontInList()
    {
        return !((FontInList == null));
    }

    protected bool ShouldSerializeSelectedValue()
    {
        return !((SelectedValue == null));
    }

    protected bool ShouldSerializeItems()
    {
        return !((Items.Length == 0));
    }

    protected bool ShouldSerializeValueMember()
    {
        return ValueMember != string.Empty;
    }

    protected bool ShouldSerializeIsExpanded()
    {
        // Expansion is runtime state and is never written by the designer.
        return false;
    }

    protected bool ShouldSerializeMaxHeight()
    {
        // 150 counts as the default list height.
        return !(MaxHeight == 150);
    }

    /// <summary>
    /// Reads from the normal row style. The setter applies the value to both row styles and ignores
    /// zero or negative values.
    /// </summary>
    public int RowHeight
    {
        get
        {
            return normalRows.GetHeight();
        }
        set
        {
            if (value > 0)
            {
                normalRows.SetHeightFactor(value);
                selectedRows.SetHeightFactor(value);
            }
        }
    }

    protected bool ShouldSerializeRowHeight()
    {
        // 25 counts as the default row height.
        return !(normalRows.GetHeight() == 25);
    }

    internal ComboRow GetNormalRows()
    {
        return normalRows;
    }
    /// <summary>
    /// The new rows reach the host at the next ShowDropDown, which pushes both row styles.
    /// </summary>
    internal void SetNormalRows(ComboRow rows)
    {
        normalRows = rows;
    }

    /// <summary>
    /// Returns true only when the row height or the number of layout items differs from the static
    /// defaults.
    /// </summary>
    protected virtual bool ShouldSerializeNormalRowStructure()
    {
        bool result = false;
        if ((normalRows == null))
        {
            return false;
        }
        else
        {
            if ((normalRows.GetHeight()) != (defaultNormalRows.GetHeight()) || (normalRows.GetLayout().Count) != (defaultNormalRows.GetLayout().Count))
                return true;
        }
        return result;
    }

    internal ComboRow GetSelectedRows()
    {
        return selectedRows;
    }
    internal void SetSelectedRows(ComboRow rows)
    {
        selectedRows = rows;
    }

    protected virtual bool ShouldSerializeSelectedRowStructure()
    {
        // The selected row structure is always written.
        return true;
    }
    #endregion

    #region "Methods"
    /// <summary>
    /// Sets the item collection and selects the first item.
    /// </summary>
	public string[] Items
	{
		get
		{
			return items;
		}
		// Replacing the items resets selection to 0, or to -1 when empty, without raising the
		// selection events and without updating SelectedValue. The list's row count, scroll
		// position and cursor are then reset, its cached rows cleared and redrawn, and its size
		// recomputed. For example, three strings give selectedIndex 0 and a list sized for three
		// rows.
		set
		{
			items = value;
			if (items.Length > 0)
			{
				selectedIndex = 0;
			}
			else if (items.Length == 0)
			{
				selectedIndex = -1;
			}
			// Must come before AllRowsCount so that the list reads the new strings when it builds
			// rows.
			textFactory.texts = items;
			dropDownList.AllRowsCount(items.Length);
			dropDownList.ScrollOffset(selectedIndex);
			dropDownList.SetSelection(dropDownList.ScrollOffset(), false, SelectionType.Unknown);
			base.Invalidate();
			// Drops the cached rows so Redraw builds them again from the new texts.
			dropDownList.Rows().Clear();
			dropDownList.Redraw();
			// Resized to fit the new number of rows, capped at MaxHeight.
			dropDownList.Size = GetDropDownSize();
		}
	}

	public int SelectedItemIndex
	{
		get
		{
			return selectedIndex;
		}
		// An unchanged value and any negative value are ignored, so selection cannot be cleared
		// here. The upper bound is not checked in this setter. Handlers of SelectedItemChanging
		// can veto the change through e.Cancel.
		set
		{
			if (selectedIndex != value)
			{
				if (value < 0)
				{
					return;
				}

				IndexEventArgs e = new IndexEventArgs(selectedIndex, value);

				RaiseSelectedItemChanging(e);
				if ((e.Cancel == false))
				{
					selectedIndex = value;

					// The list cursor is moved before the events are raised, so handlers see the
					// list already positioned.
					dropDownList.ScrollOffset(selectedIndex);
					dropDownList.SetSelection(selectedIndex, false, SelectionType.Unknown);

					if (IsExpanded)
					{
						dropDownList.Redraw();
					}

					// Unbound: the value is the item string, read only if the index is within the
					// array.
					if (dataManager == null & items != null)
					{
						if (items.Length > value)
							selectedValue = items[value];
					}
					else if ((dataManager != null))
					{
						// The position is pushed to the CurrencyManager before the value is read.
						// Its PositionChanged handler calls back into this setter with the same
						// index, which stops at the equality check.
						SyncPosition();
						selectedValue = GetItemProperty(value, ValueMember);
					}
					else
					{
						selectedValue = System.String.Empty;
					}

					// Raised only after the index, the list and the value are all updated.
					RaiseSelectedItemChanged();

					base.Invalidate();
				}
			}
		}
	}

	public string SelectedValue
	{
		get
		{
			return selectedValue;
		}
		// Works only while bound and with a non-empty ValueMember; otherwise the call is ignored.
		// The search compares each row's ValueMember text with ==. With no match the index runs to
		// the list count and is pulled back: with 3 rows and no match, index 3 becomes 2, so the
		// last row is selected. The constructor's call returns at the first check because
		// ValueMember is still null at that point.
		set
		{
			if (ValueMember == null)
			{
				return;
			}
			if (ValueMember.Length < 1)
			{
				return;
			}
			if (dataManager == null)
			{
				return;
			}
			int index = 0;
			foreach (string item in Items)
			{
				if (GetItemProperty(index, ValueMember) == value)
				{
					break;
				}
				index += 1;
			}
			// last row
			if ((index == dataManager.List.Count))
				index -= 1;

			SelectedItemIndex = index;
		}
	}

	/// <summary>
	///  When user select/unselect the arrow button
	/// </summary>
	public bool IsExpanded
	{
		get
		{
			return expanded;
		}
		// Acts only on an actual change. It opens or closes the list, then repaints so the arrow
		// flips.
		set
		{
			if (expanded != value)
			{
				expanded = value;

				if (value)
				{
					OpenList();
				}
				else
				{
					CloseList();
				}
				Invalidate();
			}
		}
	}

	/// <summary>
	///   Set the Max height for DropdownList
	/// </summary>
	public int MaxHeight
	{
		get
		{
			return maxHeight;
		}
		// Values of 20 or less are ignored and the previous value stays.
		set
		{
			if (value > 20)
			{
				maxHeight = value;
			}
		}
	}

	/// <summary>
	/// Gets or sets the font use for drawing items in list.
	/// </summary>
	public System.Drawing.Font FontInList
	{
		get
		{
			return fontInList;
		}
		set
		{
			// Null is replaced by a default 8-point font named by a string table entry.
			if (value == null)
			{
				fontInList = new System.Drawing.Font(StringTable.GetString(1078647451), 8, FontStyle.Regular);
			}
			else
			{
				fontInList = value;
			}
			//Up
			TextRowItem2 textItem = normalRows.GetLayout().GetItem(0) as TextRowItem2;
			if ((textItem != null))
				textItem.SetFont(fontInList);
			//down
			textItem = selectedRows.GetLayout().GetItem(0) as TextRowItem2;
			if ((textItem != null))
				textItem.SetFont(fontInList);
			Invalidate();
		}
	}
    #endregion

    #region "Event Methods"
    /// <summary>
    ///   Raises the ItemEnteredEvent
    /// </summary>
	private void RaiseItemEntered()
	{
		if ((itemEntered != null))
		{
			itemEntered(this, System.EventArgs.Empty);
		}
	}

	protected virtual void OnSelectedItemPressed()
	{
		if ((selectedItemPressed != null))
		{
			selectedItemPressed(this, System.EventArgs.Empty);
		}
	}

    /// <summary>
    /// Builds a string from the byte array and draws it in red 7-point text at the top-left of the
    /// given surface. The font and brush are disposed afterward.
    /// </summary>
    internal static void DrawWatermark(System.Drawing.Graphics g)
    {
        byte[] trialText = new byte[] {
            84,
            114,
            105,
            97,
            108,
            32,
            118,
            101,
            114,
            115,
            105,
            111,
            110};

        var font = new System.Drawing.Font(StringTable.GetString(1078647470), 7, FontStyle.Regular);
        var brush = new System.Drawing.SolidBrush(System.Drawing.Color.Red);
        g.DrawString(BytesToString(trialText), font, brush, 0f, 0f);
        font.Dispose();
        font = null;
        brush.Dispose();
        brush = null;

        trialText = null;
    }

    /// <summary>
    /// Each byte is cast straight to a char, so each byte becomes the character with the same code
    /// value, and no text encoding is applied.
    /// </summary>
    private static string BytesToString(byte[] data)
    {
        System.Text.StringBuilder sb = new System.Text.StringBuilder();
        foreach (var item in data)
            sb.Append((char)item);
        return sb.ToString();
    }
    #endregion

    #region "Control stuff"
    /// <summary>
    /// Order matters here. ScaleFactor must be set first, because the Radius and ArrowRegionWidth
    /// getters and the list size in InitializeDropDown read it. ThemeDefaults.ScaleFactor is
    /// static, so every new instance overwrites it. InitializeDataBinding runs last and leaves
    /// selectedIndex at 0 even though there are no items; DrawSelectedText guards against that with
    /// its items-length check.
    /// </summary>
    public RoundComboBox()
    {
        InitializeComponent();
        ThemeDefaults.ScaleFactor = GetScaleFactor();
        radius = ThemeDefaults.CornerRadius();
        arrowRegionWidth = ThemeDefaults.ArrowRegionWidth;
        selectedIndex = -1;
        borderColor = ThemeDefaults.BorderColor;
        arrowBackgroundTopColor = ThemeDefaults.ArrowBackgroundTopColor;
        arrowBackgroundBottomColor = ThemeDefaults.ArrowBackgroundBottomColor;
        arrowColor = ThemeDefaults.ArrowColor;
        topColor = ThemeDefaults.TopColor;
        bottomColor = ThemeDefaults.BottomColor;
        focusedBorderColor = ThemeDefaults.FocusedBorderColor;
        // The initial height equals the theme's unscaled arrow region width.
        base.Height = ThemeDefaults.ArrowRegionWidth;
        MaxHeight = ThemeDefaults.ListMaxHeight;
        renderer = new GdiShapeRenderer();
        items = new string[0];
        FontInList = new System.Drawing.Font(StringTable.GetString(1078647470), 9f, FontStyle.Regular);
        SelectedValue = string.Empty;
        ValueMember = string.Empty;
        InitializeDropDown();
        InitializeDataBinding();
    }

    private void InitializeComponent()
    {
        components = new System.ComponentModel.Container();
        base.AutoScaleMode = AutoScaleMode.Dpi;
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        // The renderer is shut down and the cached bitmaps and font are released whether or not
        // disposing is true.
        if (renderer != null)
        {
            renderer.Shutdown();
        }
        ResetBitmaps();
        if (fontInList != null)
        {
            fontInList.Dispose();
            fontInList = null;
        }
        base.Dispose(disposing);
    }

    //Prepares the drop down list for use.
	private void InitializeDropDown()
	{
		// These are static defaults shared by every LayoutCell; they are set before the host list
		// is created.
		LayoutCell.DefaultWidth = 0;
		LayoutCell.DefaultHeight = 1;

		dropDownList = new ComboBoxHost();
		// A placeholder size of 150 by 150 scaled pixels. ShowDropDown and the Items setter
		// replace it with GetDropDownSize.
		dropDownList.Size = new System.Drawing.Size((int)(ThemeDefaults.ScaleFactor.Width * 150), (int)(ThemeDefaults.ScaleFactor.Height * 150));

		textFactory.texts = items;
		dropDownList.ExternalHandler = textFactory;
		dropDownList.UseGradientCursor(true);

		//Cursor selected item
		dropDownList.CursorGradientBackground(new InkColor());
		// Color1 and Color4 are the two ends of the cursor gradient; the two middle colors are
		// left empty. DrawFrame uses the same pattern.
		dropDownList.CursorGradientBackground().Color1 = System.Drawing.Color.FromArgb(74, 77, 74);
		dropDownList.CursorGradientBackground().Color2 = System.Drawing.Color.Empty;
		dropDownList.CursorGradientBackground().Color3 = System.Drawing.Color.Empty;
		dropDownList.CursorGradientBackground().Color4 = System.Drawing.Color.FromArgb(33, 33, 33);
		dropDownList.CursorRadius(0);
		dropDownList.UseGradientBackground(true);
		dropDownList.OverScrollingEnabled(false);
		dropDownList.GradientStartColor(ThemeDefaults.ListGradientStartColor);
		dropDownList.GradientEndColor(ThemeDefaults.ListGradientEndColor);
		dropDownList.BackgroundFillDirection(GradientFill.FillDirection.TopToBottom);
		dropDownList.BackColor = ThemeDefaults.BorderColor;

		// When the list loses focus, the control reports a lost focus only if it did not take
		// focus itself. So closing the list, which refocuses the control, raises no lost-focus
		// event.
		dropDownList.LostFocus += (sender, args) =>
		{
		    if (!(Focused))
		    {
		        base.OnLostFocus(args);
		    }
		};

		// Only a tap on a row commits it and closes the list. Arrow keys only move the cursor; Enter
		// commits through the list's Scrolled event (OnListScrolled).
		dropDownList.AddSelectionChanged(new SelectedIndexChangedEventHandler((sender, args) =>
		{
		    // Commits only when the list reports a KeyPress selection. It takes the list's scroll
		    // offset as the new index and closes the list.
		    if (args.Selection == SelectionType.KeyPress)
		    {
		        SelectedItemIndex = dropDownList.ScrollOffset();
		        IsExpanded = false;
		    }
		}));

		// Scrolled leads to OnListScrolled, and Refreshed leads to SelectedItemPressed.
		dropDownList.AddScrolled(new System.EventHandler(OnListScrolled));

		dropDownList.AddRefreshed(new System.EventHandler(OnListRefreshed));
		dropDownList.AllRowsCount(0);

		// Adopts the host's own row style objects, so RowHeight and FontInList change the same
		// objects the list draws with.
		normalRows = dropDownList.RowStyles().GetRow(0);
		selectedRows = dropDownList.RowStyles().GetRow(1);
	}

	private void OnListRefreshed(object sender, System.EventArgs e)
	{
		OnSelectedItemPressed();
	}

	/// <summary>
	/// Acts only while open. It commits the index, closes the list (which hides it and refocuses
	/// the control), and only then raises ItemEntered, so handlers see a closed control with the
	/// new selection.
	/// </summary>
	private void OnListScrolled(object sender, System.EventArgs e)
	{
		if (IsExpanded)
		{
			SelectedItemIndex = dropDownList.ScrollOffset();
			IsExpanded = false;
			RaiseItemEntered();
		}
	}

    //Returns ratio of height and width of .NET control
	private System.Drawing.SizeF GetScaleFactor()
	{
		System.Drawing.SizeF dimensions = CurrentAutoScaleDimensions;
		return new System.Drawing.SizeF(dimensions.Width / 96, CurrentAutoScaleDimensions.Height / 96);
	}

    //We dont want system to repaint background here, it causes flicker.
	protected override void OnPaintBackground(System.Windows.Forms.PaintEventArgs e)
	{
	}

	/// <summary>
	/// The buffer is created once per size. The normal frame is redrawn whenever EnsureNormalBitmap
	/// reports a new bitmap or the dirty flag is set, and the focused frame in the same way. The
	/// focused frame is used while the control has focus or the list is open. The arrow points up
	/// while open. Everything is composed in the buffer and copied to the screen in one DrawImage,
	/// which together with the empty OnPaintBackground avoids flicker.
	/// </summary>
	protected override void OnPaint(System.Windows.Forms.PaintEventArgs e)
	{
		base.OnPaint(e);

		EnsureBufferBitmap();

		if (EnsureNormalBitmap() || normalFrameDirty)
		{
			DrawNormalFrame();
		}
		if (EnsureFocusedBitmap() || focusedFrameDirty)
		{
			DrawFocusedFrame();
		}

		if (Focused || IsExpanded)
		{
			bufferGraphics.DrawImage(focusedBitmap, 0, 0);
		}
		else
		{
			bufferGraphics.DrawImage(normalBitmap, 0, 0);
		}

		if (IsExpanded)
		{
			DrawArrow(bufferGraphics, ArrowDirection.Up);
		}
		else
		{
			DrawArrow(bufferGraphics, ArrowDirection.Down);
		}

		DrawSelectedText(bufferGraphics);

		e.Graphics.DrawImage(bufferBitmap, 0, 0);
	}

	/// <summary>
	/// Every cached bitmap is dropped so the next paint rebuilds them at the new size.
	/// </summary>
	protected override void OnResize(System.EventArgs e)
	{
		base.OnResize(e);
		//Reset all bitmaps
		ResetBitmaps();
	}

	/// <summary>
	/// Handlers receive the old and new index and may set e.Cancel to keep the current selection.
	/// </summary>
	internal virtual void RaiseSelectedItemChanging(IndexEventArgs e)
	{
		if ((selectedItemChanging != null))
		{
			selectedItemChanging(this, e);
		}
	}

	internal virtual void RaiseSelectedItemChanged()
	{
		if ((selectedItemChanged != null))
		{
			selectedItemChanged(this, System.EventArgs.Empty);
		}
	}

	protected override void OnGotFocus(System.EventArgs e)
	{
		base.OnGotFocus(e);

		// Repaints so the focused frame replaces the normal one.
		base.Invalidate();
	}

	public override bool Focused
	{
		get
		{
			return base.Focused;
		}
	}

	protected override void OnLostFocus(System.EventArgs e)
	{
		// Always repaints, but suppresses the lost-focus event while the list is open, because
		// ShowDropDown moves focus to the list.
		base.Invalidate();
		if ((IsExpanded == false))
		{
			base.OnLostFocus(e);
		}
	}

	/// <summary>
	/// A click anywhere on the control toggles the list. Focus is taken first, so the focused frame
	/// shows.
	/// </summary>
	protected override void OnMouseDown(System.Windows.Forms.MouseEventArgs e)
	{
		base.OnMouseDown(e);
		if ((Focused == false))
		{
			base.Focus();
		}

		IsExpanded = !IsExpanded;
    }

	// The arrow keys come to OnKeyDown and the screens' KeyDown, not to the form's focus moves.
	protected override bool IsInputKey(Keys keyData)
	{
		switch (keyData & Keys.KeyCode)
		{
			case Keys.Left: case Keys.Right: case Keys.Up: case Keys.Down: return true;
		}
		return base.IsInputKey(keyData);
	}

    //Enter opens the list, Left and Right move the focus to the neighbouring control
	protected override void OnKeyDown(System.Windows.Forms.KeyEventArgs e)
	{
		// Keys act only while the list is closed. Up and Down are accepted as input keys but do
		// nothing here.
		base.OnKeyDown(e);
		if ((IsExpanded == false))
		{
			switch (e.KeyCode)
			{
				case Keys.Enter:
					IsExpanded = true;
					break;
				case Keys.Left:
					// The arguments mean backward, tab stops only, not into nested controls, and
					// wrap around at the ends.
					Parent.SelectNextControl(this, false, true, false, true);
					break;
				case Keys.Right:
					Parent.SelectNextControl(this, true, true, false, true);
					break;
			}
		}
	}
    #endregion

    #region "Color and parameter properties"
    // The colors and parameters of the button are exposed through the regular .Net properties box in the Forms Designer.
    public System.Drawing.Color TopColor
    {
        get
        {
            return topColor;
        }
        // Both frames use this fill, so both are marked for redraw.
        set
        {
            if (topColor != value)
            {
                topColor = value;

                normalFrameDirty = true;
                focusedFrameDirty = true;

                base.Invalidate();
            }
        }
    }

    protected virtual bool ShouldSerializeTopColor()
    {
        // The theme defaults are the reference for this check and for all the color checks below.
        return topColor.Equals(ThemeDefaults.TopColor) == false;
    }

    //Bottom color for rounded corner button
    public System.Drawing.Color BottomColor
    {
        get
        {
            return bottomColor;
        }
        set
        {
            if (bottomColor != value)
            {
                bottomColor = value;

                normalFrameDirty = true;
                focusedFrameDirty = true;

                base.Invalidate();
            }
        }
    }

    protected virtual bool ShouldSerializeBottomColor()
    {
        return bottomColor.Equals(ThemeDefaults.BottomColor) == false;
    }

    //Border color for rounded corner button
    public System.Drawing.Color BorderColor
    {
        get
        {
            return borderColor;
        }
        // Only the normal frame uses BorderColor; the focused frame uses FocusedBorderColor, so
        // only the normal one is marked.
        set
        {
            if (borderColor != value)
            {
                borderColor = value;

                normalFrameDirty = true;

                base.Invalidate();
            }
        }
    }

    protected virtual bool ShouldSerializeBorderColor()
    {
        return borderColor.Equals(ThemeDefaults.BorderColor) == false;
    }

    //Border color for rounded corner button when focused
    public System.Drawing.Color FocusedBorderColor
    {
        get
        {
            return focusedBorderColor;
        }
        set
        {
            if (focusedBorderColor != value)
            {
                focusedBorderColor = value;
                focusedFrameDirty = true;

                base.Invalidate();
            }
        }
    }

    protected virtual bool ShouldSerializeFocusedBorderColor()
    {
        return focusedBorderColor.Equals(ThemeDefaults.FocusedBorderColor) == false;
    }

    //Top color of arrow button.
    public System.Drawing.Color ArrowBackgroundTopColor
    {
        get
        {
            return arrowBackgroundTopColor;
        }
        set
        {
            if (arrowBackgroundTopColor != value)
            {
                arrowBackgroundTopColor = value;

                normalFrameDirty = true;
                focusedFrameDirty = true;

                base.Invalidate();
            }
        }
    }

    protected virtual bool ShouldSerializeArrowBackgroundTopColor()
    {
        return arrowBackgroundTopColor.Equals(ThemeDefaults.ArrowBackgroundTopColor) == false;
    }

    public System.Drawing.Color ArrowBackgroundBottomColor
    {
        get
        {
            return arrowBackgroundBottomColor;
        }
        set
        {
            if (arrowBackgroundBottomColor != value)
            {
                arrowBackgroundBottomColor = value;

                normalFrameDirty = true;
                focusedFrameDirty = true;

                base.Invalidate();
            }
        }
    }

    protected virtual bool ShouldSerializeArrowBackgroundBottomColor()
    {
        return arrowBackgroundBottomColor.Equals(ThemeDefaults.ArrowBackgroundBottomColor) == false;
    }

    //Color of the arrow symbol
    public System.Drawing.Color ArrowColor
    {
        get
        {
            return arrowColor;
        }
        // The arrow is drawn on every paint, so no frame needs redrawing.
        set
        {
            if (arrowColor != value)
            {
                arrowColor = value;
                base.Invalidate();
            }
        }
    }

    protected virtual bool ShouldSerializeArrowColor()
    {
        return arrowColor.Equals(ThemeDefaults.ArrowColor) == false;
    }

	protected virtual bool ShouldSerializeArrowRegionWidth()
	{
		// The unscaled field is compared with the unscaled theme value.
		return arrowRegionWidth != ThemeDefaults.ArrowRegionWidth;
	}
#endregion

    #region "Assign private field with Graphics methods"
    //Creates the buffer bitmap the first time it is needed
    private bool EnsureBufferBitmap()
	{
		if ((bufferBitmap == null))
		{
			if (Parent is IParentBackground)
			{
				IParentBackground ip = (IParentBackground)Parent;
				RectangleF rf = ClientRectangle;
				rf.X = Left;
				rf.Y = Top;
				bufferBitmap = ip.GetBackground(rf);
			}
			else
				bufferBitmap = new System.Drawing.Bitmap(Width, Height);

			bufferGraphics = System.Drawing.Graphics.FromImage(bufferBitmap);
			return true;
		}

		return false;
	}

	private bool EnsureNormalBitmap()
	{
		// Outside WinCE any existing normal bitmap is disposed here, so the method always creates
		// a new one and returns true, and the normal frame is rebuilt on every paint. On WinCE it
		// is kept until ResetBitmaps runs.
		if (Environment.OSVersion.Platform != PlatformID.WinCE && normalBitmap != null)
		{
			if (normalGraphics != null)
			{
				normalGraphics.Dispose();
				normalGraphics = null;
			}
			normalBitmap.Dispose();
			normalBitmap = null;
		}
		if ((normalBitmap == null))
		{
			normalBitmap = new System.Drawing.Bitmap(Width, Height);
			normalGraphics = System.Drawing.Graphics.FromImage(normalBitmap);

			// The parent type is resolved by a name from the string table. If it cannot be
			// resolved, or the parent is not of that type, the bitmap is simply cleared to the
			// parent's BackColor. Parent must be non-null.
			Type getType = Type.GetType(StringTable.GetString(1078647542));

			if ((getType != null) && (getType.IsInstanceOfType(Parent)))
			{
				//We get parent's view only if getType was assigned.
				DrawParentBackground(normalGraphics, getType);
			}
			else
				normalGraphics.Clear(Parent.BackColor);

            return true;
		}
		return false;
	}

    //Get parent's image and clip it into
    //blocks. Then add them into
    //private bitmaps
	private void DrawParentBackground(Graphics g, Type parentType)
	{
		System.Reflection.PropertyInfo imageProperty = parentType.GetProperty(StringTable.GetString(1078647309));
		if ((imageProperty != null))
		{
			Bitmap mb = (Bitmap)imageProperty.GetValue(Parent, null);

			if ((mb == null))
			{
				if ((Parent != null))
				{
					g.Clear(Parent.BackColor);
				}
				return;
			}

            //UL block
			Rectangle rA = new Rectangle(0, 0, Radius, Radius);
			Rectangle rB = rA;
			rB.X = Location.X;
			rB.Y = Location.Y;
			g.DrawImage(mb, rA, rB, GraphicsUnit.Pixel);

			//UR block
			rB.Offset(Width - rB.Width, 0);
			rA.Offset(Width - rA.Width, 0);
			g.DrawImage(mb, rA, rB, GraphicsUnit.Pixel);
			//LR block
			rB.Offset(0, Height - rB.Height);
			rA.Offset(0, Height - rB.Height);
			g.DrawImage(mb, rA, rB, GraphicsUnit.Pixel);
			//LL block
			rB.Offset(rB.Width - Width, 0);
			rA.Offset(rA.Width - Width, 0);
			g.DrawImage(mb, rA, rB, GraphicsUnit.Pixel);

			//We compute assumed size of bitmaps from user control
			//if it is < 0, some of space will not be filled
			int adjw = mb.Width - (2 * (Radius));
			int adjh = mb.Height - (2 * (Radius));

			//We need to match image by width (horizontal approach)
			if ((adjw > 0))
			{
				rB.Width = rA.Width = adjw;
				// The strip is as tall as the scale factor truncated to an integer: 1 at both 1.0
				// and 1.5.
				rB.Height = rA.Height = (int)ThemeDefaults.ScaleFactor.Height;

                //Up half
				rB.X = Location.X + Radius;
				rB.Y = Location.Y;
				rA.X = Radius;
				rA.Y = 0;
				g.DrawImage(mb, rA, rB, GraphicsUnit.Pixel);
			}

			//Vertical approach for image adjustment - down half
			if ((adjh > 0))
			{
				rB.Height = rA.Height = adjh;
				rB.Width = rA.Width = (int)ThemeDefaults.ScaleFactor.Width;

				rB.X = Location.X;
				rB.Y = Location.Y + Radius;
				rA.X = 0;
				rA.Y = Radius;
				g.DrawImage(mb, rA, rB, GraphicsUnit.Pixel);
			}
		}
		else
		{
			throw new System.MissingMethodException(StringTable.GetString(1078647398));
		}
	}
#endregion

    #region "Image properties"
    /// <summary>
    /// Stored unscaled; the getter rounds the scaled value, so 6 at scale 1.5 gives 9. The setter
    /// stores the raw value and drops the bitmaps so the frames are rebuilt.
    /// </summary>
    public int Radius
	{
		get
		{
			return System.Convert.ToInt32(System.Math.Round(radius * ThemeDefaults.ScaleFactor.Width));
		}
		set
		{
			radius = value;
			ResetBitmaps();
			base.Invalidate();
		}
	}

	public int ArrowRegionWidth
	{
		get
		{
			// Scaled and rounded like Radius: 24 at scale 1.25 gives 30.
			return System.Convert.ToInt32(System.Math.Round(arrowRegionWidth * ThemeDefaults.ScaleFactor.Width));
		}
		set
		{
			arrowRegionWidth = value;
			ResetBitmaps();
			base.Invalidate();
		}
	}
    #endregion

    #region "Drawing of button and choiced area"
	/// <summary>
	/// Unlike EnsureNormalBitmap, an existing focused bitmap is kept until ResetBitmaps runs.
	/// Returns true only when it creates one.
	/// </summary>
	private bool EnsureFocusedBitmap()
	{
		if ((focusedBitmap == null))
		{
			focusedBitmap = new System.Drawing.Bitmap(Width, Height);
			focusedGraphics = System.Drawing.Graphics.FromImage(focusedBitmap);

			Type getType = Type.GetType(StringTable.GetString(1078647542));

			if ((getType != null) && (getType.IsInstanceOfType(Parent)))
			{
				//We get parent's view only if getType was assigned.
				DrawParentBackground(focusedGraphics, getType);
			}
			else
				focusedGraphics.Clear(Parent.BackColor);

			return true;
		}
		return false;
	}

	private void DrawNormalFrame()
	{
		DrawFrame(normalGraphics, borderColor);
	}

	private void DrawFocusedFrame()
	{
		DrawFrame(focusedGraphics, FocusedBorderColor);
	}

	/// <summary>
	/// Draws in three passes: a raised gradient body left of the arrow region, a sunken gradient
	/// arrow region at the right edge, then the rounded border over the whole client area less the
	/// border width. With client width 120, ArrowRegionWidth 24 and border width 1, the body is 96
	/// wide and the arrow region starts at x 95.
	/// </summary>
	private void DrawFrame(Graphics g, Color frameColor)
	{
		int width;
		int height;
		Rectangle rect;
		InkColor b1;
		InkColor b2;

		width = base.ClientRectangle.Width - ArrowRegionWidth;
		height = base.Height - (int)ThemeDefaults.BorderWidth();
		rect = new Rectangle(base.ClientRectangle.X, base.ClientRectangle.Y, width, height);

		b1 = new InkColor();
		b1.Color1 = TopColor;
		b1.Color2 = Color.Empty;
		b1.Color3 = Color.Empty;
		b1.Color4 = BottomColor;

		renderer.SetTarget(DrawMode.LeftTopDirect);
		renderer.DrawRaisedFrame(g, rect, Radius, b1, Color.Transparent, 1, FrameStyle.Raw);

		rect.Width = ArrowRegionWidth;
		rect.X = base.ClientRectangle.Width - rect.Width - (int)ThemeDefaults.BorderWidth();

		b2 = new InkColor();
		b2.Color1 = arrowBackgroundTopColor;
		b2.Color2 = Color.Empty;
		b2.Color3 = Color.Empty;
		b2.Color4 = arrowBackgroundBottomColor;

		renderer.DrawSunkenFrame(g, rect, Radius, b2, Color.Transparent, 1, FrameStyle.Raw);

		rect = base.ClientRectangle;
		rect.Width = rect.Width - (int)ThemeDefaults.BorderWidth();
		rect.Height = rect.Height - (int)ThemeDefaults.BorderWidth();

		// Only the rendering target for the border pass depends on the platform.
		if (System.Environment.OSVersion.Platform != PlatformID.WinCE)
		{
			renderer.SetTarget(DrawMode.LeftTopDirect);
		}
		else
		{
			renderer.SetTarget(DrawMode.TopDiagonal);
		}
		renderer.FillRoundedRect(g, rect, Radius, frameColor, ThemeDefaults.BorderWidth());
	}

	/// <summary>
	/// The text box starts at TextLeftInset of the width, spans the width minus both insets minus
	/// ArrowRegionWidth, and covers the full height with the text centered vertically. Each value
	/// is rounded to an integer first.
	/// </summary>
	private void DrawSelectedText(Graphics g)
	{
        //If real value, draw text
		if (selectedIndex < 0 || items.Length <= 0)
			return;

		using (System.Drawing.SolidBrush sb = new System.Drawing.SolidBrush(this.ForeColor))
		{
			float aw = System.Convert.ToInt32(System.Math.Round(base.ClientRectangle.Width * ThemeDefaults.TextLeftInset));
			float ah = 0;
			float sw = System.Convert.ToInt32(System.Math.Round(
				(base.ClientRectangle.Width *
				(1 - ThemeDefaults.TextLeftInset - ThemeDefaults.TextRightInset)) - ArrowRegionWidth));
			float sh = base.Height;

			StringFormat sf;
			sf = new StringFormat();
			sf.LineAlignment = StringAlignment.Center;

			Rectangle textBounds = new Rectangle((int)aw, (int)ah, (int)sw, (int)sh);
			DrawTextLines(g, textBounds, sf);
		}
	}

	/// <summary>
	/// The direction only swaps which edge of the triangle is the base. Both shapes use the same
	/// points from GetArrowPoints.
	/// </summary>
	private void DrawArrow(Graphics g, ArrowDirection direction)
	{
		Point[] points = GetArrowPoints(direction);
		renderer.SetTarget(DrawMode.TopDiagonal);
		renderer.FillPolygon(g, arrowColor, points);
	}

	/// <summary>
	/// Builds a triangle centered in the arrow region. The base is ArrowRegionWidth times
	/// ArrowBaseWidth wide, and the height is Height times ArrowHeight, starting at Height times
	/// ArrowTop. For Down the base is on top and the tip below; Up mirrors this. If aw were 24 and
	/// the base 12, the base would run from Width-18 to Width-6 with the tip at Width-12.
	/// </summary>
	private Point[] GetArrowPoints(ArrowDirection direction)
	{
		Point[] points = new Point[3];

		int aw = ArrowRegionWidth;
		int ah = System.Convert.ToInt32(System.Math.Round(aw * ThemeDefaults.ArrowBaseWidth));
		int sw = System.Convert.ToInt32(System.Math.Round(base.Height * ThemeDefaults.ArrowHeight));

		if (direction == ArrowDirection.Down)
		{
			points[0] = new Point(base.ClientRectangle.Width - aw + System.Convert.ToInt32(System.Math.Round((aw - ah) / 2d)), System.Convert.ToInt32(System.Math.Round(base.Height * ThemeDefaults.ArrowTop)));
			points[1] = new Point(points[0].X + ah, points[0].Y);
			points[2] = new Point(base.ClientRectangle.Width - System.Convert.ToInt32(System.Math.Round(aw / 2d)), points[1].Y + sw);
		}
		else
		{
			points[0] = new Point(base.ClientRectangle.Width - aw + System.Convert.ToInt32(System.Math.Round((aw - ah) / 2d)), System.Convert.ToInt32(System.Math.Round(base.Height * ThemeDefaults.ArrowTop)) + sw);
			points[1] = new Point(points[0].X + ah, points[0].Y);
			points[2] = new Point(base.ClientRectangle.Width - System.Convert.ToInt32(System.Math.Round(aw / 2d)), System.Convert.ToInt32(System.Math.Round(base.Height * ThemeDefaults.ArrowTop)));
		}
		return points;
	}

	/// <summary>
	/// Each Graphics is disposed before its bitmap. All six fields are set to null so the Ensure
	/// methods create new ones. Called on resize, on Radius or ArrowRegionWidth changes, and from
	/// Dispose.
	/// </summary>
	private void ResetBitmaps()
	{
		if (normalGraphics != null)
		{
			normalGraphics.Dispose();
			normalGraphics = null;
		}
		if (normalBitmap != null)
		{
			normalBitmap.Dispose();
			normalBitmap = null;
		}
		if (focusedGraphics != null)
		{
			focusedGraphics.Dispose();
			focusedGraphics = null;
		}
		if (focusedBitmap != null)
		{
			focusedBitmap.Dispose();
			focusedBitmap = null;
		}
		if (bufferGraphics != null)
		{
			bufferGraphics.Dispose();
			bufferGraphics = null;
		}
		if (bufferBitmap != null)
		{
			bufferBitmap.Dispose();
			bufferBitmap = null;
		}
	}
    #endregion

    #region "VISIBLE OR INVISIBLE METHODS INVOKING"

    //Open list
	private void OpenList()
	{
		ShowDropDown();
	}

    //Close list
	private void CloseList()
	{
		HideDropDown();
	}

    //Position and show the drop down list.
	private void ShowDropDown()
	{
		if ((dropDownList == null))
			return;

		dropDownList.Size = GetDropDownSize();

		dropDownList.RowStyles().SetRow(0, normalRows);
		dropDownList.RowStyles().SetRow(1, selectedRows);

		if ((dropDownList.Parent == null))
		{
			// Requires a non-null TopLevelControl.
			base.TopLevelControl.Controls.Add(dropDownList);
		}
		Point p = new Point(base.Left + Radius, base.Bottom - 1);

		if ((dropDownList.Parent == base.TopLevelControl))
		{
			Point pp = base.Parent.PointToScreen(base.Parent.Location);
			Point tlc = base.TopLevelControl.PointToScreen(base.Parent.Location);

			// The difference between the two screen conversions of the same point gives the offset
			// from the parent's coordinates to the top-level's coordinates.
			p.Offset(pp.X - tlc.X, pp.Y - tlc.Y);
		}
		else
		{
			p.Offset(base.ClientSize.Width - dropDownList.Width - Radius, 0);
		}

        //Slide to better places if its needed
		if ((p.Y + dropDownList.Height > dropDownList.Parent.ClientRectangle.Height))
		{
			// Flips the list above the control, from Bottom-1 up by the control height, the list
			// height and one more pixel. If that goes above the top, the list is pinned to the
			// bottom of its parent instead.
			p.Y = p.Y - (base.ClientSize.Height + dropDownList.Height + 1);
			if (p.Y < 0)
			{
				p.Y = dropDownList.Parent.ClientRectangle.Height - dropDownList.Height;
			}
		}

		Point screenPoint = base.TopLevelControl.PointToScreen(p);
		if ((screenPoint.Y + dropDownList.Height > Screen.PrimaryScreen.WorkingArea.Y + Screen.PrimaryScreen.WorkingArea.Height))
		{
			//The list would be drawn out of the visible screen, move it up to the edge
			Point pE = new Point(p.X, Screen.PrimaryScreen.WorkingArea.Top + Screen.PrimaryScreen.WorkingArea.Height - dropDownList.Height);
			p.Y = base.TopLevelControl.PointToClient(pE).Y;
			if ((p.Y < 0))
				p.Y = 0;
		}

		if (p.X + dropDownList.Width > dropDownList.Parent.ClientRectangle.Width)
		{
			p.X = dropDownList.Parent.ClientRectangle.Width - dropDownList.Width - Radius;
		}

		dropDownList.Location = p;

		dropDownList.Visible = true;
		dropDownList.BringToFront();
		dropDownList.Focus();
	}

	/// <summary>
	/// The width is Width minus twice Radius. The height is one selected row plus one normal row
	/// per remaining item, capped at the scaled maxHeight, plus 2. With rows of 25 and a limit of
	/// 150: 4 items give 100+2=102, and 10 items reach 175 and are capped, giving 152. With no
	/// items the result is one selected row plus 2.
	/// </summary>
	private System.Drawing.Size GetDropDownSize()
	{
		int w = base.Width - (Radius * 2);
		System.Drawing.Size s = (new System.Drawing.Size(w, (int)(ThemeDefaults.ScaleFactor.Height * maxHeight)));
		int h = GetSelectedRows().GetHeight();
		for (int i = 1; (i < items.Length); i++)
		{
			h += GetNormalRows().GetHeight();
			if ((h > s.Height))
			{
				h = s.Height;
				break;
			}
		}
		return (new System.Drawing.Size(w, h + 2));
	}

	//Hide the drop down list
	private void HideDropDown()
	{
		// The list stays among the top-level control's children. Focus returns here so the
		// keyboard reaches this control again.
		dropDownList.Visible = false;
		base.Focus();
	}
	#endregion

    #region "Calculate cells size methods"
	/// <summary>
	/// Callers must ensure selectedIndex is valid. The selected string is wrapped to the bounds
	/// width, the tallest line sets the line step, and the block is offset by the LineAlignment.
	/// Drawing is clipped to the bounds, so lines past the bottom are cut off. A height of 30 with
	/// two 13-pixel lines gives a block of 26 and an offset of 2.
	/// </summary>
	internal virtual void DrawTextLines(System.Drawing.Graphics g, System.Drawing.Rectangle bounds, System.Drawing.StringFormat format)
	{
		if (items[selectedIndex] == null || items[selectedIndex].Length == 0)
			return;
		if (bounds.Width <= 0)
			return;

		System.Drawing.SolidBrush sb = new System.Drawing.SolidBrush(this.ForeColor);

		string[] barr;
		System.Drawing.SizeF tmpSizeF = new System.Drawing.SizeF(0, 0);
		float newr = 0, newh = 0;
		int i;
		//Process each line (of multiline cell) and get maxWidth, maxHeight
		barr = WrapText(g, this.Font, items[selectedIndex], bounds.Width);

		for (i = 0; i < barr.Length; i++)
		{
			tmpSizeF = g.MeasureString(barr[i], this.Font);

			if (newr < tmpSizeF.Width)
				newr = tmpSizeF.Width;

			if (newh < tmpSizeF.Height)
				newh = tmpSizeF.Height;
		}

		System.Drawing.SizeF newSizeF = new System.Drawing.SizeF(newr, newh * barr.Length);

		System.Drawing.Rectangle newRectangle;
		int ptX = bounds.X;
		int ptY = bounds.Y;
		switch (format.LineAlignment)
		{
			case StringAlignment.Near:
				break;
			case StringAlignment.Center:
				ptY += (int)((bounds.Height - newSizeF.Height) / 2);
				break;
			case StringAlignment.Far:
				ptY += (int)(bounds.Height - newSizeF.Height);
				break;
		}
		newRectangle = new System.Drawing.Rectangle(ptX, ptY, bounds.Width, (int)newh);
        //clipping
		System.Drawing.Region reg = new System.Drawing.Region(bounds);
		g.Clip = reg;
		newRectangle.Height = (int)newh;

		for (i = 0; i < barr.Length; i++)
		{
			g.DrawString(barr[i], this.Font, sb, newRectangle, format);
			newRectangle.Y = newRectangle.Y + (int)newh;
		}

		g.ResetClip();
		reg.Dispose();
		reg = null;
		sb.Dispose();
		sb = null;
	}

	/// <summary>
	/// Splits on one string table separator, then WrapParagraphs splits each part on another, and
	/// WrapLine wraps each resulting piece by width. The lines are collected in order.
	/// </summary>
	internal static string[] WrapText(System.Drawing.Graphics g, System.Drawing.Font font, string text, int maxWidth)
	{
		System.Collections.Generic.List<string> lines = new System.Collections.Generic.List<string>();

		foreach (string part in SplitText(text, StringTable.GetString(1078647210)))
		{
			string[] wrapped;
			wrapped = WrapParagraphs(g, font, part, maxWidth);
			lines.AddRange(wrapped);
		}

		return lines.ToArray();
	}

	internal static string[] WrapParagraphs(System.Drawing.Graphics g, System.Drawing.Font font, string text, int maxWidth)
	{
		System.Collections.Generic.List<string> lines = new System.Collections.Generic.List<string>();

		foreach (string part in SplitText(text, StringTable.GetString(1078647552)))
		{
			string[] wrapped;
			wrapped = WrapLine(g, font, part, maxWidth);
			lines.AddRange(wrapped);
		}

		return lines.ToArray();
	}

	/// <summary>
	/// Text narrower than maxWidth is returned unchanged. Otherwise some substrings are first
	/// replaced with string table entries, the text is split on spaces, and words are fitted
	/// greedily. A word wider than the line is broken character by character. If not even one
	/// character fits, the whole replaced text is returned as a single line.
	/// </summary>
	private static string[] WrapLine(System.Drawing.Graphics g, System.Drawing.Font font, string text, int maxWidth)
	{
		// simple
		System.Drawing.SizeF sizef = g.MeasureString(text, font);
		if (sizef.Width < maxWidth)
		{
			string[] result = new string[1];
			result[0] = text;
			return result;
		}

		text = text.Replace(StringTable.GetString(1078647552), StringTable.GetString(1078647560));
		text = text.Replace(StringTable.GetString(1078647664), StringTable.GetString(1078647560));
		text = text.Replace(StringTable.GetString(1078647672), StringTable.GetString(1078647648));
		text = text.Replace(StringTable.GetString(1078647657), StringTable.GetString(1078647560));
		text = text.Replace(StringTable.GetString(1078647633), StringTable.GetString(1078647641));
		text = text.Replace(StringTable.GetString(1078647622), StringTable.GetString(1078647630));

		string[] arr = text.Split(new char[] {
            ' '
        });
		// The capacity is only a size hint. maxWidth is positive because DrawTextLines returns
		// early on a width of zero or less.
		System.Collections.Generic.List<string> newSl = new System.Collections.Generic.List<string>(text.Length / maxWidth);
		string sTmp = string.Empty;

		foreach (string header in arr)
		{
			if ((header.Length > 0))
			{
				sizef = g.MeasureString(sTmp + StringTable.GetString(1078647560) + ((string)(header)), font);
				if ((sizef.Width < maxWidth))
				{
					//The first word of the first line gets no leading separator
					if (newSl.Count == 0 && sTmp.Length == 0)
						sTmp = (string)(header);
					else
						sTmp = sTmp + StringTable.GetString(1078647560) + ((string)(header));
				}
				else if ((sTmp == string.Empty))
				{
					//A single word wider than the line is broken by characters
					string tmpString = (string)(header);
					string theString;
					int i;

					while (true)
					{
						theString = string.Empty;
						for (i = 0; (i < tmpString.Length); i++)
						{
							sizef = g.MeasureString(theString + tmpString[i], font);
							if ((sizef.Width > maxWidth))
								break;
							theString = theString + tmpString[i];
						}
						if ((theString.Length == 0))
						{
							string[] result = new string[1];
							result[0] = text;
							return result;
						}
						// Each piece is as long as fits within maxWidth, and the loop continues
						// until the rest fits.
						newSl.Add(theString);

						tmpString = tmpString.Remove(0, theString.Length);

						sizef = g.MeasureString(tmpString, font);
						if (sizef.Width <= maxWidth)
							break;
					}
					// The remainder that fits becomes the start of the next line.
					sTmp = tmpString;
				}
				else
				{
					// The current line is full: it is written out and this word starts a new one.
					newSl.Add(sTmp);
					sTmp = (string)(header);
				}
			}
		}
		if (sTmp != string.Empty)
		{
			newSl.Add(sTmp);
		}
		return newSl.ToArray();
	}

	/// <summary>
	/// Works like Split with a string separator and keeps empty parts: "a||b" split on "|" gives
	/// "a", "" and "b". Text without the separator comes back as one element.
	/// </summary>
	internal static string[] SplitText(string text, string separator)
	{
		System.Collections.Generic.List<string> parts = new System.Collections.Generic.List<string>();

		string tmpString = text;
		int index = tmpString.IndexOf(separator);
		while ((index > -1))
		{
			parts.Add(tmpString.Substring(0, index));
			tmpString = tmpString.Remove(0, index + separator.Length);
			index = tmpString.IndexOf(separator);
		}
		parts.Add(tmpString);

		return parts.ToArray();
	}
    #endregion

    #region "Getting cell object"
	/// <summary>
	/// A template of text type gets a TextRowItem holding items[index]. Any other type, or an index
	/// greater than the item count, gets an empty RowItemBase2.
	/// </summary>
	internal void CreateRowItem(out RowItemBase2 rowItem, int index, RowItemBase template, bool selected)
	{
		//Creates the row item whose class corresponds to the template's type
		if ((index > items.Length))
		{
			rowItem = new RowItemBase2();
			return;
		}

		if (template.GetRowItemType() == RowItemType.RowItemText)
		{
			TextRowItem aa = new TextRowItem();
			aa.SetText(items[index]);
			rowItem = aa;
		}
		else
			rowItem = new RowItemBase2();
	}
	#endregion

    #region "DATABINDING SUPPORT methods"

	/// <summary>
	///  Data source that this control is bound to
	/// </summary>
	[System.ComponentModel.DefaultValueAttribute((string)null)]
	public object DataSource
	{
		get
		{
			return dataSource;
		}
		// Rebinding runs only on a change, and it refreshes the control.
		set
		{
			if (dataSource != value)
			{
				dataSource = value;
				UpdateDataManager(true);
			}
		}
	}

	protected virtual bool ShouldSerializeDataSource()
	{
		return !((dataSource == null));
    }

    /// <summary>
    /// Specifies the property or list to bind to in a multimember data source. Use when DataSource is something like DataSet in which specific table name must be specified
    /// </summary>
	[System.ComponentModel.DefaultValueAttribute((string)null)]
	public string DataMember
	{
		get
		{
			return dataMember;
		}
		set
		{
			if (dataMember != value)
			{
				dataMember = value;
				UpdateDataManager(true);
			}
		}
	}

	protected virtual bool ShouldSerializeDataMember()
	{
		return !((dataMember == null));
	}

    /// <summary>
    /// Specifies the property used as the selected value.
    /// </summary>
	public string ValueMember
	{
		get
		{
			return valueMember;
		}
		set
		{
			// No rebind happens; only later SelectedValue and SelectedItemIndex lookups use it.
			valueMember = value;
		}
	}

    /// <summary>
    /// Specifies the property to display in the drop-down list.
    /// </summary>
	public string DisplayMember
	{
		get
		{
			return displayMember;
		}
		set
		{
			// The display strings depend on this member, so a change rebinds and reloads them.
			if (displayMember != value)
			{
				displayMember = value;
				UpdateDataManager(true);
			}
		}
	}

	protected virtual bool ShouldSerializeDisplayMember()
	{
		return (displayMember != null) && (displayMember.Length > 0);
	}

	/// <summary>
	///  Returns the manager that is used by the RoundComboBox
	/// </summary>
	protected System.Windows.Forms.CurrencyManager DataManager
	{
		get
		{
			return dataManager;
		}
	}

	protected override void OnBindingContextChanged(System.EventArgs e)
	{
		base.OnBindingContextChanged(e);
	}

	/// <summary>
	/// The position handler copies the CurrencyManager position into SelectedItemIndex, which
	/// raises the normal selection events, and then repaints.
	/// </summary>
	internal void InitializeDataBinding()
	{
		listChangedHandler = new ListChangedEventHandler(OnListChanged);
		positionChangedHandler = new EventHandler((sender, args) =>
		{
		    SelectedItemIndex = DataManager.Position;
		    Refresh();
		});

		selectedIndex = 0;
	}

	internal void SetDataSource(object source)
	{
		SetDataSourceAndMember(source, string.Empty);
	}

	/// <summary>
	/// Assigns the fields directly, bypassing the property setters, so only one UpdateDataManager
	/// runs, without a forced refresh.
	/// </summary>
	internal void SetDataSourceAndMember(object source, string member)
	{
		if (dataMember != member)
		{
			dataMember = member;
		}

		if (dataSource != source)
		{
			dataSource = source;
		}

		UpdateDataManager(false);
	}

	/// <summary>
	/// Returns early when there is no data source or no BindingContext. An ArgumentException from
	/// the BindingContext lookup leaves the binding unchanged. When the manager changes, the
	/// handlers move from the old one to the new one. Items are reloaded either way.
	/// </summary>
	private void UpdateDataManager(bool refresh)
	{
		if (DataSource == null || base.BindingContext == null)
			return;

		System.Windows.Forms.CurrencyManager cm;
		try
		{
			// A non-empty DataMember selects a sub-list, such as a table path in a DataSet;
			// otherwise the source itself is bound.
			if (DataMember != null && DataMember.Length > 0 && base.BindingContext[DataSource, DataMember] is System.Windows.Forms.CurrencyManager)
			{
				//For DataSet as data source DataMember must contain the exact table path
                cm = base.BindingContext[DataSource, DataMember] as System.Windows.Forms.CurrencyManager;
 			}
			else
			{
				//Normal databinding
                cm = base.BindingContext[DataSource] as System.Windows.Forms.CurrencyManager;
			}
		}
		catch (System.ArgumentException)
		{
			return;
		}

		if (dataManager != cm)
		{
			if (dataManager != null)
			{
				dataManager.ListChanged -= listChangedHandler;
				dataManager.PositionChanged -= positionChangedHandler;
			}

			dataManager = cm;
			if (dataManager != null)
			{
				dataManager.ListChanged += listChangedHandler;
				dataManager.PositionChanged += positionChangedHandler;
			}
		}

		ReloadItems(refresh);
	}

	/// <summary>
	/// Needs a non-null dataManager. It builds one display string per row by position, and
	/// assigning Items then resets selection to the first row without raising selection events.
	/// </summary>
	private void ReloadItems(bool refresh)
	{
		System.Collections.Generic.List<string> newItems = new System.Collections.Generic.List<string>();

		int index = 0;
		foreach (object item in dataManager.List)
		{
			newItems.Add(GetItemProperty(index, DisplayMember));
            index++;
        }

        Items = newItems.ToArray();
		if (refresh)
		{
			this.Refresh();
		}
	}

	/// <summary>
	/// An index equal to the item count appends. The display text is read at the same index,
	/// because the manager already holds the new row.
	/// </summary>
	private void InsertItem(int index)
	{
		if (index >= 0 && index <= items.Length)
		{
			itemBuffer.Clear();
			itemBuffer.AddRange(items);
			itemBuffer.Insert(index, GetItemProperty(index, DisplayMember));
			Items = itemBuffer.ToArray();
		}
	}
	private void UpdateItem(int index)
	{
		// Changes the array in place, then reassigns it so the Items setter refreshes the list.
		// This also resets selection to the first row.
		if (index >= 0 && index < Items.Length)
		{
			items[index] = GetItemProperty(index, DisplayMember);
			Items = items;
		}
	}
	private void RemoveItem(int index)
	{
		if (index >= 0 && index < Items.Length)
		{
			itemBuffer.Clear();
			itemBuffer.AddRange(items);
			itemBuffer.RemoveAt(index);
			Items = itemBuffer.ToArray();
		}
	}

	/// <summary>
	/// An index beyond the list gives an empty string. A member name equal to one string table
	/// entry returns the item's ToString. Otherwise a property with that exact name (ignoreCase is
	/// false) is looked up and its value converted to text. With an empty or null name and no such
	/// property, the item's ToString is used, so a list of strings shows itself. Any other unknown
	/// name gives an empty string.
	/// </summary>
	private string GetItemProperty(int index, string memberName)
	{
		TextRowItem propertyText = new TextRowItem();

		if (index >= dataManager.List.Count)
		{
			return string.Empty;
		}

		object item = dataManager.List[index];
		if (memberName != null && memberName.Equals(StringTable.GetString(1078647187)))
		{
			return item.ToString();
		}

		System.ComponentModel.PropertyDescriptorCollection properties = DataManager.GetItemProperties();
		System.ComponentModel.PropertyDescriptor descriptor = null;
		descriptor = properties.Find(memberName, false);
		if ((descriptor != null))
		{
			propertyText.SetText(System.Convert.ToString(descriptor.GetValue(item)));
		}
		else
		{
			if (memberName == null || memberName.Length == 0)
			{
				return item.ToString();
			}
			else
			{
				propertyText.SetText(string.Empty);
			}
		}
		return propertyText.GetText();
	}

	private void SyncPosition()
	{
		if (DataManager != null)
		{
			// Only the position is set; PositionChanged then calls back into the SelectedItemIndex
			// setter.
			DataManager.Position = SelectedItemIndex;
		}
	}

	private void OnListChanged(object sender, System.ComponentModel.ListChangedEventArgs args)
	{
        // A reset or a moved item reloads everything. An add, change or delete is applied to a
        // single row. Any other change type falls through to a full reload.
        if (args.ListChangedType == System.ComponentModel.ListChangedType.Reset || args.ListChangedType == System.ComponentModel.ListChangedType.ItemMoved)
        {
            ReloadItems(true);
            return;
        }

        if (args.ListChangedType == System.ComponentModel.ListChangedType.ItemAdded)
        {
            InsertItem(args.NewIndex);
            return;
        }

        if (args.ListChangedType == System.ComponentModel.ListChangedType.ItemChanged)
        {
            UpdateItem(args.NewIndex);
            return;
        }

        if (args.ListChangedType == System.ComponentModel.ListChangedType.ItemDeleted)
        {
            RemoveItem(args.NewIndex);
            return;
        }

        ReloadItems(true);
	}
    #endregion
}
}
