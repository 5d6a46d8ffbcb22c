/*
 * Holds one auction offer's details for binding: scrip, client, quantity, old, new and cutoff
 * rates, plus reply, order key and offer id. Each setter stores the value and then passes the
 * property's name to the NotifyPropertyChanged inherited from BaseViewModel. Setters notify on
 * every assignment, even when the value is unchanged.
 */
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Auction
{
    public class AuctionIntermediateModel :BaseViewModel
	{
		private string scripId;

		/// <summary>
		/// Each name literal passed to NotifyPropertyChanged must match its property name exactly.
		/// Renaming a property means changing its string too, or bound views stop hearing about it.
		/// </summary>
		public string ScripId
		{
			get { return scripId; }
			set { scripId = value;
                NotifyPropertyChanged("ScripId");
            }
		}
		private string sCode;

		public string SCode
		{
			get { return sCode; }
			set { sCode = value;
                NotifyPropertyChanged("SCode");
            }
		}
		private int offerQty;

		public int OfferQty
		{
			get { return offerQty; }
			set { offerQty = value;
                NotifyPropertyChanged("OfferQty");
            }
		}
		private string oldRate;

		public string OldRate
		{
			get { return oldRate; }
			set { oldRate = value;
                NotifyPropertyChanged("OldRate");
            }
		}
        /// <summary>
        /// OldRateInInt duplicates OldRate as an int, but neither setter updates the other. Code
        /// that sets one must set the other itself to keep them in step.
        /// </summary>
        private int oldRateInInt;

        public int OldRateInInt
        {
            get { return oldRateInInt; }
            set
            {
                oldRateInInt = value;
                NotifyPropertyChanged("OldRateInInt");
            }
        }
        private string newRate;

		public string NewRate
		{
			get { return newRate; }
			set { newRate = value;
                NotifyPropertyChanged("NewRate");
            }
		}
		private string cutoffRate;

		public string CutoffRate
		{
			get { return cutoffRate; }
			set { cutoffRate = value;
                NotifyPropertyChanged("CutoffRate");
            }
		}
        /// <summary>
        /// CutOffRateInDouble parallels CutoffRate as a double and is likewise not derived from it.
        /// Assigning "12.5" to CutoffRate leaves this value at whatever was last set.
        /// </summary>
        private double cutOffRateInDouble;

        public double CutOffRateInDouble
        {
            get { return cutOffRateInDouble; }
            set
            {
                cutOffRateInDouble = value;
                NotifyPropertyChanged("CutOffRateInDouble");
            }
        }
        private string floorPrice;

        /// <summary>
        /// Unlike every other property in this class, this setter calls no NotifyPropertyChanged.
        /// </summary>
        public string FloorPrice
        {
            get { return floorPrice; }
            set { floorPrice = value;
            }
		}
		private string clientId;

		public string ClientId
		{
			get { return clientId; }
			set { clientId = value;
                NotifyPropertyChanged("ClientId");
            }
		}
		private string reply;

		public string Reply
		{
			get { return reply; }
			set { reply = value;
                NotifyPropertyChanged("Reply");
            }
		}
		private string orderKey;

		public string OrderKey
		{
			get { return orderKey; }
			set { orderKey = value;
                NotifyPropertyChanged("OrderKey");
            }
		}
		private string offerId;

		public string OfferId
		{
			get { return offerId; }
			set { offerId = value;
                NotifyPropertyChanged("OfferId");
            }
		}

	}
}
