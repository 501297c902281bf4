/*
 * Pairs an integer quantity with a unit and raises PropertyChanged whenever either setter stores a
 * different value, passing the property's name so listeners can tell which one changed. ToString
 * joins the quantity with a short unit suffix.
 */
using System.ComponentModel;

namespace EvreRex.iWheel
{
    public class Distance : INotifyPropertyChanged
    {
        #region Fields

        private int quantity;
        private DistanceUnits currentUnit;

        #endregion

        #region Attributes

        public int Quantity
        {
            get
            {
                return quantity;
            }

            set
            {
                // Assigning the current value again stores nothing and raises no event.
                if( quantity != value )
                {
                    quantity = value;
                    PropertyChangedEventArgs e = new PropertyChangedEventArgs( "Quantity" );
                    OnDistanceChanged( e );
                }
            }
        }

        public DistanceUnits Unit
        {
            get
            {
                return currentUnit;
            }

            set
            {
                if( currentUnit != value )
                {
                    currentUnit = value;
                    PropertyChangedEventArgs e = new PropertyChangedEventArgs( "Unit" );
                    OnDistanceChanged( e );
                }
            }
        }

        #endregion

        #region Access Methods

        protected virtual void OnDistanceChanged( PropertyChangedEventArgs e )
        {
            // The event field is null until something subscribes, so with no listeners a change is
            // silent.
            if( PropertyChanged != null )
            {
                PropertyChanged( this, e );
            }
        }

        public override string ToString()
        {
            string unitStr = string.Empty;

            // Only Pixels and Percentage have suffixes: a quantity of 50 gives "50px" or "50%",
            // and any other unit leaves the number bare, as "50".
            switch( Unit )
            {
                case DistanceUnits.Pixels:
                    unitStr = "px";
                    break;
                case DistanceUnits.Percentage:
                    unitStr = "%";
                    break;
            }

            return (this.Quantity.ToString() + unitStr);

        }

        #endregion

        #region Events

        public event PropertyChangedEventHandler PropertyChanged;

        #endregion

    }
}
