/*
 * Holds the settings for a one-click order: the fund manager, dealer and user identifiers, plus
 * trade details such as instrument, quantity, price condition, remarks, account and flags. Values
 * are stored exactly as given, with no validation and no defaults other than IsClone starting
 * false. Only BuySell raises a property change through the base view model, so it is the one value
 * a bound view follows automatically.
 */
using CommonFrontEnd.ViewModel;

namespace Cyclops.MW.Orders
{
    class OneClickParameters : BaseViewModel
    {
        #region METADATA
        private string _buySell;
        /// <summary>
        /// Notifies on every assignment, even when the new value equals the old one.
        /// </summary>
        public string BuySell { get => _buySell; set { _buySell = value; NotifyPropertyChanged(nameof(BuySell)); } }
        private long _fundManagerID;
        /// <summary>
        /// This setter and all the ones below store the value without raising a notification, so
        /// bound controls keep the old value until they read it again.
        /// </summary>
        public long FundManagerID { get => _fundManagerID; set => _fundManagerID = value; }
        private string _fundManagerName;
        public string FundManagerName { get => _fundManagerName; set => _fundManagerName = value; }
        private string _fundManagerInternalID;
        public string FundManagerInternalID { get => _fundManagerInternalID; set => _fundManagerInternalID = value; }
        private long _dealerID;
        public long DealerID { get => _dealerID; set => _dealerID = value; }
        private string _dealerName;
        public string DealerName { get => _dealerName; set => _dealerName = value; }
        private string _dealerInternalID;
        public string DealerInternalID { get => _dealerInternalID; set => _dealerInternalID = value; }
        private string _userInstID;
        public string UserInstID { get => _userInstID; set => _userInstID = value; }
        #endregion METADATA

        #region TradeParams
        private string _insinCode;
        public string INSINCode { get => _insinCode; set => _insinCode = value; }
        private long _quantity;
        public long Quantity { get => _quantity; set => _quantity = value; }
        private string _priceCondition;
        public string PriceCondition { get => _priceCondition; set => _priceCondition = value; }
        /// <summary>
        /// Kept as text, so nothing here checks that it holds a valid number.
        /// </summary>
        private string _conditionPrice;
        public string ConditionPrice { get => _conditionPrice; set => _conditionPrice = value; }
        private string _brokerRemarks;
        public string BrokerRemarks { get => _brokerRemarks; set => _brokerRemarks = value; }
        private string _internalRemarks;
        public string InternalRemarks { get => _internalRemarks; set => _internalRemarks = value; }
        private string _account;
        public string Account { get => _account; set => _account = value; }
        private string _audFlag;
        public string AUDFlag { get => _audFlag; set => _audFlag = value; }
        private string _scripID;
        public string ScripID { get => _scripID; set => _scripID = value; }
        /// <summary>
        /// Nothing in this class changes it, so it stays false unless a caller sets it.
        /// </summary>
        private bool _isClone = false;
        public bool IsClone { get => _isClone; set => _isClone = value; }
        #endregion TradeParams
    }
}
