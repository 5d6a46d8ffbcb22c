/*
 * Bindable row model for a parent-instruction order book. Most setters store the value and then
 * raise NotifyPropertyChanged from BaseViewModel under the property's name. Two setters,
 * ConditionPrice and Quantity, also parse their text into decimal companion properties, which
 * gives a numeric value alongside the display string. ReplyCode_s stores its value without
 * notifying. Most display values are strings, while ParentInstructionID and TradedQuantity are
 * numeric.
 */
using System;

namespace CommonFrontEnd.Model.ParentInstruction
{
    /// <summary>
    /// The class has no access modifier, so it is internal and visible only within its own
    /// assembly.
    /// </summary>
    class PIOrderBook : ViewModel.BaseViewModel
    {
        #region private members

        short _ReplyCode;
        int _ParentInstructionID;
        string _ScripID;
        string _BuyOrSell;
        string _ConditionPrice;
        /// <summary>
        /// These two decimals are numeric copies of _ConditionPrice and _Quantity, and they are
        /// written only by those setters when the new text is non-null.
        /// </summary>
        decimal _ConditionPriceSort;
        string _Value;
        string _Account;
        string _Quantity;
        decimal _QuantitySortParent;
        string _BalanceQuantity;
        long _TradedQuantity;
        string _SchemeName;
        string _LastUpdated;
        string _AbsoluteQuantity;





        #endregion


        /// <summary>
        /// Unlike every other setter here, this one raises no change notification, so a bound view
        /// is not told when the reply code changes.
        /// </summary>
        public short ReplyCode_s
        { 
            
            get { return _ReplyCode; }
            set 
            {
                _ReplyCode = value;
            }
            
        }


        public int ParentInstructionID
        {
            get { return _ParentInstructionID; }
            set
            {
                _ParentInstructionID = value;
                NotifyPropertyChanged("ParentInstructionID");
            }
        }

        
        public string ScripID
        {
            get { return _ScripID; }
            set
            {
                _ScripID = value;
                NotifyPropertyChanged("ScripID");
            }
        }

        public string BuyOrSell
        {
            get { return _BuyOrSell; }
            set
            {
                _BuyOrSell = value;
                NotifyPropertyChanged("BuyOrSell");
            }
        }

        public string ConditionPrice
        {
            get { return _ConditionPrice; }
            set
            {
                _ConditionPrice = value;
                // The check reads the getter back after assignment, so a null value skips
                // conversion and leaves ConditionPriceSort at its previous number.
                // Convert.ToDecimal uses the current culture and throws on non-numeric text. When
                // it throws, _ConditionPrice already holds the new text, ConditionPriceSort keeps
                // its old value and no notification is raised. For example, "1234.50" sets
                // ConditionPriceSort to 1234.50 and raises ConditionPriceSort first, then
                // ConditionPrice.
                if (ConditionPrice != null) ConditionPriceSort = Convert.ToDecimal(ConditionPrice);
                NotifyPropertyChanged("ConditionPrice");
            }
        }
        public decimal ConditionPriceSort
        {
            get { return _ConditionPriceSort; }
            set
            {
                _ConditionPriceSort = value;
                NotifyPropertyChanged("ConditionPriceSort");
            }
        }


        public string Value
        {
            get { return _Value; }
            set
            {
                _Value = value;
                NotifyPropertyChanged("Value");
            }
        }

        public string Account
        {
            get { return _Account; }
            set
            {
                _Account = value;
                NotifyPropertyChanged("Account");
            }
        }

        public string Quantity
        {
            get { return _Quantity; }
            set
            {
                _Quantity = value;
                // This follows the same pattern as ConditionPrice. For example, "100" sets
                // QuantitySortParent to 100, null leaves the previous number, and non-numeric text
                // throws after _Quantity has already been updated.
                if (Quantity != null) QuantitySortParent = Convert.ToDecimal(Quantity);
                NotifyPropertyChanged("Quantity");
            }
        }

        public decimal QuantitySortParent
        {
            get { return _QuantitySortParent; }
            set
            {
                _QuantitySortParent = value;
                NotifyPropertyChanged("QuantitySortParent");
            }
        }
        /// <summary>
        /// Unlike Quantity, BalanceQuantity has no decimal companion, so only its text is
        /// available.
        /// </summary>
        public string BalanceQuantity
        {
            get { return _BalanceQuantity; }
            set
            {
                _BalanceQuantity = value;
                NotifyPropertyChanged("BalanceQuantity");
            }
        }
        /// <summary>
        /// TradedQuantity is already a long, so unlike Quantity it needs no separate numeric
        /// property.
        /// </summary>
        public long TradedQuantity
        {
            get { return _TradedQuantity; }
            set
            {
                _TradedQuantity = value;
                NotifyPropertyChanged("TradedQuantity");
            }
        }

        public string SchemeName
        {
            get { return _SchemeName; }
            set
            {
                _SchemeName = value;
                NotifyPropertyChanged("SchemeName");
            }
        }

        public string LastUpdated
        {
            get { return _LastUpdated; }
            set
            {
                _LastUpdated = value;
                NotifyPropertyChanged("LastUpdated");
            }
        }

        /// <summary>
        /// AbsoluteQuantity is held only as text, with no numeric companion.
        /// </summary>
        public string AbsoluteQuantity
        {
            get { return _AbsoluteQuantity; }

            set 
            {
                _AbsoluteQuantity = value;
                NotifyPropertyChanged("AbsoluteQuantity");
            }
        }



    }
}
