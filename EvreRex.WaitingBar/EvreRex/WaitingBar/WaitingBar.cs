/*
 * Draws a rounded, gradient-filled frame with a horizontal line as a cached background layer, then
 * text plus either a sliding indicator or a proportional fill as the foreground layer. Property
 * setters release cached bitmaps through ResetContent and request a repaint through the base
 * ReDrawBackground, which marks both layers dirty. In WaitingBar mode, AnimationStart runs a
 * background thread that moves the indicator back and forth and posts repaints to the UI thread;
 * AnimationStop ends and joins it. Changing BarMode stops the animation first, so the thread never
 * runs in ProgressBar mode.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Threading;
using System.ComponentModel;

namespace EvreRex.WaitingBar
{
    /// <summary>
    /// Display mode of the bar
    /// </summary>
    public enum BarMode
    { 
        /// <summary>
        /// Draw chooses between the sliding indicator (WaitingBar) and a fill proportional to Value
        /// within Minimum and Maximum (ProgressBar).
        /// </summary>
        WaitingBar,
        ProgressBar
    }

    /// <summary>
    /// Control showing a waiting indicator or a progress bar
    /// </summary>
    [DesignTimeVisibleAttribute(true)]
    public class WaitingBar : DoubleBufferingControl
    {
        #region Fields and properties

        #region Default values
        /// <summary>
        /// Colors assigned in the constructor; DEFBORDERCOLOR is also the reference value for
        /// ShouldSerializeBorderColor.
        /// </summary>
        static Color DEFTOPCOLOR = Color.Black;
        static Color DEFBOTTOMCOLOR = Color.FromArgb(95, 95, 95);
        static Color DEFBORDERCOLOR = Color.Silver;
        static Color DEFFORECOLOR = Color.Silver;
        static Color DEFLINECOLOR = Color.FromArgb(71, 72, 73);
        static Color DEFINDICATORCOLOR = Color.FromArgb(101, 185, 229);
        static Color DEFBACKCOLOR = Color.White;
        static Color DEFTEXCOLOR = Color.Gray;
        #endregion

        public static bool UseManagedGradient = false;

        private BarMode m_barMode = BarMode.WaitingBar;

        /// <summary>
        /// Released by UnprepareContent whenever the BACKGROUND flag is passed.
        /// </summary>
        private Bitmap m_background;


        /// <summary>
        /// Bitmap of the progress width and 8 pixels high, built once by EnsureWaitingCreated and
        /// released on the FOREGROUND flag or in Dispose.
        /// </summary>
        private Bitmap m_progress;


        /// <summary>
        /// Corner radius of the frame, default 16; a change rebuilds the background layer.
        /// </summary>
        private float m_radius;


        /// <summary>
        /// Created in the constructor and used for the frame, the inner line and every gradient
        /// fill; disposed in Dispose.
        /// </summary>
        private ShapeRenderer m_gradient = null;

        private NativeBufferPair m_buffers;


        private IntPtr m_backBrush;

        private Color m_indicatorColor;

        private Color m_borderColor;


        private Color m_foreColor;


        private Color m_backColorTop;


        private Color m_backColorBottom;


        private Color m_lineColor;


        private Alignment m_textAlignment;

        private Margins m_textMargins;


        private int m_minimum;


        private int m_maximum;


        private int m_value;


        /// <summary>
        /// Runs the indicator loop between AnimationStart and AnimationStop.
        /// </summary>
        private Thread m_workerThread;


        /// <summary>
        /// True while the animation loop should keep running: AnimationStart sets it before
        /// starting the thread, and AnimationStop clears it and joins.
        /// </summary>
        private bool m_stopAnimation;


        /// <summary>
        /// Milliseconds the worker sleeps between steps; the setter floors it at 0.
        /// </summary>
        private int m_sleepTime;


        /// <summary>
        /// Left offset in pixels of the indicator, moved only by the worker thread and read by
        /// DrawIndicator.
        /// </summary>
        private int m_indicatorPosition;


        /// <summary>
        /// Set at start to round(0.8 × Width − 2); at Width 200 it is 158, and the indicator, 40
        /// pixels wide and drawn at offset + 1, then ends at column 199, the frame's right edge.
        /// </summary>
        private int m_indicatorMaxPosition;

        #endregion

        #region Constructor and destructor

                /// <summary>
        /// Public constructor
        /// </summary>
        public WaitingBar()
            : base()
        {

            // Stores this control's scale as CurrentAutoScaleDimensions divided by 96 into the
            // static Margins factors; at 120 DPI both factors are 1.25, and each new WaitingBar
            // overwrites them for all Margins instances.
            Margins.SetScale(GetCurrentScaleFactors());

            // Default back colors
            this.m_backColorBottom = DEFTOPCOLOR;
            this.m_backColorTop = DEFBOTTOMCOLOR;
            this.LineColor = DEFTEXCOLOR;

            // Default text margins
            this.m_textMargins = new Margins(3, 3, 3, 15);
            // Any margin change rebuilds the background layer and repaints.
            this.m_textMargins.PropertyChanged +=new PropertyChangedEventHandler(TextMargins_PropertyChanged);
          
            // Default text alignment
            this.TextAlignment = Alignment.MiddleLeft;

            // Height
            this.Height = 50;

            // Default range value
            this.m_maximum = 100;
            // Value keeps its field default of 0, which lies within this default range.
            this.m_minimum = 0;
            
            // Default rounded corner radius
            this.m_radius = 16;

            // Default colors
            this.m_foreColor = DEFLINECOLOR;
            this.m_borderColor = DEFBORDERCOLOR;

            // Default sleep time
            this.m_sleepTime = 50;

            // Default mode
            this.m_barMode = BarMode.WaitingBar;
            
            // Default progress color
            this.m_indicatorColor = DEFINDICATORCOLOR;

            this.BackColor = DEFBACKCOLOR;
            this.ForeColor = DEFFORECOLOR;

            // Created after the setters above; those only release cached bitmaps and request a
            // repaint, so none of them draws with the renderer.
            this.m_gradient = new ShapeRenderer();
        }

        #endregion

        #region Event handlers

        private void TextMargins_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // The sender's property name is ignored; every margin change is treated alike.
            this.ResetContent(CacheFlags.BACKGROUND);
        }

        #endregion

        #region Properties for the designer


        public BarMode BarMode
        {
            get { return m_barMode; }
            set
            {
                if (this.m_barMode != value)
                {
                    // Stopped before the mode changes because AnimationStop acts only in
                    // WaitingBar mode; switching first would leave the thread running.
                    this.AnimationStop();
                    this.m_barMode = value;                    
                    this.ResetContent(CacheFlags.FOREGROUND);
                }
            }
        }

        public override Color BackColor
        {
            get { return base.BackColor; }
            set
            {
                if (base.BackColor != value)
                {
                    base.BackColor = value;
                    // Only the BACKGROUND cache is released, though ResetContent repaints both
                    // layers.
                    this.ResetContent(CacheFlags.BACKGROUND);
                }
            }
        }


        public float Radius
        {
            get { return this.m_radius; }
            set
            {
                if (this.m_radius != value)
                {
                    this.m_radius = value;
                    this.ResetContent(CacheFlags.BACKGROUND);
                }
            }
        }


        public Color BorderColor
        {
            get { return this.m_borderColor; }
            set
            {
                if (this.m_borderColor != value)
                {
                    this.m_borderColor = value;
                    this.ResetContent(CacheFlags.BACKGROUND);
                }
            }
        }


        public int Minimum
        {
            get
            {
                return m_minimum;
            }
            set
            {
                // Negative values are ignored; raising Minimum above Value pulls Value up, e.g.
                // Value 10 becomes 20 when Minimum is set to 20.
                if (m_minimum != value && value >= 0)
                {
                    m_minimum = value;
                    if (this.Value < m_minimum)
                        this.Value = m_minimum;
                    this.ResetContent((CacheFlags.PROGRESS));
                }
            }
        }


        public int Maximum
        {
            get
            {
                return m_maximum;
            }
            set
            {
                // Only values above Minimum are accepted; lowering Maximum below Value pulls Value
                // down to it.
                if (m_maximum != value && m_minimum < value)
                {
                    m_maximum = value;
                    if (this.Value > m_maximum)
                        this.Value = m_maximum;
                    this.ResetContent((CacheFlags.PROGRESS));
                }
            }
        }


        public int Value
        {
            get
            {
                return m_value;
            }
            set
            {
                // Clamped after the inequality test: with range 0 to 100, setting 150 stores 100,
                // and setting 150 again runs the clamp and the repaint once more.
                if (m_value != value)
                {
                    m_value = value;
                    if (m_value > this.Maximum) m_value = this.Maximum;
                    if (m_value < this.Minimum) m_value = this.Minimum;
                    this.ResetContent((CacheFlags.PROGRESS));
                }
            }
        }


        public int SleepTime
        {
            get { return m_sleepTime; }
            set
            {
                // Locked because the worker thread passes m_sleepTime to Thread.Sleep; flooring at
                // 0 keeps that call from getting a negative duration, which it rejects apart from
                // -1.
                lock (this)
                {
                    m_sleepTime = value;
                    if (m_sleepTime < 0)
                        m_sleepTime = 0;
                }
            }
        }


        public Color IndicatorColor
        {
            get { return this.m_indicatorColor; }
            set
            {
                if (this.m_indicatorColor != value)
                {
                    this.m_indicatorColor = value;
                    // FOREGROUND releases the cached m_progress bitmap so it is rebuilt with the
                    // new color.
                    this.ResetContent(CacheFlags.FOREGROUND);
                }
            }
        }
        
        public override string Text
        {
            get { return base.Text; }
            set
            {
                if (base.Text != value)
                {
                    base.Text = value;
                    // Text is drawn in the foreground layer; the repaint requested by ResetContent
                    // redraws both layers.
                    this.ResetContent((CacheFlags.PROGRESS));
                }
            }
        }

        public Color BackColorTop
        {
            get { return this.m_backColorTop; }
            set
            {
                if (value != this.m_backColorTop)
                {
                    this.m_backColorTop = value;
                    this.ResetContent(CacheFlags.FOREGROUND);
                }
            }
        }


        public Color BackColorBottom
        {
            get { return this.m_backColorBottom; }
            set
            {
                if (value != this.m_backColorBottom)
                {
                    this.m_backColorBottom = value;
                    this.ResetContent(CacheFlags.FOREGROUND);
                }
            }
        }


        public Color LineColor
        {
            get { return m_lineColor; }
            set
            {
                if (this.m_lineColor != value)
                {
                    this.m_lineColor = value;
                    // The line appears in both the frame layer and the cached progress bitmap, so
                    // both caches are released.
                    this.ResetContent(CacheFlags.BACKGROUND | CacheFlags.FOREGROUND);
                }
            }
        }

        public Alignment TextAlignment
        {
            get { return this.m_textAlignment; }
            set
            {
                if (value != this.m_textAlignment)
                {
                    this.m_textAlignment = value;
                    // No cache holds the text, so marking the layers dirty and invalidating is
                    // enough.
                    this.ReDrawBackground();
                }
            }
        }


        public Margins TextMargins
        {
            get { return this.m_textMargins; }
            set
            {
                if (this.m_textMargins != value)
                {
                    this.m_textMargins = value;
                }
            }

        }


        #endregion

        #region Public overrides

        /// <summary>
        /// Draws the content of the control
        /// </summary>
        /// <param name="gr"></param>
        protected override void Draw(Graphics gr)
        {
            // Text is drawn first, so the indicator or fill covers any text that overlaps the
            // band.
            this.DrawText(gr);
            if (this.BarMode == BarMode.ProgressBar)
            {
                this.DrawProgress(gr);
            }
            else
            {
                this.DrawIndicator(gr);
            }
        }
        
        /// <summary>
        /// Called if resized
        /// </summary>
        /// <param name="e"></param>
        protected override void OnResize(EventArgs e)
        {
            // Releases this control's background cache before the base disposes its offscreen
            // bitmaps; the constructor's Height assignment also passes through here.
            this.UnprepareContent(CacheFlags.BACKGROUND);
            base.OnResize(e);
        }

        /// <summary>
        /// Each ShouldSerialize method compares against the constructor default, so the designer
        /// writes only changed values; ResetTextAlignment pairs with ShouldSerializeTextAlignment
        /// for the designer's reset command.
        /// </summary>
        protected virtual bool ShouldSerializeBorderColor()
        {
            return this.BorderColor != DEFBORDERCOLOR;
        }

        protected virtual bool ShouldSerializeRadius()
        {
            return this.Radius != 16.0f;
        }


        protected virtual bool ShouldSerializeMaximum()
        {
            return this.Maximum != 100;
        }

        protected virtual bool ShouldSerializeMinimum()
        {
            return this.Minimum != 0;
        }

        protected virtual bool ShouldSerializeValue()
        {
            return this.Value != 0;
        }

        protected virtual bool ShouldSerializeBarMode()
        {
            return this.BarMode != BarMode.WaitingBar;
        }

        protected virtual bool ShouldSerializeTextAlignment()
        {
            return this.TextAlignment != Alignment.MiddleLeft;
        }


        protected virtual void ResetTextAlignment()
        {
            this.TextAlignment = Alignment.MiddleLeft;
        }

        protected virtual bool ShouldSerializeSleepTime()
        {
            return this.SleepTime != 50;
        }

        protected override void Dispose(bool disposing)
        {

            if (disposing)
            {
                // The flag is true only while the worker runs; joining here ensures the loop has
                // ended before the bitmaps and the renderer are disposed.
                if (m_stopAnimation)
                {
                    this.AnimationStop();
                }
            }


            if (m_progress != null)
            {
                m_progress.Dispose();
            }
            GraphicsResources.Shutdown();

            // Disposed whether or not disposing is true.
            this.m_gradient.Dispose();

            base.Dispose(disposing);
        }


        /// <summary>
        /// The base fills with the parent's color or its background image, then the frame and inner
        /// line are drawn over it; the base OnPaint caches the result in m_BmpBackground.
        /// </summary>
        protected override void DrawBackground(Graphics gxOff)
        {

            // Perform base
            base.DrawBackground(gxOff);

            // Draw...
            this.DrawControl(gxOff);
        }
     #endregion

        #region ProgressMethods
        
       public void AnimationStart()
        {
            if (this.BarMode == BarMode.WaitingBar)
            {
                if (!m_stopAnimation)
                {
                    // Example: Width 200 gives round(158) = 158.
                    this.m_indicatorMaxPosition = (int)Math.Round(0.8f * this.Width - 2);

                    this.m_workerThread = new Thread(delegate()
                    {
                        bool dir = true;
                        // Checked before each step, so clearing the flag ends the loop after at
                        // most one more sleep.
                        while (m_stopAnimation)
                        {
                            try
                            {
                                // The control is touched only on the UI thread: BeginInvoke posts
                                // the work without waiting, DirtyForeground makes the base OnPaint
                                // recompose text and indicator over the cached background, and
                                // Refresh repaints at once.
                                base.BeginInvoke(new ThreadStart(
                                    delegate()
                                    {
                                        this.DirtyForeground = true;
                                        Refresh();
                                    }
                                    ));
                            }
                            catch (InvalidOperationException)
                            {
                                // No window handle to post to yet, or it is being destroyed;
                                // this redraw is skipped.
                            }
                            // Update the position
                            if (dir)
                            {
                                // Step of 4 pixels times the vertical scale factor: 4 at 96 DPI, 6
                                // at 144 DPI. Reaching either bound clamps the position and
                                // reverses the direction.
                                this.m_indicatorPosition += (int)(4.0f * GetCurrentScaleFactors().Height);
                                if (this.m_indicatorPosition >= this.m_indicatorMaxPosition)
                                {
                                    this.m_indicatorPosition = this.m_indicatorMaxPosition;
                                    dir = false;
                                }
                            }
                            else
                            {
                                this.m_indicatorPosition -= (int)(4.0f * GetCurrentScaleFactors().Height);
                                if (this.m_indicatorPosition <= 0)
                                {
                                    this.m_indicatorPosition = 0;
                                    dir = true;
                                }
                            }
                            // Read without the lock that SleepTime's setter takes.
                            Thread.Sleep(this.m_sleepTime);
                        }
                    });

                    
                    // The position is reset and the flag set before Start, so the loop sees true
                    // on its first check and starts from the left edge.
                    this.m_indicatorPosition = 0;

                    this.m_stopAnimation = true;
                    // A background thread does not keep the process alive after the UI exits.
                    this.m_workerThread.IsBackground = true;
                    this.m_workerThread.Start();
                }
            }
        }


        public void AnimationStop()
        {
            if (this.BarMode == BarMode.WaitingBar)
            {
                if (this.m_stopAnimation)
                {
                    this.m_stopAnimation = false;
                    // Blocks the UI thread until the worker finishes its current sleep; the worker
                    // only posts with BeginInvoke and never waits on the UI thread, so the join
                    // can complete.
                    this.m_workerThread.Join();
                }
            }
        }

        #endregion

        #region Private helpers

        private void DrawControl(Graphics gxOff)
        {
            // Sets APIs...
            if (System.Environment.OSVersion.Platform == PlatformID.WinCE)
            {
                // Anti-aliasing on Windows CE, default smoothing elsewhere.
                this.m_gradient.Smooth(SmoothingMode.SmoothingModeAntiAlias);
            }
            else
            {
                this.m_gradient.Smooth(SmoothingMode.SmoothingModeDefault);
            }

            // Draws the outer frame
            InkColor tc = new InkColor(this.BackColorTop, this.BackColorBottom, 
                this.BackColorBottom, this.BackColorBottom);
            // Width − 1 and Height − 1 keep the one-pixel border inside the client area; the
            // gradient runs from BackColorTop to BackColorBottom, top to bottom.
            this.m_gradient.DrawRoundRectangle(gxOff, 
                new Rectangle(0, 0, this.Width-1, this.Height-1), 
                this.Radius, tc, this.BorderColor, 1.0f, GradientFillDirection.TopToBottom);

            // Example: Width 200 and Height 50 draw the line from x 7.5 to 192.5 at y 38.
            float x = 0.0375f * this.Width;
            float y = (float)Math.Floor(0.75f * this.Height) + 1.0f;

            // Draws the inner line
            this.m_gradient.drawLine(gxOff, this.LineColor, x, y, this.Width - x, y, 1);
        }

        private void DrawText(Graphics gr)
        {
            // Computes the text bounds
            Rectangle rect = new Rectangle(this.TextMargins.Left, this.TextMargins.Top,
                this.Width - this.TextMargins.Left - this.TextMargins.Right,
                this.Height - this.TextMargins.Bottom - this.TextMargins.Top);
            // The bounds use the scaled margin values read from TextMargins.
            if (!rect.IsEmpty)
            {
                StringFormat format = this.ConvertAlignment(this.TextAlignment);
                gr.DrawString(Text, this.Font, GraphicsResources.GetSharedSolidBrush(this.ForeColor), rect, format);
            }
        }



        /// <summary>
        /// Horizontal and vertical placement both default to Far, then Left or Top map to Near and
        /// Center or Middle map to Center; BottomRight stays Far on both axes.
        /// </summary>
        private StringFormat ConvertAlignment(Alignment a)
        {
            StringFormat sf = new StringFormat();

            // Defines if Alignment is near, center or far
            sf.Alignment = StringAlignment.Far;

            if (a == Alignment.BottomLeft || a == Alignment.MiddleLeft || a == Alignment.TopLeft)
            {
                sf.Alignment = StringAlignment.Near;
            }
            if (a == Alignment.BottomCenter || a == Alignment.MiddleCenter || a == Alignment.TopCenter)
            {
                sf.Alignment = StringAlignment.Center;
            }

            // Defines if Alignment is top, middle or bottom
            sf.LineAlignment = StringAlignment.Far;
            if (a == Alignment.TopLeft || a == Alignment.TopCenter || a == Alignment.TopRight)
            {
                sf.LineAlignment = StringAlignment.Near;
            }
            if (a == Alignment.MiddleLeft || a == Alignment.MiddleCenter || a == Alignment.MiddleRight)
            {
                sf.LineAlignment = StringAlignment.Center;
            }

            return sf;
        }    

        private void DrawIndicator(Graphics g)
        {
            // 0.75 × Height − 2, truncated; at Height 50 it gives 35, so the 8-pixel band covers
            // rows 35 to 42 around the inner line at row 38.
            int y = (int)(0.75f * Height - 4 + 2);
            // The indicator is one fifth of the width and starts one pixel right of its offset.
            Rectangle progressBit = new Rectangle(this.m_indicatorPosition+1, y, (int)Math.Round(0.2f * this.Width), 8);
            m_gradient.GradientFill(g, progressBit, this.m_indicatorColor, Color.Transparent);
        }


        
        private void DrawProgress(Graphics g)
        {
            // A Value of 0 draws no fill.
            if (m_value != 0)
            {
                // Example: range 0 to 100, Value 25 and Width 200 give fraction 0.25, x 7, w 185
                // and a visible width of 46.
                float fraction = (float)(m_value - this.Minimum) / (float)(this.Maximum - this.Minimum);
                int x = (int)(0.0375f * this.Width);
                int y = (int)(0.75f * Height - 4 + 2);
                int w = (int)Math.Round(0.925f * this.Width);
                this.EnsureWaitingCreated(w);
                Rectangle progressBit = new Rectangle(x, y, (int)(w * fraction), 8);
                // The full-width gradient is clipped to the filled part, so the gradient keeps the
                // same span at every Value and the fill only reveals more of it.
                Region r = new Region(progressBit);
                g.Clip = r;
                this.m_gradient.GradientFill(g, new Rectangle(x, y, w, 8), this.m_indicatorColor, Color.Transparent);
                g.ResetClip();
                r.Dispose();
                r = null;
            }
        }

        private void EnsureWaitingCreated(int w)
        {
            // Built once with the first width passed in; only the FOREGROUND flag or Dispose
            // releases it.
            if (m_progress != null) return;

            m_progress = new Bitmap(w, 8);
            using (Graphics g = Graphics.FromImage(m_progress))
            {
                g.Clear(Color.Tomato);
                using (Pen p = new Pen(this.LineColor, 1))
                {
                    g.DrawLine(p, 0, 3, w, 3);
                }
                this.m_gradient.GradientFill(g,
                    new Rectangle(0, 0, m_progress.Width, m_progress.Height),
                    this.IndicatorColor, Color.Transparent);
            } 
        }

        /// <summary>
        /// Releases the selected caches, then ReDrawBackground marks both layers dirty and
        /// invalidates once until the next paint.
        /// </summary>
        private void ResetContent(CacheFlags p)
        {
            this.UnprepareContent(p);
            ReDrawBackground();
        }

        private void UnprepareContent(CacheFlags p)
        {
            // Flags are tested bit by bit, so a combined value releases each cache it names.
            if ((p & CacheFlags.BACKGROUND) != 0)
            {
                if (m_background != null)
                {
                    m_background.Dispose();
                    m_background = null;
                }
            }
            if ((p & CacheFlags.FOREGROUND) != 0)
            {
                if (m_progress != null)
                {
                    m_progress.Dispose();
                    m_progress = null;
                }
            }
        }
        
        /// <summary>
        /// Gets the current scale factors.
        /// </summary>
        /// <returns></returns>
        private SizeF GetCurrentScaleFactors()
        {
            // The base sets AutoScaleMode to Dpi, so the dimensions are DPI values; 120 by 120
            // gives 1.25 by 1.25.
            SizeF sf = this.CurrentAutoScaleDimensions;
            return new SizeF(sf.Width / 96.0f, this.CurrentAutoScaleDimensions.Height / 96.0f);

        }

        #endregion
    }
}
