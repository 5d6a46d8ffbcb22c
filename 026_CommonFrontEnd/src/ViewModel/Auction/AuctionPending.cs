/*
 * Holds the pending auction orders shown to the view and listens for auction order responses from
 * the processor. One shared instance is created on first access through GetInstance, and its
 * constructor subscribes it to the processor's static response event.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Processor.Auction;
using System;
using System.Collections.ObjectModel;

namespace CommonFrontEnd.ViewModel.Auction
{
    public class AuctionPending : BaseViewModel
    {
        private static AuctionPending _instance;
        public static AuctionPending GetInstance
        {
            get
            {
                // The instance is built on the first read and reused by later reads.
                if (_instance == null)
                    _instance = new AuctionPending();
                return _instance;
            }
        }

        private ObservableCollection<Auction_Pending_Model> _auctionPendingCollection = new ObservableCollection<Auction_Pending_Model>();
        public ObservableCollection<Auction_Pending_Model> AuctionPendingCollection
        {
            get { return _auctionPendingCollection; }
            // Replacing the collection raises a change notification so bindings switch to the new
            // object.
            set
            {
                _auctionPendingCollection = value;
                NotifyPropertyChanged(nameof(AuctionPendingCollection));
            }
        }

        public AuctionPending()
        {
            // Each constructed instance adds its own subscription to the static event.
            AuctionOrderBaseProcessor.AuctionOrderResponseReceived += AuctionOrderBaseProcessor_AuctionOrderResponseReceived;
        }

        private void AuctionOrderBaseProcessor_AuctionOrderResponseReceived(object arg1, string arg2)
        {
            try
            {
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally { }
        }
    }
}
