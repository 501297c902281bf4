namespace EvreRex.MessageBox
{
  using System;
  using System.ComponentModel;
  using System.Runtime.InteropServices;
  using System.Drawing;
  using System.Windows.Forms;

  /// <summary>
  /// This exception should be handled if native Windows CE function fails
  /// </summary>
  public class NativeException : Exception
  {
    public NativeException(string sMessage) : base(sMessage) { }
    public NativeException(string sMessage, Exception innerException) : base(sMessage, innerException) { }
    public NativeException()
    {
    }

  }

  #region COM Interfaces

  /// <summary>
  /// Layout of the COM IStream interface; the method order must match the native vtable and must
  /// not be reordered.
  /// </summary>
  [ComImport, Guid("0000000c-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
  interface IStream
  {
    void Read([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 0)] Byte[] pv, Int32 cb, IntPtr pcbRead);
    void Write([MarshalAs(UnmanagedType.LPArray, SizeConst = 0)] Byte[] pv, Int32 cb, IntPtr pcbWritten);
    void Seek(Int64 dlibMove, Int32 dwOrigin, IntPtr plibNewPosition);
    void SetSize(Int64 libNewSize);
    void CopyTo(IStream pstm, Int64 cb, IntPtr pcbRead, IntPtr pcbWritten);
    void Commit(Int32 grfCommitFlags);
    void Revert();
    void LockRegion(Int64 libOffset, Int64 cb, Int32 dwLockType);
    void UnlockRegion(Int64 libOffset, Int64 cb, Int32 dwLockType);
    void Stat(out StorageStat pstatstg, Int32 grfStatFlag);
    void Clone(out IStream ppstm);
  }

  #endregion

  #region Enumerations

  /// <summary>
  /// Library's own button set; Dismiss adds a single-button choice that the Windows Forms enum does
  /// not have.
  /// </summary>
  public enum MessageBoxButtons
  {
    Dismiss = 0,
    OK = 1,
    OKCancel = 2,
    YesNo = 3,
    AbortRetryIgnore = 4,
    YesNoCancel = 5,
    RetryCancel = 6
  }

  #endregion

  /// <summary>
  /// Modal Message box
  /// </summary>  
  public partial class MessageBoxModal : Form
  {
    #region Private Fields

    private bool okClicked;
    private int selButtonIndex;
    private Size _clientSize = new Size();
    private bool firstTime = true;
    private bool redraw;
    private IContainer components = null;
    internal MessageBoxPanel content;

    #endregion

    #region Public Fields

    /// <summary>
    /// If native gradient doesn't work, then you can use 
    /// managed implementation of gradient, which provides the same
    /// looking message box
    /// </summary>
    public static bool UseManagedGradient = false;

    #endregion

    /// <summary>
    /// Need to handle ESC key patch.
    /// Do not forget to add this singleton to garbage collector root
    /// And never dispose it
    /// </summary>
    static MessageBoxModal modalMessageBox = new MessageBoxModal();

    /// <summary>
    /// Runs once, when the type is first used; MessageBox constructors trigger it through Init.
    /// </summary>
    static MessageBoxModal()
    {
      // Need to initialize ESC key handling
      MessageBoxModal.modalMessageBox.content.InitEscHandler();
    }

    #region Constructors
    protected MessageBoxModal()
    {
      InitializeComponent();
    }
    #endregion

    /// <summary>
    /// Need to works as static constructor
    /// flags this Init() static function
    /// </summary>
    public static void Init()
    {

    }

    #region Overriden static Show(..)

    public static int Show(Control sParent, string sText, string sTitle, MessageBoxButtons aButtons)
    {
      return Show(sParent, sText, sTitle, aButtons, MessageBoxDefaultButton.Button1);
    }

    public static int Show(Control sParent, string sText, string sTitle, System.Windows.Forms.MessageBoxButtons aButtons)
    {
      return Show(sParent, sText, sTitle, aButtons, MessageBoxDefaultButton.Button1);
    }

    public static int Show(Control sParent, string sText, string sTitle)
    {
      return Show(sParent, sText, sTitle, MessageBoxButtons.Dismiss);
    }

    public static int Show(Control sParent, string sText)
    {
      return Show(sParent, sText, "");
    }

    /// <summary>
    /// Overloads without style arguments keep the radius, opacity, fonts and colour from the
    /// previous call because the form is shared.
    /// </summary>
    public static int Show(Control sParent, string sText, string sTitle, string[] aButtons, MessageBoxDefaultButton aDefault)
    {
      modalMessageBox.content.Text = sText;
      modalMessageBox.content.Title = sTitle;
      modalMessageBox.content.AutoSize = true;
      modalMessageBox.Tag = sParent;
      modalMessageBox.content.Buttons = aButtons;
      SetDefaultButton(aDefault);
      modalMessageBox.ShowDialog();
      return modalMessageBox.ClickedButtonIndex;
    }

    public static int Show(Control sParent, string sText, string sTitle, string[] aButtons, MessageBoxDefaultButton aDefaultButton,
      float Radius, byte Opacity, Font TitleFont, Color BackColor, Font FontButtons, bool AutoSize)
    {
      modalMessageBox.content.Text = sText;
      modalMessageBox.content.Title = sTitle;
      modalMessageBox.Tag = sParent;
      modalMessageBox.content.Buttons = aButtons;
      SetDefaultButton(aDefaultButton);
      modalMessageBox.content.Radius = Radius;
      modalMessageBox.content.Opacity = Opacity;
      // The caller's font is cloned because the panel may dispose fonts it replaces. Cloning only
      // when the font differs avoids swapping in an equal font. A null TitleFont argument throws
      // here.
      if (!modalMessageBox.content.TitleFont.Equals(TitleFont))
      {
        modalMessageBox.content.TitleFont = TitleFont.Clone() as Font;
      }
      if (!modalMessageBox.content.FontButtons.Equals(FontButtons))
      {
        modalMessageBox.content.FontButtons = FontButtons.Clone() as Font;
      }
      modalMessageBox.content.BackColor = BackColor;
      modalMessageBox.content.AutoSize = AutoSize;
      modalMessageBox.ShowDialog();
      return modalMessageBox.ClickedButtonIndex;
    }

    /// <summary>
    /// Same as the previous overload, but also sets the body font without cloning it.
    /// </summary>
    public static int Show(Control sParent, string sText, string sTitle, string[] aButtons, MessageBoxDefaultButton aDefaultButton,
      float Radius, byte Opacity, Font TitleFont, Color BackColor, Font FontButtons, bool AutoSize, Font Font)
    {
      modalMessageBox.content.Text = sText;
      modalMessageBox.content.Title = sTitle;
      modalMessageBox.Tag = sParent;
      modalMessageBox.content.Buttons = aButtons;
      SetDefaultButton(aDefaultButton);
      modalMessageBox.content.Radius = Radius;
      modalMessageBox.content.Opacity = Opacity;
      if (!modalMessageBox.content.TitleFont.Equals(TitleFont))
      {
        modalMessageBox.content.TitleFont = TitleFont.Clone() as Font;
      }
      if (!modalMessageBox.content.FontButtons.Equals(FontButtons))
      {
        modalMessageBox.content.FontButtons = FontButtons.Clone() as Font;
      }
      modalMessageBox.content.BackColor = BackColor;
      modalMessageBox.content.Font = Font;
      modalMessageBox.content.AutoSize = AutoSize;

      modalMessageBox.ShowDialog();
      return modalMessageBox.ClickedButtonIndex;

    }

    public static int Show(Control sParent, string sText, string sTitle, System.Windows.Forms.MessageBoxButtons aButtons, MessageBoxDefaultButton aDefaultButton)
    {
      modalMessageBox.content.Text = sText;
      modalMessageBox.content.Title = sTitle;
      modalMessageBox.content.AutoSize = true;
      modalMessageBox.Tag = sParent;
      SetEnumButton(aButtons);
      SetDefaultButton(aDefaultButton);
      modalMessageBox.ShowDialog();

      return modalMessageBox.ClickedButtonIndex;
    }
    public static int Show(Control sParent, string sText, string sTitle, MessageBoxButtons aButtons, MessageBoxDefaultButton aDefaultButton)
    {
      modalMessageBox.content.Text = sText;
      modalMessageBox.content.Title = sTitle;
      modalMessageBox.content.AutoSize = true;
      modalMessageBox.Tag = sParent;
      SetEnumButton(aButtons);
      SetDefaultButton(aDefaultButton);
      modalMessageBox.ShowDialog();

      return modalMessageBox.ClickedButtonIndex;
    }

    /// <summary>
    /// Any value not handled by a case leaves the previous Buttons unchanged.
    /// </summary>
    static void SetEnumButton(MessageBoxButtons e)
    {
      switch (e)
      {
        case MessageBoxButtons.Dismiss:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894358) };
          break;
        case MessageBoxButtons.AbortRetryIgnore:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894372), StringLookup.aai(1487894376), StringLookup.aai(1487894396) };
          break;
        case MessageBoxButtons.OK:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894275) };
          break;
        case MessageBoxButtons.OKCancel:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894275), StringLookup.aai(1487893383) };
          break;
        case MessageBoxButtons.RetryCancel:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894376), StringLookup.aai(1487893383) };
          break;
        case MessageBoxButtons.YesNo:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894282), StringLookup.aai(1487894300) };
          break;
        case MessageBoxButtons.YesNoCancel:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894282), StringLookup.aai(1487894300), StringLookup.aai(1487893383) };
          break;
        default:
          break;
      }
    }

    /// <summary>
    /// Set default pushed button if hardware button press
    /// </summary>
    static void SetDefaultButton(MessageBoxDefaultButton e)
    {
      // Writes the panel's private default-button field by name through reflection. If the field
      // is not found, the default button is silently not set.
      System.Reflection.FieldInfo fi = typeof(MessageBoxPanel).GetField(StringLookup.aai(1487894311), System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance);
      if (fi != null)
      {
        switch (e)
        {
          case MessageBoxDefaultButton.Button1:
            // Indexes are zero-based, so Button1 maps to 0.
            fi.SetValue(modalMessageBox.content, 0);
            break;
          case MessageBoxDefaultButton.Button2:
            fi.SetValue(modalMessageBox.content, 1);
            break;
          case MessageBoxDefaultButton.Button3:
            fi.SetValue(modalMessageBox.content, 2);
            break;
          default:
            break;
        }
      }
    }

    /// <summary>
    /// The Windows Forms enum has no Dismiss; unhandled values keep the previous buttons.
    /// </summary>
    static void SetEnumButton(System.Windows.Forms.MessageBoxButtons e)
    {
      switch (e)
      {
        case System.Windows.Forms.MessageBoxButtons.AbortRetryIgnore:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894372), StringLookup.aai(1487894376), StringLookup.aai(1487894396) };
          break;
        case System.Windows.Forms.MessageBoxButtons.OK:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894275) };
          break;
        case System.Windows.Forms.MessageBoxButtons.OKCancel:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894275), StringLookup.aai(1487893383) };
          break;
        case System.Windows.Forms.MessageBoxButtons.RetryCancel:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894376), StringLookup.aai(1487893383) };
          break;
        case System.Windows.Forms.MessageBoxButtons.YesNo:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894282), StringLookup.aai(1487894300) };
          break;
        case System.Windows.Forms.MessageBoxButtons.YesNoCancel:
          modalMessageBox.content.Buttons = new string[] { StringLookup.aai(1487894282), StringLookup.aai(1487894300), StringLookup.aai(1487893383) };
          break;
        default:
          break;

      }
    }
    protected override void OnPaint(PaintEventArgs e)
    {

      base.OnPaint(e);
    }

    protected override void OnLoad(EventArgs e)
    {
      base.OnLoad(e);
    }
    #endregion

    /// <summary>
    /// Skipping the base call avoids erasing to the form's back colour before the panel draws the
    /// captured screen.
    /// </summary>
    protected override void OnPaintBackground(PaintEventArgs e)
    {
      // Do nothing in order to avoid flickering
      // important thing to make flicker-free form
    }
    
    /// <summary>
    /// This method is hidden - should be used to use message box
    /// </summary>
    public virtual void ShowDialog()
    {
      // Capture desktop background
      Bitmap backgroundBmp = ScreenCapture.GetDesktopImage(this.Handle, this.ClientRectangle);
      content.Background = backgroundBmp;
      
      // A parent that is a Form passes on its TopMost; a parent control that is not a Form, or
      // none, leaves TopMost unchanged.
      if (modalMessageBox.Tag is Form)
      {
        Form parentForm = (Form)modalMessageBox.Tag;

        modalMessageBox.TopMost = parentForm.TopMost;
      }

      // Reset before showing so that the Closing handler cancels any close that does not come from
      // a panel click.
      okClicked = false;
      content.DrawBackground();
      base.ShowDialog();
    }

    /// <summary>
    /// Index of clicked button
    /// It is zero-index array, so
    /// the first index will be 0, ...
    /// </summary>
    public int ClickedButtonIndex
    {
      get { return selButtonIndex; }
    }

    private void pictureBox1_Click(object sender, EventArgs e)
    {
      // Setting okClicked lets the Closing handler allow the close and copy the panel's button
      // index.
      okClicked = true;
      firstTime = true;
      Close();
    }

    protected override void OnResize(EventArgs e)
    {
      base.OnResize(e);
      // Marks a redraw only when the size actually changed.
      if (!_clientSize.Equals(Size))
      {
        _clientSize = Size;
        redraw = true;
      }
    }

    protected override void Dispose(bool disposing)
    {
      if (disposing && (components != null))
      {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

  }
}

#region Structures

internal struct HandleHolderA
{
  private System.IntPtr handle;
}

internal struct HandleHolderB
{
  private System.IntPtr handle;
}

[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Unicode)]
internal struct StorageStat
{
  [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
  public string Name;
  public int Type;
  public long Size;
  public FileTime ModificationTime;
  public FileTime CreationTime;
  public FileTime AccessTime;
  public int Mode;
  public int LocksSupported;
  public System.Guid ClassId;
  public int StateBits;
  public int Reserved;
}

internal struct HandlePair
{
  private System.IntPtr first;
  private System.IntPtr second;
}

internal struct HandleHolder
{
  private System.IntPtr handle;
}

internal struct FileTime
{
  public int lowDateTime;
  public int highDateTime;
}

#endregion

#region Enumerations

/// <summary>
/// Native function execution result
/// </summary>
internal enum ImageStatus
{
  Ok = 0,
  GenericError = 1,
  InvalidParameter = 2,
  OutOfMemory = 3,
  ObjectBusy = 4,
  InsufficientBuffer = 5,
  NotImplemented = 6,
  Win32Error = 7,
  WrongState = 8,
  Aborted = 9,
  FileNotFound = 10,
  ValueOverflow = 11,
  AccessDenied = 12,
  UnknownImageFormat = 13,
  FontFamilyNotFound = 14,
  FontStyleNotFound = 15,
  NotTrueTypeFont = 16,
  UnsupportedGdiplusVersion = 17,
  GdiplusNotInitialized = 18,
  PropertyNotFound = 19,
  PropertyNotSupported = 20
}

#endregion
