/*
 * Holds up to four colors and raises PropertyChanged on every set, even when the value is
 * unchanged. The event names are InkColor1 to InkColor4 rather than the property names. ToString
 * yields one label when Color2 or Color3 is Color.Empty and another label otherwise.
 */
using System;
using System.ComponentModel;
using System.Drawing;

namespace EvreRex.ComboBox
{
	public class InkColor: INotifyPropertyChanged
	{
		private PropertyChangedEventHandler propertyChanged;
		private Color f_Color1;
		private Color f_Color2;
		private Color f_Color3;
		private Color f_Color4;
		
		public Color Color1
		{
			get
			{
				return this.f_Color1;
			}
			set
			{
				this.f_Color1 = value;
				this.OnPropertyChanged(new PropertyChangedEventArgs("InkColor1"));
			}
		}
		
		public Color Color2
		{
			get
			{
				return this.f_Color2;
			}
			set
			{
				this.f_Color2 = value;
				this.OnPropertyChanged(new PropertyChangedEventArgs("InkColor2"));
			}
		}
		
		public Color Color3
		{
			get
			{
				return this.f_Color3;
			}
			set
			{
				this.f_Color3 = value;
				this.OnPropertyChanged(new PropertyChangedEventArgs("InkColor3"));
			}
		}
		
		public Color Color4
		{
			get
			{
				return this.f_Color4;
			}
			set
			{
				this.f_Color4 = value;
				this.OnPropertyChanged(new PropertyChangedEventArgs("InkColor4"));
			}
		}
		
		public InkColor()
		{
		}
		
		public override string ToString()
		{
			// Color.Equals compares more than the ARGB value, so a transparent black from
			// Color.FromArgb(0) is not equal to Color.Empty and counts as a set color.
			if (f_Color2.Equals(Color.Empty) || f_Color3.Equals(Color.Empty))
			{
				return "Sólido";
			}
			return "Em Gradiente";
		}
	
		/// <summary>
		/// Handlers are combined into the private delegate field that OnPropertyChanged invokes.
		/// </summary>
		public event PropertyChangedEventHandler PropertyChanged
		{
			add
			{
				this.propertyChanged = (PropertyChangedEventHandler) Delegate.Combine(this.propertyChanged, value);
			}
			remove
			{
				this.propertyChanged = (PropertyChangedEventHandler) Delegate.Remove(this.propertyChanged, value);
			}
		}
		
		protected virtual void OnPropertyChanged(PropertyChangedEventArgs e)
		{
			if (this.propertyChanged != null)
			{
				this.propertyChanged(this, e);
			}
		}
	}
}
