/*
 * Holds one pending auction entry as a set of bindable properties on a BaseViewModel subclass.
 * Each property pairs a private field with a getter and a setter that stores the value and then
 * calls NotifyPropertyChanged with a name taken from AucTrade_Model_Constants;
 * PercentOfferSpreadInDouble is the only setter that skips that call. Several values exist in
 * parallel forms, such as a display string beside a numeric copy, or split date and time strings
 * beside Time. Nothing here keeps these forms in step, so the code that fills the model must set
 * each one. No setter validates or compares against the old value, so null, empty or repeated
 * values are stored and passed on exactly as given.
 */
using CommonFrontEnd.ViewModel;
using System;
using System.Windows;

namespace CommonFrontEnd.Model.Auction
{
    public class Auction_Pending_Model:BaseViewModel
    {
        #region Properties

        /// <summary>
        /// Despite its name, this field backs OrderKey. AuctionNo_s has its own field, so setting
        /// one leaves the other unchanged.
        /// </summary>
        private string auctionNo_l;
        public string OrderKey
        {
            get { return auctionNo_l; }
            // The notified name is a constant rather than derived from the property, so renaming a
            // property here does not change the name passed.
            set { auctionNo_l = value; NotifyPropertyChanged(AucTrade_Model_Constants.OrderKey); }

        }

        private string touchLineSel; 

        public string TouchLineSel
        {
            get { return touchLineSel; }
            set { touchLineSel = value; NotifyPropertyChanged(AucTrade_Model_Constants.TouchLineSel); }
        }


        /// <summary>
        /// This field backs ScripCode, while ScripCode_l is backed by scripCode_l2. The two are
        /// independent, and setting one does not update the other.
        /// </summary>
        private string scripCode_l;

        public string ScripCode
        {

            get { return scripCode_l; }
            set { scripCode_l = value; NotifyPropertyChanged(AucTrade_Model_Constants.ScripCode); }
        }

        /// <summary>
        /// ClientId, Client and ClientId_ca each have their own field, and none of their setters
        /// writes to another.
        /// </summary>
        private string clientId_l;

        public string ClientId
        {

            get { return clientId_l; }

            set
            {
                clientId_l = value;
                NotifyPropertyChanged(AucTrade_Model_Constants.ClientId);
            }
        }

        private string scripId_l;

        public string ScripId
        {

            get { return scripId_l; }
            set { scripId_l = value; NotifyPropertyChanged(AucTrade_Model_Constants.ScripId); }
        }

        private string riskRefresh;
        public string RiskRefresh
        {
            get
            {
                return riskRefresh;
            }
            set
            {
                riskRefresh = value; NotifyPropertyChanged(AucTrade_Model_Constants.RiskRefresh);
            }
        }


        /// <summary>
        /// Holds 0 until set, because the int default applies.
        /// </summary>
        private int offerQty_l;

        public int OfferQuantity
        {
            get { return offerQty_l; }
            set { offerQty_l = value; NotifyPropertyChanged(AucTrade_Model_Constants.OfferQuantity); }
        }

        /// <summary>
        /// Backs ExecQty_l, which is declared much further down, and starts at an explicit 0.
        /// ExecutedQuantity reads a separate string field, so the two can disagree. For example,
        /// setting ExecQty_l to 500 leaves ExecutedQuantity null until it is set as well.
        /// </summary>
        private long execQty_l = 0;

        private string execQty_l2;

        public string ExecutedQuantity
        {
             get { return execQty_l2; }
            set { execQty_l2 = value; NotifyPropertyChanged(AucTrade_Model_Constants.ExecutedQuantity); }
        }

 


        /// <summary>
        /// The display string for the rate. Rate_l is an unrelated int field, so each must be
        /// assigned on its own.
        /// </summary>
        private string rate;

        public string Rate
        {
            get
            {
                return rate;
            }
            set { rate = value; NotifyPropertyChanged(AucTrade_Model_Constants.Rate); }
        }

        /// <summary>
        /// CutOff as text, kept apart from the CutOffRate double just below. Neither setter parses
        /// or formats the other value.
        /// </summary>
        private string cutOff_c;

        public string CutOff
        {
            get { return cutOff_c; }
            set { cutOff_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.CutOff); }
        }

        private double cutOffRate_c;

        public double CutOffRate
        {
            get { return cutOffRate_c; }
            set { cutOffRate_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.CutOffRate); }
        }

        /// <summary>
        /// LTP stores text only. LastTradedPrice holds the numeric form in its own field.
        /// </summary>
        private string ltp;
        public string LTP
        {
            get { return ltp; }
            set
            {
                ltp = value; NotifyPropertyChanged(AucTrade_Model_Constants.LTP);
            }
        }

        private double ltp_c;

        public double LastTradedPrice
        {
            get { return ltp_c; }
            // Passes AucTrade_Model_Constants.LTPV, a constant whose name differs from this
            // property's own name.
            set { ltp_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.LTPV); }
        }

        private string percentagePremium_c;
        public string PercentagePremium
        {
            get { return percentagePremium_c; }
            set { percentagePremium_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.PercentagePremium); }
        }

        /// <summary>
        /// Numeric counterpart of PercentagePremium. The property name starts in lowercase, and the
        /// constant passed uses that same lowercase spelling.
        /// </summary>
        private double percentagePremiumInDouble_c;

        public double percentagePremiumInDouble
        {
            get { return percentagePremiumInDouble_c; }
            set { percentagePremiumInDouble_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.percentagePremiumInDouble); }
        }


        private string riskCategoryLevel_c;
        public string RiskCategoryLevel
        {
            get { return riskCategoryLevel_c; }
            set { riskCategoryLevel_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.RiskCategoryLevel); }
        }

        /// <summary>
        /// A char, so it holds '\0' until assigned.
        /// </summary>
        private char risk_c;
        public char Risk
        {
            get { return risk_c; }
            set { risk_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Risk); }
        }

        private string percentageOfferSpread_c;
        public string PercentageOfferSpread
        {
            get { return percentageOfferSpread_c; }
            set { percentageOfferSpread_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.PercentageOfferSpread); }
        }

        /// <summary>
        /// The double behind PercentOfferSpreadInDouble. It sits beside the string
        /// PercentageOfferSpread, and neither setter touches the other's field.
        /// </summary>
        private double percentOfferSpread_c;

        public double PercentOfferSpreadInDouble
        {
            get { return percentOfferSpread_c; }
            set { percentOfferSpread_c = value; }
        }

        /// <summary>
        /// Text form of the deviation. DeviationInDouble carries the number separately, and each
        /// setter raises only its own name.
        /// </summary>
        private string deviation_c;
        public string Deviation
        {
            get
            {
                return deviation_c;
            }
            set
            {
                deviation_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Deviation);
            }
        }

        /// <summary>
        /// Reply is stored as given, with no parsing or checks.
        /// </summary>
        private string reply_c;
        public string Reply
        {
            get
            {
                return reply_c;
            }
            set
            {
                reply_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Reply);
            }
        }

        private double deviationInDouble_c;
        public double DeviationInDouble
        {
            get
            {
                return deviationInDouble_c;
            }
            set
            {
                deviationInDouble_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.DeviationInDouble);
            }
        }

        private string client_c;

        public string Client
        {
            get
            {
                return client_c;
            }
            set
            {
                client_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Client);
            }
        }

        /// <summary>
        /// Holds default(DateTime) until assigned. Day_c through Second_c are separate strings and
        /// are not derived from it, so setting Time leaves Hour_c null.
        /// </summary>
        private DateTime time_c;

        public DateTime Time
        {
            get { return time_c; }

            set
            {
                time_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Time);
            }

        }

        private string id_c;

        public string Id
        {
            get { return id_c; }
            set
            {
                id_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Id);
            }
        }

        /// <summary>
        /// RiskLevel, RiskCategoryLevel, RiskRefresh and the char Risk are four independent values,
        /// and none is computed from another.
        /// </summary>
        private string riskLevel_c;

        public string RiskLevel
        {
            get { return riskLevel_c; }
            set
            {
                riskLevel_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.RiskLevel);
            }
        }

        /// <summary>
        /// Trader id stored as a plain string with no format check.
        /// </summary>
        private string traderId_l;

        public string TraderId_l
        {
            get { return traderId_l; }
            set { traderId_l = value; NotifyPropertyChanged(AucTrade_Model_Constants.TraderId_l); }
        }

        private string scripCode_l2;

        public string ScripCode_l
        {
            get { return scripCode_l2; }
            set { scripCode_l2 = value; NotifyPropertyChanged(AucTrade_Model_Constants.ScripCode_l); }
        }

        /// <summary>
        /// Backs Rate_l, which is declared after OfferId_l. Its default is 0.
        /// </summary>
        private int rate_l;


        /// <summary>
        /// Backs OfferId_l. The field name drops the _l suffix that the property carries.
        /// </summary>
        private string offerId;
        public string OfferId_l
        {
            get { return offerId; }

            set
            {
                offerId = value;
                NotifyPropertyChanged(AucTrade_Model_Constants.OfferId_l);
            }
        }

        public int Rate_l
        {
            get { return rate_l; }
            set { rate_l = value; NotifyPropertyChanged(AucTrade_Model_Constants.Rate_l); }
        }


        /// <summary>
        /// Filler_l, Filler_c and Filler_s each keep their own field, so clearing one leaves the
        /// others intact.
        /// </summary>
        private string filler_l;

        public string Filler_l
        {
            get { return filler_l; }
            set { filler_l = value; NotifyPropertyChanged(AucTrade_Model_Constants.Filler_l); }
        }
        /// <summary>
        /// Exposes the long execQty_l declared near the top. A long is wider than OfferQuantity's
        /// int.
        /// </summary>
        public long ExecQty_l
        {
            get { return execQty_l; }
            set { execQty_l = value; NotifyPropertyChanged(AucTrade_Model_Constants.ExecQty_l); }
        }


        private string tag_l;

        public string Tag_l
        {
            get { return tag_l; }
            set { tag_l = value; NotifyPropertyChanged(AucTrade_Model_Constants.Tag_l); }
        }

        /// <summary>
        /// The date and time parts are strings with no range check. A value such as "32" for Day_c
        /// is stored as is.
        /// </summary>
        private string day_c;

        public string Day_c
        {
            get { return day_c; }
            set { day_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Day_c); }
        }

        private string month_c;

        public string Month_c
        {
            get { return month_c; }
            set { month_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Month_c); }
        }
        private string year_c;
        public string Year_c
        {
            get { return year_c; }
            set { year_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Year_c); }
        }

        private string hour_c;
        public string Hour_c
        {
            get { return hour_c; }
            set { hour_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Hour_c); }
        }
        private string minute_c;
        public string Minute_c
        {
            get { return minute_c; }
            set { minute_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Minute_c); }
        }
        private string second_c;

        public string Second_c
        {
            get { return second_c; }
            set { second_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Second_c); }
        }

        /// <summary>
        /// Delivery-type text kept under its _ca suffix. It is separate from every other field.
        /// </summary>
        private string delvtype_ca;

        public string Delvtype_ca
        {
            get { return delvtype_ca; }
            set { delvtype_ca = value; NotifyPropertyChanged(AucTrade_Model_Constants.Delvtype_ca); }
        }



        private string clientId_ca;

        public string ClientId_ca
        {
            get { return clientId_ca; }
            set { clientId_ca = value; NotifyPropertyChanged(AucTrade_Model_Constants.ClientId_ca); }
        }


        /// <summary>
        /// NoticeNo is a plain string and does not depend on any other property.
        /// </summary>
        private string noticeNo;

        public string NoticeNo
        {
            get { return noticeNo; }
            set { noticeNo = value; NotifyPropertyChanged(AucTrade_Model_Constants.NoticeNo); }
        }

        private string filler_c;
        public string Filler_c
        {
            get { return filler_c; }
            set { filler_c = value; NotifyPropertyChanged(AucTrade_Model_Constants.Filler_c); }
        }

        /// <summary>
        /// Auction number text, independent of the auctionNo_l field that backs OrderKey.
        /// </summary>
        private string auctionNo_s;
        public string AuctionNo_s
        {
            get { return auctionNo_s; }
            set { auctionNo_s = value; NotifyPropertyChanged(AucTrade_Model_Constants.AuctionNo_s); }
        }

        private string filler_s;
        public string Filler_s
        {
            get { return filler_s; }
            set { filler_s = value; NotifyPropertyChanged(AucTrade_Model_Constants.Filler_s); }

        }
        #endregion
    }
}
