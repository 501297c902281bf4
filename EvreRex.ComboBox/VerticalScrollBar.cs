/*
 * Holds the state of a drawn vertical scroll bar and paints it. Value is clamped to
 * Minimum..Maximum when set. When Visible, Draw fills a thumb rectangle computed from Size,
 * LargeChange and Value, then outlines the whole bar.
 */
using System;
using System.Drawing;

internal sealed class VerticalScrollBar : EvreRex.ComboBox.IVScrollBar
{
	private int _iValue;
	private Point _ptLocation;
	private Size _szEntilte;
	private bool _bVisible;
	private int _iLargeChange;
	private int _iMaximum;
	private int _iMinimum;
	private int _iSmallchang;
	
	public Point Location
	{
		get
		{
			return _ptLocation;
		}
		set
		{
			_ptLocation = value;
		}
	}
	
	public Size Size
	{
		get
		{
			return _szEntilte;
		}
		set
		{
			_szEntilte = value;
		}
	}
	
	public bool Visible
	{
		get
		{
			return _bVisible;
		}
		set
		{
			_bVisible = value;
		}
	}
	
	public int LargeChange
	{
		get
		{
			return _iLargeChange;
		}
		set
		{
			_iLargeChange = value;
		}
	}
	
	public int Maximum
	{
		get
		{
			return _iMaximum;
		}
		set
		{
			_iMaximum = value;
		}
	}
	
	public int Minimum
	{
		get
		{
			return _iMinimum;
		}
		set
		{
			_iMinimum = value;
		}
	}
	
	public int SmallChange
	{
		get
		{
			return _iSmallchang;
		}
		set
		{
			_iSmallchang = value;
		}
	}
	
	public int Value
	{
		get
		{
			return _iValue;
		}
		set
		{
			// Clamping happens only here. With Minimum 0 and Maximum 100, setting 150 stores 100,
			// but changing Minimum or Maximum later does not re-clamp the stored value.
			if (value < this.Minimum)
			{
				_iValue = this.Minimum;
				return;
			}
			if (value > this.Maximum)
			{
				_iValue = this.Maximum;
				return;
			}
			_iValue = value;
		}
	}
	
	public Color ThumbBorderColor = Color.DarkGray;
	
	public Color ThumbFillColor = Color.DarkGray;
	
	public event EventHandler ValueChanged;

	public void Draw(Graphics e)
	{
		if (!this.Visible)
		{
			return;
		}
		Rectangle r = this.GetThumbRect();
		using (SolidBrush brush = new SolidBrush(this.ThumbFillColor))
		{
			e.FillRectangle(brush, r);
		}
		using (Pen pen = new Pen(this.ThumbBorderColor))
		{
			// Width and height are reduced by one because DrawRectangle includes the right and
			// bottom edge pixels.
			e.DrawRectangle(pen, new Rectangle(this.Location.X, this.Location.Y, this.Size.Width - 1, this.Size.Height - 1));
        }
    }
	
	private Rectangle GetThumbRect()
	{
	    int thumbLength, width;
	    int height;
	    float largeChange, range;
	    int thumbTop;
	    float currentValue;
	    width = this.Size.Width;
	    height = this.Size.Height;
	    largeChange = this.LargeChange;
	    range = (float)(this.Maximum - this.Minimum);
	    // Thumb length is the LargeChange share of the range, capped at the bar height and then
	    // raised to at least the bar width, which wins if the bar is wider than it is tall.
	    thumbLength = (int)((float)Size.Height * (largeChange / range));
	    if (thumbLength > height)
	    {
	        thumbLength = height;
	    }
	    if (thumbLength < width)
	    {
	        thumbLength = width;
	    }
	    currentValue = this.Value;
	    // The position is proportional to Value itself, not Value - Minimum, and is then kept
	    // inside the bar. For height 200, width 16, LargeChange 10 and range 0..100, the length is
	    // 20; Value 50 gives top 100, and Value 100 gives 200, clamped to 180.
	    thumbTop = (int)((float)Size.Height * (currentValue / range));
	    if (thumbTop > this.Size.Height - thumbLength)
	    {
	        thumbTop = Size.Height - thumbLength;
	    }
	    if (thumbTop < 0)
	    {
	        thumbTop = 0;
	    }
	    return new Rectangle(Location.X, Location.Y + thumbTop, Size.Width, thumbLength);
	}
}
