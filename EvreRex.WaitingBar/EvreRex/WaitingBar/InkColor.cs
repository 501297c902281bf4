using System;
using System.Collections.Generic;
using System.Drawing;
using System.ComponentModel;

namespace EvreRex.WaitingBar
{
    /// <summary>
    /// Color specialized for gradient management
    /// </summary>
    public class InkColor : INotifyPropertyChanged
    {
        #region Fields and Properties


        /// <summary>
        /// Backing delegate for the custom event accessors below.
        /// </summary>
        private PropertyChangedEventHandler PropertyChanged_ = null;

        private Color m_color1 = System.Drawing.Color.Empty;

        private Color m_color2 = System.Drawing.Color.Empty;

        private Color m_color3 = System.Drawing.Color.Empty;

        private Color m_color4 = System.Drawing.Color.Empty;

        /// <summary>
        /// Values against which ShouldSerialize and Reset compare; after the parameterless
        /// constructor they are the empty colors the instance starts with.
        /// </summary>
        internal InkColor defaultColors = null;

        public InkColor()
        {
            this.defaultColors = (InkColor)this.MemberwiseClone();
        }

        /// <summary>
        /// Public constructor setting the four colors; the default colors are empty.
        /// </summary>
        /// <param name="aColor1"></param>
        /// <param name="aColor2"></param>
        /// <param name="aColor3"></param>
        /// <param name="aColor4"></param>
        public InkColor(Color aColor1, Color aColor2, Color aColor3, Color aColor4)
        {
            // Defaults are left as Color.Empty here, so every non-empty color passed in counts as
            // changed and gets serialized.
            this.defaultColors = new InkColor();
            // Sets default values.
            this.defaultColors.Color1 = Color.Empty;
            this.Color1 = aColor1;

            this.defaultColors.Color2 = Color.Empty;
            this.Color2 = aColor2;

            this.defaultColors.Color3 = Color.Empty;
            this.Color3 = aColor3;

            this.defaultColors.Color4 = Color.Empty;
            this.Color4 = aColor4;
        }

        #endregion

        #region PropertyChanged management


        public event PropertyChangedEventHandler PropertyChanged
        {
            // Synchronized accessors lock while the delegate chain is combined or removed, so
            // concurrent subscriptions are not lost.
            [System.Runtime.CompilerServices.MethodImpl(
                      System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add { this.PropertyChanged_ = (PropertyChangedEventHandler)Delegate.Combine(this.PropertyChanged_, value); }
            [System.Runtime.CompilerServices.MethodImpl(
                     System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove { this.PropertyChanged_ = (PropertyChangedEventHandler)Delegate.Remove(this.PropertyChanged_, value); }
        }
        protected virtual void OnPropertyChanged(PropertyChangedEventArgs e)
        {
            if (this.PropertyChanged_ != null)
                this.PropertyChanged_(this, e);
        }

        #endregion

        /// <summary>
        /// First color of gradient
        /// </summary>
        public Color Color1
        {
            get { return this.m_color1; }
            set 
            { 
                this.m_color1 = value;
                this.OnPropertyChanged(new PropertyChangedEventArgs("Color1"));
            }
        }        
        
        /// <summary>
        /// Tells whether the value is the default value or not.
        /// Called by design.
        /// </summary>
        protected virtual bool ShouldSerializeColor1()
        {

            return !(this.Color1.Equals(this.defaultColors.Color1));
        }

        /// <summary>
        /// Resets the value to default
        /// </summary>
        protected virtual void ResetColor1()
        {
            this.Color1 = defaultColors.Color1;
        }


        /// <summary>
        /// Second color of gradient
        /// </summary>
        public Color Color2
        {
            get { return this.m_color2; }
            set 
            { 
                this.m_color2 = value;
                // Each color raises the event with its own property name, so
                // listeners can tell which color changed.
                this.OnPropertyChanged(new PropertyChangedEventArgs("Color2"));
            }
        }

        /// <summary>
        /// Tells whether the value is the default value or not.
        /// Called by design.
        /// </summary>
        protected virtual bool ShouldSerializeColor2()
        {

            return !(this.Color2.Equals(this.defaultColors.Color2));
        }

        /// <summary>
        /// Resets the value to default
        /// </summary>
        protected virtual void ResetColor2()
        {
            this.Color2 = defaultColors.Color2;
        }


        /// <summary>
        /// Third color of gradient
        /// </summary>
        public Color Color3
        {
            get { return this.m_color3; }
            set
            {
                this.m_color3 = value;
                this.OnPropertyChanged(new PropertyChangedEventArgs("Color3"));
            }
        }

        /// <summary>
        /// Tells whether the value is the default value or not.
        /// Called by design.
        /// </summary>
        protected virtual bool ShouldSerializeColor3()
        {

            return !(this.Color3.Equals(this.defaultColors.Color3));
        }

        /// <summary>
        /// Resets the value to default
        /// </summary>
        protected virtual void ResetColor3()
        {
            this.Color3 = defaultColors.Color3;
        }

        /// <summary>
        /// Fourth color of gradient
        /// </summary>
        public Color Color4
        {
            get { return this.m_color4; }
            set
            {
                this.m_color4 = value;
                this.OnPropertyChanged(new PropertyChangedEventArgs("Color4"));
            }
        }

        /// <summary>
        /// Tells whether the value is the default value or not.
        /// Called by design.
        /// </summary>
        protected virtual bool ShouldSerializeColor4()
        {

            return !(this.Color4.Equals(this.defaultColors.Color4));
        }

        /// <summary>
        /// Resets the value to default
        /// </summary>
        protected virtual void ResetColor4()
        {
            this.Color4 = defaultColors.Color4;
        }


        /// <summary>
        /// Sets the four colors and makes them the defaults too, so afterwards no color is reported
        /// as needing serialization.
        /// </summary>
        internal void SetAllColors(Color aColor1, Color aColor2, Color aColor3, Color aColor4)
        {
            this.defaultColors.Color1 = aColor1;
            this.Color1 = aColor1;

            this.defaultColors.Color2 = aColor2;
            this.Color2 = aColor2;

            this.defaultColors.Color3 = aColor3;
            this.Color3 = aColor3;

            this.defaultColors.Color4 = aColor4;
            this.Color4 = aColor4;
        }

        #region Accessors

        public override string ToString()
        {
            // "solid color" is returned when the second or the third color is Empty, whatever the
            // other two are.
            if ((this.m_color2 == Color.Empty) || (this.m_color3 == Color.Empty))
            {
                return "solid color";
            }
            else
            {
                return "Gradient color";
            }
        }

        #endregion
    }
}
