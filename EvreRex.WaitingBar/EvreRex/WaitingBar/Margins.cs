/*
 * Holds four integer margins whose getters scale the stored values by one static factor pair
 * shared by every instance: the width factor for Left and Right, the height factor for Top and
 * Bottom. WaitingBar sets that pair in its constructor through SetScale, so until then both
 * factors are zero and every getter returns 0. Setters store the unscaled value, floor negatives
 * at 0 and raise PropertyChanged with the property name only when the stored value changes.
 */
namespace EvreRex.WaitingBar
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Drawing;

    /// <summary>
    /// A class to hold margins for borders, etc...
    /// </summary>
    public class Margins : INotifyPropertyChanged
    {
        /// <summary>
        /// One pair for the whole process; each SetScale call replaces it for all existing and
        /// future instances.
        /// </summary>
        static private SizeF s_globalScaleFactors;

        #region Fields and properties


        /// <summary>
        /// Raw values as assigned, never negative; only the getters apply the scale.
        /// </summary>
        private int m_leftP;

        private int m_topP;

        private int m_rightP;

        private int m_bottomP;        


        private PropertyChangedEventHandler PropertyChanged_;

        #endregion

         #region Constructors
        
       #region Constructors

        /// <summary>
        /// Public default constructor
        /// </summary>
        public Margins()
        {
        }

        /// <summary>
        /// Public constructor allowing set of properties
        /// </summary>
        /// <param name="aLeft">Left</param>
        /// <param name="aTop">Top</param>
        /// <param name="aRight">Right</param>
        /// <param name="aBottom">Bottom</param>
        public Margins(int aLeft, int aTop, int aRight, int aBottom)
        {

            // Assigned through the setters, so negative arguments leave a margin at 0.
            this.Left = aLeft;
            this.Top = aTop;
            this.Right = aRight;
            this.Bottom = aBottom;
        }

        static internal SizeF GetScale()
        {
            return s_globalScaleFactors;
        }
        #endregion

        static internal void SetScale(SizeF val)
        {
            s_globalScaleFactors = val;
        }


         #endregion
 
        #region From MarginsConverter

        /// <summary>
        /// Left margin
        /// </summary>
        public int Left
        {
            // Truncates after scaling: stored 3 with a width factor of 1.25 gives 3.75 and returns
            // 3; with 1.5 it gives 4.5 and returns 4.
            get { return (int)((float)this.m_leftP * s_globalScaleFactors.Width); }
            set
            {
                // Compares against the raw stored value, not the scaled reading, so at a width
                // factor of 2 a stored 3 reads as 6, and writing that 6 back stores 6.
                if (value != this.m_leftP)
                {
                    // Stored 0 with a value of 0 or less changes nothing and raises no event;
                    // stored 5 with -2 stores 0 and raises the event.
                    if (this.m_leftP == 0 && value <= 0) return;
                    if(value > 0)  this.m_leftP = value;
                    else this.m_leftP = 0;
                    this.OnPropertyChanged(new PropertyChangedEventArgs("Left"));
                }
            }
        }
        
        /// <summary>
        /// Right margin
        /// </summary>
        public int Right
        {
            get { return (int)((float)this.m_rightP * s_globalScaleFactors.Width); }
            set
            {
                if (value != this.m_rightP)
                {
                    if (this.m_rightP == 0 && value <= 0) return;
                    if (value > 0) this.m_rightP = value;
                    else this.m_rightP = 0;                    
                    this.OnPropertyChanged(new PropertyChangedEventArgs("Right"));
                }
            }
        }

        /// <summary>
        /// Top margin
        /// </summary>
        public int Top
        {
            // Top and Bottom scale by the height factor instead of the width factor.
            get { return (int)((float)this.m_topP * s_globalScaleFactors.Height); }
            set
            {
                if (value != this.m_topP)
                {
                    if (this.m_topP == 0 && value <= 0) return;
                    if (value > 0) this.m_topP = value;
                    else this.m_topP = 0;                                      
                    this.OnPropertyChanged(new PropertyChangedEventArgs("Top"));
                }
            }
        }

        /// <summary>
        /// Bottom margins
        /// </summary>
        public int Bottom
        {
            get { return (int)((float)this.m_bottomP * s_globalScaleFactors.Height); }
            set
            {
                if (value != this.m_bottomP)
                {
                    if (this.m_bottomP == 0 && value <= 0) return;
                    if (value > 0) this.m_bottomP = value;
                    else this.m_bottomP = 0; 
                    this.OnPropertyChanged(new PropertyChangedEventArgs("Bottom"));
                }
            }
        }
        #region Accessors

        public override string ToString()
        {
            // Scaled values in the order bottom, left, right, top; the WaitingBar defaults at a
            // factor of 1 give "15,3,3,3".
            return this.Bottom.ToString() 
                + ","
                + this.Left.ToString() 
                + "," 
                + this.Right.ToString() 
                + "," 
                + this.Top.ToString();
        }
        #endregion

        public override bool Equals(object obj)
        {
            return false;
        }

        #endregion    
  
        #region PropertyChanged management


        public event PropertyChangedEventHandler PropertyChanged
        {
            // Synchronized instance accessors lock on this instance, so concurrent subscribe and
            // unsubscribe calls are serialized.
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
        
    
          #region Clone

        public Margins Clone()
        {
            Margins o = new Margins();
            // Raw fields go through the setters, so the copy holds the same unscaled values; its
            // handler list is still empty here, so no events fire.
            o.Left = this.m_leftP;
            o.Top = this.m_topP;
            o.Right = this.m_rightP;
            o.Bottom = this.m_bottomP;
            // Copied last, so listeners of the original also receive change events raised by the
            // clone.
            o.PropertyChanged_ = this.PropertyChanged_;

            return o;
        }
        #endregion    
}
}
