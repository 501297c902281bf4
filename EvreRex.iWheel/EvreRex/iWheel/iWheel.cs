/*
 * Lays out a row of cylinders inside configurable margins, paints them off-screen, and spins them
 * either from left-button mouse drags or from a background thread. Draw paints the cylinder
 * backgrounds and separator lines, then the cylinder contents, then a translucent cursor band
 * across the middle, and last an overlay bitmap whose color-keyed window lets the cylinders show
 * through. Three cached bitmaps (cursor, shadow, overall mask) are built lazily while painting and
 * dropped by PrepareMaskGraphics when a property, margin, size or cylinder change makes them
 * stale, so the next paint rebuilds them. BeginSpinning runs one spin thread at a time; it
 * marshals each repaint to the UI thread with Invoke and raises SpinningComplete there when it
 * ends.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Imaging;
using System.ComponentModel;
using System.Reflection;
using System.Text;
namespace EvreRex.iWheel
{
	public class iWheel : DoubleBufferingControl
	{
		public iWheel()
		{
			// Starts false so Dispose(bool) runs its cleanup only once.
			_blnDisposed = false;

			_margins = new Margins();
			// Any change to a margin property drops all masks and repaints the whole control
			// through Margins_PropertyChanged.
			_margins.PropertyChanged += new PropertyChangedEventHandler(Margins_PropertyChanged);

			// set initial margins
			SetInitialMargins();

			// With a 1 by 1 factor calculateHeight gives 170 pixels; ScaleControl replaces this
			// factor later.
			_dimensions = new SizeF(1, 1);
			this.Height = calculateHeight();

			_shadowColor = Color.Black;
			_cylinders = new CylinderCollection(this);
			// Every change in the collection is routed to HandleCylindersChanged, which decides
			// how much to repaint and which masks to drop.
			_cylinders.AddChangedHandler(new CylindersChangedEventHandler(HandleCylindersChanged));
			_backColorFill = BackColorFillType.GradientFill;
			_ignoreMouseEvents = false;
			SizeF af = this.CurrentAutoScaleDimensions;
			// Cylinder.unitSize is static, so the last control constructed sets it for all
			// cylinders; it is the auto-scale dimensions over 96, e.g. 120 by 120 gives 1.25 by
			// 1.25.
			Cylinder.unitSize = (new SizeF(af.Width / 96f, this.CurrentAutoScaleDimensions.Height / 96f));
			// Matches the default that ShouldSerializeCursorOpacity compares against.
			_cursorOpacity = 60;
			_visibleItems = ItemDefaults.DefaultVisibleItems;
		}

		#region Colors
		private static Color BACK_COLOR_FILL_COLOR_COLUMN_LINE = Color.Black;
		private static Color BACK_COLOR_FILL_COLOR_UPPER_BAR_BEGIN = Color.FromArgb(163, 164, 169);
		private static Color BACK_COLOR_FILL_COLOR_UPPER_BAR_END = Color.FromArgb(74, 76, 88);
		private static Color BACK_COLOR_FILL_COLOR_LOWER_BAR_BEGIN = Color.FromArgb(38, 40, 53);
		private static Color BACK_COLOR_FILL_COLOR_LOWER_BAR_END = Color.FromArgb(40, 42, 57);
		/// <summary>
		/// Pixels of this color in the overall mask are made transparent by the color key in
		/// DrawVerticalLines, which is how the cylinder window shows through.
		/// </summary>
		private static Color COLOR_MASK_COLOR_KEY = Color.Pink;
		private static Color CURSOR_COLOR_UPPER_BEGIN = Color.FromArgb(176, 178, 184);
		private static Color CURSOR_COLOR_UPPER_END = Color.FromArgb(141, 145, 166);
		private static Color CURSOR_COLOR_LOWER_BEGIN = Color.FromArgb(119, 124, 145);
		private static Color CURSOR_COLOR_LOWER_END = Color.FromArgb(125, 129, 150);

		public static bool UseManagedGradient = false;
		#endregion

		#region dimensions

		/// <summary>
		/// calculate space between two cylinders based on dimensions
		/// </summary>
		/// <returns></returns>
		private int calculateSpaceBetweenCilinders()
		{
			// One pixel scaled by the horizontal factor and truncated: factor 1.5 gives 1, factor
			// 2 gives 2. DrawBackColorFill also uses it as the separator pen width.
			return (int)(Convert.ToSingle(1) * _dimensions.Width);
		}

		private int calculateHeight()
		{
			return (int)(Convert.ToSingle(170) * _dimensions.Height);
		}

		#endregion

		#region Events
		public event EventHandler SpinningComplete;
		public event SpinningCompleteEventHandler CylinderSpinningComplete;
		#endregion

		#region Welcome screen

		private static byte[] _bytStaticVersion = new byte[] { 84, 114, 105, 97, 108, 32, 118, 101, 114, 115, 105, 111, 110 };

		/// <summary>
		/// Turns the stored bytes into text with _bytArrayToString and draws it in 7 point red at
		/// the top-left corner of g, then disposes the font and brush it created.
		/// </summary>
		internal static void DrawWatermark(Graphics g)
		{
			byte[] bytToUse = _bytStaticVersion;

			System.Drawing.Font fnt = new System.Drawing.Font("Tahoma", 7);
			float fltX = 0;
			float fltY = 0;
			SolidBrush brsBrush = new SolidBrush(Color.Red);

			g.DrawString(_bytArrayToString(bytToUse), fnt, brsBrush, fltX, fltY);

			// clean up 
			fnt.Dispose();
			fnt =  null;
			brsBrush.Dispose();
			brsBrush = null;

			bytToUse = null;
		}

		private static string _bytArrayToString(byte[] aBytArray)
		{
			UTF8Encoding utf = new UTF8Encoding();

			return utf.GetString(aBytArray, 0, aBytArray.Length);
		}


		#endregion

		#region Get index at
		/// <summary>
		/// Walks the cylinders from the left margin; each covers [offset, offset + Width) and is
		/// followed by one gap. With a left margin of 10, widths of 50 and a gap of 1, x = 10..59
		/// gives 0, x = 60 falls in the gap and gives -1, and x = 61 gives 1. Only X is tested.
		/// </summary>
		public int GetCylinderIndexAt(Point aPoint)
		{
			int intOffsetX = LeftMarginPixels();
			if (aPoint.X < intOffsetX)
			{
				return -1;
			}

			int i = 0;
			Cylinder aCylinder;
			for (; i < _cylinders.Count; i++)
			{
				aCylinder = _cylinders[i];
				if (aPoint.X >= intOffsetX && (intOffsetX + aCylinder.Width) > aPoint.X)
				{
					// we found it !!!
					return i;
				}
				intOffsetX += (aCylinder.Width + calculateSpaceBetweenCilinders());
			}
			// giving value if we did not find it
			return -1;
		}
		#endregion

		#region Spinning
		/// <summary>
		/// Starts a new spin run. It throws when there are more SpinInfo entries than cylinders. A
		/// previous spin thread is told to stop and is joined before the new one starts, so only
		/// one spin thread runs at a time. While joining, the caller processes its messages, so the
		/// previous spin's Invoke calls to the UI thread still run and it can end.
		/// </summary>
		public void BeginSpinning(List<SpinInfo> spinInfo)
		{
			if (spinInfo.Count > Cylinders.Count)
			{
				throw new SpinInfoException(Resources.GetResourceManager().GetString("error.SpinInfoLargerThanCylinders"));
			}
			_lstSpinInfo = spinInfo;
			if (_thrdSpin != null)
			{
				_boolSpinning = false;
				while (!_thrdSpin.Join(10))
					Application.DoEvents();
			}
			_boolSpinning = true;
			_thrdSpin = new Thread(new ThreadStart(_threadProc));
			// A background thread does not keep the process alive once the foreground threads end.
			_thrdSpin.IsBackground = true;
			_thrdSpin.Start();
		}

		public void EndSpinning()
		{
			// Only clears the flag; the spin loop sees it on its next pass. Cylinders whose time
			// has not run out stay where they are, and SpinningComplete is still raised.
			_boolSpinning = false;
		}

		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// Guarded by _blnDisposed so repeated calls do nothing. The flag is set after
		/// base.Dispose, so the cleanup runs on the first call only.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (!_blnDisposed)
			{
				if (disposing)
				{
					// Disposes whichever cached mask bitmaps the RecreateAllMasks flags select.
					PrepareMaskGraphics(MaskRecreateFlags.RecreateAllMasks);
					foreach (Cylinder c in Cylinders)
					{
						c.Dispose(disposing);
					}
				}
				base.Dispose(disposing);
				_blnDisposed = true;
			}
		}

		/// <summary>
		/// The window goes when the form closes or the control is disposed. A running spin is
		/// stopped and joined here as in BeginSpinning, while the window still takes its Invoke
		/// calls, so the spin thread never invokes on a control without a window.
		/// </summary>
		protected override void OnHandleDestroyed(EventArgs e)
		{
			_boolSpinning = false;
			if (_thrdSpin != null)
				while (!_thrdSpin.Join(10))
					Application.DoEvents();
			base.OnHandleDestroyed(e);
		}
		#endregion 

		#region Overrides
		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
		}

		/// <summary>
		/// The order matters: backgrounds, then contents, then the cursor band, and the overlay
		/// mask last so its margins and rounded frame cover anything drawn outside the window. An
		/// empty collection shows the welcome text. A layout or content area of zero or less shows
		/// the spin-the-wheel text instead.
		/// </summary>
		protected override void Draw(Graphics gxOff)
		{
			if (Cylinders.Count == 0)
			{
				DrawWelcomeScreen(gxOff);
				return;
			}
			IntQuad aLayout = getLayout();
			if (aLayout.intCylinderAreaWidth > 0 && ContentHeight() > 0 && ContentWidth() > 0)
			{
				// backcolor fill
				DrawBackColorFill(gxOff, aLayout);

				DrawCylinders(gxOff, aLayout);

				// shadow
				DrawShadow(gxOff, aLayout);

				DrawVerticalLines(gxOff, aLayout);
			}
			else
			{
				DrawWelcomeAndSpinTheWheelScreen(gxOff, Resources.GetResourceManager().GetString("spinTheWheel"));
			}
			// Cleared only after a full paint; InvalidateAll sets it again.
			Dirty = false;
		}
		#endregion

		protected override bool IsInputKey(Keys keyData)
		{
			// The key code is masked out, so Up and Down count as input keys with any modifier.
			// They then reach the key events instead of moving focus.
			switch (keyData & Keys.KeyCode)
			{
				case Keys.Up: case Keys.Down: return true;
			}
			return base.IsInputKey(keyData);
		}
		#region On Mouse
		protected override void OnMouseDown(MouseEventArgs e)
		{
			if (e.Button != MouseButtons.Left)
			{
				base.OnMouseDown(e);
				return;
			}
			// Base runs before the ignore check, so MouseDown subscribers still get left presses
			// while mouse events are ignored.
			base.OnMouseDown(e);
			if (_ignoreMouseEvents)
			{
				return;
			}

			// remember the cylinder under the mouse
			Point ptPos = new Point(e.X, e.Y);
			// Captured once per press and reused by move and up, so a drag keeps spinning the same
			// cylinder even after the pointer leaves its column. It is -1 when the press was
			// outside every cylinder.
			_intCylinderMouseIsOver = GetCylinderIndexAt(ptPos);
			if (_intCylinderMouseIsOver > -1)
			{
				_cylinders[_intCylinderMouseIsOver].StartSpin(e.X, e.Y);
			}
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			if (e.Button != MouseButtons.Left)
			{
				base.OnMouseMove(e);
				return;
			}
			// Unlike OnMouseDown, this returns before base, so MouseMove subscribers see no
			// left-button moves while ignoring.
			if (_ignoreMouseEvents)
			{
				return;
			}
			base.OnMouseMove(e);

			if (_intCylinderMouseIsOver > -1)
			{
				_cylinders[_intCylinderMouseIsOver].ContinueSpin(e.X, e.Y);
			}
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			if (e.Button != MouseButtons.Left)
			{
				base.OnMouseUp(e);
				return;
			}
			if (_ignoreMouseEvents)
			{
				return;
			}
			base.OnMouseUp(e);
			if (_intCylinderMouseIsOver > -1)
			{
				_cylinders[_intCylinderMouseIsOver].StopSpin(e.X, e.Y);
			}
		}
		#endregion

		#region OnEvents
		/// <summary>
		/// The spin thread reaches this through BeginInvoke, so the handlers run on the UI thread.
		/// </summary>
		protected virtual void OnSpinningComplete(EventArgs e)
		{
			if (SpinningComplete != null)
			{
				SpinningComplete(this, e);
			}
		}

		protected virtual void OnCylinderSpinningComplete(CylinderSpinningCompleteEventArgs e)
		{
			if (CylinderSpinningComplete != null)
			{
				CylinderSpinningComplete(this, e);
			}
		}
		#endregion

		#region Drawing
		protected virtual void DrawWelcomeScreen(Graphics gxOff)
		{
			gxOff.Clear(this.BackColor);
			RectangleF rectF = new RectangleF(0, 0, this.Width, this.Height);
			StringFormat format = new StringFormat();
			format.Alignment = StringAlignment.Center;
			format.LineAlignment = StringAlignment.Center;
			System.Drawing.Font ftr = new System.Drawing.Font("Arial", 9);
			string aTextDesign = "";
			string aText = "";
			aTextDesign = Resources.GetResourceManager().GetString("SamplePleaseBuyIWheel");
			aText = Resources.GetResourceManager().GetString("EmptyText");
			// Site.DesignMode is true inside a designer, which gets its own resource text.
			if (this.Site != null && this.Site.DesignMode)
			{
				gxOff.DrawString(aTextDesign, ftr, BrushFactory.GetSolidBrush(this.ForeColor), rectF, format);
			}
			else
			{
				gxOff.DrawString(aText, ftr, BrushFactory.GetSolidBrush(this.ForeColor), rectF, format);
			}
			ftr.Dispose();
		}

		private void DrawWelcomeAndSpinTheWheelScreen(Graphics gxOff, string aSpinTheWheel)
		{
			gxOff.Clear(this.BackColor);
			RectangleF rectF = new RectangleF(0, 0, this.Width, this.Height);
			StringFormat format = new StringFormat();
			format.Alignment = StringAlignment.Center;
			format.LineAlignment = StringAlignment.Center;
			using (System.Drawing.Font ftr = new System.Drawing.Font("Arial", 9)) 
			{
				gxOff.DrawString(aSpinTheWheel, ftr, BrushFactory.GetSolidBrush(this.ForeColor), rectF, format); 
			}
		}
		#endregion

		#region Size changes 
		/// <summary>
		/// Every mask is sized to the control, so all are dropped first. Width is then kept at
		/// least equal to the two margins so ContentWidth does not go below zero.
		/// </summary>
		protected override void OnResize(EventArgs e)
		{
			PrepareAllGraphics(MaskRecreateFlags.RecreateAllMasks);

			if (this.Width <= (LeftMarginPixels() + RightMarginPixels()))
			{
				this.Width = (LeftMarginPixels() + RightMarginPixels());
			}
			base.OnResize(e);
		}
		#endregion

		#region ControlUpdate
		protected override void ScaleControl(SizeF factor, BoundsSpecified specified)
		{
			// Each call overwrites the stored factor rather than multiplying it. Pixel margins,
			// the gap and the mask corner size all use its truncated integer parts.
			_dimensions = factor;
			base.ScaleControl(factor, specified);
		}
		#endregion 

		#region Properties
		protected override bool ScaleChildren { get { return base.ScaleChildren; } }

		public CylinderCollection Cylinders
		{
			get { return _cylinders; }
		}

		public bool IgnoreMouseEvents
		{
			get { return _ignoreMouseEvents; }
			set { _ignoreMouseEvents = value; }
		}

		protected virtual bool ShouldSerializeShadowColor()
		{
			return (ShadowColor != Color.Black);
		}
		public int VisibleItems
		{
			set
			{
				// Compared with the raw value, so setting 6 while 5 is stored still runs the body
				// and prepares graphics again.
				if (_visibleItems != value)
				{
					// Clamped to an odd count of at least 3: 1 or -4 give 3, 6 gives 5, 7 stays 7.
					// An odd count lets the band that DrawShadow centers cover the middle row,
					// with equal rows above and below.
					if (value < 3)
					{
						_visibleItems = 3;
					}
					else if ((value % 2) == 0)
					{
						_visibleItems = value - 1;
					}
					else
					{
						_visibleItems = value;
					}
					PrepareAllGraphics(MaskRecreateFlags.RecreateAllMasks);
				}
			}
			get { return _visibleItems; }
		}

		protected virtual bool ShouldSerializeVisibleItems()
		{
		    return VisibleItems != ItemDefaults.DefaultVisibleItems;
		}

		public void ResetDimension() 
        {
		    // Goes through the setter, so the masks are rebuilt.
		    VisibleItems = 5;
		}

		public Color ShadowColor
		{
			get { return _shadowColor; }
			set
			{
				if (value != _shadowColor)
				{
					_shadowColor = value;
					Rectangle rctWheel = new Rectangle(LeftMarginPixels(), TopMarginPixels(), ContentWidth(), ContentHeight());
					// Repaints only the content rectangle and drops only the shadow mask.
					InvalidateAll(rctWheel, MaskRecreateFlags.RecreateCylinderShadowMask);
				}
			}
		}

		public int CursorOpacity
		{
			get { return _cursorOpacity; }
			set
			{
				// Checked before clamping, so setting 150 while 100 is stored still rebuilds the
				// cursor mask.
				if (value != _cursorOpacity)
				{
					_cursorOpacity = value;
					// Kept within 0..100; DrawShadow turns it into an alpha byte, e.g. 60 gives
					// 153.
					if (_cursorOpacity < 0)
					{
						_cursorOpacity = 0;
					}
					if (_cursorOpacity > 100)
					{
						_cursorOpacity = 100;
					}
					PrepareAllGraphics(MaskRecreateFlags.RecreateCursorMask);
				}
			}
		}

		public Margins Margins
		{
			get { return _margins; }
			set
			{
				// Moves the change subscription from the old object to the new one. Assigning does
				// not repaint by itself.
				_margins.PropertyChanged -= new PropertyChangedEventHandler(Margins_PropertyChanged);
				_margins = value;
				_margins.PropertyChanged += new PropertyChangedEventHandler(Margins_PropertyChanged);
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
					// Only the overall mask uses BackColor, so only it is dropped.
					PrepareAllGraphics(MaskRecreateFlags.RecreateOverallMask);
				}
			}
		}
		
		public BackColorFillType BackColorFill
		{
			get { return _backColorFill; }
			set
			{
				if (_backColorFill != value)
				{
					_backColorFill = value;
					// The fill type is baked into the overall mask, so only that mask is dropped.
					PrepareAllGraphics(MaskRecreateFlags.RecreateOverallMask);
				}
			}
		}

		protected virtual bool ShouldSerializeBackColorFill()
		{
			return BackColorFill != BackColorFillType.GradientFill;
		}

		protected virtual bool ShouldSerializeCursorOpacity()
		{
			return CursorOpacity != 60;
		}
		#endregion

		#region Private variables
		private CylinderCollection _cylinders;
		private Color _shadowColor;
		private Bitmap _cursorMask;
		private Bitmap _iWheelMask;
		private Bitmap _shadowMask;
		private BackColorFillType _backColorFill;
		private int _intCylinderMouseIsOver;
		private int _visibleItems;
		private bool _boolSpinning;
		private bool _ignoreMouseEvents;
		private List<SpinInfo> _lstSpinInfo;
		private Thread _thrdSpin;
		private int _cursorOpacity;
		private bool _blnDisposed;
		private Margins _margins;
		private SizeF _dimensions = new SizeF(1f, 1f);
		#endregion

		#region Margins
		private void Margins_PropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			PrepareAllGraphics(MaskRecreateFlags.RecreateAllMasks);
		}

		/// <summary>
		/// Recreates default margins and their subscription when the field is null, so the
		/// *MarginPixels methods always have an object to read.
		/// </summary>
		void EnsureMargins()
		{
			if (_margins == null) 
			{
			    _margins = new Margins();
			    _margins.PropertyChanged += new PropertyChangedEventHandler(Margins_PropertyChanged);
                SetInitialMargins();
			}
		}

		private void SetInitialMargins()
		{
			// All four margins are 10 pixels. The *MarginPixels methods multiply them by the
			// truncated scale factor.
			_margins.Left.Unit = DistanceUnits.Pixels;
			_margins.Right.Unit = DistanceUnits.Pixels;
			_margins.Top.Unit = DistanceUnits.Pixels;
			_margins.Bottom.Unit = DistanceUnits.Pixels;
			_margins.Left.Quantity = 10;
			_margins.Right.Quantity = 10;
			_margins.Top.Quantity = 10;
			_margins.Bottom.Quantity = 10;
		}
		#endregion Margins

		#region Cylinder collection
		internal void HandleCylindersChanged(object sender, CylindersChangedEventArgs e)
		{
			// In the designer every change repaints everything and drops all masks.
			if (this.Site != null && this.Site.DesignMode)
			{
				PrepareAllGraphics(MaskRecreateFlags.RecreateAllMasks);
				return;
			}
			switch (e.ChangeType)
			{
				case CylinderChangeType.AllCylindersRemoved:
					{
						PrepareAllGraphics(MaskRecreateFlags.RecreateAllMasks);
						break;
					}
				case CylinderChangeType.ContentChanged:
					{
						// Only that cylinder's rectangle is repainted, and the masks are kept.
						Rectangle rctInvalidateValue = getCylinderRectAt(e.CylinderIndex);
						this.InvalidateAll(rctInvalidateValue, MaskRecreateFlags.None);
						break;
					}
				case CylinderChangeType.DimensionsChanged:
				case CylinderChangeType.CylinderInserted:
				case CylinderChangeType.OneCylinderRemoved:
					{
						Rectangle rctInvalidateValueDimension;
						// For an index in range, repaints from that cylinder's left edge to the
						// right border at full height. Otherwise, such as an index equal to Count
						// after the last cylinder was removed, the whole client area is repainted.
						if (e.CylinderIndex >= 0 && e.CylinderIndex < _cylinders.Count)
						{
							// Invalidate everything after this column
							rctInvalidateValueDimension = getCylinderRectAt(e.CylinderIndex);
							rctInvalidateValueDimension.Y = 0;
							rctInvalidateValueDimension.Height = this.Height;
							rctInvalidateValueDimension.Width = this.Width - rctInvalidateValueDimension.X;
						}
						else
						{
							// Invalidate all
							rctInvalidateValueDimension = this.ClientRectangle;
						}
						this.InvalidateAll(rctInvalidateValueDimension, MaskRecreateFlags.RecreateAllMasks);
						break;
					}
				// Needs neither a repaint nor a mask change.
				case CylinderChangeType.NoVisualChanged:
					{
						break;
					}
				default:
					{
						PrepareAllGraphics(MaskRecreateFlags.RecreateAllMasks);
						break;
					}
			}
		}
		#endregion

		#region Margins/Dimension/Wheel parameter
		/// <summary>
		/// Pixel margins are Quantity times the truncated width factor: 10 × (int)1.5 = 10, 10 ×
		/// (int)2 = 20. Other units are a percentage of Width, rounded: 5 of 300 gives 15.
		/// </summary>
		internal int LeftMarginPixels()
		{
			EnsureMargins();

			if (_margins.Left.Unit == DistanceUnits.Pixels)
			{
				return _margins.Left.Quantity * (int)_dimensions.Width;
			}
			else
			{
				return (int)Math.Round((_margins.Left.Quantity / 100f) * this.Width);
			}
		}

		internal int RightMarginPixels()
		{
			EnsureMargins();

			if (_margins.Right.Unit == DistanceUnits.Pixels)
			{
				return _margins.Right.Quantity * (int)_dimensions.Width;
			}
			else
			{
				return (int)Math.Round((_margins.Right.Quantity / 100f) * this.Width);
			}
		}

		/// <summary>
		/// Vertical margins use the height factor and the control's Height.
		/// </summary>
		internal int TopMarginPixels()
		{
			EnsureMargins();

			if (_margins.Top.Unit == DistanceUnits.Pixels)
			{
				return _margins.Top.Quantity * (int)_dimensions.Height;
			}
			else
			{
				return (int)Math.Round((_margins.Top.Quantity / 100f) * this.Height);
			}
		}

		internal int BottomMarginPixels()
		{
			EnsureMargins();

			if (_margins.Bottom.Unit == DistanceUnits.Pixels)
			{
				return _margins.Bottom.Quantity * (int)_dimensions.Height;
			}
			else
			{
				return (int)Math.Round((_margins.Bottom.Quantity / 100f) * this.Height);
			}
		}

		/// <summary>
		/// width is how much we draw on the screen, in the middle the cylinders 
		/// </summary>
		/// <returns></returns>
		internal int ContentWidth()
		{
			// Negative when the margins are wider than the control; Draw checks for this before
			// painting the wheel.
			return this.Width - LeftMarginPixels() - RightMarginPixels();
		}

		/// <summary>
		/// height is how much we draw on the screen, excluding the margins 
		/// </summary>
		/// <returns></returns>
		internal int ContentHeight()
		{
			return this.Height - TopMarginPixels() - BottomMarginPixels();
		}
		#endregion

		#region Invalidaters
		private void PrepareAllGraphics(MaskRecreateFlags flags)
		{
			InvalidateAll(this.ClientRectangle, flags);
		}

		/// <summary>
		/// Runs on the UI thread, so the queued paint cannot happen between these steps; masks
		/// dropped here are rebuilt on that paint.
		/// </summary>
		private void InvalidateAll(Rectangle invalidateRect, MaskRecreateFlags flags)
		{
			Dirty = true;
			Invalidate(invalidateRect);
			PrepareMaskGraphics(flags);
		}

		internal int ControlHeight() 
        {
			return this.Height;
		}
		#endregion

		#region Drawing
		/// <summary>
		/// draws the overall mask over the control, leaving the cylinder area transparent
		/// </summary>
		/// <param name="gxOff"></param>
		/// <param name="aLayout"></param>
		private void DrawVerticalLines(Graphics gxOff, IntQuad aLayout)
		{
			// Rebuilds the overall mask if needed. The window starts at the margins; it is the
			// layout width minus 1 wide and the content height minus the truncated height factor
			// minus 1 tall, e.g. 150 gives 148 at factor 1. The corner size is 9 scaled pixels.
			Rectangle rctWheel = new Rectangle(0, 0, this.Width, this.Height);
			Point locWheel = new Point(LeftMarginPixels(), TopMarginPixels());
			Size szWheel = new Size(aLayout.intCylinderAreaWidth - 1, ContentHeight() - (int)_dimensions.Height - 1);
			Size szMask =  new Size(9 * (int)_dimensions.Width, 9 * (int)_dimensions.Height) ;
			PrepareOverallMask(rctWheel.Size, locWheel, szWheel, szMask);

			Rectangle rctDstImage = new Rectangle(0, 0, this.Width, this.Height);

			ImageAttributes imgAttr = new ImageAttributes();
			// Low and high key are both Pink, so exactly that color becomes transparent.
			imgAttr.SetColorKey(COLOR_MASK_COLOR_KEY, COLOR_MASK_COLOR_KEY);

			gxOff.DrawImage(_iWheelMask,
				rctDstImage,
				rctDstImage.X,
				rctDstImage.Y,
				rctDstImage.Width,
				rctDstImage.Height,
				GraphicsUnit.Pixel,
				imgAttr);
		}

		/// <summary>
		/// Draws each cylinder up to the last visible one, clipping that last one to
		/// intLastCylinderWidthVisible. X advances by the drawn width plus one gap.
		/// </summary>
		private void DrawCylinders(Graphics gxOff, IntQuad aLayout)
		{
			Rectangle rctDrawingArea = new Rectangle();
			rctDrawingArea.X = LeftMarginPixels();
			rctDrawingArea.Y = TopMarginPixels();
			rctDrawingArea.Height = getCylindersHeight();
			int l = 0;
			for (; l <= aLayout.intArrayIndexOfLastVisibleCylinder; l++)
			{

				Cylinder aCylinder = _cylinders[l];
				if (l < aLayout.intArrayIndexOfLastVisibleCylinder)
				{
					rctDrawingArea.Width = aCylinder.Width;
				}
				else
				{
					rctDrawingArea.Width = aLayout.intLastCylinderWidthVisible;
				}
				aCylinder.DrawData(gxOff, rctDrawingArea);
				rctDrawingArea.X += rctDrawingArea.Width + calculateSpaceBetweenCilinders();
			}
		}

		/// <summary>
		/// draws the cylinder backgrounds and the lines between the cylinders
		/// </summary>
		/// <param name="gxOff"></param>
		/// <param name="aLayout"></param>
		private void DrawBackColorFill(Graphics gxOff, IntQuad aLayout)
		{
			Rectangle rctDrawingArea = new Rectangle();
			rctDrawingArea.X = LeftMarginPixels();
			rctDrawingArea.Y = TopMarginPixels();
			rctDrawingArea.Height = ContentHeight();

			// draw topdown
			Cylinder aCylinder;
			// The pen is as wide as the gap, so each separator fills the gap.
			Pen aPen = new Pen(BACK_COLOR_FILL_COLOR_COLUMN_LINE, calculateSpaceBetweenCilinders());
			for (int i = 0; i <= aLayout.intArrayIndexOfLastVisibleCylinder; i++)
			{
				aCylinder = _cylinders[i];
				// A separator follows every visible cylinder but the last, at Right + gap / 2.
				// With X 10, width 50 and gap 1 it falls on x = 60, the gap pixel before the next
				// cylinder at 61.
				if (i < aLayout.intArrayIndexOfLastVisibleCylinder)
				{
					rctDrawingArea.Width = aCylinder.Width;
					gxOff.DrawLine(aPen,
					rctDrawingArea.Right + calculateSpaceBetweenCilinders() / 2,
					TopMarginPixels(),
					rctDrawingArea.Right + calculateSpaceBetweenCilinders() / 2,
					this.Bottom - BottomMarginPixels());
				}
				else
				{
					rctDrawingArea.Width = aLayout.intLastCylinderWidthVisible;
				}
				aCylinder.DrawBackground(gxOff, rctDrawingArea);
				rctDrawingArea.X = rctDrawingArea.Right + calculateSpaceBetweenCilinders();
			}
			aPen.Dispose();
		}

		private void DrawShadow(Graphics gxOff, IntQuad aLayout)
		{
			int intHeight = ContentHeight();
			Rectangle r = new Rectangle();
			r.X = LeftMarginPixels();
			// The band is one item tall and centered in the content. Content 150 with 5 items
			// gives height 30 at top margin + 60.
			r.Height = intHeight / _visibleItems;
			r.Y = TopMarginPixels() + (intHeight / 2) - (r.Height / 2);
			r.Width = (aLayout.intCylinderAreaWidth + ((_cylinders.Count - 1) * calculateSpaceBetweenCilinders()) + 1);

			// Draw cursor
			Size szCursor = new Size(r.Width, r.Height);

			PrepareCursorMask(szCursor);

			if (_cursorMask != null)
			{
				// Opacity 0..100 is scaled to an alpha byte: 60 / 100 × 255 = 153.
				GdiBlitter.TryAlphaBlend(gxOff, _cursorMask, (byte)(_cursorOpacity / 100f * 255f), r.X, r.Y);
			}
		}

		/// <summary>
		/// Builds the bitmap only when none is cached, so the sizes passed in take effect only
		/// after PrepareMaskGraphics drops it. The background is the control color, the parent's
		/// look, or a two-band vertical gradient. A rounded frame filled with the key color then
		/// marks the cylinder window.
		/// </summary>
		private void PrepareOverallMask(Size aBitmapSize, Point aCylinderDrawPoint, Size aCylinderSize, Size aMiddleBarSize)
		{
			if (_iWheelMask == null)
			{
				_iWheelMask = new Bitmap(aBitmapSize.Width, aBitmapSize.Height);
				Rectangle r;
				r = new Rectangle();
				using (Graphics gxOffLocalMask = Graphics.FromImage(_iWheelMask))
				{
					// back of wheel
					if (this.BackColorFill == BackColorFillType.ControlColor)
					{
						gxOffLocalMask.Clear(this.BackColor);
					}
					else if (this.BackColorFill == BackColorFillType.Transparent)
					{
						// The third-party panel type is looked up by name so that no assembly
						// reference is needed. For any parent other than a panel, the parent's
						// plain BackColor is used.
						Type aParentType = System.Type.GetType("DevExpress.XtraEditors.PanelControl");
						if (aParentType == null)
						{
							aParentType = typeof(System.Windows.Forms.Panel);
						}
						if (!aParentType.IsInstanceOfType(this.Parent))
						{
							gxOffLocalMask.Clear(this.Parent.BackColor);
						}
						else
						{
							r = new Rectangle(aCylinderDrawPoint.X, aCylinderDrawPoint.Y, aCylinderSize.Width, aCylinderSize.Height);
							DrawParentBackground(aParentType, gxOffLocalMask, r);
						}
					}
					else
					{
						// gradient fill for whole control
						r.X = r.Y = 0;
						r.Width = aBitmapSize.Width;
						// The upper band covers the top half of the bitmap and the lower band
						// starts right below it at r.Y = r.Height.
						r.Height = aBitmapSize.Height / 2;
						GradientHelpers.DrawGradientLinear(gxOffLocalMask, r, BACK_COLOR_FILL_COLOR_UPPER_BAR_BEGIN, BACK_COLOR_FILL_COLOR_UPPER_BAR_END, GradientHelpers.GradientDirection.Vertical);
						r.Y =  r.Height ;
						GradientHelpers.DrawGradientLinear(gxOffLocalMask, r, BACK_COLOR_FILL_COLOR_LOWER_BAR_BEGIN, BACK_COLOR_FILL_COLOR_LOWER_BAR_END, GradientHelpers.GradientDirection.Vertical);
					}

					// middle bar, paint on top of gradient fill
					r.X = aCylinderDrawPoint.X;
					r.Y = aCylinderDrawPoint.Y;
					r.Width = aCylinderSize.Width;
					r.Height = aCylinderSize.Height;
					// A back color equal to the key would be keyed out along with the window. Here
					// the frame is drawn in Pink with blue raised by 10 (203 to 213), a color the
					// key does not match.
					if (this.BackColorFill == BackColorFillType.ControlColor && this.BackColor == COLOR_MASK_COLOR_KEY)
					{
						Color aColor = COLOR_MASK_COLOR_KEY;
						aColor = System.Drawing.Color.FromArgb(aColor.R, aColor.G, aColor.B + 10);
						GdiBlitter.DrawRoundedBorder(gxOffLocalMask, BrushFactory.GetPenWithLineWitdh(aColor, 1.0f), aColor, r, aMiddleBarSize);
					}
					else
					{
						// transparent part
						GdiBlitter.DrawRoundedBorder(gxOffLocalMask, BrushFactory.GetPenWithLineWitdh(COLOR_MASK_COLOR_KEY, 1.0f), COLOR_MASK_COLOR_KEY, r, aMiddleBarSize);
					}
				}
			}
		}


		/// <summary>
		/// Draws the background image of the parent control into the mask
		/// </summary>
		/// <param name="aParentType"></param>
		/// <param name="gxOffLocalMask"></param>
		/// <param name="r"></param>
		private void DrawParentBackground(System.Type aParentType, Graphics gxOffLocalMask, Rectangle r)
		{
			// Reads the parent's BackgroundImage by reflection on the given type. The value is
			// cast to Bitmap, so it must be a Bitmap or null.
			PropertyInfo aGetBackgroundImageMethod = aParentType.GetProperty("BackgroundImage");
			if (aGetBackgroundImageMethod == null)
			{
				throw new System.MissingMethodException("a strange control");
			}
			else
			{
				Bitmap imgTemp = (Bitmap)aGetBackgroundImageMethod.GetValue(this.Parent, null);


				// Without an image the parent's plain BackColor is used.
				if (imgTemp == null)
					gxOffLocalMask.Clear(this.Parent.BackColor);
				else
					r = DrawSixWheelPieces(gxOffLocalMask, r, imgTemp);

			}
		}

		/// <summary>
		/// Draws the pieces of the parent's background image around the cylinder area
		/// </summary>
		/// <param name="gxOffLocalMask"></param>
		/// <param name="area"></param>
		/// <param name="imgBackgroundImageOfMaster"></param>
		/// <returns></returns>
		private Rectangle DrawSixWheelPieces(Graphics gxOffLocalMask, Rectangle area, Bitmap imgBackgroundImageOfMaster)
		{
			// first bar
			Rectangle rctSourceImage = new Rectangle(0, 0, _iWheelMask.Width, area.Top); ;
			// Top strip: full width, from the top down to the window top plus 9 scaled pixels; at
			// factor 1 with a top of 10 that is rows 0..18.
			rctSourceImage.Height += 9 * (int)_dimensions.Height;
			Rectangle area2 = rctSourceImage;
			rctSourceImage.X = base.Location.X;
			rctSourceImage.Y = base.Location.Y;
			gxOffLocalMask.DrawImage(imgBackgroundImageOfMaster, area2, rctSourceImage, GraphicsUnit.Pixel);
			// second one
			rctSourceImage.Y = rctSourceImage.Y + area.Height + rctSourceImage.Height - 18 * (int)_dimensions.Height;
			area2.Y = area2.Y + area.Height + rctSourceImage.Height - 18 * (int)_dimensions.Height;
			rctSourceImage.Height = _iWheelMask.Height - area.Bottom + 9 * (int)_dimensions.Height;
			area2.Height = rctSourceImage.Height;

			gxOffLocalMask.DrawImage(imgBackgroundImageOfMaster, area2, rctSourceImage, GraphicsUnit.Pixel);

			// third one
			rctSourceImage.Y = base.Location.Y + area.Top;
			area2.Y = area.Top;
			rctSourceImage.Width = area.X + 9 * (int)_dimensions.Width;
			area2.Width = rctSourceImage.Width;
			rctSourceImage.Height = area.Height;
			area2.Height = rctSourceImage.Height;
			gxOffLocalMask.DrawImage(imgBackgroundImageOfMaster, area2, rctSourceImage, GraphicsUnit.Pixel);

			// fourth one
			rctSourceImage.X = base.Location.X + _iWheelMask.Width - area.Right - 9 * (int)_dimensions.Width;
			area2.X = _iWheelMask.Width - area.Right - 9 * (int)_dimensions.Width;
			// Runs from the computed X to the mask's right edge.
			rctSourceImage.Width = _iWheelMask.Width - area2.X;
			area2.Width = rctSourceImage.Width;
			gxOffLocalMask.DrawImage(imgBackgroundImageOfMaster, area2, rctSourceImage, GraphicsUnit.Pixel);

			return area;
		}

		/// <summary>
		/// Two vertical gradient halves with a black line on the top and bottom rows. The bitmap is
		/// cached at the first size asked for until RecreateCursorMask or a full drop clears it.
		/// </summary>
		private void PrepareCursorMask(Size aSize)
		{
			if (_cursorMask == null)
			{
				_cursorMask = new Bitmap(aSize.Width, aSize.Height);
				using (Graphics g = Graphics.FromImage(_cursorMask))
				{
					Rectangle r;
					r = new Rectangle();
					r.X = r.Y = 0;
					r.Width = aSize.Width;
					r.Height = aSize.Height / 2;
					// make rectangle from middle to lower part
					GradientHelpers.DrawGradientLinear(
						g,
						r,
						CURSOR_COLOR_UPPER_BEGIN,
						CURSOR_COLOR_UPPER_END,
						GradientHelpers.GradientDirection.Vertical);
					r.Y += r.Height;
					GradientHelpers.DrawGradientLinear(
						g,
						r,
						CURSOR_COLOR_LOWER_BEGIN, 
						CURSOR_COLOR_LOWER_END,
						GradientHelpers.GradientDirection.Vertical);

					// border
					Pen aPenBorder = BrushFactory.GetPenWithLineWitdh(Color.Black, 1.0f);

					// upper line
					g.DrawLine(aPenBorder, 0, 0, aSize.Width, 0);

					// lower line
					g.DrawLine(aPenBorder, 0, (aSize.Height -1), aSize.Width, (aSize.Height - 1));
				}
			}
		}

		/// <summary>
		/// Each flag bit disposes and nulls one cached bitmap. None drops nothing, which lets each
		/// spin tick repaint with the existing masks.
		/// </summary>
		private void PrepareMaskGraphics(MaskRecreateFlags flags)
		{
			// put distinct flags for redrawing bitmaps
			if ((flags & MaskRecreateFlags.RecreateCursorMask) != 0)
			{
				if (_cursorMask != null)
				{
					_cursorMask.Dispose();
					_cursorMask = null;
				}
			}
			if ((flags & MaskRecreateFlags.RecreateCylinderShadowMask) != 0)
			{
				if (_shadowMask != null)
				{
					_shadowMask.Dispose();
					_shadowMask = null;
				}
			}
			if ((flags & MaskRecreateFlags.RecreateOverallMask) != 0)
			{
				if (_iWheelMask != null)
				{
					_iWheelMask.Dispose();
					_iWheelMask = null;
				}
			}
		}
		#endregion

		#region Layout functions
		/// <summary>
		/// Adds cylinder widths with a gap between them until the sum reaches ContentWidth. That
		/// cylinder is the last visible one, cut by intModulo. With content 100, widths 40, 40, 40
		/// and gap 1: 41, 82, then 122, so intModulo is 22, the area is 100, and the third cylinder
		/// shows 18 pixels.
		/// </summary>
		private IntQuad getLayout()
		{
			IntQuad aLayout;
			aLayout = new IntQuad();

			int intCountCylinders = Cylinders.Count;
			if (intCountCylinders > 0)
			{
				aLayout.intCylinderAreaWidth = 0;
				int i = 0;
				int intMarginOffsetLeft = LeftMarginPixels();
				int intMarginOffsetRight = RightMarginPixels();
				int intAreaWidth = ContentWidth();
				foreach (Cylinder aCylinder in Cylinders)
				{
					aLayout.intCylinderAreaWidth += aCylinder.Width;
					if (aLayout.intCylinderAreaWidth >= intAreaWidth)
					{
						aLayout.intModulo = aLayout.intCylinderAreaWidth - this.Width + intMarginOffsetLeft + intMarginOffsetRight;
						aLayout.intCylinderAreaWidth -= aLayout.intModulo;
						aLayout.intArrayIndexOfLastVisibleCylinder = i;
						aLayout.intLastCylinderWidthVisible = aCylinder.Width - aLayout.intModulo;
						// A zero visible width means the previous cylinder and its gap exactly
						// filled the content. Widths 40 and 60 with content 41 give this, so
						// cylinder 0 becomes the last, shown whole.
						if (aLayout.intLastCylinderWidthVisible == 0)
						{
							if (aLayout.intArrayIndexOfLastVisibleCylinder > 0)
							{
								aLayout.intArrayIndexOfLastVisibleCylinder--;
								aLayout.intLastCylinderWidthVisible = Cylinders[aLayout.intArrayIndexOfLastVisibleCylinder].Width;
							}
							else
							{
								aLayout.intArrayIndexOfLastVisibleCylinder = 0;
								aLayout.intLastCylinderWidthVisible = 0;
							}
						}
						return aLayout;
					}
					else
					{
						// more space needed (space is needed after each cylinder)
						if (i < (intCountCylinders - 1))
						{
							aLayout.intCylinderAreaWidth += calculateSpaceBetweenCilinders();
						}
					}
					i++;
				}

				// default if all cylinders fit into the area
				aLayout.intArrayIndexOfLastVisibleCylinder = i - 1;
				aLayout.intLastCylinderWidthVisible = Cylinders[aLayout.intArrayIndexOfLastVisibleCylinder].Width;
				aLayout.intModulo = aLayout.intCylinderAreaWidth - intAreaWidth;
			}
			return aLayout;
		}
		#endregion

		#region Helper Methodes
		private Rectangle getCylinderRectAt(int intCylinderIndex)
		{
			if (intCylinderIndex < 0 || intCylinderIndex >= _cylinders.Count)
			{
				// invalid cylinder index!!!
				return new Rectangle(0, 0, 0, 0);
			}
			Rectangle r = new Rectangle(0, 0, 0, 0);
			r.X = LeftMarginPixels();
			r.Y = TopMarginPixels();
			r.Height = this.Height - TopMarginPixels() - BottomMarginPixels();
			r.Width = _cylinders[intCylinderIndex].Width;
			// X is the left margin plus the widths of all preceding cylinders.
			for (int i = 1; i <= intCylinderIndex; i++)
			{
				r.X += _cylinders[i - 1].Width;
			}
			return r;
		}

		private int getCylindersHeight()
		{
			return ContentHeight();
		}
		#endregion

		#region internal methodes

		/// <summary>
		/// allows sending events from the cylinders
		/// towards the top control - done for animation end events
		/// </summary>
		/// <param name="aCylinder"></param>
		internal void RaiseCylinderSpinningComplete(Cylinder aCylinder)
		{
			CylinderSpinningCompleteEventArgs aArgs = new CylinderSpinningCompleteEventArgs();

			// The index is looked up from the collection at the time of the call.
			aArgs.CylinderIndex = Cylinders.IndexOf(aCylinder);

			// Fire event
			OnCylinderSpinningComplete(aArgs);
		}
		#endregion

		#region Threads
		private delegate void SpinFinishedCallback(EventArgs e);
		private delegate void MaskInvalidateCallback(MaskRecreateFlags flags);

		/// <summary>
		/// Sorts the caller's list in place by cylinder index, then loops from the start tick. Each
		/// pass lands every cylinder whose SpinTime in milliseconds has passed and advances the
		/// others by ScrollVelocity. The loop ends when all have landed or the flag is cleared.
		/// With SpinTimes 1000 and 2000, the first lands on every pass after 1000 ms, and the loop
		/// ends after 2000.
		/// </summary>
		private void _threadProc()
		{
			List<SpinInfo> objLocalList;
			// The lock is taken on the list object read at thread start.
			lock (objLocalList = _lstSpinInfo)
			{
				_lstSpinInfo.Sort(SpinInfo.CompareSpinInfoByCylinderIndex);

				bool allDone = false;
				int spinTick = Environment.TickCount;
				while ((_boolSpinning) && (!allDone))
				{
					allDone = true;
					for (int i = 0; i < _lstSpinInfo.Count; i++)
					{
						Cylinder aCylinder = _cylinders[_lstSpinInfo[i].CylinderIndex];
						int maxDuration = _lstSpinInfo[i].SpinTime;
						// The int subtraction wraps, so the elapsed time stays right when
						// TickCount rolls over.
						if ((Environment.TickCount - spinTick) > maxDuration)
						{
							aCylinder.LandAtRow(_lstSpinInfo[i].LandingPosition);
						}
						else
						{
							allDone = false;
							aCylinder.SpinUpDown(_lstSpinInfo[i].ScrollVelocity);
						}
					}
					MaskInvalidateCallback aPrepareGraphicsDelegate = new MaskInvalidateCallback(PrepareAllGraphics);
					object[] aObject = new object[1];
					aObject[0] = MaskRecreateFlags.None;
					// Invoke blocks until the UI thread has queued the repaint, which paces the
					// loop. This is why BeginSpinning and OnHandleDestroyed pump messages while
					// joining.
					this.Invoke(aPrepareGraphicsDelegate, aObject);
					Thread.Sleep(0);
				}
			}
			SpinFinishedCallback aSpinningCompleteHandler = new SpinFinishedCallback(OnSpinningComplete);
			object[] oSpinningCompleteObject = new object[1];
			oSpinningCompleteObject[0] = EventArgs.Empty;
			// Raised on the UI thread after the loop ends, whether all cylinders landed or
			// spinning was stopped early. BeginInvoke does not wait for the handlers, so a
			// handler that starts the next spin does not join a thread that waits for it.
			this.BeginInvoke(aSpinningCompleteHandler, oSpinningCompleteObject);
		}
		#endregion
	}
}
