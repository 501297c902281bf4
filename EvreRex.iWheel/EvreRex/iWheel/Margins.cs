/*
 * Groups four Distance objects as the left, right, top and bottom margins and reports any change
 * to them through one PropertyChanged event. A change can arrive in two ways. Replacing a side
 * through its setter raises the event with the side's name ("Left", "Right", "Top" or "Bottom"). A
 * change inside a current Distance is passed on by left_PropertyChanged with that Distance's own
 * event arguments. Each setter moves the subscription from the old object to the new one, so only
 * the four current objects feed the event.
 */
using System.ComponentModel;

namespace EvreRex.iWheel
{
    /// <summary>
    /// Class which contains four instances of the <see cref="Distance"/> class to
    /// represent the left, right, top and bottom margins.
    /// </summary>
    public class Margins : INotifyPropertyChanged
    {
        /// <summary>
        /// Each field holds a Distance subscribed to left_PropertyChanged; the constructor and the
        /// setters keep that pairing.
        /// </summary>
        private Distance left;
        private Distance right;
        private Distance top;
        private Distance bottom;

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Creates an empty Margins structure.
        /// </summary>
        public Margins()
        {
            // All four sides share one handler, so a forwarded event names the Distance property
            // that changed, not which side it belongs to.
            left = new Distance();
            left.PropertyChanged += new PropertyChangedEventHandler(left_PropertyChanged);
            right = new Distance();
            right.PropertyChanged += new PropertyChangedEventHandler(left_PropertyChanged);
            top = new Distance();
            top.PropertyChanged += new PropertyChangedEventHandler(left_PropertyChanged);
            bottom = new Distance();
            bottom.PropertyChanged += new PropertyChangedEventHandler(left_PropertyChanged);
        }

        /// <summary>
        /// Returns / Sets the left Distance structure.
        /// </summary>
        public Distance Left
        {
            get { return left; }
            set
            {
                // Assigning the same instance does nothing, so no event is raised and the handler
                // is not subscribed twice.
                if (left != value)
                {
                    // The old object is unsubscribed first, so later edits to a replaced Distance
                    // no longer raise this object's event. The value must not be null, because
                    // subscribing to its event would throw after the field has already been
                    // replaced.
                    left.PropertyChanged -= new PropertyChangedEventHandler(left_PropertyChanged);
                    left = value;
                    left.PropertyChanged += new PropertyChangedEventHandler(left_PropertyChanged);
                    PropertyChangedEventArgs e = new PropertyChangedEventArgs("Left");
                    OnMarginsChanged(e);
                }
            }
        }

        /// <summary>
        /// Returns / Sets the Right Distane structure. 
        /// </summary>
        public Distance Right
        {
            get { return right; }
            set
            {
                if (right != value)
                {
                    right.PropertyChanged -= new PropertyChangedEventHandler(left_PropertyChanged);
                    right = value;
                    right.PropertyChanged += new PropertyChangedEventHandler(left_PropertyChanged);
                    PropertyChangedEventArgs e = new PropertyChangedEventArgs("Right");
                    OnMarginsChanged(e);
                }
            }
        }

        /// <summary>
        /// Returns / Sets the top Distance structure.
        /// </summary>
        public Distance Top
        {
            get { return top; }
            set
            {
                if (top != value)
                {
                    top.PropertyChanged -= new PropertyChangedEventHandler(left_PropertyChanged);
                    top = value;
                    top.PropertyChanged += new PropertyChangedEventHandler(left_PropertyChanged);
                    PropertyChangedEventArgs e = new PropertyChangedEventArgs("Top");
                    OnMarginsChanged(e);
                }
            }
        }

        /// <summary>
        /// Returns / Sets the bottom Distance structure.
        /// </summary>
        public Distance Bottom
        {
            get { return bottom; }
            set
            {
                if (bottom != value)
                {
                    bottom.PropertyChanged -= new PropertyChangedEventHandler(left_PropertyChanged);
                    bottom = value;
                    bottom.PropertyChanged += new PropertyChangedEventHandler(left_PropertyChanged);
                    PropertyChangedEventArgs e = new PropertyChangedEventArgs("Bottom");
                    OnMarginsChanged(e);
                }
            }
        }

        /// <summary>
        /// Raises the margins changed event.
        /// </summary>
        /// <param name="e"></param>
        protected virtual void OnMarginsChanged(PropertyChangedEventArgs e)
        {
            // The null check skips raising the event when nobody has subscribed.
            if (PropertyChanged != null)
                this.PropertyChanged(this, e);
        }

        /// <summary>
        /// Casts this structure to a string.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // Each side's string is followed by a comma, in the order Left, Right, Top, Bottom, so
            // sides printing a, b, c and d give "a,b,c,d,".
            return
                Left.ToString() +
                "," +
                Right.ToString() +
                "," +
                Top.ToString() +
                "," +
                Bottom.ToString() +
                ",";
        }

        /// <summary>
        /// Passes the Distance's event arguments on unchanged, so listeners see this Margins as the
        /// sender but the Distance's property name.
        /// </summary>
        private void left_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            OnMarginsChanged(e);
        }
    }
}
