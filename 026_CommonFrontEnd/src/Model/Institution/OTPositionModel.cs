/*
 * Holds one position record for an instruction, with names for member, trader, dealer and
 * institution, timing options, volumes, prices and execution percentages. Every property except
 * IsOnlineUMS raises a change notification by name through the private lambda helper at the end of
 * the class. Several values keep a decimal twin ending in Sort that their setter refreshes: the
 * price strings are parsed with Convert.ToDecimal, PercentMktVols falls back to
 * MainWindowVM.BLANKVALUE, and IncreamentalQuantity is widened from long. The three DG...MktVols
 * strings read their matching long volume when set and blank themselves if it equals BLANKVALUE,
 * so the long must be assigned first.
 */
using System;
using CommonFrontEnd.ViewModel;
using RetType = CommonFrontEnd.Common.Enumerations.Order.RetType;


namespace CommonFrontEnd.Model.Institution
{
    public class OTPositionModel : BaseViewModel
    {
        /// <summary>
        /// LastUpdated and LastUpdateInDateTimeFormat are separate strings; setting one does not
        /// refresh the other.
        /// </summary>
        private string _LastUpdated;
        public string LastUpdated
        {
            get { return _LastUpdated; }
            set
            {
                _LastUpdated = value;
                NotifyPropertyChanged(x => x.LastUpdated);
            }
        }

        /// <summary>
        /// ParentInstructionID and SplitInstructionID are independent ints; nothing here checks
        /// that a split belongs to the parent.
        /// </summary>
        private int _ParentInstructionID;
        public int ParentInstructionID
        {
            get { return _ParentInstructionID; }
            set
            {
                _ParentInstructionID = value;
                NotifyPropertyChanged(x => x.ParentInstructionID);
            }
        }

        private string _TerminalName;
        public string TerminalName
        {
            get { return _TerminalName; }
            set
            {
                _TerminalName = value;
                NotifyPropertyChanged(x => x.TerminalName);
            }
        }

        /// <summary>
        /// MemberName, TraderName, DealerName, DealerInstName and InstShortName are strings held
        /// independently of the numeric MemberID, TraderID, DealerId, InstMember and InstDealer
        /// below; none is looked up from another here.
        /// </summary>
        private string _MemberName;
        public string MemberName
        {
            get { return _MemberName; }
            set
            {
                _MemberName = value;
                NotifyPropertyChanged(x => x.MemberName);
            }
        }

        private string _TraderName;
        public string TraderName
        {
            get { return _TraderName; }
            set
            {
                _TraderName = value;
                NotifyPropertyChanged(x => x.TraderName);
            }
        }

        private string _InstShortName;
        public string InstShortName
        {
            get { return _InstShortName; }
            set
            {
                _InstShortName = value;
                NotifyPropertyChanged(x => x.InstShortName);
            }
        }

        private string _DealerInstName;
        public string DealerInstName
        {
            get { return _DealerInstName; }
            set
            {
                _DealerInstName = value;
                NotifyPropertyChanged(x => x.DealerInstName);
            }
        }

        private string _DealerName;
        public string DealerName
        {
            get { return _DealerName; }
            set
            {
                _DealerName = value;
                NotifyPropertyChanged(x => x.DealerName);
            }
        }

        private int _SplitInstructionID;
        public int SplitInstructionID
        {
            get { return _SplitInstructionID; }
            set
            {
                _SplitInstructionID = value;
                NotifyPropertyChanged(x => x.SplitInstructionID);
            }
        }

        /// <summary>
        /// BuyOrSell is free text; the setter accepts any string, null included.
        /// </summary>
        private string _BuyOrSell;
        public string BuyOrSell
        {
            get { return _BuyOrSell; }
            set
            {
                _BuyOrSell = value;
                NotifyPropertyChanged(x => x.BuyOrSell);
            }
        }

        /// <summary>
        /// ScripCode here is a string, while InstitutionInstructionTradeModel holds ScripCode as an
        /// int, so values moved between them need conversion.
        /// </summary>
        private string _ScripID;
        public string ScripID
        {
            get { return _ScripID; }
            set
            {
                _ScripID = value;
                NotifyPropertyChanged(x => x.ScripID);
            }
        }

        /// <summary>
        /// InstMemberDealer is a single string, separate from the numeric InstMember and
        /// InstDealer.
        /// </summary>
        private string _InstMemberDealer;
        public string InstMemberDealer
        {
            get { return _InstMemberDealer; }
            set
            {
                _InstMemberDealer = value;
                NotifyPropertyChanged(x => x.InstMemberDealer);
            }
        }

        private string _ScripCode;
        public string ScripCode
        {
            get { return _ScripCode; }
            set
            {
                _ScripCode = value;
                NotifyPropertyChanged(x => x.ScripCode);
            }
        }

        /// <summary>
        /// IsStartTime and StartTime are stored independently: setting the flag neither clears nor
        /// checks the text, and StartTime is not parsed or compared with EndTime.
        /// </summary>
        private bool _IsStartTime;
        public bool IsStartTime
        {
            get { return _IsStartTime; }
            set
            {
                _IsStartTime = value;
                NotifyPropertyChanged(x => x.IsStartTime);
            }
        }

        private string _StartTime;
        public string StartTime
        {
            get { return _StartTime; }
            set
            {
                _StartTime = value;
                NotifyPropertyChanged(x => x.StartTime);
            }
        }

        /// <summary>
        /// IsEndTimeEOD and IsEndTimeCustom are separate bools; neither setter clears the other, so
        /// both can be true at once unless the caller keeps them apart.
        /// </summary>
        private bool _IsEndTimeEOD;
        public bool IsEndTimeEOD
        {
            get { return _IsEndTimeEOD; }
            set
            {
                _IsEndTimeEOD = value;
                NotifyPropertyChanged(x => x.IsEndTimeEOD);
            }
        }

        /// <summary>
        /// AUDFlag is a free string; no set of allowed values is checked here.
        /// </summary>
        private string _AUDFlag;
        public string AUDFlag
        {
            get { return _AUDFlag; }
            set
            {
                _AUDFlag = value;
                NotifyPropertyChanged(x => x.AUDFlag);
            }
        }

        private bool _IsEndTimeCustom;
        public bool IsEndTimeCustom
        {
            get { return _IsEndTimeCustom; }
            set
            {
                _IsEndTimeCustom = value;
                NotifyPropertyChanged(x => x.IsEndTimeCustom);
            }
        }

        private string _EndTime;
        public string EndTime
        {
            get { return _EndTime; }
            set
            {
                _EndTime = value;
                NotifyPropertyChanged(x => x.EndTime);
            }
        }

        /// <summary>
        /// Duration and Interval are strings held as given; no numeric conversion or range check
        /// happens here.
        /// </summary>
        private string _Duration;
        public string Duration
        {
            get { return _Duration; }
            set
            {
                _Duration = value;
                NotifyPropertyChanged(x => x.Duration);
            }
        }

        private string _Interval;
        public string Interval
        {
            get { return _Interval; }
            set
            {
                _Interval = value;
                NotifyPropertyChanged(x => x.Interval);
            }
        }

        /// <summary>
        /// IsMaxVolume does not gate MaxVolume: the string is stored whatever the flag holds.
        /// </summary>
        private bool _IsMaxVolume;
        public bool IsMaxVolume
        {
            get { return _IsMaxVolume; }
            set
            {
                _IsMaxVolume = value;
                NotifyPropertyChanged(x => x.IsMaxVolume);
            }
        }


        private string _MaxVolume;
        public string MaxVolume
        {
            get { return _MaxVolume; }
            set
            {
                _MaxVolume = value;
                NotifyPropertyChanged(x => x.MaxVolume);
            }
        }

        private string _ConditionPrice;
        public string ConditionPrice
        {
            get { return _ConditionPrice; }
            set
            {
                _ConditionPrice = value;
                // A null value leaves ConditionPriceSort at its previous number, so after "12.5"
                // then null the sort value stays 12.5. Convert.ToDecimal parses with the current
                // culture and throws FormatException for empty or non-numeric text; by then the
                // field is already assigned but neither change notification is raised.
                if (ConditionPrice != null)
                    ConditionPriceSort = Convert.ToDecimal(ConditionPrice);
                // The sort notification fires inside the ConditionPriceSort setter before this
                // one, so listeners see the numeric twin change first.
                NotifyPropertyChanged(x => x.ConditionPrice);
            }
        }

        /// <summary>
        /// ConditionPriceSort has a public setter, so it can be set on its own and then no longer
        /// match ConditionPrice.
        /// </summary>
        private decimal _ConditionPriceSort;
        public decimal ConditionPriceSort
        {
            get { return _ConditionPriceSort; }
            set
            {
                _ConditionPriceSort = value;
                NotifyPropertyChanged(x => x.ConditionPriceSort);
            }
        }

        private string _Account;
        public string Account
        {
            get { return _Account; }
            set
            {
                _Account = value;
                NotifyPropertyChanged(x => x.Account);
            }
        }

        /// <summary>
        /// Retention uses the RetType enum through the alias at the top of the file; any integer
        /// cast to RetType is accepted, since enums are not range-checked.
        /// </summary>
        private RetType _Retention;
        public RetType Retention
        {
            get { return _Retention; }
            set
            {
                _Retention = value;
                NotifyPropertyChanged(x => x.Retention);
            }
        }

        /// <summary>
        /// The OtherTerminal quantities and DG_CuTrdQty are longs stored as given, with no relation
        /// enforced between pending and traded amounts.
        /// </summary>
        private long _OtherTerminalPendingQty;
        public long OtherTerminalPendingQty
        {
            get { return _OtherTerminalPendingQty; }
            set
            {
                _OtherTerminalPendingQty = value;
                NotifyPropertyChanged(x => x.OtherTerminalPendingQty);
            }
        }

        private long _DG_CuTrdQty;
        public long DG_CuTrdQty
        {
            get { return _DG_CuTrdQty; }
            set
            {
                _DG_CuTrdQty = value;
                NotifyPropertyChanged(x => x.DG_CuTrdQty);
            }
        }

        private long _OtherTerminalTradedQuantity;
        public long OtherTerminalTradedQuantity
        {
            get { return _OtherTerminalTradedQuantity; }
            set
            {
                _OtherTerminalTradedQuantity = value;
                NotifyPropertyChanged(x => x.OtherTerminalTradedQuantity);
            }
        }

        private long _IncreamentalQuantity;
        public long IncreamentalQuantity
        {
            get { return _IncreamentalQuantity; }
            set
            {
                _IncreamentalQuantity = value;
                // The long-to-decimal conversion cannot fail or lose precision, so unlike the
                // string twins this one is refreshed on every assignment; 1500 becomes 1500m.
                IncreamentalQuantitySort = Convert.ToDecimal(IncreamentalQuantity);
                NotifyPropertyChanged(x => x.IncreamentalQuantity);
            }
        }

        private decimal _IncreamentalQuantitySort;
        public decimal IncreamentalQuantitySort
        {
            get { return _IncreamentalQuantitySort; }
            set
            {
                _IncreamentalQuantitySort = value;
                NotifyPropertyChanged(x => x.IncreamentalQuantitySort);
            }
        }

        private int _MemberID;
        public int MemberID
        {
            get { return _MemberID; }
            set
            {
                _MemberID = value;
                NotifyPropertyChanged(x => x.MemberID);
            }
        }

        private int _TraderID;
        public int TraderID
        {
            get { return _TraderID; }
            set
            {
                _TraderID = value;
                NotifyPropertyChanged(x => x.TraderID);
            }
        }

        private string _LastUpdateInDateTimeFormat;
        public string LastUpdateInDateTimeFormat
        {
            get { return _LastUpdateInDateTimeFormat; }
            set
            {
                _LastUpdateInDateTimeFormat = value;
                NotifyPropertyChanged(x => x.LastUpdateInDateTimeFormat);
            }
        }

        private int _UserId;
        public int UserId
        {
            get { return _UserId; }
            set
            {
                _UserId = value;
                NotifyPropertyChanged(x => x.UserId);
            }
        }

        private int _DealerId;
        public int DealerId
        {
            get { return _DealerId; }
            set
            {
                _DealerId = value;
                NotifyPropertyChanged(x => x.DealerId);
            }
        }

        /// <summary>
        /// InstructionStatus is kept as text, so comparisons against it are string comparisons and
        /// case-sensitive by default.
        /// </summary>
        private string _InstructionStatus;
        public string InstructionStatus
        {
            get { return _InstructionStatus; }
            set
            {
                _InstructionStatus = value;
                NotifyPropertyChanged(x => x.InstructionStatus);
            }
        }

        private int _InstMember;
        public int InstMember
        {
            get { return _InstMember; }
            set
            {
                _InstMember = value;
                NotifyPropertyChanged(x => x.InstMember);
            }
        }

        private int _InstDealer;
        public int InstDealer
        {
            get { return _InstDealer; }
            set
            {
                _InstDealer = value;
                NotifyPropertyChanged(x => x.InstDealer);
            }
        }

        private long _OtherTerminalAvgPriceInPaise;
        public long OtherTerminalAvgPriceInPaise
        {
            get { return _OtherTerminalAvgPriceInPaise; }
            set
            {
                // The paise value is not turned into OtherTerminalAvgPrice here; the two price
                // forms are set separately and can disagree.
                _OtherTerminalAvgPriceInPaise = value;

                NotifyPropertyChanged(x => x.OtherTerminalAvgPriceInPaise);
            }
        }

        private string _OtherTerminalAvgPrice;
        public string OtherTerminalAvgPrice
        {
            get { return _OtherTerminalAvgPrice; }
            set
            {
                _OtherTerminalAvgPrice = value;
                // Same rule as ConditionPrice: null keeps the previous OtherTerminalAvgPriceSort,
                // and empty or non-numeric text makes Convert.ToDecimal throw after the string is
                // stored.
                if (OtherTerminalAvgPrice != null)
                    OtherTerminalAvgPriceSort = Convert.ToDecimal(OtherTerminalAvgPrice);
                NotifyPropertyChanged(x => x.OtherTerminalAvgPrice);
            }
        }

        private decimal _OtherTerminalAvgPriceSort;
        public decimal OtherTerminalAvgPriceSort
        {
            get { return _OtherTerminalAvgPriceSort; }
            set
            {
                _OtherTerminalAvgPriceSort = value;
                NotifyPropertyChanged(x => x.OtherTerminalAvgPriceSort);
            }
        }


        /// <summary>
        /// AvgValue and IncrementalAvgValue are longs stored as given; neither is derived from the
        /// quantity or price fields.
        /// </summary>
        private long _AvgValue;
        public long AvgValue
        {
            get { return _AvgValue; }
            set
            {
                _AvgValue = value;
                NotifyPropertyChanged(x => x.AvgValue);
            }
        }

        private long _IncrementalAvgValue;
        public long IncrementalAvgValue
        {
            get { return _IncrementalAvgValue; }
            set
            {
                _IncrementalAvgValue = value;
                NotifyPropertyChanged(x => x.IncrementalAvgValue);
            }
        }

        /// <summary>
        /// UniqueIdentifierID is stored as given; nothing here enforces that it is unique across
        /// records.
        /// </summary>
        private int _UniqueIdentifierID;
        public int UniqueIdentifierID
        {
            get { return _UniqueIdentifierID; }
            set
            {
                _UniqueIdentifierID = value;
                NotifyPropertyChanged(x => x.UniqueIdentifierID);
            }
        }

        private string _GeneratedFrom;
        public string GeneratedFrom
        {
            get { return _GeneratedFrom; }
            set
            {
                _GeneratedFrom = value;
                NotifyPropertyChanged(x => x.GeneratedFrom);
            }
        }
        /// <summary>
        /// IsOnlineUMS is the only property that raises no change notification, so a view bound to
        /// it is not told when it changes; it is also a string rather than a bool.
        /// </summary>
        private string _IsOnlineUMS;
        public string IsOnlineUMS
        {
            get { return _IsOnlineUMS; }
            set
            {
                _IsOnlineUMS = value;
            }
        }
        /// <summary>
        /// OTMktVoll, OTPMktVoll and IncrMktVoll are the numbers that the DG...MktVols setters
        /// compare with MainWindowVM.BLANKVALUE, so each must be assigned before its display
        /// string.
        /// </summary>
        private long _OTMktVoll;
        public long OTMktVoll
        {
            get { return _OTMktVoll; }
            set
            {
                _OTMktVoll = value;
                 NotifyPropertyChanged(x => x.OTMktVoll);
            }
        }

        private long _OTPMktVoll;
        public long OTPMktVoll
        {
            get { return _OTPMktVoll; }
            set
            {
                _OTPMktVoll = value;
                NotifyPropertyChanged(x => x.OTPMktVoll);
            }
        }

        private long _IncrMktVoll;
        public long IncrMktVoll
        {
            get { return _IncrMktVoll; }
            set
            {
                _IncrMktVoll = value;
                NotifyPropertyChanged(x => x.IncrMktVoll);
            }
        }

        private string _PercentMktVols;
        public string PercentMktVols
        {
            get { return _PercentMktVols; }
            set
            {
                _PercentMktVols = value;
                // Null and empty text both set the sort twin to MainWindowVM.BLANKVALUE; any other
                // text goes through Convert.ToDecimal, so "12.5" gives 12.5m under a culture with
                // a dot separator, while "n/a" throws FormatException after the string is stored.
                if (PercentMktVols != null && PercentMktVols != string.Empty)
                    PercentMktVolumeSort = Convert.ToDecimal(PercentMktVols);
                else
                    PercentMktVolumeSort = MainWindowVM.BLANKVALUE;
                NotifyPropertyChanged(x => x.PercentMktVols);
            }
        }

        /// <summary>
        /// PercentMktVolumeSort can also be assigned directly, in which case PercentMktVols is not
        /// updated to match.
        /// </summary>
        private decimal _PercentMktVolumeSort;
        public decimal PercentMktVolumeSort
        {
            get { return _PercentMktVolumeSort; }
            set
            {
                _PercentMktVolumeSort = value;
                NotifyPropertyChanged(x => x.PercentMktVolumeSort);
            }
        }

        private string _DGOTMktVols;
        public string DGOTMktVols
        {
            get { return _DGOTMktVols; }
            set
            {
                // The check reads the current OTMktVoll, so the order of assignment decides the
                // result: if OTMktVoll equals BLANKVALUE the incoming text is replaced by an empty
                // string, but if DGOTMktVols is set first the check sees the older volume.
                if (OTMktVoll == MainWindowVM.BLANKVALUE)
                    value = string.Empty;
                _DGOTMktVols = value;
                NotifyPropertyChanged(x => x.DGOTMktVols);
            }
        }


        private string _DGOTPMktVols;
        public string DGOTPMktVols
        {
            get { return _DGOTPMktVols; }
            set
            {
                // Same rule against OTPMktVoll: a blank-valued volume forces an empty string,
                // whatever text was passed in.
                if (OTPMktVoll == MainWindowVM.BLANKVALUE)
                    value = string.Empty;
                _DGOTPMktVols = value;
                NotifyPropertyChanged(x => x.DGOTPMktVols);
            }
        }

        private string _DGIncrMktVols;
        public string DGIncrMktVols
        {
            get { return _DGIncrMktVols; }
            set
            {
                // Same rule against IncrMktVoll; changing the volume afterwards does not re-blank
                // or restore this string, since only this setter applies the check.
                if (IncrMktVoll == MainWindowVM.BLANKVALUE)
                    value = string.Empty;
                _DGIncrMktVols = value;
                NotifyPropertyChanged(x => x.DGIncrMktVols);
            }
        }

        /// <summary>
        /// The execution percentages are decimals stored as given, with no clamp to any range.
        /// </summary>
        private decimal _ParentPercentExecution;

        public decimal ParentPercentExecution
        {
            get { return _ParentPercentExecution; }
            set
            {
                _ParentPercentExecution = value;
                NotifyPropertyChanged(x => x.ParentPercentExecution);
            }
        }

        private decimal _SplitPercentExecution;

        public decimal SplitPercentExecution
        {
            get { return _SplitPercentExecution; }
            set
            {
                _SplitPercentExecution = value;
                NotifyPropertyChanged(x => x.SplitPercentExecution);
            }
        }

        // The properties name themselves through a lambda on this class.
        private void NotifyPropertyChanged<TValue>(System.Linq.Expressions.Expression<System.Func<OTPositionModel, TValue>> property)
        {
            // The cast needs the lambda body to be a plain member access; for x => x.MaxVolume the
            // name "MaxVolume" is raised, while any other body form throws InvalidCastException
            // here.
            NotifyPropertyChanged(((System.Linq.Expressions.MemberExpression)property.Body).Member.Name);
        }
    }
}
