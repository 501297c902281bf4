namespace EvreRex.MessageBox
{
  using System;
  using System.Drawing;
  using System.Windows.Forms;

  /// <summary>
  /// Content of the modal message box: it covers the whole form, shows the captured screen dimmed
  /// and, centered on it, a rounded semi-transparent box with the title, the wrapped text and a
  /// row of buttons. Click is raised when a button is pressed (tap, Enter or Esc); ButtonIndex
  /// then tells which one.
  /// </summary>
  internal class MessageBoxPanel : Control
  {
    const int Inset = 8;
    const int Spacing = 6;

    private string title = string.Empty;
    private string[] buttons = new string[0];
    private float radius = 10;
    private byte opacity = 80;          // 0 .. 100
    private Font titleFont;
    private Font fontButtons;
    private bool autoSize = true;
    private Bitmap background;
    private Bitmap composed;
    private int defaultButton;
    private int focusedButton;
    private int pressedButton = -1;
    private int buttonIndex;
    private bool layoutDirty = true;
    private Rectangle box;
    private Rectangle titleRect;
    private Rectangle textRect;
    private Rectangle[] buttonRects = new Rectangle[0];

    public MessageBoxPanel()
    {
      this.SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.OptimizedDoubleBuffer, true);
      this.Dock = DockStyle.Fill;
      this.BackColor = Color.FromArgb(24, 45, 88);
      this.titleFont = new Font(this.Font, FontStyle.Bold);
      this.fontButtons = this.Font;
    }

    #region Properties

    public override string Text
    {
      get { return base.Text; }
      set { base.Text = value; this.Relayout(); }
    }

    public string Title
    {
      get { return this.title; }
      set { this.title = value == null ? string.Empty : value; this.Relayout(); }
    }

    public string[] Buttons
    {
      get { return this.buttons; }
      set { this.buttons = value == null ? new string[0] : value; this.Relayout(); }
    }

    public float Radius
    {
      get { return this.radius; }
      set { this.radius = value; this.Relayout(); }
    }

    /// <summary>
    /// Opacity of the box in percent: 0 transparent, 100 opaque.
    /// </summary>
    public byte Opacity
    {
      get { return this.opacity; }
      set { this.opacity = value > 100 ? (byte)100 : value; this.Relayout(); }
    }

    public Font TitleFont
    {
      get { return this.titleFont; }
      set { this.titleFont = value; this.Relayout(); }
    }

    public Font FontButtons
    {
      get { return this.fontButtons; }
      set { this.fontButtons = value; this.Relayout(); }
    }

    /// <summary>
    /// True: the box is as wide as its content needs; false: it takes the width of the screen less
    /// a margin.
    /// </summary>
    public new bool AutoSize
    {
      get { return this.autoSize; }
      set { this.autoSize = value; this.Relayout(); }
    }

    /// <summary>
    /// The screen behind the message box.
    /// </summary>
    public Bitmap Background
    {
      get { return this.background; }
      set
      {
        if (this.background != null && this.background != value)
          this.background.Dispose();
        this.background = value;
        this.Relayout();
      }
    }

    /// <summary>
    /// Index of the last button pressed.
    /// </summary>
    public int ButtonIndex
    {
      get { return this.buttonIndex; }
    }

    #endregion

    /// <summary>
    /// Prepares the dimmed screen and the box for the next showing; the default button gets the
    /// focus.
    /// </summary>
    public void DrawBackground()
    {
      this.focusedButton = this.defaultButton < this.buttons.Length ? this.defaultButton : 0;
      this.pressedButton = -1;
      this.Relayout();
      this.Compose();
    }

    /// <summary>
    /// Esc on the message box form presses the last button (Cancel, No or the only one).
    /// </summary>
    public void InitEscHandler()
    {
      Form form = this.FindForm();
      if (form == null)
        return;
      form.KeyPreview = true;
      form.KeyDown += delegate(object sender, KeyEventArgs e)
      {
        if (e.KeyCode == Keys.Escape && this.buttons.Length > 0)
        {
          e.Handled = true;
          this.PressButton(this.buttons.Length - 1);
        }
      };
    }

    #region Input

    protected override bool IsInputKey(Keys keyData)
    {
      switch (keyData & Keys.KeyCode)
      {
        case Keys.Left:
        case Keys.Right:
        case Keys.Up:
        case Keys.Down:
        case Keys.Enter:
          return true;
      }
      return base.IsInputKey(keyData);
    }

    protected override void OnKeyDown(KeyEventArgs e)
    {
      base.OnKeyDown(e);
      if (e.Handled || this.buttons.Length == 0)
        return;
      switch (e.KeyCode)
      {
        case Keys.Left:
        case Keys.Up:
          this.focusedButton = (this.focusedButton + this.buttons.Length - 1) % this.buttons.Length;
          this.Invalidate();
          break;
        case Keys.Right:
        case Keys.Down:
          this.focusedButton = (this.focusedButton + 1) % this.buttons.Length;
          this.Invalidate();
          break;
        case Keys.Enter:
          this.PressButton(this.focusedButton);
          break;
      }
    }

    protected override void OnVisibleChanged(EventArgs e)
    {
      base.OnVisibleChanged(e);
      if (this.Visible)
        this.Focus();
    }

    protected override void OnMouseDown(MouseEventArgs e)
    {
      base.OnMouseDown(e);
      this.pressedButton = this.ButtonAt(e.Location);
      if (this.pressedButton >= 0)
      {
        this.focusedButton = this.pressedButton;
        this.Invalidate();
      }
    }

    protected override void OnMouseUp(MouseEventArgs e)
    {
      base.OnMouseUp(e);
      int pressed = this.pressedButton;
      this.pressedButton = -1;
      this.Invalidate();
      if (pressed >= 0 && pressed == this.ButtonAt(e.Location))
        this.PressButton(pressed);
    }

    /// <summary>
    /// Click is raised only through PressButton, not for a tap beside the buttons.
    /// </summary>
    protected override void OnClick(EventArgs e)
    {
    }

    private void PressButton(int index)
    {
      this.buttonIndex = index;
      base.OnClick(EventArgs.Empty);
    }

    private int ButtonAt(Point p)
    {
      this.DoLayout();
      for (int i = 0; i < this.buttonRects.Length; i++)
      {
        if (this.buttonRects[i].Contains(p))
          return i;
      }
      return -1;
    }

    #endregion

    #region Layout and painting

    protected override void OnResize(EventArgs e)
    {
      base.OnResize(e);
      this.Relayout();
    }

    /// <summary>
    /// Drops the composed picture; the layout is made again when next needed.
    /// </summary>
    private void Relayout()
    {
      if (this.composed != null)
      {
        this.composed.Dispose();
        this.composed = null;
      }
      this.layoutDirty = true;
      this.Invalidate();
    }

    private void DoLayout()
    {
      if (!this.layoutDirty)
        return;
      Size client = this.ClientSize;
      if (client.Width <= 0 || client.Height <= 0)
        return;

      int maxBox = client.Width - 2 * Inset;
      int maxText = maxBox - 2 * Inset;
      this.layoutDirty = false;
      using (Bitmap measure = new Bitmap(1, 1))
      using (Graphics g = Graphics.FromImage(measure))
      {
        Size titleSize = this.title.Length == 0 ? Size.Empty : Size.Ceiling(g.MeasureString(this.title, this.titleFont, maxText));
        Size textSize = Size.Ceiling(g.MeasureString(this.Text, this.Font, maxText));

        int buttonHeight = this.fontButtons.Height + 10;
        int[] widths = new int[this.buttons.Length];
        int row = 0;
        for (int i = 0; i < this.buttons.Length; i++)
        {
          widths[i] = Math.Max((int)Math.Ceiling(g.MeasureString(this.buttons[i], this.fontButtons).Width) + 2 * Inset, 50);
          row += widths[i] + (i > 0 ? Spacing : 0);
        }
        // A row wider than the box shrinks all buttons alike.
        if (row > maxText && row > 0)
        {
          for (int i = 0; i < widths.Length; i++)
            widths[i] = widths[i] * maxText / row;
          row = maxText;
        }

        int contentWidth = this.autoSize ? Math.Max(Math.Max(titleSize.Width, textSize.Width), row) : maxText;
        int boxWidth = Math.Min(contentWidth + 2 * Inset, maxBox);
        int boxHeight = Inset + (titleSize.Height > 0 ? titleSize.Height + Spacing : 0) + textSize.Height
          + (this.buttons.Length > 0 ? Spacing + buttonHeight : 0) + Inset;
        boxHeight = Math.Min(boxHeight, client.Height - 2 * Inset);
        this.box = new Rectangle((client.Width - boxWidth) / 2, (client.Height - boxHeight) / 2, boxWidth, boxHeight);

        int y = this.box.Y + Inset;
        this.titleRect = new Rectangle(this.box.X + Inset, y, boxWidth - 2 * Inset, titleSize.Height);
        if (titleSize.Height > 0)
          y += titleSize.Height + Spacing;
        int buttonsY = this.box.Bottom - Inset - buttonHeight;
        this.textRect = new Rectangle(this.box.X + Inset, y, boxWidth - 2 * Inset,
          (this.buttons.Length > 0 ? buttonsY - Spacing : this.box.Bottom - Inset) - y);

        this.buttonRects = new Rectangle[this.buttons.Length];
        int x = this.box.X + (boxWidth - row) / 2;
        for (int i = 0; i < this.buttons.Length; i++)
        {
          this.buttonRects[i] = new Rectangle(x, buttonsY, widths[i], buttonHeight);
          x += widths[i] + Spacing;
        }
      }
    }

    /// <summary>
    /// Draws the screen behind, dimmed, and blends the rounded box over it with the opacity.
    /// </summary>
    private void Compose()
    {
      Size client = this.ClientSize;
      if (client.Width <= 0 || client.Height <= 0)
        return;
      this.DoLayout();
      this.composed = new Bitmap(client.Width, client.Height);
      using (Graphics g = Graphics.FromImage(this.composed))
      {
        if (this.background != null)
          g.DrawImage(this.background, 0, 0);
        else
          g.Clear(Color.Gray);
        using (SolidBrush dim = new SolidBrush(Color.FromArgb(128, Color.Black)))
        {
          g.FillRectangle(dim, 0, 0, client.Width, client.Height);
        }

        using (Bitmap panel = new Bitmap(this.box.Width + 1, this.box.Height + 1))
        {
          using (Graphics pg = Graphics.FromImage(panel))
          {
            ColorPalette palette = new ColorPalette();
            palette.SetBackColor(Blend(this.BackColor, Color.White, 0.45f));
            palette.SetForeColor(Blend(this.BackColor, Color.White, 0.15f));
            palette.SetAltForeColor(this.BackColor);
            palette.SetAltBackColor(Blend(this.BackColor, Color.Black, 0.25f));
            CornerPainter.FillRounded(pg, new Rectangle(0, 0, this.box.Width, this.box.Height), (int)this.radius,
              palette, Color.White, 1f, StripeOrientation.Horizontal);
          }
          System.Drawing.Imaging.ColorMatrix matrix = new System.Drawing.Imaging.ColorMatrix();
          matrix.Matrix33 = this.opacity / 100f;
          using (System.Drawing.Imaging.ImageAttributes attributes = new System.Drawing.Imaging.ImageAttributes())
          {
            attributes.SetColorMatrix(matrix);
            g.DrawImage(panel, new Rectangle(this.box.X, this.box.Y, panel.Width, panel.Height),
              0, 0, panel.Width, panel.Height, GraphicsUnit.Pixel, attributes);
          }
        }
      }
    }

    protected override void OnPaintBackground(PaintEventArgs e)
    {
    }

    protected override void OnPaint(PaintEventArgs e)
    {
      if (this.composed == null)
        this.Compose();
      Graphics g = e.Graphics;
      if (this.composed != null)
        g.DrawImage(this.composed, 0, 0);

      using (SolidBrush textBrush = new SolidBrush(this.ForeColor))
      using (StringFormat center = new StringFormat())
      {
        center.Alignment = StringAlignment.Center;
        center.LineAlignment = StringAlignment.Center;
        g.DrawString(this.title, this.titleFont, textBrush, this.titleRect, center);
        using (StringFormat near = new StringFormat())
        {
          near.Alignment = this.autoSize ? StringAlignment.Center : StringAlignment.Near;
          g.DrawString(this.Text, this.Font, textBrush, this.textRect, near);
        }

        for (int i = 0; i < this.buttonRects.Length; i++)
        {
          Rectangle r = this.buttonRects[i];
          bool focused = i == this.focusedButton;
          ColorPalette palette = new ColorPalette();
          Color face = i == this.pressedButton ? Blend(this.BackColor, Color.Black, 0.3f)
            : Blend(this.BackColor, Color.White, focused ? 0.35f : 0.15f);
          palette.SetBackColor(Blend(face, Color.White, 0.3f));
          palette.SetAltBackColor(Blend(face, Color.Black, 0.2f));
          CornerPainter.FillRounded(g, r, Math.Min(r.Height / 3, (int)this.radius), palette,
            focused ? Color.White : Blend(this.BackColor, Color.White, 0.5f), focused ? 2f : 1f, StripeOrientation.Horizontal);
          g.DrawString(this.buttons[i], this.fontButtons, textBrush, r, center);
        }
      }
      base.OnPaint(e);
    }

    private static Color Blend(Color c, Color to, float amount)
    {
      return Color.FromArgb(
        (int)(c.R + (to.R - c.R) * amount),
        (int)(c.G + (to.G - c.G) * amount),
        (int)(c.B + (to.B - c.B) * amount));
    }

    #endregion

    protected override void Dispose(bool disposing)
    {
      if (disposing)
      {
        if (this.composed != null)
          this.composed.Dispose();
        if (this.background != null)
          this.background.Dispose();
      }
      base.Dispose(disposing);
    }
  }
}
