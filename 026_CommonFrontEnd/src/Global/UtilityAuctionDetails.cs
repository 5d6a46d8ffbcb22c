using System;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Auction;

namespace CommonFrontEnd.Global
{
    /// <summary>
    /// Shared auction and odd-lot session state. Only AuctionScripCode is static, and the rest
    /// belong to the instance returned by GetInstance.
    /// </summary>
    public class UtilityAuctionDetails
    {
        public UtilityAuctionDetails()
        {
        }

        bool _IsOddLotConnected = false;
        /// <summary>
        /// Is Odd Lot Connected
        /// </summary>
        public bool IsOddLotConnected { get => _IsOddLotConnected; set => _IsOddLotConnected = value; }

        bool _IsAuctionConnected = false;
        /// <summary>
        /// Is Auction Connected
        /// </summary>
        public bool IsAuctionConnected { get => _IsAuctionConnected; set => _IsAuctionConnected = value; }

        bool _IsAuctionPrsonalDwnldComplt = false;
        /// <summary>
        /// Is Auction Personal Download Complete
        /// </summary>
        public bool IsAuctionPrsonalDwnldComplt { get => _IsAuctionPrsonalDwnldComplt; set => _IsAuctionPrsonalDwnldComplt = value; }

        bool _IsOddLotPrsonalDwnldComplt = false;
        /// <summary>
        /// Is Odd Lot Personal Download Complete
        /// </summary>
        public bool IsOddLotPrsonalDwnldComplt { get => _IsOddLotPrsonalDwnldComplt; set => _IsOddLotPrsonalDwnldComplt = value; }

        bool _IsMapsConnectionEnable = false;
        /// <summary>
        /// Is Maps Connection Enabled
        /// </summary>
        public bool IsMapsConnectionEnable { get => _IsMapsConnectionEnable; set => _IsMapsConnectionEnable = value; }

        int _IsMapsConnected = 0;
        /// <summary>
        /// Is Maps Connected
        /// </summary>
        public int IsMapsConnected { get => _IsMapsConnected; set => _IsMapsConnected = value; }

        private bool _Default5LChecked_AuctionOfferWindow;
        /// <summary>
        /// It gets details of the 5L Checkbox.
        /// </summary>
        public bool Default5LChecked_AuctionOfferWindow { get { return _Default5LChecked_AuctionOfferWindow; } set { _Default5LChecked_AuctionOfferWindow = value; } }
        private static string _ScripCode_AuctionWindow;
        /// <summary>
        /// It stores the ScripCode_AuctionWindow value for Auction.
        /// </summary>
        public static string AuctionScripCode
        {
            get { return _ScripCode_AuctionWindow; }
            // Order matters here. The code is stored, pushed into both auction view models, and
            // the entry fields are cleared. Only after that come the broadcast subscription and
            // the detail window update. Convert.ToInt32 turns null into 0 and throws
            // FormatException on non-numeric text, after the code has already been stored.
            set
            {
                    _ScripCode_AuctionWindow = value;
                UpdateScripCode(value);
                AuctionOfferEntryVM.GetInstance.SubscribetoBcastMemory(Convert.ToInt32(value));
                AuctionDetVM.GetInstance.UpdateAuctionDetWindow(Convert.ToInt32(AuctionScripCode));
            }
        }
        private string _AuctionNoticeNo;
        /// <summary>
        /// It stores the Auction Notice No.
        /// </summary>
        public string AuctionNoticeNo { get { return _AuctionNoticeNo; } set { _AuctionNoticeNo = value; } }

        private short _AuctionNumber;
        /// <summary>
        /// It stores the Auction Number.
        /// </summary>
        public short AuctionNumber { get { return _AuctionNumber; } set { _AuctionNumber = value; } }
        private string _Auction_ScreenName;
        /// <summary>
        /// It gets/ sets the screenname as Auction.
        /// </summary>
        public string ScreenName { get { return _Auction_ScreenName; } set { _Auction_ScreenName = value; } }
        private int _AuctionSettNo;
        /// <summary>
        /// It stores the Auction Settlement Number.
        /// </summary>
        public int AuctionSettNo { get { return _AuctionSettNo; } set { _AuctionSettNo = value; } }
        private int _AuctionSessionNo;
        /// <summary>
        /// It stores the Auction Session Number.
        /// </summary>
        public int AuctionSessionNo { get { return _AuctionSessionNo; } set { _AuctionSessionNo = value; } }

        private int _MaxAuctionMessageTag = 0;
        /// <summary>
        /// It stores the Max Auction Message Tag.
        /// </summary>
        public int MaxAuctionMessageTag { get { return _MaxAuctionMessageTag; } set { _MaxAuctionMessageTag = value; } }

        private static UtilityAuctionDetails _Instance = null;
        /// <summary>
        /// It creates an instance of UtilityAuctionDetails which encapsulates the basic details of the application.
        /// </summary>
        public static UtilityAuctionDetails GetInstance
        {
            get
            {
                if (_Instance == null)
                {
                    _Instance = new UtilityAuctionDetails();
                }
                return _Instance;
            }
        }

        /// <summary>
        /// Clears the set values of certain methods.
        /// </summary>
        public void ClearFields()
        {
            // Only non-empty fields are reset, so an already empty field is never reassigned.
            if (!string.IsNullOrEmpty(AuctionOfferEntryVM.GetInstance.OfferQty))
                AuctionOfferEntryVM.GetInstance.OfferQty = string.Empty;

            if (!string.IsNullOrEmpty(AuctionOfferEntryVM.GetInstance.OfferRate))
            AuctionOfferEntryVM.GetInstance.OfferRate = string.Empty;

            // The short client id is kept when ClientRetainCheck_OfferEntry is set, so the same
            // client carries over to the next offer.
            if (!AuctionOfferEntryVM.GetInstance.ClientRetainCheck_OfferEntry)
                if (!string.IsNullOrEmpty(AuctionOfferEntryVM.GetInstance.ShortClientId))
                    AuctionOfferEntryVM.GetInstance.ShortClientId = string.Empty;

            if (!string.IsNullOrEmpty(AuctionOfferEntryVM.GetInstance.ErrorMsg))
                AuctionOfferEntryVM.GetInstance.ErrorMsg = string.Empty;

        }
        /// <summary>
        /// Syncs the code into both auction view models and clears the entry fields, even when the
        /// code did not change.
        /// </summary>
        static void UpdateScripCode(string value)
        {
            if (AuctionOfferEntryVM.GetInstance.SelectedScripCode != value)
            {
                AuctionOfferEntryVM.GetInstance.SelectedScripCode = value;
            }

            // The detail view model is updated only once it already has a selected code. While
            // that code is null, it stays null.
            if (AuctionDetVM.GetInstance.SelectedScripCode_Det != null)
            {
                if (AuctionDetVM.GetInstance.SelectedScripCode_Det != value)
                {
                    AuctionDetVM.GetInstance.SelectedScripCode_Det = value;
                }
            }

            // Runs on every AuctionScripCode assignment, so reselecting the same scrip also clears
            // the entered quantity and rate.
            GetInstance.ClearFields();
        }

    }
}
