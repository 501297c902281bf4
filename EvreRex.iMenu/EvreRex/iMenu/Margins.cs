/*
 * Holds four margin edges as non-negative integers and returns each one scaled by a shared display
 * scale factor: Left and Right by its width, Top and Bottom by its height. Setters store the raw
 * value, clamp negatives to zero and raise PropertyChanged only when the stored value changes. The
 * factor is static, so SetScaleFactor affects every instance at once; until it is set it is zero
 * and every getter returns 0.
 */
using System.ComponentModel;
using System.Drawing;

namespace EvreRex.iMenu
{
	public class Margins : INotifyPropertyChanged
	{
		public Margins()
		{
		}

		public Margins(int aLeft, int aTop, int aRight, int aBottom)
		{
			Left = aLeft;
			Top = aTop;
			Right = aRight;
			Bottom = aBottom;
		}

		private static SizeF displayResolution;
		internal static SizeF GetScaleFactor()
		{
			return displayResolution;
		}
		internal static void SetScaleFactor(SizeF value)
		{
			displayResolution = value;
		}

		public int Left
		{
			get
			{
				// The cast truncates toward zero: a raw 5 with a width factor of 1.5 reads back as
				// 7.
				return (int)(left * displayResolution.Width);
			}
			set
			{
				// Compares with the raw field, not the scaled getter: with left 10 and factor 2,
				// Left reads 20, and assigning that back stores 20.
				if (value != left)
				{
					// Already zero and asked for zero or less, so nothing changes and no event
					// fires; from 10, assigning -5 stores 0 and does raise the event.
					if ((left == 0) && (value <= 0))
					{
						return;
					}
					if (value > 0)
					{
						left = value;
					}
					else
					{
						left = 0;
					}
					OnPropertyChanged(new PropertyChangedEventArgs("Left"));
				}
			}
		}
		public int Right
		{
			get
			{
				return (int)(right * displayResolution.Width);
			}
			set
			{
				if (value != right)
				{
					if ((right == 0) && (value <= 0))
					{
						return;
					}
					if (value > 0)
					{
						right = value;
					}
					else
					{
						right = 0;
					}
					OnPropertyChanged(new PropertyChangedEventArgs("Right"));
				}
			}
		}
		public int Top
		{
			get
			{
				return (int)(top * displayResolution.Height);
			}
			set
			{
				if (value != top)
				{
					if ((top == 0) && (value <= 0))
					{
						return;
					}
					if (value > 0)
					{
						top = value;
					}
					else
					{
						top = 0;
					}
					OnPropertyChanged(new PropertyChangedEventArgs("Top"));
				}
			}
		}
		public int Bottom
		{
			get
			{
				return (int)(bottom * displayResolution.Height);
			}
			set
			{
				if (value != bottom)
				{
					if ((bottom == 0) && (value <= 0))
					{
						return;
					}
					if (value > 0)
					{
						bottom = value;
					}
					else
					{
						bottom = 0;
					}
					OnPropertyChanged(new PropertyChangedEventArgs("Bottom"));
				}
			}
		}

		public override string ToString()
		{
			return Bottom.ToString() + ", " +
				Left.ToString() + ", " +
				Right.ToString() + ", " +
				Top.ToString();
		}

		public event PropertyChangedEventHandler PropertyChanged;

		private int top;
		private int left;
		private int right;
		private int bottom;

		protected virtual void OnPropertyChanged(PropertyChangedEventArgs e)
		{
			if (PropertyChanged != null)
				PropertyChanged(this, e);
		}

		public Margins Clone()
		{
			// Copies the raw fields, so the clone scales by the same static factor, and shares the
			// current subscriber list; since delegates are immutable, later subscriptions to
			// either object do not reach the other.
			Margins res = new Margins(left, top, right, bottom);
			res.PropertyChanged = this.PropertyChanged;
			return res;
		}
	}
}
