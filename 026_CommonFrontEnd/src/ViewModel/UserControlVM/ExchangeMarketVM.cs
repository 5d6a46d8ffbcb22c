/*
 * Holds the exchange and market lists a view binds to, and the user's current category, exchange
 * and market choices. Outside the designer, the constructor fills both lists through the shared
 * UtilityEMS instance. A category change through LobjScripAddVM_CatChanged strips entries for the
 * Derivatives category or refills the lists otherwise. It then assigns EXChngd, whose setter
 * repeats that filtering and assigns MKTChngd, which raises MktChanged. Category, exchange and
 * market changes go out on a static event shared by all instances, and list replacements go out on
 * the instance PropertyChanged event.
 */
namespace CommonFrontEnd.ViewModel.UserControlVM
{
    using System;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using CommonFrontEnd.Common;
    using Utilities.UtilitiesHelper;

    /// <summary>
    /// This is a ViewModel class for Exchange Market.
    /// </summary>
    public class ExchangeMarketVM
    {
        #region Delegate & Event

        /// <summary>
        /// Handlers receive the current exchange first and the newly chosen market second.
        /// </summary>
        public delegate void del_MktChanged(string lstrEXChnged, string lstrMktChnged);

        public event del_MktChanged? MktChanged;

        #endregion

        #region Constructor

        /// <summary>
        /// This is the default constructor of the class.
        /// </summary>
        public ExchangeMarketVM()
        {
            // Both working lists are created before any fill, so they exist even in design mode,
            // where no fill happens.
            this.mExchangeCollection = new ObservableCollection<string>();
            this.mMarketCollection = new ObservableCollection<string>();

            // LicenseManager.UsageMode reports Designtime inside a visual designer, and the fills
            // are skipped there.
            if (LicenseManager.UsageMode != LicenseUsageMode.Designtime)
            {
                // The fill takes the field by ref and so may replace the list instance; the
                // property is assigned afterwards to expose whichever instance results.
                mobjUtilityEMS.FillExchangeObservableCollection(ref mExchangeCollection, true);
                this.ObjExchangeCollection = this.mExchangeCollection;

                // EXChngd has not been assigned yet, so the market fill receives null as the
                // exchange.
                mobjUtilityEMS.FillMarketObservableCollection(ref this.mMarketCollection, this.EXChngd, true);
                this.ObjMarketCollection = this.mMarketCollection;
            }
        }

        #endregion

        #region Member Variables

        /// <summary>
        /// Working lists that the category and exchange logic filters or refills in place; each
        /// property assignment below copies one into the exposed Obj* fields.
        /// </summary>
        ObservableCollection<string> mExchangeCollection;
        ObservableCollection<string> mMarketCollection;
        ObservableCollection<string> mObjMarketCollection;
        ObservableCollection<string> mObjExchangeCollection;
        /// <summary>
        /// One UtilityEMS obtained from GetInstance when the class is first used and shared by
        /// every instance through this static field.
        /// </summary>
        public static UtilityEMS mobjUtilityEMS = UtilityEMS.GetInstance;

        #endregion

        #region property

        public ObservableCollection<string> ObjMarketCollection
        {
            get
            {
                return this.mObjMarketCollection;
            }

            set
            {
                this.mObjMarketCollection = value;
                // Raised on every assignment, including when the same list is reassigned after
                // in-place removals.
                this.NotifyPropertyChanged(LitConstants.MARKET_CHANGED);
            }
        }

        public ObservableCollection<string> ObjExchangeCollection
        {
            get
            {
                return this.mObjExchangeCollection;
            }

            set
            {
                this.mObjExchangeCollection = value;
                this.NotifyPropertyChanged(LitConstants.EXCHANGE_CHANGED);
            }
        }

        /// <summary>
        /// Starts with an empty delegate, so NotifyStaticPropertyChanged can invoke it without a
        /// null check; being static, one subscription sees changes from every instance.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

        private static void NotifyStaticPropertyChanged(string propertyName)
        {
            // The sender is null because the event belongs to no instance.
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }

        public event PropertyChangedEventHandler? PropertyChanged;

        public void NotifyPropertyChanged(string? propertyName = "")
        {
            // Copying the delegate to a local means an unsubscribe between the check and the call
            // cannot turn it null.
            var handler = PropertyChanged;

            if (handler is not null)
            {
                PropertyChangedEventArgs ee = new PropertyChangedEventArgs(propertyName);
                handler(this, ee);
            }
        }

        #region Get Set

        private string? mCatChngd;

        public string? CategoryChngd
        {
            get { return this.mCatChngd; }
            set
            {
                // Only non-null values notify, while null clears the field silently; assigning the
                // same value again still raises CAT_CHNGD.
                if (value is not null)
                {
                    this.mCatChngd = value;
                    NotifyStaticPropertyChanged(LitConstants.CAT_CHNGD);
                }
                else if (value is null)
                    this.mCatChngd = value;

            }
        }

        public void LobjScripAddVM_CatChanged(string lstrCatChnged)
        {
            // The category is stored first because both Derivatives checks below, and the EXChngd
            // setter run later, read CategoryChngd.
            this.CategoryChngd = lstrCatChnged;

            if (this.CategoryChngd == CatType.Derivatives.ToString())
            {
                // Remove drops the first matching entry and does nothing when absent, so running
                // the same filtering again, as the EXChngd setter does, changes nothing further.
                mExchangeCollection.Remove(BowConstants.EX_NCDEX);
                mExchangeCollection.Remove(BowConstants.EX_MCX);
                // Also removes one null entry, if the list holds any.
                mExchangeCollection.Remove(null);
                this.ObjExchangeCollection = this.mExchangeCollection;

                mMarketCollection.Remove(BowConstants.MKT_EQUITY);
                mMarketCollection.Remove(BowConstants.MKT_COMMODITIES);
                mMarketCollection.Remove(BowConstants.MKT_EGR);
                mMarketCollection.Remove(BowConstants.MKT_SLB);
                mMarketCollection.Remove(BowConstants.MKT_REPO);
                mMarketCollection.Remove(BowConstants.MKT_ITP);
                mMarketCollection.Remove(BowConstants.MKT_OFS);
                mMarketCollection.Remove(BowConstants.MKT_DEBT);
                mMarketCollection.Remove(null);
                this.ObjMarketCollection = this.mMarketCollection;
            }
            else
            {
                // Other categories refill both lists; the market fill receives the exchange that
                // was selected before this call.
                mobjUtilityEMS.FillExchangeObservableCollection(ref mExchangeCollection , true);
                this.ObjExchangeCollection = this.mExchangeCollection;

                mobjUtilityEMS.FillMarketObservableCollection(ref this.mMarketCollection, this.EXChngd , true);
                this.ObjMarketCollection = this.mMarketCollection;
            }

            // This runs the EXChngd setter, which filters or refills again and sets MKTChngd. For
            // Derivatives, MktChanged(EX_ZALVITRO, MKT_DERIVATIVE) fires there and then fires
            // again from the assignment below.
            this.EXChngd = BowConstants.EX_ZALVITRO;
            if (this.CategoryChngd == CatType.Derivatives.ToString())
            {
                this.MKTChngd = BowConstants.MKT_DERIVATIVE;
            }
            else
            {
                this.MKTChngd = BowConstants.MKT_EQUITY;
            }

        }

        private string? mEXChngd;
        public string? EXChngd
        {
            get { return this.mEXChngd; }
            set
            {
                if (value is not null)
                {
                    // The field is assigned first so that the MKTChngd assignment below passes the
                    // new exchange to MktChanged handlers.
                    this.mEXChngd = value;
                    if (this.CategoryChngd == CatType.Derivatives.ToString())
                    {
                        mExchangeCollection.Remove(BowConstants.EX_NCDEX);
                        mExchangeCollection.Remove(BowConstants.EX_MCX);
                        mExchangeCollection.Remove(null);
                        this.ObjExchangeCollection = this.mExchangeCollection;

                        mMarketCollection.Remove(BowConstants.MKT_EQUITY);
                        mMarketCollection.Remove(BowConstants.MKT_COMMODITIES);
                        mMarketCollection.Remove(BowConstants.MKT_EGR);
                        mMarketCollection.Remove(BowConstants.MKT_SLB);
                        mMarketCollection.Remove(BowConstants.MKT_REPO);
                        mMarketCollection.Remove(BowConstants.MKT_ITP);
                        mMarketCollection.Remove(BowConstants.MKT_OFS);
                        mMarketCollection.Remove(BowConstants.MKT_DEBT);
                        mMarketCollection.Remove(null);
                        ObjMarketCollection = mMarketCollection;

                    }
                    else
                    {
                        ObservableCollection<string>? objExchangeCollection = new();
                        mobjUtilityEMS.FillExchangeObservableCollection(ref objExchangeCollection, true);
                        this.ObjExchangeCollection = this.mExchangeCollection;

                        // The market fill reads EXChngd, which already holds the new value.
                        mobjUtilityEMS.FillMarketObservableCollection(ref this.mMarketCollection, this.EXChngd, true);
                        this.ObjMarketCollection = this.mMarketCollection;
                    }

                    // Every non-null exchange change resets the market to derivative or equity, so
                    // an earlier market choice is not kept.
                    if (this.CategoryChngd == CatType.Derivatives.ToString())
                    {
                        this.MKTChngd = BowConstants.MKT_DERIVATIVE;
                    }
                    else
                    {
                        this.MKTChngd = BowConstants.MKT_EQUITY;
                    }
                    // EX_CHNGD goes out after MKT_CHNGD, because the market assignment above
                    // notifies first.
                    NotifyStaticPropertyChanged(LitConstants.EX_CHNGD);

                }
                else if (value is null)
                    this.mEXChngd = value;

            }
        }

        /// <summary>
        /// This is a getter or setter of market selected by user.
        /// </summary>
        private string? mMKTChngd;

        /// <summary>
        /// This is a getter or setter of market selected by user.
        /// </summary>
        public string? MKTChngd
        {
            get { return this.mMKTChngd; }
            set
            {
                if (value is not null)
                {
                    this.mMKTChngd = value;
                    // The null-forgiving operator only silences the compiler; when no exchange is
                    // set, handlers receive null as the exchange.
                    this.MktChanged?.Invoke(this.EXChngd!, value);
                    NotifyStaticPropertyChanged(LitConstants.MKT_CHNGD);

                }
                else if (value is null)
                    this.mMKTChngd = value;
            }
        }

        #endregion

        #endregion
    }
}
