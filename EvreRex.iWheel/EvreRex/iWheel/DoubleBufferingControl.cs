using System;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;

namespace EvreRex.iWheel
{
    /// <summary>
    /// Base for controls that paint through Draw, either into a cached bitmap copied to the screen
    /// or straight onto the paint surface.
    /// </summary>
    public abstract class DoubleBufferingControl : UserControl
    {
        #region Fields

        private Bitmap offscreenBmp;
        protected bool Dirty;
        private bool useDoubleBuffering;
        private IContainer components;

        #endregion

        #region Constructors

        public DoubleBufferingControl()
        {
            InitializeComponent();

            useDoubleBuffering = true;

            Dirty = true;
        }

        #endregion

        #region Access Methods

        protected override void Dispose( bool disposing )
        {
            if( disposing && offscreenBmp != null )
            {
                offscreenBmp.Dispose();
                offscreenBmp = null;
            }
            if( disposing && components != null )
            {
                components.Dispose();
            }

            // must always call base function otherwise problems arise
            base.Dispose( disposing );
        }

        // this is an abstract class (i.e., it cannot be instantiated), any
        // object of a type derived from this class that will (in theory and
        // does in practice) override this
        protected abstract void Draw( Graphics gxOff );

        /// <summary>
        /// Left empty so the background is not erased before painting; Draw must therefore cover
        /// the whole client area itself.
        /// </summary>
        protected override void OnPaintBackground( PaintEventArgs e )
        {
        }

        protected override void OnPaint( PaintEventArgs e )
        {
            // double buffering is only used when running on Windows CE
            if( Environment.OSVersion.Platform != PlatformID.WinCE )
            {
                useDoubleBuffering = false;
            }

            if( useDoubleBuffering )
            {
                // The bitmap is created lazily at the current client size and kept across paints.
                if( offscreenBmp == null )
                {
                    offscreenBmp = new Bitmap( ClientSize.Width, ClientSize.Height );
                }

                // When not dirty, the previously drawn bitmap is shown again without calling Draw.
                if( Dirty )
                {
                    using( Graphics gxOff = Graphics.FromImage( offscreenBmp ) )
                    {
                        Draw( gxOff );
                    }
                }

                e.Graphics.DrawImage( offscreenBmp, 0, 0 );
            }
            else
            {
                // no offscreen bitmap, just draw on the graphics object
                Draw( e.Graphics );
            }

            base.OnPaint( e );
        }

        protected override void OnResize( EventArgs e )
        {
            // Dropping the bitmap makes the next paint create one matching the new size.
            if( offscreenBmp != null )
            {
                offscreenBmp.Dispose();
                offscreenBmp = null;
            }

            base.OnResize( e );
        }

        #endregion

        private void InitializeComponent()
        {
            components = new Container();
            AutoScaleMode = AutoScaleMode.Dpi;
        }
    }
}
