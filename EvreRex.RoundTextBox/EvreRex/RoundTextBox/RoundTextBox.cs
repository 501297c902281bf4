using System;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Text;

namespace EvreRex.RoundTextBox
{
    /// <summary>
    /// UserControl to display a Textbox with rounded corners 
    /// </summary>
    public class RoundTextBox : DoubleBufferingControl
    {
        #region properties

        #region private and readonly variables

        readonly static Color DeafultBorderColor = Color.FromArgb(140, 134, 132);
        readonly static Color DefaultShadowTextColor = Color.Gray;
        readonly static Color DeafultBackgroundColor = Color.White;
        readonly static Color SelectedTextBackgroundColor = Color.FromArgb(136, 195, 255);
        readonly static Color InputMarkColor = Color.Black;
        readonly string DefaultShadowText = "";

        /// <summary>
        /// Static, so a change affects every instance. Nothing in this file reads it.
        /// </summary>
        public static bool UseManagedGradient = false;

        byte opacity;            // the opacity of the control
        private Rectangle offscreenRect;
        private SizeF oDeviceScale;  // device scale
        private int radius;         //Radius Of RoundTextBox Edges
        private Color borderColor;  //Border Color 
        private BorderRenderer rndRect;
        private string shadowText = "";
        private string text = string.Empty;
        private Color shadowTextColor = Color.Gray;
        CaretState caret;
        /// <summary>
        /// Timer that determines the blinking of the caret.
        /// </summary>
        Timer blinkTimer;
        /// <summary>
        /// Timer to update the text displayed due to scrolling of the mouse.
        /// </summary>
        Timer mouseScrollTimer;
        /// <summary>
        /// Determines current scroll direction (i.e. selection of text).
        /// </summary>
        ScrollDirection scrollState = ScrollDirection.notScrolling;
        /// <summary>
        /// Pixel count the text is shifted left to keep the caret char visible. It is always 0 when
        /// Text is empty.
        /// </summary>
        int displayPos = 0; // The horizontal position of the text (for scrolling).
        /// <summary>
        /// Hit zone of the char boundary under the mouse during a drag. It is only valid after a
        /// mouse-down inside offscreenRect.
        /// </summary>
        Rectangle charArea;
        /// <summary>
        /// The value '\0' means no masking. Any other value makes every draw and measure path use a
        /// string of this char with the same length as Text.
        /// </summary>
        char passwordChar = '\0';
        bool numericInputOnly = false;
        bool readOnly = false;
        int selectionStart;
        int selectionLength;
        bool mouseDown = false;
        bool showCaret = false;
        /// <summary>
        /// Extra pixel added to the clip and draw widths so the last glyph, measured by rounding
        /// up, is not cut off on the right.
        /// </summary>
        int deltaCharWidth = 1; // has to be added to the width of displayed text.

        #endregion

        #region accessors

        #region public accessors

        public bool ReadOnly
        {
            get { return this.readOnly; }

            set
            {
                if (this.readOnly != value)
                {
                    this.readOnly = value;
                }
            }
        }

        public bool NumericInputOnly
        {
            get { return this.numericInputOnly; }

            set
            {
                if (numericInputOnly != value)
                {
                    this.numericInputOnly = value;
                }
            }
        }

        public int SelectionStart
        {
            get { return this.selectionStart; }
            // Routed through Select, so the value is clamped to the text and the caret moves to
            // the end of the selection.
            set { this.Select(value, this.SelectionLength); }
        }

        public int SelectionLength
        {
            get { return this.selectionLength; }
            // The length is clamped so that start plus length never exceeds Text.Length.
            set { this.Select(this.SelectionStart, value); }
        }

        public int Radius
        {
            get { return radius; }
            set
            {
                if (radius != value)
                {
                    radius = value;
                    // A negative radius is stored as 0 so BorderRenderer never gets a negative
                    // corner size.
                    if (radius < 0)
                    {
                        radius = 0;
                    }
                    ReDrawBackground();
                }
            }
        }

        public Color BorderColor
        {
            get { return borderColor; }
            set
            {
                if (borderColor != value)
                {
                    borderColor = value;
                    ReDrawBackground();
                }
            }
        }

        public override Color ForeColor
        {
            get { return (base.ForeColor); }
            set
            {
                if (base.ForeColor != value)
                {
                    base.ForeColor = value;
                    ReDrawForeground();
                }
            }
        }
        public override Color BackColor
        {
            get { return (base.BackColor); }
            set
            {
                if (base.BackColor != value)
                {
                    base.BackColor = value;
                    ReDrawBackground();
                }
            }
        }

        public override string Text
        {
            get { return this.text; }
            set
            {
                // On desktop platforms a value starting with CR LF is silently ignored. On Windows
                // CE it is accepted.
                if (System.Environment.OSVersion.Platform != PlatformID.WinCE && value != null && value.StartsWith("\r\n"))
                {
                    return;
                }
                if (value != text)
                {
                    // The backing field is set directly, so TextChanged is not raised here. Only
                    // edits made through OverwriteText raise it.
                    this.text = value;
                    // Resets the selection, caret and scroll offset to the start of the new text.
                    this.Select(0, 0);
                }
            }
        }

        public string ShadowText
        {
            get { return shadowText; }
            set
            {
                // Throws if value is null, because the comparison calls Equals on the stored
                // string.
                if (!shadowText.Equals(value))
                {
                    shadowText = value;
                    // The foreground is redrawn only when the hint is actually shown, which is
                    // when the text is empty.
                    if (this.Text == null || this.Text == string.Empty)
                        ReDrawForeground();
                }
            }
        }

        public Color ShadowTextColor
        {
            get { return this.shadowTextColor; }
            set
            {
                if (!shadowTextColor.Equals(value))
                {
                    shadowTextColor = value;
                    if (this.Text == null || this.Text == string.Empty)
                        ReDrawForeground();
                }
            }
        }

        public char PasswordChar
        {
            get { return this.passwordChar; }
            set
            {
                if (passwordChar != value)
                {
                    passwordChar = value;
                    // The masked string measures differently from the plain text, so the scroll
                    // offset is recomputed before the redraw.
                    SetTextOffset(this.caret.CaretIndex);
                    ReDrawForeground();
                }
            }
        }

        #endregion 

        #region public overriden accessors and methods

        public string SelectedText
        {
            get
            {
                if (text == null)
                {
                    return string.Empty;
                }
                // SelectionStart and SelectionLength are kept inside the text by SetSelection, so
                // this Substring stays in range while Text is only changed through this control.
                return text.Substring(this.SelectionStart, this.SelectionLength);
            }
        }

        /// <summary>
        /// Emulate the transparency behind the textbox
        /// </summary>
        public byte Opacity
        {
            get
            {
                return this.opacity;
            }
            set
            {
                if (value != this.opacity)
                {
                    // The value is stored as a percentage from 0 to 100 and is scaled to 0 to 255
                    // only when blending in DrawBackground.
                    if (value > 100)
                    {
                        this.opacity = 100;
                    }
                    else if (value < 0)
                    {
                        this.opacity = 0;
                    }
                    else
                    {
                        this.opacity = value;
                    }
                    ReDrawBackground();
                }
            }
        }

        #endregion

        #endregion 

        #region public methods

        /// <summary>
        /// Builds a new instance of RoundTextBox
        /// </summary>
        public RoundTextBox()
        {
            // Opacity, PasswordChar and BackColor are assigned through their setters before the
            // timers and rndRect exist. Their redraw calls run this early in the constructor.
            this.Opacity = 75;
            this.PasswordChar = '\0';
            // Device scale is the current autoscale DPI divided by 96. For example, 192 dpi gives
            // 2.0, so the default size below becomes 320 by 46.
            oDeviceScale = DeviceScale();
            this.radius = 8;
            this.borderColor = DeafultBorderColor;
            this.shadowText = DefaultShadowText;
            this.shadowTextColor = DefaultShadowTextColor;
            // Computed a second time. The result is identical to the call above.
            oDeviceScale = DeviceScale();

            /*
             * Foreground Text Initialization
             */
            this.readOnly = false;
            this.BackColor = DeafultBackgroundColor;
            base.Width = (int)(160f * this.oDeviceScale.Width);
            base.Height = (int)(23f * this.oDeviceScale.Height);
            // The field already holds the empty string (the resizes above reach SetCaret, which
            // reads it), so this assignment leaves the text, selection and caret as they are.
            this.Text = string.Empty;
            // Must run after the size is set, because the text area is a fixed fraction of Width
            // and Height.
            this.offscreenRect = this.GetDisplayedTextBounds();
            this.rndRect = new BorderRenderer();
            this.numericInputOnly = false;
            this.showCaret = false;

            this.blinkTimer = new Timer();
            // Each tick toggles caret visibility and repaints, giving a blink period of 1 second
            // with a 500 ms interval.
            blinkTimer.Tick += delegate { showCaret = !showCaret; this.ReDrawForeground(); };
            blinkTimer.Interval = 500;
            blinkTimer.Enabled = false;

            this.mouseScrollTimer = new Timer();

            // While the drag stays outside the text area, every 50 ms tick extends the selection
            // by one char toward the mouse and scrolls to keep it visible.
            mouseScrollTimer.Tick += delegate
            {
                switch (this.scrollState)
                {
                    case ScrollDirection.right:
                        this.SelectToPos(this.caret.CaretIndex);
                        break;

                    case ScrollDirection.left:
                        this.SelectFromPos(this.caret.CaretIndex);
                        break;

                    case ScrollDirection.notScrolling:
                    default:
                        break;
                }
            };
            mouseScrollTimer.Interval = 50;
            mouseScrollTimer.Enabled = false;
        }

        /// <summary>
        /// Select a part of the text
        /// </summary>
        /// <param name="aStart">The start position of the selection</param>
        /// <param name="aLength">The length of the selection</param>
        public void Select(int aStart, int aLength)
        {
            this.SetSelection(aStart, aLength);
            // The caret goes to the end of the selection. The offset targets the char just before
            // it, so that char is scrolled into view.
            this.SetCaret(this.SelectionStart + this.SelectionLength);
            this.SetTextOffset(this.SelectionStart + this.SelectionLength - 1);
            this.ReDrawForeground();
        }

        /// <summary>
        /// Select the whole text
        /// </summary>
        public void SelectAll()
        {
            if (this.Text == null)
            {
                this.SetSelection(0, 0);
            }
            else
            {
                // The offset targets the last char (Length - 1), because SetTextOffset works on
                // char indexes, not caret positions.
                this.SetTextOffset(this.Text.Length - 1);
                this.SetSelection(0, this.Text.Length);
                this.SetCaret(this.Text.Length);
            }

            this.ReDrawForeground();
        }

        public event EventHandler EnterPressed;

        #endregion 

        #region protected overriden methods

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);

            this.mouseDown = true;
            // Capture keeps mouse-move events coming while the pointer leaves the control, which
            // the auto-scroll relies on.
            this.Capture = true;
            this.Focus();

            Point p = new Point(e.X, e.Y);
            // Clicks on the border or padding focus the control but leave the caret and selection
            // as they were.
            if (this.offscreenRect.Contains(p))
            {
                // determine mouse position in the text
                int index = this.CalculateTextIndex(p);
                // Moving left, the clicked char is brought into view. Moving right, the char
                // before the caret position is brought into view, so the view does not scroll past
                // the click.
                if (index <= this.caret.CaretIndex)
                {
                    this.SetTextOffset(index);
                }
                else
                {
                    this.SetTextOffset(index - 1);
                }

                // make the visible area the new mouse area
                this.charArea = this.CharArea(index);

                // set the text cursor
                this.showCaret = true;
                this.Select(index, 0);
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            if (mouseDown && this.Text != null)
            {
                // scroll within char area
                if (e.X >= this.offscreenRect.Right)
                {
                    this.scrollState = ScrollDirection.right;
                    this.mouseScrollTimer.Enabled = true;
                    return;
                }
                else if (e.X < this.offscreenRect.Left)
                {
                    this.scrollState = ScrollDirection.left;
                    this.mouseScrollTimer.Enabled = true;
                    return;
                }
                else
                {
                    // current position is not out of the text area
                    this.scrollState = ScrollDirection.notScrolling;
                    this.mouseScrollTimer.Enabled = false;
                }

                // we have to look for a new char on which the mouse is hovering
                Point mousePos = new Point(e.X, e.Y);

                // if we changed the char the mouse is currently touching…
                if (mousePos.X < this.charArea.X || mousePos.X > this.charArea.Right)
                {
                    // … we have to look for a new char…

                    // … to the right
                    if (mousePos.X > this.charArea.Right)
                    {
                        // Each pass moves the caret one char right. It grows the selection when
                        // the caret is at its end, or shrinks it from the start when the caret is
                        // at its start (a drag that reversed direction).
                        while ((mousePos.X > this.charArea.Right) &&
                                (mousePos.X > this.offscreenRect.X) && // must not be done if current char is out of the text area on the left
                                (mousePos.X < this.offscreenRect.Right) && // must not be done if current char is out of the text area on the right
                                (this.caret.CaretIndex < this.Text.Length && this.caret.CaretIndex >= 0) // should not be out of current text bounds
                            )
                        {
                            if (this.caret.CaretIndex == this.SelectionStart + this.SelectionLength)
                            {
                                this.SetCaret(this.SelectionStart + this.SelectionLength + 1);
                                this.SetSelection(this.SelectionStart, this.SelectionLength + 1);
                            }
                            else
                            {
                                this.SetCaret(this.SelectionStart + 1);
                                this.SetSelection(this.SelectionStart + 1, this.SelectionLength - 1);
                            }
                            this.charArea = this.CharArea(this.caret.CaretIndex);
                        }
                    }

                    // … to the left
                    if (mousePos.X < this.charArea.Left)
                    {
                        // This loop mirrors the right-hand one. It grows the selection leftward
                        // when the caret is at its start, or shrinks it from the end otherwise.
                        // CaretIndex > 0 stops it at the first char.
                        while ((mousePos.X < this.charArea.Left) &&
                                    (mousePos.X > this.offscreenRect.X) && // must not be done if current char is out of the text area on the left
                                    (mousePos.X < this.offscreenRect.Right) && // must not be done if current char is out of the text area on the right
                                    (this.caret.CaretIndex <= this.Text.Length && this.caret.CaretIndex > 0) // should not be out of current text bounds
                               )
                        {
                            if (this.caret.CaretIndex == this.SelectionStart)
                            {
                                this.SetCaret(this.SelectionStart - 1);
                                this.SetSelection(this.SelectionStart - 1, this.SelectionLength + 1);
                            }
                            else
                            {
                                this.SetCaret(this.SelectionStart + this.SelectionLength - 1);
                                this.SetSelection(this.SelectionStart, this.SelectionLength - 1);
                            }
                            this.charArea = this.CharArea(this.caret.CaretIndex);
                        }
                    }
                }
            } // if (mouseDown)
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);

            this.Capture = false;
            mouseScrollTimer.Enabled = false;
            mouseDown = false;
        }

        protected override void DrawBackground(Graphics gxOff)
        {
            base.DrawBackground(gxOff);

            // At 100 the background is painted directly and at 0 nothing is painted. Only values
            // in between pay for an offscreen bitmap and a blend.
            if (this.opacity == 100)
            {
                this.RoundTextBoxBackgroundPaint(gxOff);
            }
            else if(this.opacity == 0)
            {
                return;
            }
            else
            {
                Size s = this.ClientSize;

                //	this bitmap will be used to store the background drawn at full opacity
                Bitmap backGroundData = new Bitmap(s.Width, ClientSize.Height);
                //	get a graphics for the bitmap so we can draw on it
                Graphics g = Graphics.FromImage(backGroundData);

                try
                {
                    //	draw the background into the bitmap
                    base.DrawBackground(g);

                    RoundTextBoxBackgroundPaint(g);
                }
                finally
                {
                    g.Dispose();
                }

                //	blend the new background into the one already on the graphics
                BitmapBlender.BlendBitmaps(gxOff, backGroundData, (byte)(this.opacity * 2.55f), 0, 0);
                backGroundData.Dispose();
            }
        }

        protected override void Draw(Graphics gxOff)
        {
            base.Draw(gxOff);

            // hide scrolling beyond right border
            Rectangle r = new Rectangle(this.offscreenRect.X, this.offscreenRect.Y, this.offscreenRect.Width, this.offscreenRect.Height);
            // Widening the clip by deltaCharWidth matches the extra width DrawText adds, so the
            // last glyph at the right edge stays visible.
            r.Width += this.deltaCharWidth;
            using (Region clippingRegion = new Region(r))
            {
                gxOff.Clip = clippingRegion;

                // validate text
                if (this.Text == null || this.Text == string.Empty)
                {
                    // The hint text is shown only when the box is empty and unfocused, so it
                    // disappears as soon as the user enters the control.
                    if (this.Focused == false)
                    {
                        this.DrawText(gxOff, this.ShadowText, 0, this.offscreenRect, this.ShadowTextColor, this.Font);
                    }
                }
                else
                {
                    if (this.SelectionLength != 0)
                    {
                        // The selection is filled before the text is drawn so the glyphs appear on
                        // top of the highlight.
                        this.DrawSelection(gxOff, this.displayPos, this.offscreenRect);
                    }

                    if (this.PasswordChar == '\0')
                    {
                        this.DrawText(gxOff, this.Text, this.displayPos, this.offscreenRect, this.ForeColor, this.Font);
                    }
                    else
                    {
                        this.DrawText(gxOff, this.HidePassword(this.Text, this.PasswordChar), this.displayPos, this.offscreenRect, this.ForeColor, this.Font);
                    }
                }
                // The clip is reset before drawing the caret. At index 0 the caret sits one pixel
                // left of offscreenRect and would otherwise be clipped away.
                gxOff.ResetClip();
            }

            this.DrawCaret(gxOff);
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);

            this.blinkTimer.Enabled = true;
        }

        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);

            this.blinkTimer.Enabled = false;
            this.showCaret = false;
            this.ReDrawForeground();
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);

            // recalculate variables
            this.offscreenRect = this.GetDisplayedTextBounds();
            // The caret coordinates depend on offscreenRect, so they must be recomputed after the
            // bounds change.
            this.SetCaret(this.caret.CaretIndex);
        }

        protected override void OnKeyDown(System.Windows.Forms.KeyEventArgs e)
        {
            base.OnKeyDown(e);

            // textbox key down event happened first?
            if (e.Handled)
            {
                return;
            }

            // validate whether modification is allowed
            if (!this.ReadOnly)
            {
                switch (e.KeyCode)
                {
                    case Keys.Back: // 8
                        this.DeleteCharLeft();
                        e.Handled = true;
                        break;

                    case Keys.Delete: // 46
                        this.DeleteCharRight();
                        e.Handled = true;
                        break;

                    case Keys.Right: // 39
                        this.SelectCharRight(e);
                        e.Handled = true;
                        break;

                    case Keys.Left: // 37
                        this.SelectCharLeft(e);
                        e.Handled = true;
                        break;

                    // Home, End, PageUp, PageDown and Enter leave Handled false, so the key stays
                    // visible to the form.
                    case Keys.Home: // 36
                        this.SelectHome(e);
                        break;

                    case Keys.End: // 35
                        this.SelectEnd(e);
                        break;

                    case Keys.PageUp: // 33
                        this.PageUp(e);
                        break;
                    case Keys.PageDown: // 34
                        this.PageDown(e);
                        break;

                    case Keys.Enter:
                        OnEnterPressed(new EventArgs());
                        break;

                    // Other keys are marked handled here. Actual character input arrives
                    // separately through OnKeyPress.
                    default:
                        e.Handled = true;
                        break;
                }
            }
        }

        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Left: case Keys.Right: case Keys.Up: case Keys.Down: return true;
            }
            return base.IsInputKey(keyData);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);

            // textbox key press event happened first?
            if (e.Handled)
            {
                return;
            }

            // validate whether modification is allowed and the char should be considered
            if (this.ValidKey(e.KeyChar) && !this.ReadOnly)
            {
                this.AddChars(e.KeyChar);
            }
        }

        protected override void ScaleControl(SizeF factor, BoundsSpecified specified)
        {
            base.ScaleControl(factor, specified);
            // Stores the factor given by autoscaling, replacing the DPI-based scale used for
            // border width, caret width and radius.
            this.oDeviceScale = factor;
        }

        protected override void Dispose(bool disposing)
        {
            // Disposed resources are released regardless of the disposing flag, and the timers are
            // nulled so a second Dispose skips them.
            if (this.rndRect != null)
            {
                this.rndRect.Dispose(); 
            }
            if (this.blinkTimer != null)
            {
                blinkTimer.Dispose();
                this.blinkTimer = null;
            }
            if (this.mouseScrollTimer != null)
            {
                mouseScrollTimer.Dispose();
                this.mouseScrollTimer = null;
            }
            base.Dispose(disposing);
        }

        protected virtual void OnEnterPressed(EventArgs e)
        {
            if (EnterPressed != null)
            {
                EnterPressed(this, e);
            }
        }

        #endregion 

        #endregion

        #region private methods

        #region serialization

        #region ShouldSerialize implementation

        protected virtual bool ShouldSerializeReadOnly()
        {
            return this.ReadOnly;
        }

        protected virtual bool ShouldSerializeRadius()
        {
            // The value 8 matches the default radius set in the constructor, so only non-default
            // radii are written out by the designer.
            return this.radius == 8 ? false : true;
        }

        protected virtual bool ShouldSerializePasswordChar()
        {
            return this.PasswordChar == '\0' ? false : true;
        }

        protected virtual void ResetPasswordChar()
        {
            this.PasswordChar = '\0';
        }

        protected virtual bool ShouldSerializeNumericInputOnly()
        {
            return this.numericInputOnly == false ? false : true;
        }

        protected virtual bool ShouldSerializeShadowText()
        {
            return this.shadowText == DefaultShadowText ? false : true;
        }

        protected virtual bool ShouldSerializeShadowTextColor()
        {
            return this.shadowTextColor == DefaultShadowTextColor ? false : true;
        }

        #endregion

        #endregion serialization

        #region GDI+ implementation

        private void RoundTextBoxBackgroundPaint(Graphics e)
        {
            // The rectangle is one device-scaled pixel smaller than the control so the right and
            // bottom border lines fall inside the client area.
            Rectangle imageRect = new Rectangle(0, 0, base.Width - (int)(1 * this.oDeviceScale.Height),
                base.Height - (int)(1 * this.oDeviceScale.Height));
            GradientBuilder myBrush = new GradientBuilder();
            myBrush.SetGradient(this.BackColor);
            myBrush.SetColorBlend(myBrush.CreateGradient());
            // Windows CE uses the mobile rendering mode of BorderRenderer. All other platforms use
            // the general mode.
            if (System.Environment.OSVersion.Platform == PlatformID.WinCE)
            {
                rndRect.SetRenderingType(RenderMode.Mobile);
            }
            else
            {
                rndRect.SetRenderingType(RenderMode.General);
            }
            // The border line width scales with device height, for example 2 pixels at a scale of
            // 2.0.
            rndRect.Render(e, imageRect, Radius, myBrush, BorderColor, 1 * this.oDeviceScale.Height, RenderQuality.TYPE_NORMAL);
        }

        #endregion GDI+ implementation

        #region utilities

        /// <summary>
        /// Returns the radius scaled to the device.
        /// </summary>
        /// <returns>Scaled radius</returns>
        private int ScaledRadius()
        {
            return (int)(this.oDeviceScale.Width * Radius);
        }

        /// <summary>
        /// Retrieve the device scale
        /// </summary>
        /// <returns>Device scale</returns>
        private SizeF DeviceScale()
        {
            SizeF currentdpi = CurrentAutoScaleDimensions;
            return new SizeF((float)currentdpi.Width / (float)96, (float)currentdpi.Height / (float)96);
        }

        private void DrawCaret(Graphics e)
        {
            if (this.showCaret)
            {
                // The renderer mode is switched to Arc to draw the caret. Background painting sets
                // the mode again before each render.
                rndRect.SetRenderingType(RenderMode.Arc);
                rndRect.RenderLine(e, RoundTextBox.InputMarkColor, this.caret.CaretX, this.caret.CaretY, this.caret.CaretX, this.caret.CaretY + this.caret.CaretHeight, this.oDeviceScale.Width * 1);
            }
        }

        /// <summary>
        /// Set the caret to a new text index, recalculate its coordinates etc
        /// </summary>
        /// <param name="newIndex">New index of the text</param>
        private void SetCaret(int newIndex)
        {
            // Out-of-range indexes are clamped and the method returns early, so CaretX, CaretY and
            // CaretHeight keep their previous values in these cases.
            if (newIndex < 0)
            {
                this.caret.CaretIndex = 0;
                return;
            }
            if (this.Text != null && newIndex > this.Text.Length)
            {
                this.caret.CaretIndex = this.Text.Length;
                return;
            }
            this.caret.CaretIndex = newIndex;

            Graphics g = this.CreateGraphics();
            try
            {
                // calculate new vertical position of the caret based upon text displayed
                this.caret.CaretHeight = (int)g.MeasureString("|", this.Font).Height;
                this.caret.CaretY = this.offscreenRect.Top + this.offscreenRect.Height / 2 - this.caret.CaretHeight / 2;

                // calculate new horizontal position of the caret based upon text displayed
                string text;
                if (this.Text != string.Empty && this.Text != null && newIndex != 0)
                {
                    if (this.PasswordChar != '\0')
                    {
                        text = this.HidePassword(this.Text, this.PasswordChar);
                    }
                    else
                    {
                        text = this.Text;
                    }
                    SizeF size = g.MeasureString(text.Substring(0, newIndex), this.Font);
                    // Subtracting displayPos keeps the caret aligned with the scrolled text. The
                    // -1 places it just left of the next glyph.
                    this.caret.CaretX = this.offscreenRect.Left + (int)size.Width - this.displayPos - 1;
                }
                else
                {
                    this.caret.CaretX = this.offscreenRect.Left - 1;
                }
            }
            finally
            {
                g.Dispose();
            }
        }

        /// <summary>
        /// Recalculate offset caused by scrolling etc.
        /// </summary>
        /// <param name="caretPos">New position of the caret.</param>
        private void SetTextOffset(int caretPos)
        {
            if (this.Text == null || this.Text == string.Empty)
            {
                this.displayPos = 0;
                return;
            }
            int newIndex = caretPos;
            // The target is clamped to a real char index, 0 to Length - 1, because the width of
            // text[newIndex] is measured below.
            if (newIndex <= 0)
            {
                newIndex = 0;
            }
            else if (newIndex > this.Text.Length - 1)
            {
                newIndex = this.Text.Length - 1;
            }

            string text;
            if (this.PasswordChar != '\0')
            {
                text = this.HidePassword(this.Text, this.PasswordChar);
            }
            else
            {
                text = this.Text;
            }

            int charXL, charXR, charWidth, textWidth;
            using (Graphics g = this.CreateGraphics())
            {
                // calculate width of part of the text to the left of the new char
                SizeF size = g.MeasureString(text.Substring(0, newIndex), this.Font);
                charXL = (int)Math.Ceiling(size.Width);

                // calculate width of new char
                SizeF sizeChar = g.MeasureString(text[newIndex].ToString(), this.Font);
                charWidth = (int)Math.Ceiling(sizeChar.Width);

                // calculate width of the complete text
                SizeF sizeText = g.MeasureString(text, this.Font);
                textWidth = (int)Math.Ceiling(sizeText.Width);
            }
            charXR = charXL + charWidth;

            // adjust the resulting offset according to the offscreenRect
            if (charXL < this.displayPos)
            {
                this.displayPos = charXL;
            }
            else if (charXR > (this.displayPos + this.offscreenRect.Width))
            {
                this.displayPos = charXR - this.offscreenRect.Width;
            }
        }

        /// <summary>
        /// Change the selection of the text
        /// </summary>
        /// <param name="start">The position in the text of the first char to select</param>
        /// <param name="length">The number of chars to select</param>
        private void SetSelection(int start, int length)
        {
            // A null Text forces an empty selection at 0. Otherwise start is clamped to 0 to
            // Length and length is cut so the selection ends at or before Length.
            if (this.Text == null)
            {
                this.selectionStart = 0;
                this.selectionLength = 0;
            }
            else
            {
                if (start > this.Text.Length)
                {
                    this.selectionStart = this.Text.Length;
                }
                else if (start < 0)
                {
                    this.selectionStart = 0;
                }
                else
                {
                    this.selectionStart = start;
                }

                if (this.SelectionStart + length >= this.Text.Length)
                {
                    this.selectionLength = this.Text.Length - this.SelectionStart;
                }
                else
                {
                    this.selectionLength = length;
                }
            }
            this.ReDrawForeground();
        }

        /// <summary>
        /// Returns the coordinates of the visible area of this control.
        /// </summary>
        /// <returns>Rectangle containing coordinates of the visible area of this control</returns>
        protected virtual Rectangle GetDisplayedTextBounds()
        {
            // The text area is inset 5% horizontally and 10% vertically on each side. For example,
            // a 160 by 23 control gives X=8, Y=2, width 144 and height 19.
            return new Rectangle((int)(base.Width * 0.05f), (int)(base.Height * 0.1f), base.Width - 2 * (int)(base.Width * 0.05f), base.Height - 2 * (int)(base.Height * 0.1f));
        }

        /// <summary>
        /// Draws text of this textbox.
        /// </summary>
        /// <param name="e">Graphics object to draw on.</param>
        /// <param name="text">Text to draw.</param>
        /// <param name="displayPos">Offset of displayed text due to scrolling to the left.</param>
        /// <param name="textArea">Displayed area where the text may be drawn on.</param>
        /// <param name="color">Foreground color.</param>
        /// <param name="font">Font for drawing.</param>
        private void DrawText(Graphics e, string text, int displayPos, Rectangle textArea, Color color, Font font)
        {
            int TextWidth;
            StringFormat strF = new StringFormat();
            strF.Alignment = StringAlignment.Near;
            strF.LineAlignment = StringAlignment.Center;
            using (Graphics g = this.CreateGraphics())
            {
                TextWidth = (int)Math.Ceiling(g.MeasureString(text, this.Font).Width);
            }
            // The draw rectangle starts displayPos pixels left of the text area and is widened by
            // the same amount, so scrolled text still fits without wrapping. The clip set in Draw
            // hides the overflow.
            Rectangle stringRect = new Rectangle(textArea.Left - displayPos, textArea.Top, displayPos + TextWidth + this.deltaCharWidth, textArea.Height);
            using (SolidBrush br = new SolidBrush(color))
            {
                e.DrawString(text, font, br, stringRect, strF);
            }
        }

        /// <summary>
        /// Hides each char.
        /// </summary>
        /// <param name="text">Text to hide.</param>
        /// <param name="passwordChar">Char to replace each char with.</param>
        /// <returns>The password char repeated text.Length times.</returns>
        private string HidePassword(string text, char passwordChar)
        {
            char[] c = new char[text.Length];
            for (int i = 0; i < c.Length; i++)
            {
                c[i] = passwordChar;
            }
            return new string(c);
        }

        /// <summary>
        /// Draws the area that represents the current selection.
        /// </summary>
        /// <param name="e">Graphics object to draw on.</param>
        /// <param name="displayPos">Offset of displayed text due to scrolling to the left.</param>
        /// <param name="textArea">Displayed area where the text may be drawn on.</param>
        private void DrawSelection(Graphics e, int displayPos, Rectangle textArea)
        {
            int selectionStartX;
            SizeF selectionSize;

            // determine text
            string text;
            if (this.PasswordChar != '\0')
            {
                text = this.HidePassword(this.Text, this.PasswordChar);
            }
            else
            {
                text = this.Text;
            }

            // calculate variables
            selectionStartX = (int)e.MeasureString(text.Substring(0, this.SelectionStart), this.Font).Width;
            selectionSize = e.MeasureString(text.Substring(this.SelectionStart, this.SelectionLength), this.Font);

            // paint area
            Rectangle selectionRect = new Rectangle(textArea.Left - displayPos + selectionStartX - 1 , textArea.Top + textArea.Height / 2 - (int)(selectionSize.Height / 2), (int)selectionSize.Width + 1, (int)Math.Ceiling(selectionSize.Height));
            using (SolidBrush br = new SolidBrush(SelectedTextBackgroundColor))
            {
                e.FillRectangle(br, selectionRect);
            }
        }

        /// <summary>
        /// Select new caret position, index and offset.
        /// </summary>
        /// <param name="index">New position of the text the caret is associated with.</param>
        private void SelectToPos(int index)
        {
            // Does nothing at index 0. Otherwise the caret is placed one past index and the
            // selection grows by one at its end.
            if (index > 0)
            {
                this.SetTextOffset(index);
                this.SetCaret(index + 1);
                this.SetSelection(this.SelectionStart, this.SelectionLength + 1);
                this.charArea = this.CharArea(this.caret.CaretIndex);
                this.ReDrawForeground();
            }
        }

        /// <summary>
        /// Select new caret position, index and offset.
        /// </summary>
        /// <param name="index">New position of the text the caret is associated with.</param>
        private void SelectFromPos(int index)
        {
            // Does nothing at index 0, which stops leftward auto-scroll at the first char.
            // Otherwise the selection grows by one at its start.
            if (index > 0)
            {
                this.SetTextOffset(index - 1);
                this.SetCaret(index - 1);
                this.SetSelection(this.SelectionStart - 1, this.SelectionLength + 1);
                this.charArea = this.CharArea(this.caret.CaretIndex);
                this.ReDrawForeground();
            }
        }

        /// <summary>
        /// Move text selection right.
        /// </summary>
        /// <param name="e">Parameters passed by the KeyButtonDown handler.</param>
        private void SelectCharRight(System.Windows.Forms.KeyEventArgs e)
        {
            if (e.Shift)
            {
                this.ShiftCharRight();
            }
            else
            {
                // Without Shift, an active selection collapses to its right end. Otherwise the
                // caret moves one char right.
                if (this.SelectionLength > 0)
                {
                    this.SetTextOffset(this.SelectionStart + this.SelectionLength - 1);
                    this.SetCaret(this.SelectionStart + this.SelectionLength);
                }
                else
                {
                    this.SetTextOffset(this.caret.CaretIndex);
                    this.SetCaret(this.caret.CaretIndex + 1);
                }

                this.SetSelection(this.caret.CaretIndex, 0);
            }
            this.ReDrawForeground();
        }

        /// <summary>
        /// Move text selection left.
        /// </summary>
        /// <param name="e">Parameters passed by the KeyButtonDown handler.</param>
        private void SelectCharLeft(System.Windows.Forms.KeyEventArgs e)
        {
            if (e.Shift)
            {
                this.ShiftCharLeft();
            }
            else
            {
                // Without Shift, an active selection collapses to its left end. Otherwise the
                // caret moves one char left.
                if (this.SelectionLength > 0)
                {
                    this.SetTextOffset(this.SelectionStart);
                    this.SetCaret(this.SelectionStart);
                }
                else
                {
                    this.SetTextOffset(this.caret.CaretIndex - 1);
                    this.SetCaret(this.caret.CaretIndex - 1);
                }
                this.SetSelection(this.caret.CaretIndex, 0);
            }
            this.ReDrawForeground();
        }

        /// <summary>
        /// Move the selection to the right, as in ^-Shift-Right
        /// </summary>
        private void ShiftCharRight()
        {
            // When the caret is at the selection start, Shift+Right shrinks the selection from the
            // left. Otherwise it grows the selection on the right.
            if (this.caret.CaretIndex == this.SelectionStart && this.SelectionLength > 0)
            {
                this.SetSelection(this.SelectionStart + 1, this.SelectionLength - 1);
                this.SetTextOffset(this.SelectionStart);
                this.SetCaret(this.SelectionStart);
            }
            else
            {
                this.SetSelection(this.SelectionStart, this.SelectionLength + 1);
                this.SetTextOffset(this.SelectionStart + this.SelectionLength - 1);
                this.SetCaret(this.SelectionStart + this.SelectionLength);
            }
        }

        /// <summary>
        /// Move the selection to the left, as in ^-Shift-Left
        /// </summary>
        private void ShiftCharLeft()
        {
            // When the caret is at the selection start, Shift+Left grows the selection leftward.
            // Otherwise it shrinks the selection from the right.
            if (this.caret.CaretIndex == this.SelectionStart)
            {
                this.SetSelection(this.SelectionStart - 1, this.SelectionStart > 0 ? this.SelectionLength + 1 : this.SelectionLength);
                this.SetTextOffset(this.SelectionStart);
                this.SetCaret(this.SelectionStart);
            }
            else
            {
                this.SetSelection(this.SelectionStart, this.SelectionLength - 1);
                this.SetTextOffset(this.SelectionStart + this.SelectionLength - 1);
                this.SetCaret(this.SelectionStart + this.SelectionLength);
            }
        }

        /// <summary>
        /// Select text from beginning of text to caret position.
        /// </summary>
        /// <param name="e">Passing of parameters according to event handler.</param>
        private void SelectHome(System.Windows.Forms.KeyEventArgs e)
        {
            if (e.Shift)
            {
                // Shift+Home selects from 0 to the anchor. The anchor is the selection end when
                // the caret is at the start, and the selection start otherwise.
                if (this.caret.CaretIndex == this.SelectionStart)
                {
                    this.SetSelection(0, this.SelectionStart + this.SelectionLength);
                }
                else
                {
                    this.SetSelection(0, this.SelectionStart);
                }
                this.SetTextOffset(this.SelectionStart);
                this.SetCaret(this.SelectionStart);
            }
            else
            {
                this.SetTextOffset(0);
                this.SetCaret(0);
                this.SetSelection(this.caret.CaretIndex, 0);
            }
            this.ReDrawForeground();
        }

        /// <summary>
        /// Select text from caret position to end of text.
        /// </summary>
        /// <param name="e">Passing of parameters according to event handler.</param>
        private void SelectEnd(System.Windows.Forms.KeyEventArgs e)
        {
            if (this.Text != null)
            {
                if (e.Shift)
                {
                    if (this.caret.CaretIndex == this.SelectionStart)
                    {
                        // The length passed is Text.Length. SetSelection cuts it so the selection
                        // ends at Text.Length.
                        this.SetSelection(this.SelectionStart + this.SelectionLength, this.Text.Length);
                    }
                    else
                    {
                        this.SetSelection(this.SelectionStart, this.Text.Length - this.SelectionStart);
                    }
                    this.SetTextOffset(this.Text.Length - 1);
                    this.SetCaret(this.Text.Length);
                }
                else
                {
                    this.SetTextOffset(this.Text.Length - 1);
                    this.SetCaret(this.Text.Length);
                    this.SetSelection(this.caret.CaretIndex, 0);
                }
            }
            this.ReDrawForeground();
        }

        /// <summary>
        /// Select text from beginning of text to caret position.
        /// </summary>
        /// <param name="e">Passing of parameters according to event handler.</param>
        private void PageUp(KeyEventArgs e)
        {
            // PageUp and PageDown behave like Home and End, because a single-line box has no
            // pages.
            this.SelectHome(e);
        }

        /// <summary>
        /// Select text from caret position to end of text.
        /// </summary>
        /// <param name="e">Passing of parameters according to event handler.</param>
        private void PageDown(KeyEventArgs e)
        {
            this.SelectEnd(e);
        }

        /// <summary>
        /// Insert a typed char in place of the current selection.
        /// </summary>
        /// <param name="keyChar">The typed char.</param>
        private void AddChars(char keyChar)
        {
            // indication that a numeric textbox should not accept chars
            if (this.NumericInputOnly && Char.IsDigit(keyChar) == false )
            {
                return;
            }

            // A typed char replaces the current selection. With no selection it is inserted at the
            // caret.
            this.OverwriteText(this.SelectionStart, this.SelectionLength, keyChar.ToString());
        }

        /// <summary>
        /// Delete one char to the right of the caret.
        /// </summary>
        private void DeleteCharRight()
        {
            if (this.Text == null)
            {
                return;
            }
            if (this.SelectionLength > 0)
            {
                this.OverwriteText(this.SelectionStart, this.SelectionLength, string.Empty);
            }
            else if (this.SelectionStart < this.Text.Length)
            {
                this.OverwriteText(this.SelectionStart, 1, string.Empty);
            }
            this.ReDrawForeground();
        }

        /// <summary>
        /// Delete one char to the left of the caret.
        /// </summary>
        private void DeleteCharLeft()
        {
            if (this.SelectionLength > 0)
            {
                this.OverwriteText(this.SelectionStart, this.SelectionLength, string.Empty);
            }
            else if (this.caret.CaretIndex > 0)
            {
                // Backspace removes the char before the selection start, which equals the caret
                // when nothing is selected.
                this.OverwriteText(this.SelectionStart - 1, 1, string.Empty);
            }
            this.ReDrawForeground();
        }

        /// <summary>
        /// Replaces a part of the text with new text.
        /// </summary>
        /// <param name="start">The current position in the text to display (may be moved by scolling)</param>
        /// <param name="length">Number of chars to overwrite.</param>
        /// <param name="newText">What to write to the text.</param>
        private void OverwriteText(int start, int length, string newText)
        {
            if (this.Text == null)
            {
                this.text = newText;
            }
            else
            {
                // The text is spliced as prefix, then new text, then suffix. For example, "abcd"
                // with start 1, length 2 and "X" becomes "aXd".
                this.text = this.text.Substring(0, start) + newText + this.text.Substring(start + length);
            }

            // The caret goes directly after the inserted text. For a deletion it stays at start.
            this.SetSelection(start + newText.Length, 0);
            this.SetTextOffset(this.SelectionStart + newText.Length);
            this.SetCaret(this.SelectionStart + this.SelectionLength);

            // The foreground is marked dirty and refreshed before TextChanged is raised, so
            // handlers observe the updated display state.
            this.DirtyForeground = true;
            Refresh();
            this.OnTextChanged(new EventArgs());
        }

        /// <summary>
        /// Determine validity of an input char.
        /// </summary>
        private bool ValidKey(char key)
        {
            // validate whether key is a control key
            if (Char.IsControl(key))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Stores a char and its case (upper/lower case).
        /// </summary>
        /// <param name="e">Parameters of the key event.</param>
        /// <returns>The char of the pressed key.</returns>
        private char ValidChar(System.Windows.Forms.KeyEventArgs e)
        {
            // Converts a key code to a char and lowercases letters when Shift is not held. No code
            // in this file calls this method.
            char returnChar = (char)e.KeyValue;
            if (Char.IsLetter(returnChar) && e.Shift == false)
            {
                returnChar = Char.ToLower(returnChar);
            }
            return returnChar;
        }

        /// <summary>
        /// Determine the area on which the char with a given index is displayed.
        /// </summary>
        /// <param name="index">Index of the required char.</param>
        /// <returns>Area of the char.</returns>
        private Rectangle CharArea(int index)
        {
            // Returns an empty rectangle when Text is null.
            Rectangle charArea = new Rectangle();
            if (this.Text == null)
            {
                return charArea;
            }

            string text;
            if (this.PasswordChar != '\0')
            {
                text = this.HidePassword(this.Text, this.PasswordChar);
            }
            else
            {
                text = this.Text;
            }

            using (Graphics g = this.CreateGraphics())
            {
                SizeF size = g.MeasureString(text.Substring(0, index), this.Font);
                int p = (int)size.Width - this.displayPos + this.offscreenRect.Left;
                // The hit zone of boundary index runs from the middle of the previous char to the
                // middle of the next char. For example, with p=48, a previous char 10 wide and a
                // next char 8 wide, X=43 and Width=9.
                if (index <= 0)
                {
                    charArea.X = p;
                }
                else
                {
                    charArea.X = p - (int)(g.MeasureString(text.Substring(index - 1, 1), this.Font).Width / 2);
                }

                // At the end of the text there is no next char, so the zone ends at the boundary
                // itself.
                if (index >= this.Text.Length)
                {
                    charArea.Width = p - charArea.X;
                }
                else
                {
                    charArea.Width = p + (int)(g.MeasureString(text.Substring(index, 1), this.Font).Width / 2) - charArea.X;
                }

                charArea.Height = this.offscreenRect.Height;
                charArea.Y = this.offscreenRect.Y;
            }

            return charArea;
        }

        /// <summary>
        /// Determine text index of a given mouse position.
        /// </summary>
        /// <param name="mousePos">Mouse position.</param>
        /// <returns>Text index of the char clicked.</returns>
        private int CalculateTextIndex(Point mousePos)
        {
            if (this.Text == null)
            {
                return 0;
            }

            Rectangle rect;
            int i;

            // The search starts from the current caret and walks toward the click, left or right,
            // until a char zone contains the point or has passed it.
            if (mousePos.X <= this.caret.CaretX)
            {
                // look for a char left of the old char
                i = this.caret.CaretIndex + 1;
                do
                {
                    i--;
                    // Reaching index 0 returns 0 directly, so CharArea is never asked for a zone
                    // before the first char.
                    if (i <= 0)
                    {
                        return 0;
                    }
                    rect = this.CharArea(i);
                    if (rect.Contains(mousePos))
                    {
                        break;
                    }
                }
                while (rect.Right > mousePos.X);
            }
            else
            {
                // look for a char right of the current one
                i = this.caret.CaretIndex - 1;
                do
                {
                    i++;
                    // Clicks past the last char resolve to Text.Length, placing the caret after
                    // the text.
                    if (i >= this.Text.Length)
                    {
                        return this.Text.Length;
                    }
                    rect = this.CharArea(i);
                }
                while (rect.Contains(mousePos) == false && rect.X < mousePos.X);
            }
            return i;
        }    

        #endregion utilities

        #endregion
    }
}
