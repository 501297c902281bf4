/*
 * Implements a paged grid menu. The items of the page at _currentPageIndex sit in Dimension.Width
 * by Dimension.Height cells with icon and caption, above a row of one bullet per page. Mouse down
 * records the hit cell and pointer position, and moves drag the page and draw straight onto a
 * cached Graphics. Mouse up either raises ItemClicked for a press released on its cell or, after a
 * drag beyond half a cell, runs a blocking slide to a neighbouring page, wrapping between first
 * and last. Most setters drop the cached frame and invalidate; OnPaintBackground rebuilds it, and
 * OnPaint draws nothing.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace EvreRex.iMenu
{
    public partial class iMenu : UserControl
    {
        #region DllImports
        /// <summary>
        /// The native PNG drawer takes a BSTR file path, a device context and a top-left position;
        /// DrawImages treats any nonzero return as failure.
        /// </summary>
        [DllImport("PNGNative.dll", SetLastError = true)]
        private static extern int DrawPNG(IntPtr pngBuffer, IntPtr hdc, int xLoc, int yLoc);
        #endregion
        /// <summary>
        /// ItemClicked receives the item under the press, indexed by _currentPageIndex and
        /// _pressedItemIndex at release time.
        /// </summary>
        public delegate void ItemClickedHandler(iMenuItem SelectedMenuItems);
        public event ItemClickedHandler ItemClicked;
        /// <summary>
        /// Index into _pages of the page shown at rest. Mouse handlers and OnItemClicked check that
        /// it is in range before using it.
        /// </summary>
        int _currentPageIndex;
        Color _bulletColorSelected;
        Color _bulletColorUnselected;
        Color _bulletColorBorder;
        Bitmap _backgroundImage;
        Size _dimension;
        ScrollModes _scrollingMode;
        iMenuPages _pages;
        /// <summary>
        /// Cell index hit at mouse down, or -1 when the press landed outside every cell that holds
        /// an item.
        /// </summary>
        int _pressedItemIndex;
        int _vibratePeriod;
        AnimationTypesOnClick _animationOnClick = AnimationTypesOnClick.ZoomIn;
        /// <summary>
        /// Read by the Move* methods to decide whether moving past the last page goes to the first
        /// and vice versa. It stays true in this code.
        /// </summary>
        bool _wrapPages = true;
        /// <summary>
        /// Pointer position from the previous mouse event. Moves subtract it from the new position,
        /// so each move adds only its own delta to the drag offset.
        /// </summary>
        Point _startingPoint = new Point(0, 0);

        /// <summary>
        /// Accumulated drag offset of the current page. OnMouseUp and SlideToRight reset it to
        /// (0,0).
        /// </summary>
        Point _translationPoint = new Point(0, 0);
        Margins _textMargins;
        Alignment _textAlignment;
        /// <summary>
        /// Hit-test rectangles in control coordinates at rest. There is one per grid cell, whether
        /// or not the page has an item there, and RecalculateItemsSize rebuilds them.
        /// </summary>
        List<Rectangle> _menuItemsRectangles = new List<Rectangle>();
        LedController _vibrator = new LedController();
        /// <summary>
        /// Cached full-size frame shared with the Drawing methods. Setting it to null through
        /// ClearBackgroundImage forces a rebuild at the next draw.
        /// </summary>
        Bitmap _bmpPageScreen;
        bool _movePages;
        /// <summary>
        /// Tick count at mouse down. OnMouseUp compares it against 1000 ms to tell a quick flick
        /// from a slow drag.
        /// </summary>
        int _movePagesTickCount;
        /// <summary>
        /// Created once in InitializeControl. Drag redraws and the shrink and slide animations draw
        /// through it directly, outside any paint event.
        /// </summary>
        Graphics _graph;
        /// <summary>
        /// True only while OnPaintBackground runs, so parent property notifications raised during
        /// that paint do not invalidate the control again.
        /// </summary>
        bool _paintDesign;
        /// <summary>
        /// Set by a ZoomIn press so DrawCurrentPage enlarges the pressed icon. It is cleared on
        /// release or once the press turns into a drag.
        /// </summary>
        bool _clicked;
        /// <summary>
        /// Once set, the current press cannot raise ItemClicked. This happens when it becomes a
        /// drag or is released outside its cell, and OnMouseUp clears it again at the end.
        /// </summary>
        bool _dontPerforOnClickAction;
        /// <summary>
        /// The shared default for InitializeControl, ShouldSerializeTextAlignment and
        /// ResetTextAlignment.
        /// </summary>
        Alignment defaultAlignment = Alignment.BottomCenter;

        public iMenu()
        {
            // InitializeControl must run before the TextMargins subscription below, because it
            // creates the Margins object and the cached Graphics.
            InitializeComponent();
            InitializeControl();
            Pages = new iMenuPages();

            // Whenever the control is attached to a parent that raises PropertyChanged,
            // PageProperty_Changed is subscribed, so parent changes redraw the menu.
            ParentChanged += ((sender, args) =>
            {
                if (Parent != null)
                {
                    INotifyPropertyChanged notifyingParent = Parent as INotifyPropertyChanged;
                    if (notifyingParent != null)
                    {
                        notifyingParent.PropertyChanged += new PropertyChangedEventHandler(PageProperty_Changed);
                    }
                }
            });

            TextMargins.PropertyChanged += new PropertyChangedEventHandler(TextMargins_Changed);
        }

        /// <summary>
        /// Margins change the cell rectangles and text layout, so the hit rectangles and the cached
        /// frame are both rebuilt.
        /// </summary>
        void TextMargins_Changed(object sender, PropertyChangedEventArgs e)
        {
            ClearBackgroundImage();
            RecalculateItemsSize();
            Invalidate();
        }
        #region Properties
        /// <summary>
        /// last page for Scroll LeftAndRight is the first and vice versa.
        /// </summary>
        public iMenuPages Pages
        {
            // Assigning a collection subscribes to item changes and to the collection's own
            // PropertyChanged, then redraws.
            set
            {
                _pages = value;
                _pages.AddItemsChangedHandler(new iMenuItem.ItemEventHandler(iMenu_ItemsChanged));
                _pages.PropertyChanged += ((sender, args) =>
                {
                    // After pages are removed, the index may point past the end. For example, with
                    // 3 pages at index 2 and one page removed, the count becomes 2 and the index
                    // is set to 1. The return skips the redraw below because the ActivePageIndex
                    // setter already does it.
                    if (args.PropertyName.Equals("SelectedPage") && ActivePageIndex >= Pages.Count && Pages.Count > 0)
                    {
                        // if single page is removed the current page pointer will be poiting to a null page and thus NullException will be thrown.
                        // The following code will ensure that this pointer points to a valid page.
                        ActivePageIndex = Pages.Count - 1;
                        return;
                    }
                    ClearBackgroundImage();
                    Invalidate();
                });
                ClearBackgroundImage();
                Invalidate();
            }
            get
            {
                return _pages;
            }
        }
        /// <summary>
        /// type number of Current Page
        /// </summary>
        public int ActivePageIndex
        {
            // Out-of-range values are ignored without error. With 3 pages, setting 3 or -1 leaves
            // the index unchanged.
            set
            {
                if (_pages.Count > value && value >= 0)
                {
                    _currentPageIndex = value;
                    ClearBackgroundImage();
                    Invalidate();
                }
            }
            get
            {
                return _currentPageIndex;
            }
        }
        /// <summary>
        /// if BullceColorSelected = BulletColorUnselected bullets will be not drawn
        /// </summary>
        public Color BulletColorSelected
        {
            // None of the bullet colour setters invalidate, so a new colour appears only at the
            // next repaint.
            set
            {
                _bulletColorSelected = value;
            }
            get
            {
                return _bulletColorSelected;
            }
        }
        /// <summary>
        /// if BullceColorSelected = BulletColorUnselected bullets will be not drawn
        /// </summary>
        public Color BulletColorUnselected
        {
            set
            {
                _bulletColorUnselected = value;
            }
            get
            {
                return _bulletColorUnselected;
            }
        }
        /// <summary>
        /// Border color of bullets
        /// </summary>
        public Color BulletColorBorder
        {
            set
            {
                _bulletColorBorder = value;
            }
            get
            {
                return _bulletColorBorder;
            }
        }
        /// <summary>
        /// Image of background
        /// </summary>
        public Bitmap BackgroundImage
        {
            set
            {
                // The frame is rebuilt because DrawBackground and DrawPages prefer this image over
                // the parent page background.
                _backgroundImage = value;
                ClearBackgroundImage();
                Invalidate();
            }
            get
            {
                return _backgroundImage;
            }
        }
        /// <summary>
        /// width and eights of menu in items eq. 4,3 = 4 icons(images) width and 3 icons heights
        /// </summary>
        public Size Dimension
        {
            set
            {
                // The cell layout depends on the grid size, so the hit rectangles are rebuilt
                // before the redraw.
                _dimension = value;
                RecalculateItemsSize();
                ClearBackgroundImage();
                Invalidate();
            }
            get
            {
                return _dimension;
            }
        }
        /// <summary>
        /// Horizontal or vertical scrolling
        /// </summary>
        public ScrollModes ScrollingMode
        {
            set
            {
                _scrollingMode = value;
            }
            get
            {
                return _scrollingMode;
            }
        }
        /// <summary>
        /// Vibration time when item is pressed (5 - 10000ms, 0 - no vibration)
        /// </summary>
        public int VibratePeriod
        {
            set
            {
                // Accepts 0 to 9999. Other values are ignored, and 0 turns vibration off in
                // Vibrate.
                if (value > -1 && value < 10000)
                {
                    _vibratePeriod = value;
                }
            }
            get
            {
                return _vibratePeriod;
            }
        }

        /// <summary>
        /// Animation of clicked item (none, zoom in, zoom out)
        /// </summary>
        public AnimationTypesOnClick AnimationOnClick
        {
            set
            {
                _animationOnClick = value;
            }
            get
            {
                return _animationOnClick;
            }
        }

        /// <summary>
        /// Text alignment
        /// </summary>
        public Alignment TextAlignment
        {
            set
            {
                // Redraws only on an actual change.
                if (value != _textAlignment)
                {
                    _textAlignment = value;

                    ClearBackgroundImage();
                    Invalidate();
                }
            }
            get
            {
                return _textAlignment;
            }
        }

        public Margins TextMargins
        {
            set
            {
                if (_textMargins != value)
                {
                    _textMargins = value;
                    Invalidate();
                }
            }
            get
            {
                return _textMargins;
            }
        }
        #endregion

        #region Helper properties
        private int BulletSize
        {
            get
            {
                // Bullet diameter is 8 px at 96 dpi, scaled by the DPI factor; at factor 2 it
                // becomes 16.
                return (int)(GetDeviceDpi() * 8);
            }
        }

        private int Bullets
        {
            get
            {
                // Y coordinate of the bullet row, 13 scaled pixels above the bottom edge. With a
                // height of 320 at factor 1 it is 307.
                return (int)(Height - 13 * GetDeviceDpi());
            }
        }

        private int TextHeight
        {
            get
            {
                // Height of the caption band, 15 px scaled. Layout code multiplies it by the DPI
                // factor again, reserving 15 px at factor 1 and 60 px at factor 2.
                return (int)(GetDeviceDpi() * 15);
            }
        }

        #endregion

        protected virtual void OnItemClicked()
        {
            // Both indices are rechecked because pages or items may have changed since the press.
            // With no subscriber nothing happens.
            if (ItemClicked != null && _currentPageIndex < _pages.Count && _currentPageIndex >= 0 && _pressedItemIndex < _pages[_currentPageIndex].Items.Count && _pressedItemIndex >= 0)
            {
                ItemClicked(_pages[_currentPageIndex].Items[_pressedItemIndex]);
            }
        }
        protected internal void Vibrate()
        {
            if (_vibratePeriod > 0)
            {
                // Vibration is done by blinking the LED controller for the configured number of
                // milliseconds.
                _vibrator.Blink(_vibratePeriod);
            }
        }
        void iMenu_ItemsChanged(object sender, iMenuItem item)
        {
            ClearBackgroundImage();
            Invalidate();
        }
        protected override void OnPaintBackground(PaintEventArgs e)
        {
            _paintDesign = true;
            // The whole frame, including items and bullets, is painted here. OnPaint is left empty
            // so nothing is drawn over it.
            DrawPages(e.Graphics, new Point(0, 0));
            _paintDesign = false;
        }
        protected override void OnPaint(PaintEventArgs e)
        {
        }

        void PageProperty_Changed(object sender, PropertyChangedEventArgs e)
        {
            // Skips notifications raised while this control itself is painting, so it does not
            // invalidate again from its own paint.
            if (_paintDesign)
                return;

            ClearBackgroundImage();
            Invalidate();
        }
        protected override void OnResize(EventArgs e)
        {
            // The cached bitmap has the old size and the hit rectangles use the old width and
            // height, so both are rebuilt before base raises Resize.
            ClearBackgroundImage();
            RecalculateItemsSize();
            base.OnResize(e);
        }
        private void ClearBackgroundImage()
        {
            if (_bmpPageScreen != null)
            {
                _bmpPageScreen.Dispose();
                _bmpPageScreen = null;
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            //If we are dealing with multiple clicks, the derived classes must handle them. 
            if (e.Button != System.Windows.Forms.MouseButtons.Left || _currentPageIndex < 0 || _currentPageIndex >= _pages.Count)
            {
                base.OnMouseDown(e);
                return;
            }

            _dontPerforOnClickAction = false;

            bool found = false;
            _pressedItemIndex = -1;

            // With ZoomIn, the control repaints right away so the pressed icon shows enlarged
            // while the button is held.
            if (AnimationOnClick == AnimationTypesOnClick.ZoomIn)
            {
                _clicked = true;
                ClearBackgroundImage();
                Invalidate();
            }

            _startingPoint = new Point(e.X, e.Y);

            // The loop is bounded by both the page's item count and the rectangle count, so empty
            // cells and items beyond the grid are never hit.
            for (int i = 0; i < _pages[_currentPageIndex].Items.Count && i < _menuItemsRectangles.Count && !found; i++)
            {
                if (_menuItemsRectangles[i].Contains(_startingPoint))
                {
                    _pressedItemIndex = i;
                    found = true;
                    break;
                }
            }

            base.OnMouseDown(e);
            // Arms drag tracking for OnMouseMove and OnMouseUp and starts the flick timer.
            _movePages = true;
            _movePagesTickCount = Environment.TickCount;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (!_movePages || e.Button != System.Windows.Forms.MouseButtons.Left || _currentPageIndex < 0 || _currentPageIndex >= _pages.Count)
            {
                base.OnMouseMove(e);
                return;
            }

            if (!_dontPerforOnClickAction)
            {
                // The test uses the position stored at the previous event, not e, so the press
                // turns into a drag on the move after the pointer leaves its cell. A press that
                // hit no cell becomes a drag at once.
                if (_pressedItemIndex == -1 || (_menuItemsRectangles.Count > _pressedItemIndex && _pressedItemIndex >= 0 && !_menuItemsRectangles[_pressedItemIndex].Contains(_startingPoint)))
                {
                    _dontPerforOnClickAction = true;
                    _clicked = false;
                }
            }

            // Dragging moves content only with two or more pages. For example, going from x 100 to
            // 80 subtracts 20, giving X = -20 and shifting the page 20 px left; only the scrolling
            // axis changes.
            if (Pages.Count > 1)
            {
                if (ScrollingMode == ScrollModes.LeftAndRight)
                {
                    _translationPoint.X -= (_startingPoint.X - e.X);
                }
                else
                {
                    _translationPoint.Y -= (_startingPoint.Y - e.Y);
                }
                // Draws straight onto the cached control Graphics instead of invalidating, so the
                // page follows the pointer during the move.
                DrawPages(_graph, _translationPoint);
            }

            _startingPoint = new Point(e.X, e.Y);
            base.OnMouseMove(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (!_movePages || e.Button != System.Windows.Forms.MouseButtons.Left || _currentPageIndex < 0 || _currentPageIndex >= _pages.Count)
            {
                base.OnMouseUp(e);
                return;
            }

            _movePages = false;
            _clicked = false;

            // A press that hit no cell never produces a click.
            if (_pressedItemIndex == -1)
            {
                _dontPerforOnClickAction = true;
            }
            else if (_menuItemsRectangles.Count > _pressedItemIndex &&
                _pressedItemIndex >= 0)
            {
                Rectangle rect = _menuItemsRectangles[_pressedItemIndex];
                // Releasing outside the pressed cell cancels the click even if the pointer never
                // dragged.
                if (!rect.Contains(new Point(e.X, e.Y)))
                    _dontPerforOnClickAction = true;
            }

            // On the click path, an optional whole-page shrink animation runs on the cached frame,
            // then the device vibrates and ItemClicked is raised before the redraw.
            if (!_dontPerforOnClickAction)
            {
                if (AnimationOnClick == AnimationTypesOnClick.ZoomOutWholePage)
                {
                    ShrinkPage(_graph, BackColor, _bmpPageScreen);
                }
                Vibrate();
                OnItemClicked();
                ClearBackgroundImage();
                Invalidate();
            }
            else if (Pages.Count > 1)
            {
                // A page change needs a drag of more than half a cell on either axis; with 60 px
                // cells that is over 30 px. A flick under 1000 ms always moves one page in the
                // drag direction, while a slower drag goes to MoveNormal, which compares against
                // half the control.
                if (System.Math.Abs(_translationPoint.X) > _menuItemsRectangles[0].Width / 2 || System.Math.Abs(_translationPoint.Y) > _menuItemsRectangles[0].Height / 2)
                {
                    if (Environment.TickCount - _movePagesTickCount < 1000)
                    {
                        if (ScrollingMode == ScrollModes.LeftAndRight)
                        {
                            MoveHorizontaly();
                        }
                        else
                        {
                            MoveVerticaly();
                        }
                    }
                    else
                    {
                        MoveNormal();
                    }
                }
            }

            // Whatever happened, the offset is cleared and the frame is rebuilt at rest, and the
            // press state is reset for the next gesture.
            _translationPoint = new Point(0, 0);
            ClearBackgroundImage();
            Invalidate();
            _dontPerforOnClickAction = false;
            base.OnMouseUp(e);
        }
        /// <summary>
        /// Flick handling for vertical mode. A negative Y (dragged up) goes to the next page and a
        /// positive Y to the previous one; direction -1 calls SlideToLeft and 1 calls SlideToRight.
        /// </summary>
        private void MoveVerticaly()
        {
            if (_translationPoint.Y < 0)
            {
                // The direction is 1 only on the last page. Since wrapping catches that case
                // first, 1 is used only when wrapping is off: the page springs back and the index
                // stays put.
                int direction = _currentPageIndex + 1 >= _pages.Count ? 1 : -1;
                if (_wrapPages && _currentPageIndex >= _pages.Count - 1)
                {
                    // On the last page with wrapping, the first page slides in below the current
                    // one and the index jumps to 0.
                    direction = -1;
                    SlidePages(_graph, _translationPoint, direction, _currentPageIndex, 0);
                    _currentPageIndex = 0;
                    return;
                }
                else
                {
                    SlidePages(_graph, _translationPoint, direction, _currentPageIndex, _currentPageIndex + 1);
                    if (_currentPageIndex < _pages.Count - 1)
                    {
                        _currentPageIndex++;
                    }
                    return;
                }
            }
            else if (_translationPoint.Y > 0)
            {
                int direction = _currentPageIndex == 0 ? -1 : 1;
                if (_wrapPages && _currentPageIndex == 0)
                {
                    direction = 1;
                    // Shifting the start by -Height puts the previous page in the leading slot and
                    // the current page one height below it. For example, with Y = 40 and Height
                    // 300 the slide starts at -260 and runs to 0.
                    SlidePages(_graph, new Point(_translationPoint.X, _translationPoint.Y - Height), direction, _pages.Count - 1, _currentPageIndex);
                    _currentPageIndex = _pages.Count - 1;
                    return;
                }
                else
                {
                    SlidePages(_graph, new Point(_translationPoint.X, _translationPoint.Y - Height), direction, _currentPageIndex - 1, _currentPageIndex);
                    if (_currentPageIndex > 0)
                    {
                        _currentPageIndex--;
                    }
                    return;
                }
            }
        }

        /// <summary>
        /// The horizontal counterpart of MoveVerticaly: a negative X moves to the next page and a
        /// positive X to the previous one, with the same wrap-around and the Width offset in place
        /// of Height.
        /// </summary>
        private void MoveHorizontaly()
        {
            if (_translationPoint.X < 0)
            {
                int direction = _currentPageIndex + 1 >= _pages.Count ? 1 : -1;
                if (_wrapPages && _currentPageIndex >= _pages.Count - 1)
                {
                    direction = -1;

                    SlidePages(_graph, _translationPoint, direction, _currentPageIndex, 0);
                    _currentPageIndex = 0;
                    return;
                }
                else
                {
                    SlidePages(_graph, _translationPoint, direction, _currentPageIndex, _currentPageIndex + 1);
                    if (_currentPageIndex < _pages.Count - 1)
                    {
                        _currentPageIndex++;
                    }
                    return;
                }
            }
            else if (_translationPoint.X > 0)
            {
                int direction = _currentPageIndex == 0 ? -1 : 1;
                if (_wrapPages && _currentPageIndex == 0)
                {
                    direction = 1;
                    // Dragging right from page 0 with wrapping slides the last page in from the
                    // left and makes it current.
                    SlidePages(_graph, new Point(_translationPoint.X - Width, _translationPoint.Y), direction, _pages.Count - 1, _currentPageIndex);
                    _currentPageIndex = _pages.Count - 1;
                    return;
                }
                else
                {
                    SlidePages(_graph, new Point(_translationPoint.X - Width, _translationPoint.Y), direction, _currentPageIndex - 1, _currentPageIndex);
                    if (_currentPageIndex > 0)
                    {
                        _currentPageIndex--;
                    }
                    return;
                }
            }
        }

        /// <summary>
        /// Handles a slow drag, which changes page only when the offset reaches half the control
        /// size; otherwise the page springs back and the index is unchanged.
        /// </summary>
        private void MoveNormal()
        {
            if (ScrollingMode == ScrollModes.LeftAndRight)
            {
                int TempHalfWidth = Width / 2;
                if (_translationPoint.X < 0 && System.Math.Abs(_translationPoint.X) < TempHalfWidth)
                {
                    // Vrati se na tu stranu
                    SlidePages(_graph, _translationPoint, 1, _currentPageIndex, _currentPageIndex + 1);
                    return;
                }
                else if (_translationPoint.X > 0 && _translationPoint.X >= TempHalfWidth)
                {
                    int direction = _currentPageIndex == 0 ? -1 : 1;
                    if (_wrapPages && _currentPageIndex == 0)
                    {
                        direction = 1;
                        SlidePages(_graph, new Point(_translationPoint.X - Width, _translationPoint.Y), direction, _pages.Count - 1, _currentPageIndex);
                        if (_currentPageIndex > 0)
                        {
                            _currentPageIndex--;
                        }
                        else
                        {
                            _currentPageIndex = _pages.Count - 1;
                        }
                        return;
                    }
                    else
                    {
                        SlidePages(_graph, new Point(_translationPoint.X - Width, _translationPoint.Y), direction, _currentPageIndex - 1, _currentPageIndex);
                        if (_currentPageIndex > 0)
                        {
                            _currentPageIndex--;
                        }
                        return;
                    }
                }
                else if (_translationPoint.X < 0 && System.Math.Abs(_translationPoint.X) >= TempHalfWidth)
                {
                    int direction = _currentPageIndex + 1 >= _pages.Count ? 1 : -1;
                    if (_wrapPages && _currentPageIndex >= _pages.Count - 1)
                    {
                        direction = -1;
                        SlidePages(_graph, _translationPoint, direction, _currentPageIndex, 0);
                        _currentPageIndex = 0;
                        return;
                    }
                    else
                    {
                        SlidePages(_graph, _translationPoint, direction, _currentPageIndex, _currentPageIndex + 1);
                        if (_currentPageIndex < _pages.Count - 1)
                        {
                            _currentPageIndex++;
                        }
                        return;
                    }
                }
                else
                {
                    // The remaining case is a rightward drag shorter than half the width. The
                    // previous page starts at X - Width and slides left until the current page is
                    // back at 0. On page 0 the previous index is -1, which DrawPageContent skips.
                    SlidePages(_graph, new Point(_translationPoint.X - Width, _translationPoint.Y), -1, _currentPageIndex - 1, _currentPageIndex);
                    return;
                }
            }
            else
            {
                // The vertical twin of the branch above, using half the height and Height offsets.
                int TempHalfHeight = Height / 2;
                if (_translationPoint.Y < 0 && System.Math.Abs(_translationPoint.Y) < TempHalfHeight)
                {
                    SlidePages(_graph, _translationPoint, 1, _currentPageIndex, _currentPageIndex + 1);
                    return;
                }
                else if (_translationPoint.Y > 0 && _translationPoint.Y >= TempHalfHeight)
                {
                    int direction = _currentPageIndex == 0 ? -1 : 1;
                    if (_wrapPages && _currentPageIndex == 0)
                    {
                        direction = 1;
                        SlidePages(_graph, new Point(_translationPoint.X, _translationPoint.Y - Height), direction, _pages.Count - 1, _currentPageIndex);
                        if (_currentPageIndex > 0)
                        {
                            _currentPageIndex--;
                        }
                        else
                        {
                            _currentPageIndex = _pages.Count - 1;
                        }
                        return;
                    }
                    else
                    {
                        SlidePages(_graph, new Point(_translationPoint.X, _translationPoint.Y - Height), direction, _currentPageIndex - 1, _currentPageIndex);
                        if (_currentPageIndex > 0)
                        {
                            _currentPageIndex--;
                        }
                        return;
                    }
                }
                else if (_translationPoint.Y < 0 && System.Math.Abs(_translationPoint.Y) >= TempHalfHeight)
                {
                    int direction = _currentPageIndex + 1 >= _pages.Count ? 1 : -1;
                    if (_wrapPages && _currentPageIndex >= _pages.Count - 1)
                    {
                        direction = -1;

                        SlidePages(_graph, _translationPoint, direction, _currentPageIndex, 0);
                        _currentPageIndex = 0;
                        return;
                    }
                    else
                    {
                        SlidePages(_graph, _translationPoint, direction, _currentPageIndex, _currentPageIndex + 1);
                        if (_currentPageIndex < _pages.Count - 1)
                        {
                            _currentPageIndex++;
                        }
                        return;
                    }
                }
                else
                {
                    SlidePages(_graph, new Point(_translationPoint.X, _translationPoint.Y - Height), -1, _currentPageIndex - 1, _currentPageIndex);
                    return;
                }
            }
        }
        /// <summary>
        /// Redraws the cached frame into a rectangle that shrinks by 10 scaled px per side each
        /// step, then clears the target. At 240x320 and factor 1, frames go 220, 200 … 20 px wide,
        /// 11 in all, blocking until done.
        /// </summary>
        private void ShrinkPage(Graphics Target, Color backgroundColor, Bitmap originalWholePage)
        {
            Rectangle TempRect = ClientRectangle;
            int shrinkStep = (int)(10 * GetDeviceDpi());
            Bitmap TempBitmap = new Bitmap(originalWholePage.Width, originalWholePage.Height);
            Graphics bufferGraphics = Graphics.FromImage(TempBitmap);
            TempRect.Inflate(-shrinkStep, -shrinkStep);

            while (TempRect.Width > 0 && TempRect.Height > 0)
            {
                bufferGraphics.Clear(BackColor);
                using (ImageAttributes IA = new ImageAttributes())
                {
                    // Clearing the colour key draws the frame fully opaque in each step.
                    IA.ClearColorKey();
                    bufferGraphics.DrawImage(_bmpPageScreen, TempRect, 0, 0, originalWholePage.Width, originalWholePage.Height, GraphicsUnit.Pixel, IA);
                }
                Target.DrawImage(TempBitmap, 0, 0);
                TempRect.Inflate(-shrinkStep, -shrinkStep);
            }
            Target.Clear(BackColor);
            bufferGraphics.Dispose();
            bufferGraphics = null;
            TempBitmap.Dispose();
            TempBitmap = null;
        }

        /// <summary>
        /// Any direction other than -1 is treated as a slide to the right.
        /// </summary>
        private void SlidePages(Graphics Target, Point startingPoint, int direction, int currentPage, int nextPage)
        {
            if (direction == -1)
            {
                SlideToLeft(Target, startingPoint, currentPage, nextPage);
                return;
            }
            SlideToRight(Target, startingPoint, currentPage, nextPage);
        }

        /// <summary>
        /// Slides from the start offset until it passes -Width (or -Height), drawing currentPage at
        /// the offset and nextPage one size further on. Each frame redraws the background and
        /// bullets and then copies it to Target.
        /// </summary>
        private void SlideToLeft(Graphics Target, Point startingPoint, int currentPage, int nextPage)
        {
            int tmpSleep = 5;
            int slidingSpeed = (int)(25 * GetDeviceDpi());

            bool firstRun = true;

            if (ScrollingMode == ScrollModes.LeftAndRight)
            {
                while (startingPoint.X > -(Width))
                {

                    if (firstRun)
                    {
                        tmpSleep = Environment.TickCount;
                    }
                    using (Graphics bufferGraphics = Graphics.FromImage(_bmpPageScreen))
                    {
                        DrawBackground(bufferGraphics);
                        DrawPageContent(bufferGraphics, startingPoint, currentPage);
                        Point newPoint = new Point(startingPoint.X + Width, startingPoint.Y);
                        DrawPageContent(bufferGraphics, newPoint, nextPage);
                        DrawBullets(bufferGraphics);
                    }
                    Target.DrawImage(_bmpPageScreen, 0, 0);
                    // The first frame is timed to set the speed so the slide takes about 300 ms.
                    // For example, a 20 ms frame gives 300/20 = 15 steps, so 200 px left moves 13
                    // px per frame. Frames over 300 ms jump the whole remaining distance, and a
                    // speed of 0 or below is recomputed next pass.
                    if (firstRun || slidingSpeed <= 0)
                    {
                        tmpSleep = Environment.TickCount - tmpSleep;
                        if (tmpSleep < 1)
                            tmpSleep = 1;
                        int animationDuration = 300;
                        if (animationDuration / tmpSleep == 0)
                        {
                            slidingSpeed = Width + startingPoint.X;
                        }
                        else
                        {
                            slidingSpeed = (Width + startingPoint.X) / (animationDuration / tmpSleep);
                        }
                        firstRun = false;
                    }
                    startingPoint.X -= slidingSpeed;
                }
            }
            else
            {
                while (startingPoint.Y > -(Height))
                {

                    if (firstRun)
                    {
                        tmpSleep = Environment.TickCount;
                    }
                    using (Graphics bufferGraphics = Graphics.FromImage(_bmpPageScreen))
                    {
                        DrawBackground(bufferGraphics);
                        DrawPageContent(bufferGraphics, startingPoint, currentPage);
                        Point newPoint = new Point(startingPoint.X, startingPoint.Y + Height);
                        DrawPageContent(bufferGraphics, newPoint, nextPage);
                        DrawBullets(bufferGraphics);
                    }
                    Target.DrawImage(_bmpPageScreen, 0, 0);
                    if (firstRun || slidingSpeed <= 0)
                    {
                        tmpSleep = Environment.TickCount - tmpSleep;
                        if (tmpSleep < 1)
                            tmpSleep = 1;
                        int animationDuration = 300;
                        if (animationDuration / tmpSleep == 0)
                        {
                            slidingSpeed = Height + startingPoint.Y;
                        }
                        else
                        {
                            slidingSpeed = (Height + startingPoint.Y) / (animationDuration / tmpSleep);
                        }
                        firstRun = false;
                    }
                    startingPoint.Y -= slidingSpeed;

                }
            }
        }

        /// <summary>
        /// Slides from a negative offset up to 0 using the same frame timing as SlideToLeft;
        /// nextPage trails one width or height after currentPage. The drag offset is cleared at the
        /// end.
        /// </summary>
        private void SlideToRight(Graphics Target, Point startingPoint, int currentPage, int nextPage)
        {
            int tmpSleep = 5;
            int slidingSpeed = (int)(25 * GetDeviceDpi());

            bool firstRun = true;

            if (ScrollingMode == ScrollModes.LeftAndRight)
            {
                while (startingPoint.X < 0)
                {
                    if (firstRun)
                    {
                        tmpSleep = Environment.TickCount;
                    }
                    using (Graphics bufferGraphics = Graphics.FromImage(_bmpPageScreen))
                    {
                        DrawBackground(bufferGraphics);
                        DrawPageContent(bufferGraphics, startingPoint, currentPage);
                        Point newPoint = new Point(startingPoint.X + Width, startingPoint.Y);
                        DrawPageContent(bufferGraphics, newPoint, nextPage);
                        DrawBullets(bufferGraphics);
                    }
                    Target.DrawImage(_bmpPageScreen, 0, 0);
                    if (firstRun || slidingSpeed <= 0)
                    {
                        tmpSleep = Environment.TickCount - tmpSleep;
                        if (tmpSleep < 1)
                            tmpSleep = 1;
                        int animationDuration = 300;
                        if (animationDuration / tmpSleep == 0)
                        {
                            slidingSpeed = -startingPoint.X;
                        }
                        else
                        {
                            slidingSpeed = (-startingPoint.X) / (animationDuration / tmpSleep);
                        }
                        firstRun = false;
                    }
                    startingPoint.X += slidingSpeed;
                }
            }
            else
            {
                while (startingPoint.Y < 0)
                {

                    if (firstRun)
                    {
                        tmpSleep = Environment.TickCount;
                    }
                    using (Graphics bufferGraphics = Graphics.FromImage(_bmpPageScreen))
                    {
                        DrawBackground(bufferGraphics);
                        DrawPageContent(bufferGraphics, startingPoint, currentPage);
                        Point newPoint = new Point(startingPoint.X, startingPoint.Y + Height);
                        DrawPageContent(bufferGraphics, newPoint, nextPage);
                        DrawBullets(bufferGraphics);
                    }
                    Target.DrawImage(_bmpPageScreen, 0, 0);
                    if (firstRun || slidingSpeed <= 0)
                    {
                        tmpSleep = Environment.TickCount - tmpSleep;
                        if (tmpSleep < 1)
                            tmpSleep = 1;
                        int animationDuration = 300;
                        if (animationDuration / tmpSleep == 0)
                        {
                            slidingSpeed = -startingPoint.Y;
                        }
                        else
                        {
                            slidingSpeed = (-startingPoint.Y) / (animationDuration / tmpSleep);
                        }
                        firstRun = false;
                    }
                    startingPoint.Y += slidingSpeed;

                }
            }
            _translationPoint = new Point(0, 0);
        }


        /// <summary>
        /// Draws one page at an offset without the press enlargement or bullets. An invalid pageId
        /// returns early, so neighbours past either end are simply skipped.
        /// </summary>
        private void DrawPageContent(Graphics graph, Point translationPoint, int pageId)
        {
            int maxItemsCount = Dimension.Height * Dimension.Width;

            if (Pages.Count < 1) return;
            if (pageId < 0 || pageId >= Pages.Count) return;

            SolidBrush b = new SolidBrush(ForeColor);
            StringFormat format = new StringFormat();

            // Width / Dimension.Width is integer division before the float cast, so Floor and
            // Round change nothing; 250/4 gives 62.
            int itemWidth = (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0);
            // The caption band is reserved before dividing into rows. For example, (320 - 15) / 4
            // = 76.25, which floors to 76 at factor 1.
            int itemHeight = (int)Math.Round(Math.Floor((float)((Height - TextHeight * GetDeviceDpi()) / Dimension.Height)), 0);

            for (int i = 0; i < Pages[pageId].Items.Count; i++)
            {
                // Cells are filled row-major and stop after Width x Height items. In a 4x4 grid
                // with Width 240 and Height 320, item 5 sits at column 1, row 1: x = 60, y = 1 *
                // 304 / 4 = 76.
                if (i >= maxItemsCount) break;
                Rectangle dest = new Rectangle((i % Dimension.Width) * (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0) + translationPoint.X,
                    (int)(i / Dimension.Width * (Height - Height * 0.05) / Dimension.Height) + translationPoint.Y, itemWidth, itemHeight);

                int ImageIndex = Pages[pageId].Items[i].ImageIndex;

                if (Pages[pageId].Items[i].iMenuImages != null)
                {
                    // ImageIndex selects the item's icon from its own image list.
                    TImage imageForItem = Pages[pageId].Items[i].iMenuImages.Images[ImageIndex];
                    DrawImages(graph, ref dest, imageForItem, false);
                }

                if (Pages[pageId].Items[i].Text != null && Pages[pageId].Items[i].Text != String.Empty)
                {
                    DrawText(graph, b, dest, Pages[pageId].Items[i].Text);
                }

            }

            if (b != null)
            {
                b.Dispose();
                b = null;
            }
            if (format != null)
            {
                format.Dispose();
                format = null;
            }
        }

        /// <summary>
        /// Draws an icon centred in the cell from the first source available: a PNG file drawn
        /// natively, the item's NativeImage, or the designer bitmap. When AnimateItemIcon is set,
        /// the last two are grown by 4 scaled px per side; the PNG path ignores it.
        /// </summary>
        private void DrawImages(Graphics graph, ref Rectangle destinationRectangle, TImage iMenuImage, bool AnimateItemIcon)
        {
            Color pixelColor1 = Color.White;

            Bitmap originalImage = iMenuImage.ImageInDesigner;
            NativeImage attachmentImage = iMenuImage.GetImageData();

            bool getCImageFromFile = false;
            //Image load
            if (WinCESettings.UsePngLibrary && iMenuImage.ImageFromFile != null && iMenuImage.ImageFromFile != string.Empty)
            {
                if (File.Exists(GetLibraryPath() + @"\Images\" + iMenuImage.ImageFromFile))
                    getCImageFromFile = true;
            }

            if (WinCESettings.UsePngLibrary && getCImageFromFile == true)
            {
                string CompleteImageUrl = GetLibraryPath() + @"\Images\" + iMenuImage.ImageFromFile;
                Rectangle dest;
                // Centring needs the image size; the designer bitmap is used when present,
                // otherwise the file is loaded once just to measure it.
                if (originalImage != null)
                {
                    dest = GetXYWidthHeightForBitmap(destinationRectangle, originalImage);
                }
                else
                {
                    using (Bitmap im = new Bitmap(CompleteImageUrl))
                    {
                        dest = GetXYWidthHeightForBitmap(destinationRectangle, im);
                    }
                }
                int XLocation = dest.X;
                int YLocation = dest.Y;

                // The path is passed as a BSTR and freed after the call. The HDC is released
                // before any further GDI+ drawing on graph, since a Graphics cannot be used while
                // its HDC is held.
                IntPtr imgAddress = Marshal.StringToBSTR(CompleteImageUrl);
                IntPtr hdc = graph.GetHdc();
                int returnVal = DrawPNG(imgAddress, hdc, XLocation, YLocation);
                graph.ReleaseHdc(hdc);
                Marshal.FreeBSTR(imgAddress);
                if (returnVal != 0)
                {
                    // A message box appears each time the native draw fails, which can be once per
                    // item per frame.
                    MessageBox.Show("Couldn't open PNG!", "Attention please!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1);
                }
            }
            else
            {
                if (attachmentImage != null)
                {
                    Rectangle dest = GetXYWidthHeightForCMenuTImage(destinationRectangle, attachmentImage);
                    // Width and Height are turned into right and bottom coordinates; for example,
                    // X = 10 and Width = 48 give a Width field of 58.
                    dest.Width += dest.X;
                    dest.Height += dest.Y;
                    if (AnimateItemIcon)
                        dest = GrowRectangle(dest);

                    attachmentImage.Draw(graph, dest);
                }
                else if (originalImage != null)
                {
                    Rectangle dest = GetXYWidthHeightForBitmap(destinationRectangle, originalImage);
                    if (AnimateItemIcon)
                        dest = GrowRectangle(dest);

                    ImageAttributes attrib = new ImageAttributes();
                    if (iMenuImage.UseColorKey)
                    {
                        // The colour of the top-left pixel becomes transparent; without
                        // UseColorKey an empty ImageAttributes draws the bitmap as is.
                        pixelColor1 = originalImage.GetPixel(0, 0);
                        attrib.SetColorKey(pixelColor1, pixelColor1);
                        graph.DrawImage(originalImage, dest, 0, 0, originalImage.Width, originalImage.Height, GraphicsUnit.Pixel, attrib);
                    }
                    else
                    {
                        graph.DrawImage(originalImage, dest, 0, 0, originalImage.Width, originalImage.Height, GraphicsUnit.Pixel, attrib);
                    }
                }
            }
        }

        private void DrawText(Graphics graph, SolidBrush brush, Rectangle itemRectangle, string text)
        {
            // The caption box is the cell inset by the margins; a 60x76 cell with margins of 2
            // gives 56x72 at (x+2, y+2). Rectangle.IsEmpty holds only when all four fields are 0.
            Rectangle textRectangle = new Rectangle(itemRectangle.X + TextMargins.Left, itemRectangle.Y + TextMargins.Top,
                itemRectangle.Width - TextMargins.Left - TextMargins.Right, itemRectangle.Height - TextMargins.Bottom - TextMargins.Top);
            if (!textRectangle.IsEmpty)
            {
                StringFormat format = GetStringFormat(TextAlignment);
                TextLayout.DrawTextWithBrush(graph, Font, text, brush, textRectangle, format);
            }
        }

        /// <summary>
        /// Maps a nine-way alignment onto two StringFormat axes, starting from Far/Far (bottom
        /// right). Left variants become Near and Center variants Center horizontally; Top becomes
        /// Near and Middle Center vertically, so MiddleLeft gives Near and Center.
        /// </summary>
        private StringFormat GetStringFormat(Alignment alignment)
        {
            StringFormat format = new StringFormat();
            format.Alignment = StringAlignment.Far;
            if (alignment == Alignment.BottomLeft || alignment == Alignment.MiddleLeft || alignment == Alignment.TopLeft)
            {
                format.Alignment = StringAlignment.Near;
            }
            if (alignment == Alignment.BottomCenter || alignment == Alignment.MiddleCenter || alignment == Alignment.TopCenter)
            {
                format.Alignment = StringAlignment.Center;
            }
            format.LineAlignment = StringAlignment.Far;
            if (alignment == Alignment.TopLeft || alignment == Alignment.TopCenter || alignment == Alignment.TopRight)
            {
                format.LineAlignment = StringAlignment.Near;
            }
            if (alignment == Alignment.MiddleLeft || alignment == Alignment.MiddleCenter || alignment == Alignment.MiddleRight)
            {
                format.LineAlignment = StringAlignment.Center;
            }
            return format;
        }

        /// <summary>
        /// Enlarge destination rectangle. E.g. when the image is pressed.
        /// </summary>
        private Rectangle GrowRectangle(Rectangle destinationRectangle)
        {
            // At factor 1 a 48x48 icon becomes 56x56 around the same centre.
            destinationRectangle.Inflate((int)(4 * GetDeviceDpi()), (int)(4 * GetDeviceDpi()));
            return destinationRectangle;
        }

        private Rectangle GetXYWidthHeightForBitmap(Rectangle destination, Bitmap img)
        {
            Rectangle dest = new Rectangle();
            // Centres the image at its natural size. With cell (60,0,60,76) and a 48x48 image the
            // result is (66,14,48,48); a larger image gets negative offsets and overflows the
            // cell.
            dest.X = (destination.Width - img.Width) / 2 + destination.X;
            dest.Y = (destination.Height - img.Height) / 2 + destination.Y;
            dest.Width = img.Width;
            dest.Height = img.Height;
            return dest;
        }

        private Rectangle GetXYWidthHeightForCMenuTImage(Rectangle destination, NativeImage attachmentImage)
        {
            Rectangle dest = new Rectangle();
            // The same centring as for bitmaps, using the NativeImage's reported size.
            dest.X = (destination.Width - attachmentImage.GetSize().Width) / 2 + destination.X;
            dest.Y = (destination.Height - attachmentImage.GetSize().Height) / 2 + destination.Y;
            dest.Width = attachmentImage.GetSize().Width; ;
            dest.Height = attachmentImage.GetSize().Height;
            return dest;
        }

        /// <summary>
        /// Draws the resting or dragged current page, enlarging the pressed icon. While dragging it
        /// also draws the neighbour page, and then draws bullets last so they sit on top. An index
        /// past the end returns before the bullets.
        /// </summary>
        private void DrawCurrentPage(Graphics graph, Point translationPoint)
        {
            int maxItemsCount = Dimension.Height * Dimension.Width;

            if (Pages.Count < 1) return;
            if (_currentPageIndex >= Pages.Count) return;

            SolidBrush b = new SolidBrush(ForeColor);
            StringFormat format = new StringFormat();

            int itemWidth = (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0);
            int itemHeight = (int)Math.Round(Math.Floor((float)((Height - TextHeight * GetDeviceDpi()) / Dimension.Height)), 0);

            for (int i = 0; i < Pages[_currentPageIndex].Items.Count; i++)
            {
                if (i >= maxItemsCount) break;
                Rectangle dest = new Rectangle((i % Dimension.Width) * (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0) + translationPoint.X,
                    (int)(i / Dimension.Width * (Height - Height * 0.05) / Dimension.Height) + translationPoint.Y, itemWidth, itemHeight);
                int ImageIndex = Pages[_currentPageIndex].Items[i].ImageIndex;

                // Only the pressed cell is enlarged, and only while a ZoomIn press is still held.
                bool AnimateItemIcon = _pressedItemIndex == i && _clicked;

                if (Pages[_currentPageIndex].Items[i].iMenuImages != null)
                {
                    TImage imageForItem = Pages[_currentPageIndex].Items[i].iMenuImages.Images[ImageIndex];
                    DrawImages(graph, ref dest, imageForItem, AnimateItemIcon);
                }

                if (Pages[_currentPageIndex].Items[i].Text != null && Pages[_currentPageIndex].Items[i].Text != String.Empty)
                {
                    DrawText(graph, b, dest, Pages[_currentPageIndex].Items[i].Text);
                }
            }

            // A neighbour page is drawn only while the page is displaced from rest.
            if (!translationPoint.Equals(new Point(0, 0)))
                DrawPartialPages(graph, translationPoint);

            if (b != null)
            {
                b.Dispose();
                b = null;
            }
            if (format != null)
            {
                format.Dispose();
                format = null;
            }

            DrawBullets(graph);
        }

        /// <summary>
        /// Draws the neighbour page being revealed by a drag one control width or height away. A
        /// positive offset shows the previous page (the last one from page 0) and a negative offset
        /// the next page (the first one from the last), independent of _wrapPages.
        /// </summary>
        private void DrawPartialPages(Graphics graph, Point startingPoint)
        {
            int i = _currentPageIndex;
            int tmpTotalItemsCount = Dimension.Height * Dimension.Width;

            SolidBrush b = new SolidBrush(ForeColor);
            StringFormat format = new StringFormat();

            if (ScrollingMode == ScrollModes.LeftAndRight)
            {
                if (startingPoint.X > 0 && _currentPageIndex > 0)
                {
                    i--;
                }
                else if (startingPoint.X > 0 && _currentPageIndex == 0)
                {
                    i = Pages.Count - 1;
                }
                else if (startingPoint.X < 0 && _currentPageIndex < Pages.Count - 1)
                {
                    i++;
                }
                else if (startingPoint.X < 0 && _currentPageIndex == Pages.Count - 1)
                {
                    i = 0;
                }
            }
            else
            {
                if (startingPoint.Y > 0 && _currentPageIndex > 0)
                {
                    i--;
                }
                else if (startingPoint.Y > 0 && _currentPageIndex == 0)
                {
                    i = Pages.Count - 1;
                }
                else if (startingPoint.Y < 0 && _currentPageIndex < Pages.Count - 1)
                {
                    i++;
                }
                else if (startingPoint.Y < 0 && _currentPageIndex == Pages.Count - 1)
                {
                    i = 0;
                }
            }
            if (ScrollingMode == ScrollModes.LeftAndRight)
            {
                for (int itemIndex = 0; itemIndex < Pages[i].Items.Count; itemIndex++)
                {
                    if (itemIndex >= tmpTotalItemsCount) break;
                    Rectangle destination;
                    if (startingPoint.X < 0)
                    {
                        // A leftward drag places the next page one width to the right. With Width
                        // 240 and X = -50 its first column starts at 190; rows step by the full
                        // cell height.
                        destination = new Rectangle((itemIndex % Dimension.Width) * (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0) + startingPoint.X + Width,
                            itemIndex / Dimension.Width * (int)Math.Round(Math.Floor((float)((Height - TextHeight * GetDeviceDpi()) / Dimension.Height)), 0) + startingPoint.Y,
                            (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0), (int)Math.Round(Math.Floor((float)((Height - TextHeight * GetDeviceDpi()) / Dimension.Height)), 0));
                    }
                    else
                    {
                        destination = new Rectangle((itemIndex % Dimension.Width) * (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0) + startingPoint.X - Width,
                            itemIndex / Dimension.Width * (int)Math.Round(Math.Floor((float)((Height - TextHeight * GetDeviceDpi()) / Dimension.Height)), 0) + startingPoint.Y,
                            (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0), (int)Math.Round(Math.Floor((float)((Height - TextHeight * GetDeviceDpi()) / Dimension.Height)), 0));
                    }
                    int imageIndex = Pages[i].Items[itemIndex].ImageIndex;
                    if (Pages[i].Items[itemIndex].iMenuImages != null)
                    {
                        TImage imageForItem = Pages[i].Items[itemIndex].iMenuImages.Images[imageIndex];
                        DrawImages(graph, ref destination, imageForItem, false);
                    }
                    if (Pages[i].Items[itemIndex].Text != null && Pages[i].Items[itemIndex].Text != String.Empty)
                    {
                        DrawText(graph, b, destination, Pages[i].Items[itemIndex].Text);
                    }

                }
            }
            else
            {
                for (int j = 0; j < Pages[i].Items.Count; j++)
                {
                    if (j >= tmpTotalItemsCount) break;
                    Rectangle dest = new Rectangle();
                    if (startingPoint.Y < 0)
                    {
                        // In vertical mode the rows step by the height minus 15 scaled px, divided
                        // across the rows; the neighbour is placed one Height below or above.
                        dest = new Rectangle((j % Dimension.Width) * (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0) + startingPoint.X,
                            (int)(j / Dimension.Width * (Height - 15 * GetDeviceDpi()) / Dimension.Height) + startingPoint.Y + Height,
                            (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0), (int)Math.Round(Math.Floor((float)((Height - 15 * GetDeviceDpi()) / Dimension.Height)), 0));
                    }
                    else
                    {
                        dest = new Rectangle((j % Dimension.Width) * (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0) + startingPoint.X,
                            (int)(j / Dimension.Width * (Height - 15 * GetDeviceDpi()) / Dimension.Height) + startingPoint.Y - Height,
                            (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0), (int)Math.Round(Math.Floor((float)((Height - 15 * GetDeviceDpi()) / Dimension.Height)), 0));
                    }
                    int ImageIndex = Pages[i].Items[j].ImageIndex;
                    if (Pages[i].Items[j].iMenuImages != null)
                    {
                        TImage imageForItem = Pages[i].Items[j].iMenuImages.Images[ImageIndex];
                        DrawImages(graph, ref dest, imageForItem, false);
                    }
                    if (Pages[i].Items[j].Text != null && Pages[i].Items[j].Text != String.Empty)
                    {
                        DrawText(graph, b, dest, Pages[i].Items[j].Text);
                    }
                }
            }
            if (b != null)
            {
                b.Dispose();
                b = null;
            }
            if (format != null)
            {
                format.Dispose();
                format = null;
            }
        }

        private void DrawBullets(Graphics graph)
        {
            int bulletSize = 5;
            // The bullet row is centred: its width is pages times BulletSize plus 5 px gaps. For 3
            // pages at factor 1 that is 3*8 + 2*5 = 34, so with Width 240 the row starts at x =
            // 103.
            int nextXPos = Pages.Count * (int)(BulletSize) + (Pages.Count - 1) * bulletSize;
            Point startPoint = new Point((Width - nextXPos) / 2, Bullets);
            Rectangle circle = new Rectangle(startPoint.X, startPoint.Y, BulletSize, BulletSize);
            Pen borderPen = new Pen(BulletColorBorder);
            SolidBrush selectedColor = new SolidBrush(BulletColorSelected);
            SolidBrush unselectedColor = new SolidBrush(BulletColorUnselected);
            for (int i = 0; i < Pages.Count; i++)
            {
                circle.X = startPoint.X;
                graph.DrawEllipse(borderPen, circle);

                // On Windows CE the fill is shrunk by 1 px and restored after, so the border ring
                // stays visible around the fill.
                if (System.Environment.OSVersion.Platform == PlatformID.WinCE)
                {
                    circle.Inflate(-1, -1);
                }

                // Only the bullet at _currentPageIndex uses the selected colour.
                if (i == _currentPageIndex)
                {
                    graph.FillEllipse(selectedColor, circle);

                }
                else
                {
                    graph.FillEllipse(unselectedColor, circle);
                }

                if (System.Environment.OSVersion.Platform == PlatformID.WinCE)
                {
                    circle.Inflate(+1, +1);
                }

                startPoint.X = startPoint.X + (int)BulletSize + bulletSize;
            }

            if (borderPen != null)
            {
                borderPen.Dispose();
                borderPen = null;
            }
            if (selectedColor != null)
            {
                selectedColor.Dispose();
                selectedColor = null;
            }
            if (unselectedColor != null)
            {
                unselectedColor.Dispose();
                unselectedColor = null;
            }
        }

        private float GetDeviceDpi()
        {
            // The DPI scale relative to 96, taken from the auto-scale dimensions; 192 dpi gives
            // 2.0. All scaled sizes here derive from it.
            return CurrentAutoScaleDimensions.Height / 96f;
        }
        private SizeF GetDeviceDpis()
        {
            // Per-axis scale factors, handed to Margins in InitializeControl.
            return new SizeF(CurrentAutoScaleDimensions.Width / 96f, CurrentAutoScaleDimensions.Height / 96f);
        }

        /// <summary>
        /// Calculates the new size of the menu items after resizing.
        /// </summary>
        private void RecalculateItemsSize()
        {

            // Builds one hit rectangle per grid cell, even for empty cells, at rest with no drag
            // offset. Row y is row times (Height - caption band) / rows; with Height 320 at factor
            // 1, row 2 starts at int(2 * 305 / 4) = 152.
            int maxItemsCount = Dimension.Height * Dimension.Width;
            _menuItemsRectangles.Clear();

            for (int i = 0; i < maxItemsCount; i++)
            {
                Rectangle rect = new Rectangle((i % Dimension.Width) * (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0),
                    (int)(i / Dimension.Width * ((float)(Height - TextHeight * GetDeviceDpi())) / Dimension.Height),
                    (int)Math.Round(Math.Floor((float)(Width / Dimension.Width)), 0),
                    (int)Math.Round(Math.Floor((float)((Height - TextHeight * GetDeviceDpi()) / Dimension.Height)), 0));

                _menuItemsRectangles.Add(rect);
            }
        }



        private void InitializeControl()
        {
            // These defaults match the values that the ShouldSerialize and Reset methods compare
            // against and restore.
            _currentPageIndex = 0;
            _bulletColorSelected = Color.White;
            _bulletColorUnselected = Color.Black;
            _bulletColorBorder = Color.White;
            _dimension = new Size(4, 4);
            _scrollingMode = ScrollModes.LeftAndRight;
            // The Graphics is created once and kept for direct drawing during drags and
            // animations.
            _graph = CreateGraphics();
            // The scale factor is set before the Margins object is created.
            Margins.SetScaleFactor(GetDeviceDpis());
            _textMargins = new Margins(0, 0, 0, 0);
            TextAlignment = defaultAlignment;
        }
        /// <summary>
        /// Each ShouldSerialize method lets the designer skip writing a property that still holds
        /// its InitializeControl default.
        /// </summary>
        protected bool ShouldSerializeTextAlignment()
        {
            return TextAlignment != defaultAlignment;
        }
        protected bool ShouldSerializeBulletColorSelected()
        {
            return BulletColorSelected != Color.White;
        }
        protected bool ShouldSerializeBulletColorUnselected()
        {
            return BulletColorUnselected != Color.Black;
        }
        protected bool ShouldSerializeBulletColorBorder()
        {
            return BulletColorBorder != Color.White;
        }
        protected bool ShouldSerializeDimension()
        {
            return !Dimension.Equals(new Size(4, 4));
        }
        protected bool ShouldSerializeScrollingMode()
        {
            return ScrollingMode != ScrollModes.LeftAndRight;
        }
        protected bool ShouldSerializeBackgroundImage()
        {
            return BackgroundImage != null;
        }
        protected bool ShouldSerializeAnimationOnClick()
        {
            return AnimationOnClick != AnimationTypesOnClick.ZoomIn;
        }
        protected bool ShouldSerializeVibratePeriod()
        {
            return VibratePeriod != 0;
        }
        protected bool ShouldSerializeTextMargins()
        {
            if (TextMargins.Top == 0 && TextMargins.Bottom == 0 && TextMargins.Left == 0 && TextMargins.Right == 0)
                return false;
            return true;
        }
        /// <summary>
        /// The simple Reset methods assign the field directly, so unlike the setters they do not
        /// recalculate or invalidate.
        /// </summary>
        public void ResetBulletColorSelected()
        {
            _bulletColorSelected = Color.White;
        }
        public void ResetBulletColorUnselected()
        {
            _bulletColorUnselected = Color.Black;
        }
        public void ResetBulletColorBorder()
        {
            _bulletColorBorder = Color.White;
        }
        public void ResetDimension()
        {
            _dimension = new Size(4, 4);
        }
        public void ResetScrollingMode()
        {
            _scrollingMode = ScrollModes.LeftAndRight;
        }
        public void ResetBackgroundImage()
        {
            // Disposes the current image object itself before clearing it, then rebuilds the
            // frame.
            if (_backgroundImage != null)
            {
                _backgroundImage.Dispose();
                _backgroundImage = null;
                ClearBackgroundImage();
                Invalidate();
            }
        }
        public void ResetVibratePeriod()
        {
            _vibratePeriod = 0;
        }
        public void ResetAnimationOnClick()
        {
            _animationOnClick = AnimationTypesOnClick.ZoomIn;
        }
        public void ResetTextMargins()
        {
            // Zeroes the existing Margins object in place, so the TextMargins_Changed subscription
            // made in the constructor stays attached.
            TextMargins.Bottom = 0;
            TextMargins.Top = 0;
            TextMargins.Left = 0;
            TextMargins.Right = 0;
            ClearBackgroundImage();
            Invalidate();
        }
        public void ResetTextAlignment()
        {
            TextAlignment = defaultAlignment;
            ClearBackgroundImage();
            Invalidate();
        }

        private string GetLibraryPath()
        {
            Assembly assembly = Assembly.GetExecutingAssembly();
            // The directory of the assembly's CodeBase; DrawImages looks in its Images subfolder
            // for PNG files.
            return Path.GetDirectoryName(assembly.GetName().CodeBase);
        }
    }
}
