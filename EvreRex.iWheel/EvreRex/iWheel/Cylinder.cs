using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Text;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using System.Reflection;
using System.Resources;

namespace EvreRex.iWheel
{
	#region Cylinder class
	public abstract class Cylinder : IWheelHost, IDisposable
	{
		#region Data
		private float				m_HighlightWidth	= 2.0f;
		private int				m_DefaultWidth		= 50;
		private int				m_Width;
		private Color				m_BackColor			= Color.White;
		private int				m_SelectedIndex;
		private Image			 mScratchItemImage	  = null;
		private bool				m_ContinuousList	   = false;
		static internal SizeF   unitSize				 = new SizeF(1,1);
		private Color			  mTop_Color;
		private int				mScrollCount		   = 0;
		private Bitmap	  mScratchPanBitmap;
		private ResourceManager	mResMgr;
		private	int				mScrollDirection	   = 0;
		private string			m_Name				   = string.Empty;
		private bool				mbIsDisposed		   = false;
		private SpinEngine  m_VelocityManager;
		private int				mSpinTick;
		private float			mSpinRest;
		private event IndexChangedEventHandler   mSelectedIndexChanged;

		protected CylinderCollection	  Parent;
		protected object[]				m_Data;
		#endregion
		#region Constructor
		public Cylinder()
		{
			m_SelectedIndex			= -1;
			// m_BackColor stays as the default that ShouldSerializeBackColor compares against.
			mTop_Color				= m_BackColor;
			m_Width					= m_DefaultWidth;
			m_Name					= string.Empty;
			m_ContinuousList		= false;
			m_Data					= new object[0];
		}
		~Cylinder()
		{
			Dispose( false );
		}
		#endregion
		#region Abstract members
		protected abstract void DrawItem( Graphics aGraphics, RectangleF aRectF, int aIndex );
		#endregion
		#region Virtual members
		/// <summary>
		/// Occurs when the <see cref="Cylinder.SelectedIndex"/> is changed
		/// Clients can subscribe to this event to be notified when the SelectedIndex has changed
		/// </summary>
		public event IndexChangedEventHandler SelectedIndexChanged
		{
			// Synchronized accessors lock on the instance, so subscriptions from other threads do
			// not race.
			[MethodImpl(MethodImplOptions.Synchronized)]
			add
			{
				mSelectedIndexChanged += value;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove
			{
				mSelectedIndexChanged -= value;
			}
		}
		#endregion

		#region Public properties

		/// <summary>
		/// Returns the number of Items in this Cylinder
		/// </summary>
		public virtual int Items
		{
			get
			{
				return m_Data.Length;
			}
		}

		/// <summary>
		/// Gets/Sets the SelectedIndex for the Cylinder class
		/// Determines value of the Item to show in the middle of the Cylinder
		/// </summary>
		public virtual int SelectedIndex
		{
			get
			{
                return m_SelectedIndex;
			}
			set
			{
                // Assignment goes through ScrollToIndex with reset, so the nudge is cleared and
                // out-of-range values are ignored.
                if (mbIsDisposed)
                {
                    throw new ObjectDisposedException(this.Name);
                }
				ScrollToIndex(value, true);
			}
		}
        /// <summary>
        /// Determines whether the Cylinder has been spun (ie user has released the mouse and it is spinning freely)
        /// </summary>
        public bool IsSpun
        {
            get
            {
                return m_VelocityManager.IsSpun();
            }
        }

		/// <summary>
		/// Gets/Sets the Width of this Cylinder
		/// </summary>
		public int Width
		{
			get
			{
				// Stored unscaled and reported multiplied by unitSize, so ShouldSerializeWidth
				// compares the scaled value with the default.
				return ( int ) ( m_Width * unitSize.Width );
			}
			set
			{
				if ( m_Width != value )
				{
					m_Width = value;
					OnChanged( CylinderChangeType.DimensionsChanged );
				}
			}
		}

		/// <summary>
		/// Gets/Sets whether the items in this cylinder can wrap at the end
		/// </summary>
		public bool ContinuousList
		{
			get
			{
				return m_ContinuousList;
			}

			set
			{
				if ( m_ContinuousList != value )
				{
					m_ContinuousList = value;
					OnChanged( CylinderChangeType.ContentChanged );
				}
			}
		}

		/// <summary>
		/// Gets/Sets the Name of this Cylinder
		/// </summary>
		public string Name
		{
			get
			{
				return m_Name;
			}
			set
			{
				if ( m_Name != value )
				{
					m_Name = value;
				}
			}
		}

		/// <summary>
		/// Gets/Sets the Background Color of this Cylinder
		/// </summary>
		public Color BackColor
		{
			get
			{
				return mTop_Color;
			}
			set
			{
				if ( value != mTop_Color )
				{
					mTop_Color = value;
					// The cached base image is painted with the old colour, so it is discarded.
					FreeScratchBitmap();
					OnChanged( CylinderChangeType.ContentChanged );
				}
			}
		}
		#endregion
		#region Static properties
		public static int TuneStep
		{
			get
			{
				return SpinEngine.s_TuneStep;
			}
			set
			{
				// Shared by every cylinder, since it lives on SpinEngine statically.
				SpinEngine.s_TuneStep = value;
			}
		}
		#endregion
		#region Internal methods
		internal void Attach( CylinderCollection Cylinder )
		{
			Parent = Cylinder;
            // A new engine is created on each attach. Spin members and IsSpun require an attached
            // cylinder, since the engine is null before Attach and after Detach.
            m_VelocityManager = new SpinEngine( this );
		}
		internal void Detach()
		{
            m_VelocityManager.ScrollStop();
			m_VelocityManager = null;
			Parent = null;
		}
		internal void SetIndexDirect( int c )
		{
			if ( 0 > c || c >= m_Data.Length )
			{
				throw new System.ArgumentException();
			}
			m_SelectedIndex = c;
			mScrollCount		= 0;
		}
		internal void SpinBy( int nOffset )
		{
			int count = m_Data.Length;

			// no need to scroll if single item BOF or EOF
			if ( ContinuousList == false )
			{
				if ( ( ( SelectedIndex == 0 ) && ( mScrollCount == 0 ) && ( nOffset < 0 ) )
					|| ( ( SelectedIndex == ( count - 1 ) ) && ( mScrollCount == 0 ) && ( nOffset > 0 ) ) )
				{
					return;
				}
			}
			if ( null != Parent )
			{
				int sig2			 = GetHeight();
				bool sigrfla = false;
				mScrollCount		+= nOffset;

				// if scrolled an entire GetHeight(), update index and reset nudge value
				if ( ( mScrollCount >= ( sig2 / 2 ) ) || ( mScrollCount < ( -sig2 / 2 ) ) )
				{
					// recalculate SelectedIndex
					m_SelectedIndex += ( (mScrollCount - (sig2 / 2)) / sig2 );

					// calculate new nudge value
					if ( mScrollCount > 0 )
					{
						m_SelectedIndex++;
						mScrollCount = ( mScrollCount - sig2 / 2 ) % sig2 - ( sig2 / 2 );
					}
					else
					{
						if ( mScrollCount < 0 )
						{
						mScrollCount += sig2;
						mScrollCount %= sig2;
						sigrfla = true;
						}
					}
					if ( ContinuousList )
					{
						m_SelectedIndex %= count;
						if ( m_SelectedIndex < 0 )
						{
						m_SelectedIndex += count;
						}
					}
					else
					{
						if ( m_SelectedIndex < 0 )
						{
							m_SelectedIndex = 0;
							if ( sigrfla )
							{
								mScrollCount = 0;
							}
						}
						else
						{
							if ( m_SelectedIndex >= count )
							{
								m_SelectedIndex = count - 1;
								if ( sigrfla == false )
								{
									mScrollCount = 0;
								}
							}
						}
					}
				}
				// Any offset that is not positive records direction -1.
				mScrollDirection = ( nOffset > 0 ) ? 1 : -1;
			}
		}
		internal void StartSpin( int x, int y )
		{
			m_VelocityManager.StartSpin( x, y );
		}
		internal void ContinueSpin( int x, int y )
		{
			m_VelocityManager.DrivenScroll( x, y );
		}
		internal void StopSpin( int x, int y )
		{
			m_VelocityManager.EndSpin( x, y );
		}
		/// <summary>
		/// Used by the wheel's spin thread: scrolls by the pixels due at nVelocity items per
		/// second since the last call (a gap counts as 50 ms at most); the fraction left over
		/// is carried to the next call.
		/// </summary>
		internal void SpinUpDown( int nVelocity )
		{
			int tick = Environment.TickCount;
			float pixels = mSpinRest + nVelocity * GetHeight() * Math.Min( ( uint ) ( tick - mSpinTick ), 50u ) / 1000f;
			mSpinTick = tick;
			mSpinRest = pixels - ( int ) pixels;
			Scroll( ( int ) pixels );
		}
		/// <summary>
		/// Ends a spin of the wheel's spin thread on the given item, centred.
		/// </summary>
		internal void LandAtRow( int nRow )
		{
			mSpinRest = 0;
			SelectedIndex = nRow;
		}
		#endregion
		#region Public methods
		public void Dispose()
		{
			Dispose( true );
			GC.SuppressFinalize( this );
		}
		public virtual void Dispose( bool disposing )
		{
			if ( mbIsDisposed == false )
			{
				// Managed bitmaps and the engine are touched only on explicit Dispose, not from
				// the finalizer.
				if ( disposing )
				{
					if ( null != mScratchItemImage )
					{
						mScratchItemImage.Dispose();
						mScratchItemImage = null;
					}
					if ( null != mScratchPanBitmap )
					{
						mScratchPanBitmap.Dispose();
						mScratchPanBitmap = null;
					}
					if ( null != m_VelocityManager )
					{
						m_VelocityManager.ScrollStop();
					}
				}
				mbIsDisposed = true;
			}
		}
		/// <summary>
		/// Programatically re-centers the selected item in this cylinder
		/// </summary>
		/// <param name="bCenterClosest">
		///     if true causes the selected item to be centered at the closest distance,
		///     else if false the selected item is centered in its natural up/down direction
		/// </param>
		public void CenterSelectedItem( bool bCenterClosest )
		{
			if ( bCenterClosest )
			{
				m_VelocityManager.SpinNoBounceAwayFrom( 0 ,-mScrollCount);
			}
			else
			{
				// Completes the motion in the last scroll direction. Example h = 40, nudge 15,
				// moving positive: a distance of 25 carries on to the next slot instead of going
				// back.
				if ( mScrollDirection > 0 )
				{
					if ( mScrollCount < 0 )
					{
						m_VelocityManager.SpinNoBounceAwayFrom( 0, -mScrollCount );
					}
					else
					{
						m_VelocityManager.SpinNoBounceAwayFrom( 0, GetHeight() - mScrollCount );
					}
				}
				else
				{
					if ( mScrollCount > 0 )
					{
						m_VelocityManager.SpinNoBounceAwayFrom( 0, -mScrollCount );
					}
					else
					{
						// Moving negative with nudge -15 passes -40 + 15 = -25.
						m_VelocityManager.SpinNoBounceAwayFrom( 0, -GetHeight() - mScrollCount );
					}
				}
			}
		}

		/// <summary>
		/// Used to programatically spin the contents of this Cylinder by the specified number of pixels
		/// </summary>
		/// <param name="nOffset">
		///     The number of pixels by which to spin the contents of the Cylinder
		///     Positive values move the items passed the center dashes in a negative direction (thus 
		///     causing the data behind to be reveal in the centered position)
		///</param>
		public void Scroll( int nOffset )
		{
			if ( nOffset == 0 )
			{
				return;
			}
			int count = m_Data.Length;
			// no need to scroll if single item BOF or EOF
			if ( ContinuousList == false )
			{
				if ( ( ( SelectedIndex == 0 ) && ( mScrollCount == 0 ) && ( nOffset < 0 ) )
					|| ( ( SelectedIndex == ( count - 1 ) ) && ( mScrollCount == 0 ) && ( nOffset > 0 ) ) )
				{
					m_VelocityManager.ScrollStop();
					return;
				}
			}
			if ( null != Parent )
			{
				int index_int		   = SelectedIndex;
				int clip_rect_height = GetHeight();
				int mTemp_Scroll	   = mScrollCount;
				int mTemp_Selected_Index = index_int;
				bool bLocalFlag		 = false;
				mTemp_Scroll			+= nOffset;

				// if scrolled an entire GetHeight(), update index and reset nudge value
				if ( ( mTemp_Scroll >= ( clip_rect_height / 2 ) ) || ( mTemp_Scroll < ( -clip_rect_height / 2 ) ) )
				{
					// recalculate SelectedIndex
					mTemp_Selected_Index = index_int + ( (mTemp_Scroll - (clip_rect_height / 2)) / clip_rect_height );

					// calculate new nudge value
					if ( mTemp_Scroll > 0 )
					{
						mTemp_Selected_Index ++;
						mTemp_Scroll = ( mTemp_Scroll - clip_rect_height / 2 ) % clip_rect_height - ( clip_rect_height / 2 );
					}
					else
					{
						if ( mTemp_Scroll < 0 )
						{
						mTemp_Scroll += clip_rect_height;
						mTemp_Scroll %= clip_rect_height;
						bLocalFlag = true;
						}
					}
					if ( ContinuousList )
					{
						mTemp_Selected_Index %= count;
						if ( mTemp_Selected_Index < 0 )
						{
						mTemp_Selected_Index += count;
						}
					}
					else
					{
						if ( mTemp_Selected_Index < 0 )
						{
							mTemp_Selected_Index = 0;
							if ( bLocalFlag )
							{
								mTemp_Scroll = 0;
							}
						}
						else
						{
							if ( mTemp_Selected_Index >= count )
							{
								mTemp_Selected_Index = count - 1;
								if ( bLocalFlag == false )
								{
									mTemp_Scroll = 0;
								}
							}
						}
					}
				}
				// When the index changes, the nudge is written directly, because ScrollToIndex
				// raises both the index event and the redraw. Otherwise SetScrollCount redraws
				// only when the nudge actually moved.
				if ( ((mTemp_Selected_Index != index_int)&&(GetScrollCount() != mTemp_Scroll))
					)
				{
					mScrollCount = mTemp_Scroll;
				}
				else
				{
					SetScrollCount(mTemp_Scroll);
				}
				// reset is false so the nudge just computed is kept.
				ScrollToIndex( mTemp_Selected_Index, false );
				mScrollDirection = ( nOffset > 0 ) ? 1 : -1;
			}
		}

		/// <summary>
		/// Returns the Name of this Cylinder
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			return Name;
		}
		#endregion
		#region Protected methods
		///<summary>
		/// Assigns data to <see cref="Cylinder.Items"/>property.
		///</summary>
		protected void SetData( object[] data )
		{
			m_Data = data;
			// Both an index past the new end and an unset index (-1) select the last item; with no
			// data the index becomes -1.
			if ( SelectedIndex >= m_Data.Length )
			{
				ScrollToIndex( m_Data.Length - 1, true );
			}
			if ( SelectedIndex < 0 )
			{
				ScrollToIndex( m_Data.Length - 1, true );
			}
			if ( Parent != null )
			{
				OnChanged( CylinderChangeType.ContentChanged );
			}
		}
		/// <summary>
		/// Raises the <see cref="Cylinder.SelectedIndexChanged"/> event
		/// </summary>
		protected virtual void OnSelectedIndexChanged( IndexChangedEventArgs e )
		{
			if ( mSelectedIndexChanged != null )
			{
				if ( null != Parent &&  Parent.Parent.InvokeRequired)
				{
					// Handlers run synchronously on the control's thread.
					Parent.Parent.Invoke( 
						(IndexChangedEventHandler)(mSelectedIndexChanged.Invoke),
						new object[] { this, e });
				}
				else
				{
					mSelectedIndexChanged( this, e );
				}
			}
		}
		// item rendering
		virtual protected internal void DrawData( Graphics g, Rectangle aRect )
		{
			if ( m_Data.Length == 0 )
			{
				return;
			}

			List<int> indexes; ;
			RectangleF r = new RectangleF();

			int min = Math.Min( Parent.Parent.VisibleItems, m_Data.Length );
			indexes = visibile_indexes();
			r.X = aRect.X + 5;
			r.Width = aRect.Width - 10;
			r.Height = GetHeight();
			// Rows start above the area by the nudge, so a positive nudge shifts every item
			// upward.
			r.Y =  aRect.Y - mScrollCount;
			for ( int x = 0; x < indexes.Count; x++ )
			{
				if ( indexes[ x ] != -1 )
					DrawItem( g, r, indexes[ x ] );
				r.Y += r.Height;
			}
		}
		// background rendering
		virtual protected internal void DrawBackground( Graphics g, Rectangle aRect )
		{
			Size bgsize = new Size(aRect.Width, aRect.Height);
			// Off Windows CE the shadow is composited over the base image on every paint. On
			// Windows CE it is baked into the base image once, whenever the shadow bitmap is null.
			if ( Environment.OSVersion.Platform != PlatformID.WinCE )
			{
				CreateScratchBitmap( bgsize );
				CreateScratchPanBitmap( bgsize );
				g.DrawImage( mScratchItemImage, aRect.X, aRect.Y );
				GdiBlitter.TryAlphaBlend( g, mScratchPanBitmap, 150, aRect.X, aRect.Y );
			}
			else
			{
				CreateScratchBitmap( bgsize );
				if ( mScratchPanBitmap == null )
				{
                    using (Graphics grfx = Graphics.FromImage(mScratchItemImage))
					{
						CreateScratchPanBitmap( bgsize );
						GdiBlitter.TryAlphaBlend( grfx, mScratchPanBitmap, 150, 0, 0 );
					}
				}
				g.DrawImage( mScratchItemImage, aRect.X, aRect.Y );
			}
		}
		/// <summary>
		/// Notifies the parent control that this cylinder has changed
		/// </summary>
		/// <param name="cct"></param>
		protected void OnChanged( CylinderChangeType cct )
		{
			if ( cct == CylinderChangeType.DimensionsChanged )
			{
				// Cached bitmaps are sized to the old dimensions, so they are freed for the next
				// paint to rebuild.
				FreeScratchBitmap();
			}
			if ( Parent != null )
			{
				CylindersChangedEventArgs e = new CylindersChangedEventArgs( cct, Parent.IndexOf( this ) );
				if ( Parent.Parent.InvokeRequired)
				{
					Parent.Parent.Invoke( 
						new OnChangedDelegate( Parent.Parent.HandleCylindersChanged ),
						new object[] { this, e });
				}
				else
				{
					Parent.Parent.HandleCylindersChanged( this, e );
				}
			}
		}

		/// <summary>
		/// used by Designer to determine if Width should be persisted
		/// </summary>
		/// <returns></returns>
		virtual protected bool ShouldSerializeWidth()
		{
			return ( ( Width == m_DefaultWidth ) == false );
		}

		/// <summary>
		/// used by Designer to determine if Name should be persisted
		/// </summary>
		/// <returns></returns>
		virtual protected bool ShouldSerializeName()
		{
			return Name != string.Empty;
		}

		/// <summary>
		/// used by Designer to determine if ContinuousList should be persisted
		/// </summary>
		/// <returns></returns>
		virtual protected bool ShouldSerializeContinuousList()
		{
			return ContinuousList;
		}

		/// <summary>
		/// used by Designer to determine if BackColor should be persisted
		/// </summary>
		/// <returns></returns>
		virtual protected bool ShouldSerializeBackColor()
		{
			return ( BackColor != m_BackColor );
		}

		/// <summary>
		/// used by Designer to determine if SelectedIndex should be persisted
		/// </summary>
		/// <returns></returns>
		virtual protected bool ShouldSerializeSelectedIndex()
		{
			return ( SelectedIndex != -1 );
		}
		#endregion
		#region Private and internal methods
		void ScrollToIndex( int index, bool reset )
		{
			// Empty data forces SelectedIndex to -1 and raises no event.
			if ( m_Data.Length == 0 )
			{
				m_SelectedIndex = -1;
				return;
			}
			// Re-selecting the current index with reset only clears the nudge and redraws; no
			// index event is raised.
			if ( index == SelectedIndex && reset )
			{
				mScrollCount = 0;
				OnChanged( CylinderChangeType.ContentChanged );
				return;
			}

			// Out-of-range indexes are ignored silently.
			if ( ( ( index >= 0 ) && ( index < m_Data.Length ) ) && ( index != SelectedIndex ) )
			{
				int oldIndex = m_SelectedIndex;
				m_SelectedIndex = index;
				if ( reset )
				{
					mScrollCount = 0;
				}
				IndexChangedEventArgs e = new IndexChangedEventArgs( oldIndex, index );
				// Listeners see the new index before the parent is told to redraw.
				OnSelectedIndexChanged( e );
				OnChanged( CylinderChangeType.ContentChanged );
			}
		}

		/// <summary>
		/// stops the cylinder from scrolling
		/// </summary>
		private void StopSpinning()
		{
			m_VelocityManager.ScrollStop();
		}

		/// <summary>
		/// returns an array of indexes of the calculated visible indexes
		/// </summary>
		/// <returns>
		///	int array of index, entries of -1 are items outside of range and subsequently
		///	are outside of the list
		/// </returns>
		List<int> visibile_indexes()
		{
			List<int> outp = new List<int>();
			// VisibleItems+1 slots are produced so that a partly scrolled extra row is covered.
			// Example: VisibleItems 5, SelectedIndex 2 gives slots 0..5.
			int start = SelectedIndex - Parent.Parent.VisibleItems / 2;
			//get the visible item index for each slot that will be drawn.
			int end = start + Parent.Parent.VisibleItems + 1;
			int itemToDraw;
			for ( int y = start; y < end; y++ )
			{
				itemToDraw = y;
				if ( ContinuousList )
				{
					if ( itemToDraw < 0 )
					{
						itemToDraw %= m_Data.Length;
						if ( itemToDraw < 0 )
							itemToDraw += m_Data.Length;
					}
					else if ( itemToDraw >= m_Data.Length )
					{
						itemToDraw %= m_Data.Length;
					}
				}
				else if ( itemToDraw < 0 || itemToDraw >= m_Data.Length )
				{
					// -1 keeps the slot so later rows stay at their positions; DrawData skips it
					// but still advances Y.
					outp.Add( -1 );
					continue;
				}
				outp.Add( itemToDraw );
			}
			return outp;
		}

		void CreateScratchBitmap( Size size )
		{
			// A size change drops both bitmaps, because the shadow bitmap must match the base
			// image.
			if ( ( mScratchItemImage != null ) && ( mScratchItemImage.Size != size ) )
			{
				mScratchItemImage.Dispose();
				mScratchItemImage = null;
				if ( null != mScratchPanBitmap )
				{
					mScratchPanBitmap.Dispose();
					mScratchPanBitmap = null;
				}
			}
			if ( mScratchItemImage == null )
			{
				mScratchItemImage = new Bitmap( size.Width, size.Height );
				using ( Graphics g = Graphics.FromImage( mScratchItemImage ) )
				{
					g.Clear( BackColor );
					// With highlight width 2 and unit size 1, the edge lines fall at x = 1 and x =
					// Width-1.
					g.DrawLine( BrushFactory.GetPenWithLineWitdh( Color.Gray, GetHighlightWidth() ),
						( int ) ( ( GetHighlightWidth() - 1 ) / 2 ) + 1, 0,
						( int ) ( ( GetHighlightWidth() - 1 ) / 2 ) + 1, size.Height - 1 );

					g.DrawLine( BrushFactory.GetPenWithLineWitdh( Color.Black, GetHighlightWidth() ),
						size.Width - ( int ) ( ( GetHighlightWidth() + 1 ) / 2 ), 0,
						size.Width - ( int ) ( ( GetHighlightWidth() + 1 ) / 2 ), size.Height - 1 );
				}
			}
		}

		string FetchResource( string sKey )
		{
			if ( mResMgr == null )
			{
				mResMgr = new ResourceManager( ResourceLocator.GetString( -2089021556 ), Assembly.GetExecutingAssembly() );
			}
			return mResMgr.GetString( sKey ); 
		}

		/// <summary>
		/// Creates transparency effects shapes and places into mScratchPanBitmap
		/// </summary>
		/// <param name="size"></param>
		void CreateScratchPanBitmap( Size size )
		{
			if ( null != mScratchPanBitmap )
			{
				mScratchPanBitmap.Dispose();
			}
			mScratchPanBitmap = new Bitmap( size.Width, size.Height );
			using ( Graphics g = Graphics.FromImage( mScratchPanBitmap ) )
			{
				g.Clear( BackColor );
				// The top band covers the top 2/7 of the height and the bottom band starts at 5/7,
				// e.g. 0..40 and 100..140 for height 140. The colour arguments are swapped so the
				// two bands mirror each other.
				Rectangle r1 = new Rectangle( 0, 0, size.Width, ( 2 * size.Height ) / 7 );
				Rectangle r2 = new Rectangle( 0, ( int ) Math.Round( ( double ) size.Height * 5 / 7 ), size.Width, ( 2 * size.Height ) / 7 );
				GradientPainter.GradientStyle mid_type;
				mid_type = GradientPainter.GradientStyle.PlasticMid;
				GradientPainter.Highlight( g, r1, Parent.Parent.ShadowColor, BackColor, mid_type );
				mid_type = GradientPainter.GradientStyle.PlasticMid;
				GradientPainter.Highlight( g, r2, BackColor, Parent.Parent.ShadowColor, mid_type );
			}
		}

		private void FreeScratchBitmap()
		{
			if ( mScratchItemImage != null )
			{
				mScratchItemImage.Dispose();
				mScratchItemImage = null;
			}
			if ( null != mScratchPanBitmap )
			{
				mScratchPanBitmap.Dispose();
				mScratchPanBitmap = null;
			}
		}
		SizeF IWheelHost.GetGSizer()
		{
			return unitSize;
		}

		private bool InsideDesignMode()
		{
			bool designMode = (Parent != null) 
				&& (((Component) Parent.Parent).Site != null)
				&& (((Component) Parent.Parent).Site.DesignMode);
			return designMode;
		}

		private int GetScrollCount()
		{
			return this.mScrollCount;
		}

		private void SetScrollCount(int value)
		{
			if (mScrollCount != value)
			{
				mScrollCount = value;
				OnChanged( CylinderChangeType.ContentChanged );
			}
		}

		private int GetHeight()
		{
			if ( Parent != null )
			{
				int heightTemp;
				if (Parent.Parent.InvokeRequired)
				{
					heightTemp = ( int ) Parent.Parent.Invoke(
						new GetParentHeightDelegate( Parent.Parent.ContentHeight ) );
				}
				else
				{
					heightTemp = ( int ) Parent.Parent.ContentHeight();
				}
				// Slot height in pixels is ContentHeight / VisibleItems with integer division,
				// e.g. 200 / 5 = 40. It is 0 when detached. The height is read on the control's
				// thread.
				return heightTemp / Parent.Parent.VisibleItems;
			}
			return 0;
		}

		private float GetHighlightWidth()
		{
			return m_HighlightWidth * unitSize.Width;
		}

		void IWheelHost.ManageValueChanged()
		{
			if (Parent.Parent.InvokeRequired)
			{
				// BeginInvoke does not wait, so the calling thread is not blocked while the
				// control handles completion.
				Parent.Parent.BeginInvoke(
					new CylinderAction( Parent.Parent.RaiseCylinderSpinningComplete ),
					new object[] { this });
			}
			else
			{
				Parent.Parent.RaiseCylinderSpinningComplete(this);
			}
		}
		void IWheelHost.CheckForAutoCenter(ScrollAction c)
		{
			switch( c)
			{
				case ScrollAction.CenterNearestItem:
				{
					CenterSelectedItem( true );
					break;
				}
				case ScrollAction.CenterSelectedItem:
				{
					CenterSelectedItem( false );
					break;
				}
				default:
				{
					break;
				}
			}
		}
		void IWheelHost.DelegateScroll(int y)
		{
			Scroll(y);
		}
		void IWheelHost.SuspendDelegateScroll(int y)
		{
		}
		#endregion
		private delegate int GetParentHeightDelegate();
		private delegate void OnChangedDelegate( object sender, CylindersChangedEventArgs e );
	}
	#endregion
	#region CylinderException
	public class CylinderException : Exception
	{
		//use the base class constructors
		public CylinderException() : base() { }

		public CylinderException( string sMessage )
			: base( sMessage )
		{ }

		public CylinderException( string sMessage, Exception innerException )
			: base( sMessage, innerException )
		{ }

	}
	#endregion

}
