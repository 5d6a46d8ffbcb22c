/*
 * Holds one offer's rate and quantity for data binding. Each setter stores the value and then
 * raises PropertyChanged with that property's name, so a bound view can refresh. The rate is kept
 * as text and the quantity as an integer.
 */
using System.ComponentModel;

namespace CommonFrontEnd.Model.Auction
{
    public class AuctionDetModel : INotifyPropertyChanged
    {
        private string offerRate;

        public string OfferRate
        {
            get { return offerRate; }
            set
            {
                offerRate = value;
                NotifyPropertyChanged("OfferRate");
            }
        }
        private int offerQty;

        public int OfferQty
        {
            get { return offerQty; }
            set
            {
                offerQty = value;
                NotifyPropertyChanged("OfferQty");
            }
        }
        #region property changed event
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// The event is raised only when at least one handler is attached. Under the
        /// INotifyPropertyChanged convention, the default empty name means that all properties
        /// changed.
        /// </summary>
        public void NotifyPropertyChanged(string propertyName = "")
        {
            if (this.PropertyChanged != null)
                this.PropertyChanged(this,
                   new PropertyChangedEventArgs(propertyName));
        }
        #endregion

    }
}
