namespace EvreRex.MessageBox
{
  using System;
  using System.Windows.Forms;
  using System.Drawing;
  using System.ComponentModel;

  /// <summary>
  /// Component that holds message box settings and passes them to the shared MessageBoxModal form
  /// when ShowDialog is called. The clicked button index is kept until the next call.
  /// </summary>
  public class MessageBox : Component
  {
    private IContainer components = null;

    #region Private Members

    private int _selButtonIndex;
    private Color _backColor;
    private bool _autoSize = false;
    private Font _fontButtons;
    private string _Title;
    private string[] _Buttons;
    /// <summary>
    /// Stored on a 0..255 scale even though the Opacity property takes and returns 0..100.
    /// </summary>
    private byte _Opacity;              // 0 .. 255
    private float _Radius;
    private Font _Font;
    private Font _TitleFont;
    private Font defFont = new Font(StringLookup.aai(1487893470), 10, FontStyle.Regular);
    private Font defTitleFont = new Font(StringLookup.aai(1487893470), 10, FontStyle.Bold);
    private Font defButtonsFont = new Font(StringLookup.aai(1487893470), 8, FontStyle.Regular);
    private string _Text = StringLookup.aai(1487893485);
    #endregion

    public MessageBox()
    {
      InitializeComponent();
      this.SetDefaults();
      // Touching MessageBoxModal forces its static constructor to run, so the shared form and its
      // ESC handling exist before the first ShowDialog.
      MessageBoxModal.Init();
    }

    public MessageBox(IContainer container)
    {
      container.Add(this);
      InitializeComponent();
      this.SetDefaults();
      MessageBoxModal.Init();
    }

    protected override void Dispose(bool disposing)
    {
      if (disposing && (components != null))
      {
        components.Dispose();
      }

      // Only the title and button fonts are disposed here because their setters already dispose
      // replaced fonts; the body font is never disposed by this class.
      if (disposing)
      {
        if (_TitleFont != null)
        {
          _TitleFont.Dispose();
          _TitleFont = null;
        }

        if (_fontButtons != null)
        {
          _fontButtons.Dispose();
          _fontButtons = null;
        }
      }

      base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
      components = new Container();
    }

    /// This method sets default values for properties
    private void SetDefaults()
    {
      this.Radius = 10;
      this.Opacity = 80;
      this.BackColor = Color.FromArgb(24, 45, 88);
      this.Buttons = new string[] { StringLookup.aai(1487893500), StringLookup.aai(1487893383) };
      this.Text = StringLookup.aai(1487893386);
      this.Title = StringLookup.aai(1487893427);

      // The property setters above leave Font, TitleFont and FontButtons null on a new instance,
      // so these checks always fill in the defaults.
      if (this.Font == null)
        this.Font = this.defFont;

      if (this.TitleFont == null)
        this.TitleFont = this.defTitleFont;
      if (this.FontButtons == null)
        this.FontButtons = this.defButtonsFont;

      this.AutoSize = false;
    }

    public void ShowDialog(Control Parent)
    {
      // Always passes Button1 as the default button; the call blocks until the modal form closes,
      // then the index is cached.
      _selButtonIndex = MessageBoxModal.Show(Parent, this.Text, this.Title, this.Buttons, MessageBoxDefaultButton.Button1, this.Radius, this.Opacity,
        this.TitleFont, this.BackColor, this.FontButtons, this.AutoSize, this.Font);
    }

    #region Public Properties

    /// <summary>
    /// This property specifies buttons of message box 
    /// </summary>
    public string[] Buttons
    {
      get { return _Buttons; }
      set
      {
        if (_Buttons != value)
        {
          _Buttons = value;
        }
      }
    }

    /// <summary>
    /// This property is obsolete. Please use Radius property instead.
    /// </summary>
    [Obsolete("This property is obsolete. Please use Radius property instead.")]
    public float FilletSize
    {
      get { return _Radius; }
      set
      {
        if (_Radius != value)
        {
          _Radius = value;
        }
      }
    }

    public Font Font
    {
      get { return _Font; }
      set
      {
        if (_Font != value)
        {
          _Font = value;
        }
      }
    }

    /// <summary>
    /// Radius for rounded form.
    /// e.g. if Radius is 10, then form will be with round corners.
    /// </summary>
    public float Radius
    {
      get { return _Radius; }
      set
      {
        if (_Radius != value)
        {
          _Radius = value;
        }
      }
    }

    public string Title
    {
      get { return _Title; }
      set
      {
        if (_Title != value)
        {
          _Title = value;
        }
      }
    }

    /// <summary>
    /// This property is obsolete. Please use Opacity property instead.
    /// </summary>
    [Obsolete("This property is obsolete. Please use Opacity property instead.")]
    public byte Transparency
    {
      // Converts the stored 0..255 value back to percent, e.g. 204 / 255 * 100 = 80.
      get { return (byte)Math.Round(((double)_Opacity / (double)255) * 100, 0); }
      set
      {
        // Values above 100 are ignored silently and the old value is kept; a byte is never below
        // 0.
        if (value < 0 || value > 100)
          return;
        _Opacity = (byte)Math.Round(((double)value / (double)100) * 255, 0);
      }
    }

    /// <summary>
    /// Opacity value of form. 0 means transperant. 100 means opaque. 
    /// Legal values: 0..100  
    /// </summary>
    public byte Opacity
    {
      // Rounds back to percent, e.g. stored 204 gives 80. A percent that does not map exactly can
      // differ by one after the round trip.
      get { return (byte)Math.Round(((double)_Opacity / (double)255) * 100, 0); }
      set
      {
        if (value < 0 || value > 100)
          return;
        // Scales percent to 0..255, e.g. 80 gives 80 / 100 * 255 = 204.
        _Opacity = (byte)Math.Round(((double)value / (double)100) * 255, 0);
      }
    }

    /// <summary>
    /// Font of message box title
    /// </summary>
    public Font TitleFont
    {
      get { return _TitleFont; }
      set
      {
        // The previous font is disposed when it is replaced, so a Font passed in becomes owned by
        // this component. Do not share it with other controls.
        if (_TitleFont != value)
        {
          if (_TitleFont != null)
          {
            _TitleFont.Dispose();
            _TitleFont = null;
          }
          _TitleFont = value;
        }
      }
    }

    // Background color
    public Color BackColor
    {
      get { return (_backColor); }
      set
      {
        if (_backColor != value)
        {
          _backColor = value;
        }
      }
    }

    /// <summary>
    /// Text of message box
    /// </summary>
    public string Text
    {
      get { return _Text; }
      set
      {
        if (_Text != value)
        {
          _Text = value;
        }
      }
    }

    // Buttons text font
    public Font FontButtons
    {
      get { return (_fontButtons); }
      set
      {
        // Same ownership rule as TitleFont: a replaced button font is disposed.
        if (_fontButtons != null && _fontButtons != value)
        {
          _fontButtons.Dispose();
        }
        _fontButtons = value;
      }
    }

    /// <summary>
    /// Auto size
    /// </summary>
    public Boolean AutoSize
    {
      get { return (_autoSize); }
      set
      {
        if (value != _autoSize)
        {
          _autoSize = value;
        }
      }
    }
    #endregion

    #region Serialization property visibility. Please, add new visibility methods for new properties

    protected virtual bool ShouldSerializeText()
    {
      return true;
    }
    protected virtual bool ShouldSerializeTitle()
    {
      return true;
    }
    protected virtual bool ShouldSerializeRadius()
    {
      // 10 matches the value that SetDefaults assigns, so only non-default radii are serialized.
      return Radius != 10;
    }
    protected virtual bool ShouldSerializeFont()
    {
      // Compares by reference against the default font instance held by this component.
      return Font != defFont;
    }

    #region Reset property default value methods

    protected virtual void ResetAutoSize()
    {
      AutoSize = false;
    }
    protected virtual void ResetBackColor()
    {
      BackColor = Color.FromArgb(24, 45, 88);
    }
    protected virtual void ResetButtons()
    {
      Buttons = new string[] { StringLookup.aai(1487893500), StringLookup.aai(1487893383) };
    }
    protected virtual void ResetFont()
    {
      Font = defFont;
    }
    protected virtual void ResetFontButtons()
    {
      FontButtons = defButtonsFont;
    }
    protected virtual void ResetOpacity()
    {
      Opacity = 80;
    }
    protected virtual void ResetRadius()
    {
      Radius = 10;
    }
    protected virtual void ResetText()
    {
      // Uses a different lookup key from the one SetDefaults uses for Text, so the reset value and
      // the initial value may differ.
      Text = StringLookup.aai(1487893320);
    }
    protected virtual void ResetTitle()
    {
      Title = StringLookup.aai(1487893427);
    }
    protected virtual void ResetTitleFont()
    {
      TitleFont = defTitleFont;
    }

    #endregion

    #endregion Serialization property visibility

    #region Public runtime properties

    ///<summary>
    /// Index of clicked button
    /// It is zero-index array, so
    /// the first index will be 0, ...
    /// </summary>
    public int ClickedButtonIndex
    {
      // Stays 0 until ShowDialog has been called.
      get { return _selButtonIndex; }
    }

    #endregion
  }
}
