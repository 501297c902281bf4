/*
 * Draws and drives a paged tool bar control that lays out ToolsPerPage tools from a ToolCollection
 * along its orientation, over a gradient background whose shape follows the dock side and which
 * can be made translucent. Property setters store a value and hand off to the base class's
 * ReDrawBackground or ReDrawForeground, and the DrawBackground and Draw overrides do the painting.
 * Draw first clamps or wraps ActivePage and rechecks the pending selection, then calls the tool
 * drawing for the current orientation. A press and release on the control either swipes to another
 * page, which is animated by repeated synchronous Refresh calls with a shifting offset, or taps a
 * slot, which SelectedIndex maps back to a tool using the same slot split the drawing uses.
 * SelectedToolIndex and CleanSelectedToolIndex share _oldSelectedIndex, _scrollingMode and
 * PropertyChange, so SelectedToolIndexChanged is raised only for an accepted new index.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;
using Timer = System.Windows.Forms.Timer;

namespace EvreRex.ToolBar
{
    public class ToolBar : DoubleBufferingControl
    {
        /// <summary>
        /// Four grey shades that the constructor gives to both background inks, so the focused and
        /// unfocused gradients start out the same.
        /// </summary>
        private static Color WindowsXPLightGrey = Color.FromArgb(149, 149, 149);
        private static Color WindowsXPDarkGrey = Color.FromArgb(90, 90, 90);
        private static Color WindowsXP2KGrey = Color.FromArgb(72, 72, 72);
        private static Color WindowsXP2KBlack = Color.FromArgb(36, 36, 36);

        public static bool UseManagedGradient = false;
        
        #region field

        /// <summary>
        /// Renderer used for gradient fills, border outlines, smoothing mode and the selection
        /// cursor; it is created at the end of the constructor and disposed once in Dispose.
        /// </summary>
        private ShapeRenderer _canvas;

        /// <summary>
        /// Defaults shared by the constructor, the ShouldSerialize checks and the Reset methods.
        /// </summary>
        private Color _defaultBorderColor = Color.White;
        private Color _defaultBorderColorFocused = Color.White;
        private Color _defaultToolsSeparatorColor = Color.Black;
        /// <summary>
        /// Corner radius in pixels; it also takes up room at the rounded ends, because ToolsLength
        /// subtracts it and the first slot starts after it unless the dock leaves that end flat.
        /// </summary>
        private int _radius;
        /// <summary>
        /// Position of the last press; the release compares against it to tell a swipe from a tap.
        /// </summary>
        private Point _point;
        private Color _borderColor = Color.White;
        private Color _borderColorFocused = Color.White;
        private TImageCollection _images;
        private ToolCollection _tools;
        /// <summary>
        /// Index the control holds now, which may still be unchecked; CleanSelectedToolIndex either
        /// accepts it or puts _oldSelectedIndex back, and -1 means no selection.
        /// </summary>
        private int _livedSelectedToolIndex;
        /// <summary>
        /// Last accepted index, restored when a new index is too large or points at a disabled
        /// tool.
        /// </summary>
        private int _oldSelectedIndex;
        /// <summary>
        /// Can be set out of range by ActivePage or by the swipe animation; Draw clamps or wraps it
        /// before any tool is drawn.
        /// </summary>
        private int _activePage = 0;
        private int _toolsPerPage;
        private Orientation _orientation;
        /// <summary>
        /// Percentage from 0 to 100, not an alpha byte; DrawBackground scales it to 0-255.
        /// </summary>
        private byte _opacity;
        private bool _disposed = false;
        
        // manage ToolBar:
        private bool _buttonDown;
        /// <summary>
        /// While set, the SelectedToolIndex setter leaves _oldSelectedIndex alone; it stays set
        /// when CleanSelectedToolIndex rejects an index as unchanged or too large.
        /// </summary>
        private bool _scrollingMode = false;
        /// <summary>
        /// Written by CleanSelectedToolIndex and read by the SelectedToolIndex setter: true only
        /// when the pending index was accepted, which is the only case in which
        /// SelectedToolIndexChanged is raised.
        /// </summary>
        private bool PropertyChange = true;
        private Color _toolsSeparatorColor = Color.Black;
        private bool _showToolsSeparators = true;
        private bool _useGradientBackground = true;
        private bool _displayCursor = true;
        private CursorSettings _cursorSettings;
        /// <summary>
        /// Pixel shift applied to the tool row during a page animation; positive slides toward the
        /// next page, negative toward the previous one, and 0 at rest.
        /// </summary>
        private int _offset;
        /// <summary>
        /// Swipe threshold, in the same 96-dpi units as the drag distance computed in OnMouseUp.
        /// </summary>
        private int _minMouseMove;

        private InkColor _backgroundInkColorTargeted;
        private InkColor _backgroundInkColorFocused;
        private GradientFillDirection _backgroundFillDirection;
        private bool _continuousScroll = false;
        #endregion

        /// <summary>
        /// The setter raises anything below 10 to 10, so a swipe always needs more than 10 units of
        /// movement; for example 4 is stored as 10. The constructor's 50 is written straight to the
        /// field.
        /// </summary>
        public int MinMouseMove
        {
            get { return _minMouseMove; }
            set
            {
                if (value < 10)
                    _minMouseMove = 10;
                else
                    _minMouseMove = value;
            }
        }


        public CursorSettings Cursor
        {
            get
            {
                return _cursorSettings;
            }
            set
            {
                _cursorSettings = value;
            }
        }

        /// <summary>
        /// Always true, so the designer writes the cursor settings out whatever their values.
        /// </summary>
        protected virtual bool ShouldSerializeCursor()
        {
            return true;
        }

        public bool ShowToolsSeparators
        {
            get { return _showToolsSeparators; }
            set
            {
                _showToolsSeparators = value;
                ReDrawForeground();
            }
        }

        public Color ToolsSeparatorColor
        {
            get { return _toolsSeparatorColor; }
            set
            {
                _toolsSeparatorColor = value;
                ReDrawForeground();
            }
        }

        /// <summary>
        /// There is no range check here; Draw corrects an out-of-range page by wrapping it when
        /// ContinuousScroll is on and clamping it otherwise.
        /// </summary>
        public int ActivePage
        {
            get { return _activePage; }
            set
            {
                _activePage = value;
                ReDrawForeground();
            }
        }
       

        /// <summary>
        /// Allows you to Paint the background with gradient fill, or as a solid fill.
        /// </summary>
        public bool UseGradientBackground
        {
            get { return _useGradientBackground; }
            set
            {
                _useGradientBackground = value;
                ReDrawBackground();
            }
        }

        public bool DisplayCursor
        {
            get { return _displayCursor; }
            set 
            {
                _displayCursor = value;
                ReDrawForeground();
            }
        }

        public ToolCollection Tools
        {
            get { return _tools; }
        }


        /// <summary>
        /// Values above 100 are stored as 100, so 200 becomes 100; assigning the current value
        /// skips the redraw.
        /// </summary>
        public byte Opacity
        {
            get
            {
                return _opacity;
            }
            set
            {
                if (value != _opacity)
                {
                    if (value > 100)
                        _opacity = 100;
                    else if (value < 0)
                        _opacity = 0;
                    else
                        _opacity = value;
                    ReDrawBackground();
                }
            }
        }

        public Color BorderColor
        {
            get { return _borderColor; }
            set 
            { 
                _borderColor = value;
                ReDrawBackground();
            }
        }


        /// <summary>
        /// Ink used while the control is unfocused; the property is read-only, but the colors can
        /// be changed in place, and its PropertyChanged event triggers a background redraw.
        /// </summary>
        public InkColor GradientBackground
        {
            get { return _backgroundInkColorTargeted; }
        }

        public GradientFillDirection BackgroundFillDirection
        {
            get { return _backgroundFillDirection; }
            set
            {
                _backgroundFillDirection = value;
                ReDrawBackground();
            }
        }

        /// <summary>
        /// Assigning the current value does nothing. Any other value is checked by
        /// CleanSelectedToolIndex and painted at once through Refresh, and SelectedToolIndexChanged
        /// fires only if the value was accepted; a rejected value leaves the previous index in
        /// place and raises no event.
        /// </summary>
        public int SelectedToolIndex
        {
            get { return _livedSelectedToolIndex; }
            set
            {
                if (value == _livedSelectedToolIndex)
                    return;
                
                if (!_scrollingMode)
                    _oldSelectedIndex = _livedSelectedToolIndex;

                // CleanSelectedToolIndex decides PropertyChange, so the event below fires only when
                // the new index was accepted. It runs here because a hidden control is not painted.
                _scrollingMode = true;
                _livedSelectedToolIndex = value;
                CleanSelectedToolIndex();
                // The foreground is flagged dirty before Refresh, as the swipe animation also
                // does, so the tools are repainted with the new selection before the event is
                // raised.
                DirtyForeground = true;
                Refresh();

                if (PropertyChange)
                {
                    OnSelectedToolIndexChanged(new EventArgs());
                    PropertyChange = false;
                    _scrollingMode = false;
                    // Records the accepted index as the baseline for the next change and for any
                    // rollback.
                    _oldSelectedIndex = _livedSelectedToolIndex;
                }
                
            }
        }	

        /// <summary>
        /// The gradient runs across the bar: top to bottom for a horizontal bar and left to right
        /// for a vertical one. Setting Orientation therefore overwrites any BackgroundFillDirection
        /// chosen earlier.
        /// </summary>
        public Orientation Orientation
        {
            get { return _orientation; }
            set
            {
                _orientation = value;

                if (_orientation == Orientation.Horizontal)
                    BackgroundFillDirection = GradientFillDirection.TopToBottom;
                else
                    BackgroundFillDirection = GradientFillDirection.LeftToRight;

                ReDrawBackground();
            }
        }

        /// <summary>
        /// Gets/Sets the number of items to display per page
        /// </summary>
        public int ToolsPerPage
        {
            get { return _toolsPerPage; }
            set 
            {
                // At least one tool per page, because the page counts, the slot widths and SlotAt
                // all divide by ToolsPerPage; 0 or a negative value becomes 1.
                if (value < 1)
                    _toolsPerPage = 1;
                else
                    _toolsPerPage = value;

                // Goes through the ActivePage setter only for its redraw; the page itself is kept,
                // and Draw corrects it against the new page size.
                ActivePage = ActivePage;

                ReDrawForeground();
            }
        }

        public Color BorderColorFocused
        {
            get { return _borderColorFocused; }
            set
            {
                _borderColorFocused = value;
            }
        }

        /// <summary>
        /// Ink used for the fill while the control has focus; the border in that state uses
        /// BorderColorFocused.
        /// </summary>
        public InkColor GradientBackgroundFocused
        {
            get { return _backgroundInkColorFocused; }
        }

        public TImageCollection Images
        {
            get { return _images; }
        }

        /// <summary>
        /// A change of radius alters both the usable tool length and the rounded outline, so only a
        /// real change triggers a redraw.
        /// </summary>
        public int Radius
        {
            get { return _radius; }
            set
            {
                if (_radius != value)
                {
                    _radius = value;
                    ReDrawBackground();
                }
            }
        }

        public bool ContinuousScroll
        {
            get { return _continuousScroll; }
            set
            {
                if (_continuousScroll != value)
                {
                    _continuousScroll = value;
                }
            }
        }

        #region constructors

        /// <summary>
        /// Built-in constructor
        /// </summary>
        public ToolBar()
        {
            _radius = 0;
            ContinuousScroll = false;
            // Hands the current auto-scale factor to Margins; Margins.GetScale later sizes the
            // drag distance, the separators, the animation steps and part of the border outline.
            Margins.SetScale(GetB());
            // -------------------
            _tools = new ToolCollection();
            _images = new TImageCollection();
            // -------------------
            _backgroundInkColorTargeted = new InkColor();
            _backgroundInkColorTargeted.SetAllColors(
                WindowsXPLightGrey,
                WindowsXPDarkGrey,
                WindowsXP2KGrey,
                WindowsXP2KBlack);
            _backgroundInkColorFocused = new InkColor();
            _backgroundInkColorFocused.SetAllColors(
                WindowsXPLightGrey,
                WindowsXPDarkGrey,
                WindowsXP2KGrey,
                WindowsXP2KBlack);
            // -------------------
            _cursorSettings = new CursorSettings();
            DisplayCursor = true;
            _minMouseMove = 50; // without Dpi()
            // -------------------
            ShowToolsSeparators = true;
            ToolsSeparatorColor = _defaultToolsSeparatorColor;
            ToolsPerPage = 4;

            // The live index starts at 0, so this assignment passes the check as a change to -1
            // and leaves both the live and the last accepted index at -1.
            SelectedToolIndex = -1;
            ActivePage = 0;
            _disposed = false;
            UseGradientBackground = true;

            BorderColor = _defaultBorderColor;
            BorderColorFocused = _defaultBorderColorFocused;

            // -------------------
            Width = 150;
            Height = 40;
            // -------------------
            BackgroundFillDirection = GradientFillDirection.TopToBottom;
            Opacity = 75;
            // Set after the fill direction above, because the Orientation setter replaces that
            // direction.
            Orientation = Orientation.Horizontal;

            // -------------------
            _tools.PropertyChanged += new PropertyChangedEventHandler(OnFProperyChanged);
            _images.PropertyChanged += new PropertyChangedEventHandler(OnFProperyChanged);
            _cursorSettings.PropertyChanged += new PropertyChangedEventHandler(OnFProperyChanged);
            _backgroundInkColorTargeted.PropertyChanged += new PropertyChangedEventHandler(OnInkColorPropertyChanged);
            _backgroundInkColorFocused.PropertyChanged += new PropertyChangedEventHandler(OnInkColorPropertyChanged);


            _canvas = new ShapeRenderer();


        }
        #endregion

        #region Events and Protected

        public event EventHandler SelectedToolIndexChanged;
        public event EventHandler SelectedToolPressedAgain;

        protected virtual void OnSelectedToolIndexChanged(EventArgs e)
        {
            if (SelectedToolIndexChanged != null)
                SelectedToolIndexChanged(this, e);
        }

        protected virtual void OnSelectedToolPressedAgain(EventArgs e)
        {
            if (SelectedToolPressedAgain != null)
                SelectedToolPressedAgain(this, e);
        }

        /// <summary>
        /// Fill and border each have a focused and an unfocused variant, so a focus change repaints
        /// the background.
        /// </summary>
        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            ReDrawBackground();
        }
        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);
            ReDrawBackground();
        }

        #endregion

        #region Drawing

        /// <summary>
        /// At 100 the gradient is painted directly, and at 0 only the base background is drawn. For
        /// values in between, the base background and the gradient are painted into a bitmap the
        /// size of the client area. OpacityCompositor then draws that bitmap onto the off-screen
        /// graphics with alpha (byte)(Opacity * 2.55f), so 75 gives 191.
        /// </summary>
        protected override void DrawBackground(Graphics gxOff)
        {
            base.DrawBackground(gxOff);

            if (Opacity == 100)
            {
                DrawGradientBackground(gxOff);
            }
            else if (Opacity == 0)
            {
                return;
            }
            else
            {
                Bitmap OpaqueImage;
                Graphics gr;

                // A new bitmap and Graphics are created for each translucent background paint; the
                // finally block and the Dispose after compositing release them.
                OpaqueImage = new Bitmap(ClientSize.Width, ClientSize.Height);
                gr = Graphics.FromImage(OpaqueImage);

                try
                {
                    base.DrawBackground(gr);
                    DrawGradientBackground(gr);
                }
                finally
                {
                    if (gr != null)
                        gr.Dispose();
                }

                OpacityCompositor.DrawImageOpaque(gxOff, OpaqueImage, ((byte)(Opacity * 2.55f)), 0, 0);
                OpaqueImage.Dispose();
            }   
        }

        /// <summary>
        /// Brings ActivePage and the pending selection back into range, then lays out the tools for
        /// the current orientation, shifted by the animation offset.
        /// </summary>
        protected override void Draw(Graphics gxOff)
        {
            int count = 0;

            // Index of the last page: the tool count divided by ToolsPerPage, minus one when the
            // division is exact. 10 tools at 4 per page give pages 0 to 2, 8 tools give 0 to 1,
            // and no tools give -1.
            if (Tools.Count == (Tools.Count / ToolsPerPage) * ToolsPerPage)
                count = Tools.Count / ToolsPerPage - 1;
            else
                count = Tools.Count / ToolsPerPage;


            // Below the first page: wrap to the last page in continuous mode, otherwise stay on
            // the first page.
            if (_activePage < 0)
                if (ContinuousScroll)
                    _activePage = count;
                else
                    _activePage = 0;


            // Past the last page: wrap to page 0 in continuous mode, otherwise set Count /
            // ToolsPerPage. For 10 tools at 4 per page that is page 2. For 8 tools it is also 2,
            // one past the end, which the check below brings back to 1.
            if (_activePage > count)
                if (ContinuousScroll)
                    _activePage = 0;
                else
                    _activePage = Tools.Count / ToolsPerPage;

            // SelectedToolIndex has already checked a pending index against the tool list; Draw
            // checks it again.
            CleanSelectedToolIndex();

            // When the tools fill whole pages exactly, Count / ToolsPerPage names an empty page,
            // so step back one: 8 tools at 4 per page on page 2 move to page 1. Page 0 is never
            // left, so an empty bar stays on page 0.
            if (Tools.Count % ToolsPerPage == 0 && Tools.Count / ToolsPerPage == _activePage && _activePage != 0)
                _activePage--;

            if (Orientation == Orientation.Vertical)
                DrawTools_Vertical(gxOff, _offset);
            else
                DrawTools_Horizontal(gxOff, _offset);
        }

        #endregion

        #region Dispose

        /// <summary>
        /// The base dispose runs first; the flag keeps the renderer from being disposed a second
        /// time if Dispose is called again.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);

            if (!_disposed)
            {
                _canvas.Dispose();
            }

            _disposed = true;
        }
        #endregion

        #region events mouse

        /// <summary>
        /// Only records the press; the choice between swipe and tap waits for the release.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            _point = new Point(e.X, e.Y);
            _buttonDown = true;
        }
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            int x;

            // Distance along the orientation from press to release, divided by the Margins scale
            // to get 96-dpi units; it is positive when the pointer moved left or up. A press at X
            // 300 and a release at 180 at scale 1.5 give (300 - 180) / 1.5 = 80.
            if (Orientation == Orientation.Horizontal)
                x = (int)(((_point.X - e.X) / Margins.GetScale().Width));
            else
                x = (int)(((_point.Y - e.Y) / Margins.GetScale().Height));

            // A release only counts when this control saw the matching press, and the flag is
            // cleared once the release is handled.
            if (_buttonDown)
            {
                // Movement beyond MinMouseMove counts as a swipe that changes page. Anything
                // shorter counts as a tap on a tool. Both the distance and the threshold are in
                // 96-dpi units.
                if (Math.Abs(x) > MinMouseMove)
                {
                    int size;

                    if (Orientation == Orientation.Horizontal)
                        size = this.Width;
                    else
                        size = this.Height;

                    // Moving left or up brings in the next page (AnimateLeft adds one to
                    // ActivePage), and moving the other way brings in the previous one. The length
                    // passed in is the control's own width or height in pixels.
                    if (x > 0)
                        AnimateLeft(10, size);
                    else
                        AnimateRight(10, size);

                }
                else
                {
                    // A tap where no tool is gives -1 and is ignored; a tap on the tool already
                    // selected raises SelectedToolPressedAgain instead of a change.
                    int i = SelectedIndex(new Point(e.X, e.Y));
                    if (i != -1)
                        if (SelectedToolIndex == i)
                            OnSelectedToolPressedAgain(EventArgs.Empty);
                        else
                            SelectedToolIndex = i;
                }
                _buttonDown = false;
            }
        }

        /// <summary>
        /// Given a point of mouse returns indice in the array of buttons
        /// </summary>
        /// <param name="point">mouse point, relative to the control (p.x = e.x and p.y = e.y)</param>
        /// <returns>indice in the array of buttons, or -1 if there is no button at the point</returns>
        private int SelectedIndex(Point point)
        {
            int buttonSize;
            int indice;

            if (Orientation == Orientation.Horizontal)
            {
                // The slot index comes from the same start, usable length and slot split as the
                // horizontal tool drawing. On page 1, slot 2 is tool 6.
                buttonSize = ToolsLength((int)(Math.Round(GetB(Border.Left))));
                // The start position matches DrawTools_Horizontal, which skips the radius unless
                // the bar is docked left or filled.
                indice = SlotAt(point.X, (this.Dock != DockStyle.Left && this.Dock != DockStyle.Fill) ? this.Radius : 0, buttonSize);
            }
            else
            {
                buttonSize = ToolsLength((int)(Math.Round(GetB(Border.Top))));
                // The start position matches DrawTools_Vertical, which skips the radius unless the
                // bar is docked to fill.
                indice = SlotAt(point.Y, (Dock != DockStyle.Fill) ? this.Radius : 0, buttonSize);
            }
            
            
            // A slot past the last tool on a partly filled page maps to no tool. The slot itself
            // is never -1: positions before the first slot count as slot 0, and positions past the
            // end count as the last slot.
            if (indice + (ActivePage * ToolsPerPage) >= Tools.Count)
                return -1;
            return indice + (ActivePage * ToolsPerPage);
        }


        #endregion

        #region Private

        /// <summary>
        /// The length the tools share along the orientation: the control's size less the border
        /// and the rounded ends that the dock leaves.
        /// </summary>
        private int ToolsLength(int border)
        {
            if (Orientation == Orientation.Vertical)
            {
                if (Dock == DockStyle.Top || Dock == DockStyle.Bottom)
                    return this.Height - border - this.Radius;
                if (Dock == DockStyle.Fill)
                    return this.Height - border;
                return this.Height - border - this.Radius * 2;
            }
            // For a horizontal bar, docking left or right leaves one rounded end, Fill leaves none
            // and any other dock leaves two. A 150-wide undocked bar with border 1 and radius 10
            // keeps 150 - 1 - 20 = 129.
            if (this.Dock == DockStyle.Left || this.Dock == DockStyle.Right)
                return this.Width - border - this.Radius;
            if (this.Dock == DockStyle.Fill)
                return this.Width - border;
            return this.Width - border - (this.Radius + this.Radius);
        }

        /// <summary>
        /// Returns the slot under a position, using the same start, length and remainder split as
        /// the tool drawing.
        /// </summary>
        private int SlotAt(int position, int start, int size)
        {
            // The first rest slots are one pixel wider, so the slots add up to exactly size. 129
            // over 4 gives widths 33, 32, 32 and 32; with start 10 the slot ends are 43, 75, 107
            // and 139, so position 50 is slot 1.
            int slot = size / ToolsPerPage;
            int rest = size % ToolsPerPage;
            int end = start;

            for (int k = 0; k < ToolsPerPage; k++)
            {
                end += (k < rest) ? slot + 1 : slot;
                if (position < end)
                    return k;
            }
            // Positions at or past the last slot end fall into the last slot.
            return ToolsPerPage - 1;
        }

        /// <summary>
        /// With the gradient off, the whole area is cleared to BackColor and no border is drawn.
        /// Otherwise the fill uses the focused or unfocused ink, and the border is drawn on top of
        /// it, antialiased only when running on Windows CE.
        /// </summary>
        private void DrawGradientBackground(Graphics e)
        {
            if (!UseGradientBackground)
            {
                e.Clear(BackColor);
                return;
            }

            _canvas.SetSmoothingMode(SmoothingMode.SmoothingModeDefault);

            if (Focused)
                DrawBackgroundComponent(e, GradientBackgroundFocused);
            else
                DrawBackgroundComponent(e, GradientBackground);

            if (Environment.OSVersion.Platform == PlatformID.WinCE)
                _canvas.SetSmoothingMode(SmoothingMode.SmoothingModeAntiAlias);
            else
                _canvas.SetSmoothingMode(SmoothingMode.SmoothingModeDefault);

            if (Focused)
                DrawBackgroundBorder(e, BorderColorFocused, Radius);
            else
                DrawBackgroundBorder(e, BorderColor, Radius);
        }

        /// <summary>
        /// The fill rectangle is trimmed by one pixel when the current state's border color is
        /// visible and Radius is above 0. The trim applies to width and height for None, Left and
        /// Top, to width only for Bottom, and not at all for Right and Fill.
        /// </summary>
        private void DrawBackgroundComponent(Graphics e, InkColor color)
        {
            int Diameter = 0;
            if (Focused)
            {
                if (BorderColorFocused != Color.Transparent && BorderColorFocused != Color.Empty && Radius > 0)
                {
                    Diameter = 1;
                }
            }
            else
            {
                if (BorderColor != Color.Transparent && BorderColor != Color.Empty && Radius > 0)
                {
                    Diameter = 1;
                }
            }

            _canvas.SetSmoothingMode(SmoothingMode.SmoothingModeNone);

            // Each dock side has its own renderer shape, so the rounded ends face away from the
            // docked edge; Fill uses radius 0 for square corners over the full size.
            switch (Dock)
            {
                case DockStyle.None:
                    this._canvas.FillGradientRectangle(e, new Rectangle(0, 0, Width - Diameter, Height - Diameter), Radius, color, Color.Transparent, 1, BackgroundFillDirection);
                    break;

                case DockStyle.Fill:
                    this._canvas.FillGradientRectangle(e, new Rectangle(0, 0, Width, Height), 0, color, Color.Transparent, 1, BackgroundFillDirection);
                    break;

                case DockStyle.Bottom:
                    this._canvas.FillGradientCapsule(e, new Rectangle(0, 0, Width - Diameter, Height), Radius, color, Color.Transparent, 1, BackgroundFillDirection);
                    break;

                case DockStyle.Left:
                    this._canvas.FillGradientRoundedLarge(e, new Rectangle(0, 0, Width - Diameter, Height - Diameter), Radius, color, Color.Transparent, 1, BackgroundFillDirection);
                    break;

                case DockStyle.Right:
                    this._canvas.FillGradientRounded(e, new Rectangle(0, 0, Width, Height), Radius, color, Color.Transparent, 1, BackgroundFillDirection);
                    break;

                case DockStyle.Top:
                    this._canvas.FillGradientRoundedBox(e, new Rectangle(0, 0, Width - Diameter, Height - Diameter), Radius, color, Color.Transparent, 1, BackgroundFillDirection);
                    break;
            }
        }



        /// <summary>
        /// The pen width is the vertical auto-scale factor truncated to a whole number, so 1 for
        /// factors from 1.0 up to below 2.0 and 2 at 2.0. Fill draws no border. None draws a closed
        /// rounded rectangle inset by half the pen width. The four side docks draw an open polyline
        /// from GetPoints that leaves out the docked edge.
        /// </summary>
        private void DrawBackgroundBorder(Graphics graph, Color color, int r) 
        {
            int wBorderSize = (int)(GetB().Height * 1f);
            Rectangle rect;
            
            switch (Dock)
            {
                case DockStyle.None:
                    rect = new Rectangle(wBorderSize / 2, wBorderSize / 2, Width - wBorderSize, Height - wBorderSize);
                    this._canvas.DrawRoundedRectangle(graph, rect, Radius, color, wBorderSize);

                    break;
                case DockStyle.Fill:
                    break;

                case DockStyle.Bottom:
                    rect = new Rectangle((int)Math.Floor((float)wBorderSize / 2), (int)Math.Floor((float)wBorderSize / 2), Width - wBorderSize, Height - wBorderSize);
                    Point[] points;

                    // The corner radius is capped at half the bar's thickness so the two arcs
                    // cannot overlap: with Height 40, a Radius of 30 is drawn as 20.
                    if (r * 2 > this.Height)
                        points = GetPoints(rect, this.Dock, Height / 2);
                    else
                        points = GetPoints(rect, this.Dock, r);

                    this._canvas.DrawPolyline(graph, points, color, wBorderSize);
                    break;

                case DockStyle.Top:
                    rect = new Rectangle((int)Math.Floor((float)wBorderSize / 2), 0, Width - (int)Math.Ceiling((float)wBorderSize / (float)2), Height - (int)Math.Ceiling((float)wBorderSize / (float)2));

                    if (r * 2 > this.Height)
                        points = GetPoints(rect, this.Dock, Height / 2);
                    else
                        points = GetPoints(rect, this.Dock, r);

                    this._canvas.DrawPolyline(graph, points, color, wBorderSize);
                    break;

                case DockStyle.Right:
                    rect = new Rectangle((int)Math.Floor((float)wBorderSize / 2), (int)Math.Floor((float)wBorderSize / 2), Width, Height - wBorderSize);

                    if (r * 2 > this.Width)
                        points = GetPoints(rect, this.Dock, Width / 2);
                    else
                        points = GetPoints(rect, this.Dock, r);

                    this._canvas.DrawPolyline(graph, points, color, wBorderSize);
                    break;

                case DockStyle.Left:
                    rect = new Rectangle(0, (int)Math.Floor((float)wBorderSize / 2), Width - wBorderSize, Height - wBorderSize);

                    if (r * 2 > this.Width)
                        points = GetPoints(rect, this.Dock, Width / 2);
                    else
                        points = GetPoints(rect, this.Dock, r);

                    this._canvas.DrawPolyline(graph, points, color, wBorderSize);
                    break;
            }
            
        }

        /// <summary>
        /// Builds the outline as an ordered list of points: the two sides next to the docked edge,
        /// a quarter-circle arc at each free corner sampled once per pixel, and the far edge
        /// between the arcs. With radius 0 only the two end points of the far edge remain. The
        /// switch reads this.Dock, and dock styles other than the four sides give null.
        /// </summary>
        private Point[] GetPoints(Rectangle rectangle, DockStyle dock, int rRadius)
        {
            List<Point> points = new List<Point>();
            int radius = rRadius;
            int l;
            int x;
            int y;
            
            switch (this.Dock)
            {
                case DockStyle.Bottom:
                    if (radius > 0)
                    {
                        points.Add(new Point(rectangle.Left, rectangle.Bottom));
                        points.Add(new Point(rectangle.Left, rectangle.Top + radius));

                        // Top-left arc: l runs from -radius to 0, x moves one pixel right per
                        // step, and y = Top + radius - round(sqrt(radius² - l²)). For radius 3 the
                        // y offsets are 3, 1, 0 and 0, going from (Left, Top + 3) to (Left + 3,
                        // Top).
                        for (l = -radius; l <= 0; l++)
                        {
                            x = rectangle.X + l + radius;
                            y = rectangle.Y + radius - (int)Math.Round(Math.Sqrt(radius * radius - l * l));
                            points.Add(new Point(x, y));
                        }

                    }

                    points.Add(new Point(rectangle.Left + radius, rectangle.Top));
                    points.Add(new Point(rectangle.Right - radius, rectangle.Top));

                    if (radius > 0)
                    {
                        // Mirror arc for the top-right corner, running from the end of the top
                        // edge down to Top + radius on the right side.
                        for (l = 0; l <= radius; l++)
                        {
                            x = rectangle.Right - radius + l;
                            y = rectangle.Y + radius - (int)Math.Round(Math.Sqrt(radius * radius - l * l));
                            points.Add(new Point(x, y));
                        }
                        points.Add(new Point(rectangle.Right, rectangle.Top + radius));
                        points.Add(new Point(rectangle.Right, rectangle.Bottom));
                    }
                    break;

                case DockStyle.Top:
                    if (radius > 0)
                    {
                        points.Add(new Point(rectangle.Left, rectangle.Top));
                        points.Add(new Point(rectangle.Left, rectangle.Bottom - radius));

                        // The same arcs flipped vertically for a bar whose open edge is at the
                        // top: y is measured from Bottom.
                        for (l = -radius; l <= 0; l++)
                        {
                            x = rectangle.X + l + radius;
                            y = rectangle.Bottom - radius + (int)Math.Round(Math.Sqrt(radius * radius - l * l));
                            points.Add(new Point(x, y));
                        }
                    }

                    points.Add(new Point(rectangle.Left + radius, rectangle.Bottom));
                    points.Add(new Point(rectangle.Right - radius, rectangle.Bottom));

                    if (radius > 0)
                    {
                        for (l = 0; l <= radius; l++)
                        {
                            x = rectangle.Right - radius + l;
                            y = rectangle.Bottom - radius + (int)Math.Round(Math.Sqrt(radius * radius - l * l));
                            points.Add(new Point(x, y));
                        }

                        points.Add(new Point(rectangle.Right, rectangle.Bottom - radius));
                        points.Add(new Point(rectangle.Right, rectangle.Top));
                    }
                    break;

                case DockStyle.Left:
                    if (radius > 0)
                    {
                        points.Add(new Point(rectangle.Left, rectangle.Top));
                        points.Add(new Point(rectangle.Right - radius, rectangle.Top));

                        for (l = 0; l <= radius; l++)
                        {
                            x = rectangle.Right - radius + l;
                            y = rectangle.Y + radius - (int)Math.Round(Math.Sqrt(radius * radius - l * l));
                            points.Add(new Point(x, y));
                        }

                    }

                    // The straight right edge sits half a truncated vertical scale unit further
                    // out; with integer division that is 0 at scale 1 and 1 at scale 2.
                    points.Add(new Point(rectangle.Right + (int)(1f * Margins.GetScale().Height) / 2, rectangle.Top + radius));
                    points.Add(new Point(rectangle.Right + (int)(1f * Margins.GetScale().Height) / 2, rectangle.Bottom - radius));


                    if (radius > 0)
                    {
                        // l counts down so the points stay in order along the outline, from the
                        // right edge round the bottom-right corner toward the left.
                        for (l = radius; l >= 0; l--)
                        {
                            x = rectangle.Right - radius + l;
                            y = rectangle.Bottom - radius + (int)Math.Round(Math.Sqrt(radius * radius - l * l));
                            points.Add(new Point(x, y));
                        }

                        points.Add(new Point(rectangle.Right - radius, rectangle.Bottom));
                        points.Add(new Point(rectangle.Left, rectangle.Bottom));

                    }
                    break;

                case DockStyle.Right:
                    if (radius > 0)
                    {
                        points.Add(new Point(rectangle.Right, rectangle.Top));
                        points.Add(new Point(rectangle.Left + radius, rectangle.Top));

                        // l counts down from 0 so the top-left arc runs from the top edge to the
                        // left side, keeping the outline in order.
                        for (l = 0; l >= -radius; l--)
                        {
                            x = rectangle.X + l + radius;
                            y = rectangle.Y + radius - (int)Math.Round(Math.Sqrt(radius * radius - l * l));
                            points.Add(new Point(x, y));
                        }

                    }

                    points.Add(new Point(rectangle.Left, rectangle.Top + radius));
                    points.Add(new Point(rectangle.Left, rectangle.Bottom - radius));

                    if (radius > 0)
                    {
                        for (l = -radius; l <= 0; l++)
                        {
                            x = rectangle.X + l + radius;
                            y = rectangle.Bottom - radius + (int)Math.Round(Math.Sqrt(radius * radius - l * l));
                            points.Add(new Point(x, y));
                        }

                        points.Add(new Point(rectangle.Left + radius, rectangle.Bottom));
                        points.Add(new Point(rectangle.Right, rectangle.Bottom));
                    }
                    break;

                default:
                    return null;
            }
            return points.ToArray();
        }



        /// <summary>
        /// Top and Bottom take the vertical factor and Left and Right the horizontal one; any other
        /// value gives 0.
        /// </summary>
        private float GetB(Border border)
        {
            SizeF s = GetB();

            if (border == Border.Top || border == Border.Bottom)
                return (1f * s.Height);
            else if (border == Border.Left || border == Border.Right)
                return (1f * s.Width);
            return 0;
        }

        /// <summary>
        /// Auto-scale factor per axis: CurrentAutoScaleDimensions divided by 96, so 144 by 144
        /// gives 1.5 on both axes.
        /// </summary>
        private SizeF GetB()
        {
            SizeF tmp = this.CurrentAutoScaleDimensions;

            return new SizeF(tmp.Width / 96f, this.CurrentAutoScaleDimensions.Height / 96f);
        }

        #region Event Handlers
        
        private void OnFProperyChanged(object sender, EventArgs e)
        {
            ReDrawForeground();
        }

        private void OnInkColorPropertyChanged(object sender, EventArgs e)
        {
            ReDrawBackground();
        }
        #endregion

        /// <summary>
        /// Lays the slots out top to bottom with the same split as SlotAt, starting from the active
        /// page's first tool and going on past the page end while slots still fit, so during an
        /// animation the next page's tools slide into view. A slot holding the selected tool gets
        /// the cursor first when DisplayCursor is on, then the tool. Slots with no tool stay blank
        /// unless ContinuousScroll wraps the index round.
        /// </summary>
        private void DrawTools_Vertical(Graphics graph, int wControlOffset)
        {
            int i;

            int size;
            int union;
            int index;
            int starty;
            Rectangle rect = new Rectangle();
            
            {
                starty = (int)(Math.Round(GetB(Border.Top)));
                size = ToolsLength(starty);

                i = size / ToolsPerPage;
                union = size % ToolsPerPage;
                index = ActivePage * ToolsPerPage;

                // A new ToolPainter is made on every paint, scaled by the current auto-scale
                // factor and given the image collection.
                ToolPainter ju = new ToolPainter(GetB());
                ju.SetImageCollection(this.Images);

                int y = -wControlOffset;
                
                if (Dock != DockStyle.Fill)
                    y += this.Radius;

                // A negative offset starts drawing whole slots earlier, so the previous page's
                // tools come in from the top. With slot height 32 and offset -40, 40 / 32
                // truncates to 1, the index moves back by 2 and y starts at 40 + 32 * -2 = -24.
                if (wControlOffset < 0)
                {
                    index = index + wControlOffset / i - 1;
                    y = -wControlOffset + i * (wControlOffset / i - 1);
                }

                rect.Width = Width - starty;

                int j = index;

                while (y < size)
                {
                    rect.X = 0;
                    rect.Y = y;

                    // The first union slots are one pixel taller, as in SlotAt, so the slots fill
                    // the whole length; union drops by one for each slot.
                    if (union > 0)
                    {
                        rect.Height = i + 1;
                        y = y + i + 1;
                    }
                    else
                    {
                        rect.Height = i;
                        y = y + i;
                    }

                    union--;

                    if (j < Tools.Count && j >= 0)
                    {
                        if (j == SelectedToolIndex)
                            if (DisplayCursor)
                            {
                                ju.DrawCursor(graph, this._canvas, rect, Cursor);
                                ju.DrawTool(graph, rect, true, true, Tools[j]);
                            }
                            else
                                ju.DrawTool(graph, rect, true, true, Tools[j]);
                        else
                            ju.DrawTool(graph, rect, false, false, Tools[j]);

                    }
                    else
                    {
                        int count;

                        // Number of slots across all pages, with a partly filled last page rounded
                        // up: 10 tools at 4 per page give 12.
                        if (Tools.Count == (Tools.Count / ToolsPerPage) * ToolsPerPage)
                            count = (Tools.Count / ToolsPerPage) * ToolsPerPage;
                        else
                            count = (Tools.Count / ToolsPerPage + 1) * ToolsPerPage;

                        if (ContinuousScroll)
                        {
                            // Negative indexes count back from the end of the last page, so -1
                            // becomes 11, an empty slot when there are 10 tools. An index past the
                            // end starts again at 0, and the new j carries on into the following
                            // slots.
                            if (j < 0)
                                j = count + j;
                            if (j >= count)
                                j = 0;
                            if (j < Tools.Count && j >= 0)
                            {
                                if (j == SelectedToolIndex)
                                    if (DisplayCursor)
                                    {
                                        ju.DrawCursor(graph, this._canvas, rect, Cursor);
                                        ju.DrawTool(graph, rect, true, true, Tools[j]);
                                    }
                                    else
                                        ju.DrawTool(graph, rect, true, true, Tools[j]);
                                else
                                    ju.DrawTool(graph, rect, false, false, Tools[j]);
                            }
                        }
                    }
                    // A separator is drawn on the leading edge of each slot except the one at the
                    // starting index and any slot that begins at or above the border.
                    if (rect.Y > starty && j != index)
                        DrawBackgroundSeparator(graph,
                            new Point(rect.X + (int)Math.Round(Margins.GetScale().Height), rect.Y),
                            new Point(rect.X + Width - ((int)Math.Round(Margins.GetScale().Height) + (int)Math.Round(Margins.GetScale().Height)), rect.Y));

                    j++;
                }
            }
        }
        /// <summary>
        /// Same layout as DrawTools_Vertical along the x axis. The first slot starts after the
        /// radius unless the bar is docked left or filled, and continuous wrapping only happens
        /// when there is at least one tool.
        /// </summary>
        private void DrawTools_Horizontal(Graphics graph, int rControlOffset)
        {
            int i;
            int size;
            int rest;
            int index;
            int x;
            Rectangle rect = new Rectangle();
            
            {
                x = (int)(Math.Round(GetB(Border.Left)));
                size = ToolsLength(x);
                i = size / ToolsPerPage;
                rest = size % ToolsPerPage;
                index = ActivePage * ToolsPerPage;

                ToolPainter ju = new ToolPainter(GetB());
                ju.SetImageCollection(this.Images);

                int s = -rControlOffset;
                
                if (this.Dock != DockStyle.Left && this.Dock != DockStyle.Fill)
                    s += this.Radius;

                // Negative offsets start whole slots earlier, as in the vertical layout, so the
                // previous page's tools come in from the left.
                if (rControlOffset < 0)
                {
                    index = index + rControlOffset / i - 1;
                    s = -rControlOffset + i * (rControlOffset / i - 1);
                }

                // Every slot spans the control's height less the left border thickness.
                rect.Height = Height - x;

                int j = index;

                while (s < size)
                {
                    rect.Y = 0;
                    rect.X = s;

                    if (rest > 0)
                    {
                        rect.Width = i + 1;
                        s = s + i + 1;
                    }
                    else
                    {
                        rect.Width = i;
                        s = s + i;
                    }

                    rest--;

                    if (j < Tools.Count && j >= 0)
                    {
                        if (j == SelectedToolIndex)
                            if (DisplayCursor)
                            {
                                ju.DrawCursor(graph, this._canvas, rect, Cursor);
                                ju.DrawTool(graph, rect, true, true, Tools[j]);
                            }
                            else
                                ju.DrawTool(graph, rect, true, true, Tools[j]);
                        else
                            ju.DrawTool(graph, rect, false, false, Tools[j]);

                    }
                    else
                    {
                        if (ContinuousScroll && Tools.Count != 0)
                        {
                            int count;

                            if (Tools.Count == (Tools.Count / ToolsPerPage) * ToolsPerPage)
                                count = (Tools.Count / ToolsPerPage) * ToolsPerPage;
                            else
                                count = (Tools.Count / ToolsPerPage + 1) * ToolsPerPage;

                            if (j < 0)
                                j = count + j;
                            if (j >= count)
                                j = 0;
                            if (j < Tools.Count && j >= 0)
                            {
                                if (j == SelectedToolIndex)
                                    if (DisplayCursor)
                                    {
                                        ju.DrawCursor(graph, this._canvas, rect, Cursor);
                                        ju.DrawTool(graph, rect, true, true, Tools[j]);
                                    }
                                    else
                                        ju.DrawTool(graph, rect, true, true, Tools[j]);
                                else
                                    ju.DrawTool(graph, rect, false, false, Tools[j]);
                            }
                        }
                    }

                    // The separator runs from one scaled unit below the top down to two scaled
                    // units above the bottom.
                    if (rect.X > x && j != index)
                        DrawBackgroundSeparator(graph,
                            new Point(rect.X, rect.Y + (int)Math.Round(Margins.GetScale().Height)),
                            new Point(rect.X, rect.Y + Height - ((int)Math.Round(Margins.GetScale().Height) + (int)Math.Round(Margins.GetScale().Height))));

                    j++;
                }
            }
        }
        /// <summary>
        /// totalSteps holds the distance moved per frame: width / pixelsPerStep scaled by Margins,
        /// truncated. With a width of 150 at scale 1 the step is 15, so the offset runs 0, 15, ...,
        /// 135 with a synchronous Refresh for each, ten frames, before ActivePage moves on by one;
        /// at scale 1.5 the step is 22. Draw then wraps or clamps the new page.
        /// </summary>
        private void AnimateLeft(int pixelsPerStep, int width)
        {
            int totalSteps = width / pixelsPerStep;

            if (Orientation == Orientation.Horizontal)
                totalSteps = (int)(totalSteps * Margins.GetScale().Width);
            else
                totalSteps = (int)(totalSteps * Margins.GetScale().Height);

            _offset = 0;

            while (_offset < width)
            {
                DirtyForeground = true;
                Refresh();
                _offset += totalSteps;
            }
            // The offset goes back to 0 before the page changes, so the page change's redraw shows
            // the new page at rest.
            _offset = 0;

            ActivePage += 1;
        }
        /// <summary>
        /// Mirror of AnimateLeft: the offset grows negative until its size reaches the width, and
        /// the bar ends on the previous page.
        /// </summary>
        private void AnimateRight(int pixelsPerStep, int width)
        {
            int totalSteps = width / pixelsPerStep;

            if (Orientation == Orientation.Horizontal)
                totalSteps = (int)(totalSteps * Margins.GetScale().Width);
            else
                totalSteps = (int)(totalSteps * Margins.GetScale().Height);


            _offset = 0;
            while (Math.Abs(_offset) < width)
            {
                DirtyForeground = true;
                Refresh();
                _offset -= totalSteps;
            }
            _offset = 0;

            ActivePage -= 1;
        }
        /// <summary>
        /// The pen width is the Margins scale along the orientation, and the pen is disposed even
        /// if drawing throws.
        /// </summary>
        private void DrawBackgroundSeparator(Graphics graph, Point x, Point y)
        {
            if (!ShowToolsSeparators)
                return;
            float size;

            if (Orientation == Orientation.Horizontal)
                size = Margins.GetScale().Width;
            else
                size = Margins.GetScale().Height;

            Pen pen = new Pen(ToolsSeparatorColor, size);
            try
            {
                graph.DrawLine(pen, x.X, x.Y, y.X, y.Y);
            }
            finally
            {
                if (pen != null)
                    pen.Dispose();
            }
        }

        /// <summary>
        /// Clean the internals values of Selected Tool Index property
        /// </summary>
        private void CleanSelectedToolIndex()
        {
            // An index equal to the last accepted one is no change and raises nothing.
            if (_livedSelectedToolIndex == _oldSelectedIndex)
            {
                PropertyChange = false;
            }
            else if (_livedSelectedToolIndex >= Tools.Count) // if index > ucount
            {
                // Too large: roll back to the last accepted index with no event.
                _livedSelectedToolIndex = _oldSelectedIndex;
                PropertyChange = false;
            }
            else
            {
                // Any negative value becomes -1, meaning no selection; for example -5 becomes -1.
                if (_livedSelectedToolIndex < 0)
                    _livedSelectedToolIndex = -1;

                if (Tools.Count <= _livedSelectedToolIndex || _livedSelectedToolIndex < 0)
                    if (_livedSelectedToolIndex >= Tools.Count)
                        _livedSelectedToolIndex = -1;

                if ((_livedSelectedToolIndex > -1))
                {
                    // A disabled tool cannot be selected: the previous index comes back and
                    // scrolling mode ends without an event.
                    if (!(Tools[_livedSelectedToolIndex].Enabled))
                    {
                        _livedSelectedToolIndex = _oldSelectedIndex;
                        PropertyChange = false;
                        _scrollingMode = false;
                        return;
                    }
                }

                // Accepted: the caller raises SelectedToolIndexChanged and records the index.
                _scrollingMode = false;
                PropertyChange = true;
            }
        }
        #endregion

        #region Shoulds and Resets
        

        /// <summary>
        /// Each ShouldSerialize method compares its property with the default the constructor sets,
        /// so the designer writes only values that differ.
        /// </summary>
        protected virtual bool ShouldSerializeActivePage()
        {
            return !(this.ActivePage == 0);
        }
      


        protected virtual bool ShouldSerializeBackgroundFillDirection()
        {
            return !(this.BackgroundFillDirection == GradientFillDirection.TopToBottom);
        }

        protected virtual bool ShouldSerializeBorderColor()
        {
            return (this.BorderColor != this._defaultBorderColor);
        }

        protected virtual bool ShouldSerializeBorderColorFocused()
        {
            return (this.BorderColorFocused != this._defaultBorderColorFocused);
        }

        protected virtual bool ShouldSerializeOpacity()
        {
            return !(this.Opacity == 75);
        }

        protected virtual bool ShouldSerializeOrientation()
        {
            return !(this.Orientation == Orientation.Horizontal);
        }



        protected virtual bool ShouldSerializeSelectedToolIndex()
        {
            return !(this.SelectedToolIndex == -1);
        }

        protected virtual bool ShouldSerializeRadius()
        {
            return !(this.Radius == 0);
        }



        protected virtual bool ShouldSerializeContinuousScroll()
        {
            return (this.ContinuousScroll != false);
        }

        protected virtual bool ShouldSerializeShowToolsSeparators()
        {
            return (this.ShowToolsSeparators != true);
        }

        protected virtual bool ShouldSerializeToolsPerPage()
        {
            return !(this.ToolsPerPage == 4);
        }

        protected virtual bool ShouldSerializeToolsSeparatorColor()
        {
            return (this.ToolsSeparatorColor != this._defaultToolsSeparatorColor);
        }

        protected virtual bool ShouldSerializeUseGradientBackground()
        {
            return (this.UseGradientBackground != true);
        }

        protected virtual bool ShouldSerializeDisplayCursor()
        {
            return (this.DisplayCursor != true);
        }

        protected virtual bool ShouldSerializeDock()
        {
            // Bottom is treated as the default dock here, so only other dock styles are written
            // out.
            return !(base.Dock == DockStyle.Bottom);
        }

        //Design (reset)
        protected virtual void ResetBackgroundFillDirection()
        {
            // The Reset methods restore the defaults through the property setters, so any redraw
            // those setters request happens as well.
            this.BackgroundFillDirection = GradientFillDirection.TopToBottom;
        }
        protected virtual void ResetBorderColor()
        {
            this.BorderColor = this._defaultBorderColor;
        }
        protected virtual void ResetBorderColorFocused()
        {
            this.BorderColorFocused = this._defaultBorderColorFocused;
        }
        protected virtual void ResetOrientation()
        {
            this.Orientation = Orientation.Horizontal;
        }
        protected virtual void ResetToolsSeparatorColor()
        {
            this.ToolsSeparatorColor = this._defaultToolsSeparatorColor;
        }
        #endregion
    }
}
