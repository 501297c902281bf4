namespace EvreRex.WaitingBar
{
	using System;
	using System.Drawing;
    using System.Windows.Forms;
    using System.ComponentModel;
    using System.Reflection;

    /// <summary>
    /// Base control drawing its content through an offscreen buffer.
    /// </summary>
    [DesignTimeVisibleAttribute(false)]
    public abstract class DoubleBufferingControl :System.Windows.Forms.UserControl
    {
        #region Fields and properties

        IContainer components = null;

        /// <summary>
        /// Background image of the control.
        /// </summary>
        protected Bitmap m_BmpBackground = null;

        /// <summary>
        /// Backbuffer of the control.
        /// </summary>
        protected Bitmap m_BmpOffscreen = null;

        /// <summary>
        /// The background must be recreated.
        /// </summary>
        protected bool DirtyBackground = true;

        /// <summary>
        /// The foreground must be recreated.
        /// </summary>
        protected bool DirtyForeground = true;

        private bool _useDoubleBuffer = true;

        private bool _redrawEnabled = true;

        #endregion

        #region Constructor and destructor

        /// <summary>
        /// Public constructor
        /// </summary>
        public DoubleBufferingControl()
            : base()
        {
            InitializeComponent();
            _useDoubleBuffer = true;                     
            m_BmpBackground = null;
            DirtyBackground = true;
            DirtyForeground = true;
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
        }


        #endregion

        #region Overrides implementations

        protected override void Dispose(bool disposing)
        {


            if (disposing)
            {
                if (m_BmpOffscreen != null)
                {
                    m_BmpOffscreen.Dispose();
                    m_BmpOffscreen = null;
                }
                if (m_BmpBackground != null)
                {
                    m_BmpBackground.Dispose();
                    m_BmpBackground = null;
                }
            }

            if (disposing && (components != null))
            {
                components.Dispose();
            }


            base.Dispose(disposing);
        }


        /// <summary>
        /// No very clean but we have to disable OnPaintBackground to have an efficient double buffering implementation
        /// </summary>
        /// <param name="e"></param>
        protected override void OnPaintBackground(PaintEventArgs e)
        {
        }


        /// <summary>
        /// Draws either through the cached background and offscreen bitmaps or, when double
        /// buffering is off, straight onto the screen graphics; the caches are rebuilt only while
        /// their dirty flags are set.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {

            // At design time the buffers are bypassed for good, since the flag is never set back
            // to true afterwards.
            if (this.Site != null && this.Site.DesignMode)
            {
                _useDoubleBuffer = false;
            }

            // Do we use double buffering?
            if (_useDoubleBuffer)
            {
                // Creates the background
                if (m_BmpBackground == null)
                {                    
                    // The background bitmap takes the client size at creation; OnResize drops it
                    // so the next paint recreates it at the new size.
                    m_BmpBackground = new Bitmap(ClientSize.Width, ClientSize.Height,System.Drawing.Imaging.PixelFormat.Format24bppRgb);                    
                }

                // If the background image is dirty, recreate it.
                if (DirtyBackground)
                {
                    using (Graphics gxOff = Graphics.FromImage(m_BmpBackground))
                    {
                        this.DrawBackground(gxOff);
                        DirtyBackground = false;
                    }
                }

                // If the foreground is dirty, recreate it.
                if (DirtyForeground)
                {                  
                    // Creates the offscreen buffer if needed. 
                    if (m_BmpOffscreen != null)
                    {
                        m_BmpOffscreen.Dispose();
                    }
                    // The offscreen image always starts as a copy of the background, so Draw only
                    // paints the foreground on top of it.
                    m_BmpOffscreen = (Bitmap)m_BmpBackground.Clone();

                    using (Graphics gxOff = Graphics.FromImage(m_BmpOffscreen))
                    {
                        // Draws on the background...
                        this.Draw(gxOff);

                        DirtyForeground = false;
                    }
                }

                // Draws the background image on the control.
                e.Graphics.DrawImage(m_BmpOffscreen, 0, 0);
            }
            else
            {
                // Without buffering the background is redrawn on every paint, so the flag is kept
                // set for a later switch back to buffering.
                DirtyBackground = true;
                this.DrawBackground(e.Graphics);
                this.Draw(e.Graphics);
            }

            // Do the job of the base paint event.
            base.OnPaint(e);

            // Opens the gate again so the next ReDrawBackground or ReDrawForeground can
            // invalidate; calls made before this paint only set dirty flags.
            _redrawEnabled = true;
        }

        /// <summary>
        /// Draws the background
        /// </summary>
        /// <param name="gxOff"></param>
        protected virtual void DrawBackground(Graphics gxOff)
        {
            // The type is looked up by name, so when it cannot be resolved the parent's back color
            // is used.
            Type t = Type.GetType("System.Windows.Forms.IBackgroundManager");
            if (t == null || !t.IsInstanceOfType(this.Parent))
            {
                // Parent is dereferenced without a check, so this must only run while the control
                // has a parent.
                gxOff.Clear(this.Parent.BackColor);
            }
            else
            {
                DrawParentBackground(t, gxOff);
            }
        }

        /// <summary>
        /// Only a parent implementing INotifyPropertyChanged is watched; a change of its
        /// "BackGroundImage" property forces a full redraw.
        /// </summary>
        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            if (this.Parent is INotifyPropertyChanged)
            {
                INotifyPropertyChanged Parent = this.Parent as INotifyPropertyChanged;
                // Each parent change adds another anonymous handler and none is ever removed, so
                // re-parenting leaves handlers on former parents.
                Parent.PropertyChanged += delegate(object cb, PropertyChangedEventArgs ea)
                {
                    if (string.IsNullOrEmpty(ea.PropertyName) || ea.PropertyName.Equals("BackGroundImage"))
                    {
                        this.ReDrawBackground();
                    }
                };
            }
        }

        /// <summary>
        /// Redefine this method to personalize the control aspect
        /// </summary>
        /// <param name="gxOff">Graphics of offscreen picturebox</param>
        protected virtual void Draw(Graphics gxOff)
        {
        }

        #endregion

        #region Accessors

        /// <summary>
        /// Marks both layers dirty, because the foreground bitmap is a copy of the background and
        /// goes stale with it.
        /// </summary>
        protected void ReDrawBackground()
        {            
            DirtyBackground = true;
            DirtyForeground = true;
            // Only the first request after a paint invalidates; later requests until the next
            // paint just set flags, which that paint picks up.
            if (_redrawEnabled)
            {
                Invalidate();
                _redrawEnabled = false;
            }
        }

        protected void ReDrawForeground()
        {            
            DirtyForeground = true;
            if (_redrawEnabled)
            {
                Invalidate();
                _redrawEnabled = false;
            }
        }
        #endregion

        #region Private helpers

        /// <summary>
        /// Both bitmaps are sized to the old client area, so they are freed here and rebuilt lazily
        /// by the next paint.
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            if (m_BmpOffscreen != null)
            {
                m_BmpOffscreen.Dispose();
                m_BmpOffscreen = null;
            }
            if (m_BmpBackground != null)
            {
                m_BmpBackground.Dispose();
                m_BmpBackground = null;
            }
            DirtyBackground = true;
            DirtyForeground = true;
            base.OnResize(e);
        }


        /// <summary>
        /// Draws the parents background if using reflection...
        /// </summary>
        /// <param name="t">Parent's type</param>
        private void DrawParentBackground(Type t, Graphics gxOff)
        {
            // See if we can draw the background image.
            System.Reflection.PropertyInfo prb = t.GetProperty("BackGroundImage");
            if (prb != null)
            {
                // Retreive the bitmap and draws it.
                Rectangle rect = new Rectangle(0, 0, ClientSize.Width, ClientSize.Height);
                // A background image that is missing or is not a Bitmap falls back to clearing
                // with the parent's back color.
                Bitmap bitmap = prb.GetValue(this.Parent, null) as Bitmap;
                if (bitmap != null)
                {
                    // The control's Location is used as the source offset, so the part of the
                    // parent image behind the control is copied.
                    Rectangle source = rect; source.Location = this.Location;
                    gxOff.DrawImage(bitmap, rect, source, GraphicsUnit.Pixel);
                }
                else
                    gxOff.Clear(this.Parent.BackColor);
            }
            else
            {
                // Thrown when the parent type lacks a "BackGroundImage" property; DrawBackground
                // has no catch for it, so it escapes from painting.
                throw new MissingMethodException("Parent does not have BackgroundImage property");
            }
        }

        #endregion
    }
}
