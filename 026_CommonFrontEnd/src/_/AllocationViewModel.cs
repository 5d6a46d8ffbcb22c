/*
 * Backs the allocation screen, where the quantity of one parent instruction is divided among named
 * schemes before it is sent on. The user types a quantity or a value, either as an absolute figure
 * or as a percentage. Four mode flags, of which setting one true clears the other three, decide
 * which field drives the rest; the property setters then cascade conversions through the condition
 * price and the parent totals. AddAllocation and DeleteSplitInstruction edit the static
 * MergedInstructions and DeletedInstructions dictionaries and keep BalanceQuantity in step.
 * SubmitInstructions sends the first request, and OnAllocationReceived sends each later one as
 * replies arrive, first for the split rows and then for the deletions, before it opens the split
 * allocation screen.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Globalization;
using System.Linq;
using System.Windows;

namespace 슥
{
    /// <summary>
    /// Most of the screen's state is held per instance, but the merged and deleted dictionaries,
    /// the window reference, the singleton and the submit and delete cursors are static, so every
    /// instance shares them.
    /// </summary>
    internal class AllocationViewModel : CommonFrontEnd.ViewModel.BaseViewModel
    {        
        /// <summary>
        /// Pending per-scheme allocations, keyed by parent instruction ID, then the b.wn.쌢슮()
        /// value, then the scheme name. It can hold entries for several parents, and
        /// RefreshSplitInstructionList filters them by parent. The constructor creates it only when
        /// it is null, so entries survive a new instance.
        /// </summary>
        public static Dictionary<string, CommonFrontEnd.Model.Institution.ParentInstructionModel> MergedInstructions;

        /// <summary>
        /// Entries that were removed after they had already been submitted, keyed by scheme name
        /// alone. DeleteSplitInstruction uses Dictionary.Add, which throws if the same scheme name
        /// is added again before the dictionary is cleared. The constructor replaces it, and
        /// Initialize and the end of the delete replies clear it.
        /// </summary>
        public static Dictionary<string, CommonFrontEnd.Model.Institution.ParentInstructionModel> DeletedInstructions;

        /// <summary>
        /// Passed as the screen argument to every WriteIntoInstitueErrorLogFile call in this class.
        /// </summary>
        public static string ScreenName = b.wn.쌂슰();  

        /// <summary>
        /// Within this class it is only read by OnAllocationReceived, where a non-empty value makes
        /// each successful reply increment MergeCounter.
        /// </summary>
        public string SelectedInstructionKey;

        /// <summary>
        /// The open AllocationScreen, or null when none is found. The constructor,
        /// SubscribeScreenEvents and CloseAllocationWIndow each look it up again from
        /// Application.Current.Windows, and the SelectedSplitInstruction setter looks it up only
        /// while it is null.
        /// </summary>
        public static AllocationScreen AllocationWindow = null;

        public static AllocationViewModel Instance;

        /// <summary>
        /// Creates the instance lazily on first access. Every construction also subscribes to the
        /// static AllocationReceived event, so each new instance adds another handler.
        /// </summary>
        public static AllocationViewModel GetInstance
        {
            get
            {
                if (Instance == null)
                {
                    Instance = new AllocationViewModel();
                }
                return Instance;
            }
        }

        /// <summary>
        /// Grid rows for the current parent. RefreshSplitInstructionList clears and refills it,
        /// sorted by scheme name, and SubmitIndex walks it in that order while replies come back.
        /// </summary>
        private ObservableCollection<ParentInstructionModel> splitInstructionList;

        public ObservableCollection<ParentInstructionModel> SplitInstructionList
        {
            get { return splitInstructionList; }
            set
            {
                splitInstructionList = value;
                NotifyPropertyChanged(b.wn.쌂싣());
            }
        }

        /// <summary>
        /// Sorted mirror of DeletedInstructions. During the delete phase, DeleteIndex and the
        /// first-element accesses index into it.
        /// </summary>
        private ObservableCollection<ParentInstructionModel> deleteList;


        public ObservableCollection<ParentInstructionModel> DeleteList
        {
            get { return deleteList; }
            set
            {
                deleteList = value;
                NotifyPropertyChanged(b.wn.쌂싈());
            }
        }


        private ParentInstructionModel selectedSplitInstruction;

        /// <summary>
        /// Setting a non-null row records the grid's selected index and loads that row's scheme and
        /// quantity into the entry fields. Setting null skips both steps and only raises the
        /// notification.
        /// </summary>
        public ParentInstructionModel SelectedSplitInstruction
        {
            get { return selectedSplitInstruction; }
            set
            {
                selectedSplitInstruction = value;
                if (SelectedSplitInstruction != null)
                {
                    // The window is found only when it is not already cached, and the next line
                    // reads dgSplitInstruction from it.
                    if (AllocationWindow == null) AllocationWindow = System.Windows.Application.Current.Windows.OfType<AllocationScreen>().FirstOrDefault();
                    SelectedGridIndex = AllocationWindow.dgSplitInstruction.SelectedIndex;
                    this.LoadSelectedInstruction();
                }
                NotifyPropertyChanged(b.wn.쌂실());
            }
        }

        private string replyMessage;

        /// <summary>
        /// Status text for the user. Every failed validation overwrites it, and so does every
        /// success path in add, delete and reply handling.
        /// </summary>
        public string ReplyMessage
        {
            get { return replyMessage; }
            set
            {
                replyMessage = value;
                NotifyPropertyChanged(b.wn.쌎쌕());
            }
        }

        private bool absTab;
        /// <summary>
        /// The mode setters drive this flag and percenttab: AbsQuantity sets abstab true,
        /// PercentValue and PercentQuantity set percenttab true, and AbsValue sets both false.
        /// </summary>
        public bool abstab
        {
            get { return absTab; }
            set
            {
                absTab = value;
                NotifyPropertyChanged(b.wn.쌂싩());
            }
        }

        private bool percentTab;
        public bool percenttab
        {
            get { return percentTab; }
            set
            {
                percentTab = value;
                NotifyPropertyChanged(b.wn.쌂싘());
            }
        }

        private int parentInstructionID;
        /// <summary>
        /// The first part of every merge key and of every log entry's instruction text, so it must
        /// be set, which Initialize does, before entries are added.
        /// </summary>
        public int ParentInstructionID
        {
            get { return parentInstructionID; }
            set
            {
                parentInstructionID = value;
                NotifyPropertyChanged(b.wn.쌂슺());
            }
        }

        private bool enabledVisibility;
        /// <summary>
        /// SubmitInstructions sets this false while it sends requests; its finally blocks and the
        /// end of reply processing set it back to true.
        /// </summary>
        public bool Enabledvisiblity
        {
            get
            {
                return enabledVisibility;
            }
            set
            {
                enabledVisibility = value;
                NotifyPropertyChanged(b.wn.쌂쌁());
            }
        }

        private int splitID;
        public int SplitID
        {
            get { return splitID; }
            set
            {
                splitID = value;
                NotifyPropertyChanged(b.wn.쌂쌋());
            }
        }

        private string buyOrSell;

        public string BuyOrSell
        {
            get { return buyOrSell; }
            set
            {
                buyOrSell = value;
                NotifyPropertyChanged(b.wn.쌂싊());
            }
        }

        private string scripID;

        public string ScripID
        {
            get { return scripID; }
            set
            {
                scripID = value;
                NotifyPropertyChanged(b.wn.싡슻());
            }
        }

        private string price;

        public string Price
        {
            get { return price; }
            set
            {
                price = value;
                if (Price != null) PriceSort = Convert.ToDouble(Price);                
                NotifyPropertyChanged(b.wn.쌢슫());
            }
        }

        private double priceSort;

        public double PriceSort
        {
            get { return priceSort; }
            set
            {
                priceSort = value;
                NotifyPropertyChanged(b.wn.쌂심());
            }
        }

        private string schemeName;

        public string SchemeName
        {
            get { return schemeName; }
            set
            {
                schemeName = value;
                
                NotifyPropertyChanged(b.wn.싑());
            }
        }

        private string valueInPercentage;

        /// <summary>
        /// Stores the text first, then, if IsEntryValid passes for the active mode and
        /// percentage-of-value mode is on, derives AbsoluteValue from it. IsEntryValid may set
        /// ReplyMessage and write a log entry even while the user is still typing.
        /// </summary>
        public string ValueinPercentage
        {
            get { return valueInPercentage; }
            set
            {
                valueInPercentage = value;
                if (this.IsEntryValid())
                {
                    if (PercentValue)
                    {
                        this.CalculateAbsoluteValueFromPercentage();
                    }
                }
                NotifyPropertyChanged(b.wn.쌂싽());
            }
        }

        private string absoluteValue;

        /// <summary>
        /// Setting a value starts a cascade in the value modes: the percentage is recomputed and
        /// the quantity derived. The AbsoluteQuantity setter derives the value back only in the
        /// quantity modes, and because the modes exclude each other the cascade stops after one
        /// round trip.
        /// </summary>
        public string AbsoluteValue
        {
            get { return absoluteValue; }
            set
            {

                // Text containing the b.wn.싱싏() value is parsed as a decimal with
                // NumberStyles.Float, which accepts a decimal point and an exponent, and is
                // replaced by decimal's own ToString form before any further use.
                if (value.Contains(b.wn.싱싏()))
                {
                    decimal d = decimal.Parse(value, NumberStyles.Float);
                    absoluteValue = d.ToString();
                    value = d.ToString();
                }
                else
                {
                    absoluteValue = value;
                }
                if (!string.IsNullOrEmpty(value))
                {
                    absoluteValue = value;
                    // Example with PendingQuantitySort 10000, ConditionPrice 50 and Quantity 200
                    // in absolute-value mode: entering 1000 gives a value percentage of 10 and a
                    // derived quantity of 1000 / 50 = 20, which is 10 percent of 200.
                    if (AbsValue)
                    {
                        this.CalculateValuePercentage();
                    }
                    // In percentage-of-value mode this runs too, because
                    // CalculateAbsoluteValueFromPercentage writes into this property, and the
                    // quantity has to follow the new value.
                    if (PercentValue || AbsValue) this.CalculateQuantityFromValue();
                    NotifyPropertyChanged(b.wn.쌂슮());
                }
                else
                {
                    absoluteValue = value;
                    // Clearing the value in either value mode also clears both quantity fields,
                    // because they were derived from it.
                    if (PercentValue || AbsValue)
                    {
                        QuantityinPercentage = string.Empty;
                        AbsoluteQuantity = string.Empty;
                    }

                    NotifyPropertyChanged(b.wn.쌂슮());
                    // Only the absolute-value mode clears the percentage here; in
                    // percentage-of-value mode the percentage is the user's own input and stays as
                    // typed.
                    if (AbsValue) ValueinPercentage = string.Empty;
                }               
            }
        }

        private string quantityInPercentage;

        /// <summary>
        /// In percentage-of-quantity mode a valid entry derives AbsoluteQuantity, whose setter then
        /// derives the value and its percentage. For example, 25 percent of a Quantity of 200 gives
        /// 50.
        /// </summary>
        public string QuantityinPercentage
        {
            get { return quantityInPercentage; }
            set
            {
                quantityInPercentage = value;
                if (this.IsEntryValid())
                {
                    if (PercentQuantity) this.CalculateAbsoluteQuantityFromPercentage();
                }
                NotifyPropertyChanged(b.wn.쌂쌕());
            }
        }

        private string absoluteQuantity;

        /// <summary>
        /// Mirrors the AbsoluteValue setter for quantities. A non-empty entry is normalised, the
        /// percentage is recomputed in absolute-quantity mode, and the value is derived in either
        /// quantity mode. An empty entry clears the derived value fields.
        /// </summary>
        public string AbsoluteQuantity
        {
            get { return absoluteQuantity; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    if (value.Contains(b.wn.싱싏()))
                    {
                        decimal parsed = decimal.Parse(value, NumberStyles.Float);
                        absoluteQuantity = parsed.ToString();
                        value = parsed.ToString();
                    }
                    else
                    {
                        absoluteQuantity = value;
                    }
                    // Only absolute-quantity mode recomputes the percentage, so in
                    // percentage-of-quantity mode the typed percentage is not overwritten by its
                    // own result.
                    if (AbsQuantity)
                    {
                        this.CalculateQuantityPercentage();
                    }
                    if (PercentQuantity || AbsQuantity) this.CalculateValueFromQuantity();
                    NotifyPropertyChanged(b.wn.쌂슨());
                }
                else
                {
                    absoluteQuantity = value;
                    if (PercentQuantity || AbsQuantity)
                    {
                        // Clearing the quantity in a quantity mode empties both value fields.
                        // Their setters do not cascade back, because the value modes are off.
                        ValueinPercentage = string.Empty;
                        AbsoluteValue = string.Empty;
                    }
                    NotifyPropertyChanged(b.wn.쌂슨());
                    if (AbsQuantity) QuantityinPercentage = string.Empty;
                }                
            }
        }


        /// <summary>
        /// Scratch texts that each failing check fills before it writes a log entry. errorCode and
        /// errorSubCode are never reassigned in this class, so every entry is logged with 0 and 0.
        /// </summary>
        private string errorInstructionText = string.Empty;
        private string errorSchemeText = string.Empty;
        private string errorValueText = string.Empty;
        private string errorDetailText = string.Empty;
        private int errorCode = 0;
        private int errorSubCode = 0;
        /// <summary>
        /// Set from the grid's SelectedIndex each time a non-null row is selected.
        /// </summary>
        public int SelectedGridIndex = 0;
        public INSTAuthenticationProcessor AuthenticationProcessor = null;
        /// <summary>
        /// Reset to 0 by SubmitInstructions; OnAllocationReceived increments it for each successful
        /// reply while SelectedInstructionKey is non-empty.
        /// </summary>
        public int MergeCounter = 0;

        /// <summary>
        /// Passes when 0 &lt; entered &lt;= BalanceQuantity, compared as doubles. Otherwise the
        /// message is the b.wn.쌂쌃() text for over-balance and the b.wn.쌂쌆() text for zero or
        /// negative, whichever mode is on. Example: with a balance of 100, "150" gives the first
        /// message and "0" gives the second. With no mode on, the previous message is kept but an
        /// entry is still logged.
        /// </summary>
        public bool IsQuantityWithinBalance(string enteredValue)
        {
            if (!string.IsNullOrEmpty(enteredValue))
            {
                if (Convert.ToDouble(enteredValue) <= Convert.ToDouble(BalanceQuantity) && Convert.ToDouble(enteredValue) > 0)
                {
                    return true;
                }
                else
                {
                    if (AbsQuantity && Convert.ToDouble(enteredValue) > Convert.ToDouble(BalanceQuantity)) ReplyMessage = b.wn.쌂쌃();
                    else if (AbsQuantity && Convert.ToDouble(enteredValue) <= 0) ReplyMessage = b.wn.쌂쌆();                    
                    else if (AbsValue && Convert.ToDouble(enteredValue) > Convert.ToDouble(BalanceQuantity)) ReplyMessage = b.wn.쌂쌃();
                    else if (AbsValue && Convert.ToDouble(enteredValue) <= 0) ReplyMessage = b.wn.쌂쌆();                    
                    else if (PercentValue && Convert.ToDouble(enteredValue) > Convert.ToDouble(BalanceQuantity)) ReplyMessage = b.wn.쌂쌃();
                    else if (PercentValue && Convert.ToDouble(enteredValue) <= 0) ReplyMessage = b.wn.쌂쌆();
                    else if (PercentQuantity && Convert.ToDouble(enteredValue) > Convert.ToDouble(BalanceQuantity)) ReplyMessage = b.wn.쌂쌃();
                    else if (PercentQuantity && Convert.ToDouble(enteredValue) <= 0) ReplyMessage = b.wn.쌂쌆();                   
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = string.Empty;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
            }
            else
            {
                // Empty input gets the same b.wn.쌂쌞() message in every mode; it is logged and the
                // method returns false.
                if (PercentQuantity) ReplyMessage = b.wn.쌂쌞();
                else if (AbsQuantity) ReplyMessage = b.wn.쌂쌞();
                else if (PercentValue) ReplyMessage = b.wn.쌂쌞();
                else if (AbsValue) ReplyMessage = b.wn.쌂쌞();                
                errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                errorSchemeText = b.wn.쌂싙() + SchemeName;
                errorValueText = string.Empty;
                errorDetailText = string.Empty;
                CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                return false;
            }
        }

        /// <summary>
        /// The mode is set before the quantity, so that the AbsoluteQuantity setter runs in
        /// absolute-quantity mode and recomputes the percentage, value and value percentage from
        /// the selected row.
        /// </summary>
        public void LoadSelectedInstruction()
        {
            SchemeName = SelectedSplitInstruction.SchemeName; 
            AbsQuantity = true;
            AbsoluteQuantity = SelectedSplitInstruction.AbsoluteQuantity;
        }

        /// <summary>
        /// Checks a value against the total value held in PendingQuantitySort, which Initialize
        /// computes as price × quantity. The lower bound is 1 here, not above 0 as in
        /// IsQuantityWithinBalance. Below 1, the message depends on the mode: the b.wn.쌂싆() text
        /// for absolute value and the b.wn.쌂싪() text for percentage of value. In the quantity
        /// modes, a non-empty out-of-range value leaves the previous message in place but is still
        /// logged.
        /// </summary>
        public bool IsValueWithinPending(string enteredValue)
        {
            if (!string.IsNullOrEmpty(enteredValue))
            {
                if (Convert.ToDouble(enteredValue) <= Convert.ToDouble(PendingQuantitySort) && Convert.ToDouble(enteredValue) >= 1)
                {
                    return true;
                }
                else
                {
                    if (AbsValue && Convert.ToDouble(enteredValue) > Convert.ToDouble(PendingQuantitySort)) ReplyMessage = b.wn.쌂쌃();
                    else if (AbsValue && Convert.ToDouble(enteredValue) < 1) ReplyMessage = b.wn.쌂싆();                    
                    else if (PercentValue && Convert.ToDouble(enteredValue) > Convert.ToDouble(PendingQuantitySort)) ReplyMessage = b.wn.쌂쌃();
                    else if (PercentValue && Convert.ToDouble(enteredValue) < 1) ReplyMessage = b.wn.쌂싪();                    
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = string.Empty;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
            }
            else
            {
                if (PercentQuantity) ReplyMessage = b.wn.쌂쌞();
                else if (AbsQuantity) ReplyMessage = b.wn.쌂쌞();
                else if (PercentValue) ReplyMessage = b.wn.쌂쌞();
                else if (AbsValue) ReplyMessage = b.wn.쌂쌞();               
                errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                errorSchemeText = b.wn.쌂싙() + SchemeName;
                errorValueText = string.Empty;
                errorDetailText = string.Empty;
                CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                return false;
            }
        }

        public bool IsWithinLimit(string enteredValue , string limit)
        {
            if (Convert.ToDouble(enteredValue) <= Convert.ToDouble(limit) && Convert.ToDouble(enteredValue) >= 1)
            {
                return true;
            }
            else
            {
                if (AbsQuantity) ReplyMessage = b.wn.쌂쌃();
                else if (PercentQuantity) ReplyMessage = b.wn.쌂쌃();
                if (PercentValue) ReplyMessage = b.wn.쌂쌃();
                else if (AbsValue) ReplyMessage = b.wn.쌂쌃();
                errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                errorSchemeText = b.wn.쌂싙() + SchemeName;
                errorValueText = string.Empty;
                errorDetailText = string.Empty;
                CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                return false;
            }
        }
       
        private string balanceQuantity;

        /// <summary>
        /// The quantity not yet allocated to any scheme, stored as text. Initialize sets it from
        /// Quantity and then BalanceCalc runs; add, update and delete adjust it through
        /// UpdateBalance.
        /// </summary>
        public string BalanceQuantity
        {
            get { return balanceQuantity; }
            set
            {
                balanceQuantity = value;
                NotifyPropertyChanged(b.wn.쌂쌗());
            }
        }

        private string quantity;

        /// <summary>
        /// The parent's total quantity, and the 100 percent basis for quantity percentages. A
        /// non-null value is mirrored into QuantitySortParent.
        /// </summary>
        public string Quantity
        {
            get { return quantity; }
            set
            {
                quantity = value;
                if (Quantity != null) QuantitySortParent = Convert.ToDouble(Quantity);
                NotifyPropertyChanged(b.wn.쌒싅());
            }
        }

        private double quantitySortParent;

        public double QuantitySortParent
        {
            get { return quantitySortParent; }
            set
            {
                quantitySortParent = value;
                NotifyPropertyChanged(b.wn.쌂싇());
            }
        }

        private string pendingQuantitySort;

        /// <summary>
        /// Holds the total value that Initialize computes as ConditionPrice × Quantity; for
        /// example, 50 × 200 gives 10000. Value percentages are computed against it, and
        /// IsValueWithinPending uses it as the upper bound. Text containing the b.wn.싱싏() value is
        /// normalised through decimal.
        /// </summary>
        public string PendingQuantitySort
        {
            get { return pendingQuantitySort; }
            set
            {
                if (value.Contains(b.wn.싱싏()))
                {
                    decimal parsed = decimal.Parse(value, NumberStyles.Float);
                    pendingQuantitySort = parsed.ToString();
                    value = parsed.ToString();
                }
                else
                {
                    pendingQuantitySort = value;
                }
                NotifyPropertyChanged(b.wn.쌂슳());
            }
        }

        private long tradedQuantity;

        public long TradedQuantity
        {
            get { return tradedQuantity; }
            set
            {
                tradedQuantity = value;
                NotifyPropertyChanged(b.wn.쌂싕());
            }
        }

        private bool percentValue;

        /// <summary>
        /// Turning this on switches the other three modes off and leaves only the value-percentage
        /// field editable. Turning it off changes nothing else. Since a false assignment has no
        /// side effects, the mode setters can clear one another without looping.
        /// </summary>
        public bool PercentValue
        {
            get { return percentValue; }
            set
            {
                percentValue = value;
                if (value)
                {                    
                    AbsQuantity = false;
                    quantperreadonly = true;
                    absreadonly = true;
                    PercentQuantity = false;
                    abstab = false;
                    percenttab = true;
                    AbsValue = false;  
                    Valueperreadonly = false;
                    Valueabsreadonly = true;
                }
                NotifyPropertyChanged(b.wn.쌂싅());
            }
        }

        private bool absValue;

        /// <summary>
        /// Turning this on leaves only the absolute-value field editable and clears both tab flags.
        /// </summary>
        public bool AbsValue
        {
            get { return absValue; }
            set
            {
                absValue = value;
                if (value)
                {
                    
                    AbsQuantity = false;
                    quantperreadonly = true;
                    absreadonly = true;
                    abstab = false;
                    percenttab = false;
                    PercentValue = false;
                    PercentQuantity = false;
                    Valueperreadonly = true;
                    Valueabsreadonly = false;
                    
                }
                NotifyPropertyChanged(b.wn.쌂슬());
            }
        }

        private bool percentQuantity;

        /// <summary>
        /// Turning this on leaves only the quantity-percentage field editable and selects the
        /// percentage tab.
        /// </summary>
        public bool PercentQuantity
        {
            get { return percentQuantity; }
            set
            {
                percentQuantity = value;
                if (value)
                {                    
                    AbsQuantity = false;
                    quantperreadonly = false;
                    absreadonly = true;
                    abstab = false;
                    percenttab = true;
                    PercentValue = false;
                    AbsValue = false;
                    Valueperreadonly = true;
                    Valueabsreadonly = true;               
                
                }
                NotifyPropertyChanged(b.wn.쌂싱());
            }
        }

        private bool absQuantity;

        /// <summary>
        /// The default mode: Initialize and LoadSelectedInstruction both select it. Turning it on
        /// leaves only the absolute-quantity field editable and selects the absolute tab.
        /// </summary>
        public bool AbsQuantity
        {
            get { return absQuantity; }
            set
            {
                absQuantity = value;
                if (value)
                {
                    
                    PercentQuantity = false;
                    quantperreadonly = true;
                    absreadonly = false;
                    abstab = true;
                    percenttab = false;
                    PercentValue = false;
                    AbsValue = false;
                    Valueperreadonly = true;
                    Valueabsreadonly = true;
                }
                NotifyPropertyChanged(b.wn.쌂싳());
            }
        }

        /// <summary>
        /// This flag and the three below it are the read-only states of the four entry fields. They
        /// are written by the mode setters, and the two quantity flags also by Initialize.
        /// </summary>
        private bool absReadOnly;

        public bool absreadonly
        {
            get
            {
                return absReadOnly;
            }
            set
            {
                absReadOnly = value;
                NotifyPropertyChanged(b.wn.쌂슦());
            }
        }

        private bool quantPerReadOnly;

        public bool quantperreadonly
        {
            get
            {
                return quantPerReadOnly;
            }
            set
            {
                quantPerReadOnly = value;
                NotifyPropertyChanged(b.wn.쌂싺());
            }
        }

        private bool valuePerReadOnly;

        public bool Valueperreadonly
        {
            get { return valuePerReadOnly; }
            set
            {
                valuePerReadOnly = value;
                NotifyPropertyChanged(b.wn.쌂싋());
            }

        }

        private bool valueAbsReadOnly;

        public bool Valueabsreadonly
        {
            get { return valueAbsReadOnly; }
            set
            {
                valueAbsReadOnly = value;
                NotifyPropertyChanged(b.wn.쌂싨());
            }
        }

        private PriceConditionType priceCondition;

        /// <summary>
        /// Converts the enum to its numeric value for sorting.
        /// </summary>
        public PriceConditionType PriceCondition
        {
            get { return priceCondition; }
            set
            {
                priceCondition = value;
                PriceConditionSort = Convert.ToDouble(PriceCondition);
                NotifyPropertyChanged(b.wn.쌂싻());
            }
        }

        private double priceConditionSort;

        public double PriceConditionSort
        {
            get { return priceConditionSort; }
            set
            {
                priceConditionSort = value;
                NotifyPropertyChanged(b.wn.쌂쌡());
            }
        }

        private string conditionPrice;

        /// <summary>
        /// Price per unit, the factor between quantity and value in CalculateQuantityFromValue and
        /// CalculateValueFromQuantity. A non-null value is mirrored into ConditionPriceSort.
        /// </summary>
        public string ConditionPrice
        {
            get { return conditionPrice; }
            set
            {
                conditionPrice = value;
                if (ConditionPrice != null) 
                {
                    ConditionPriceSort = Convert.ToDouble(ConditionPrice);
                }
                
                NotifyPropertyChanged(b.wn.쌂싶());
            }
        }

        private double conditionPriceSort;

        public double ConditionPriceSort
        {
            get { return conditionPriceSort; }
            set
            {
                conditionPriceSort = value;
                NotifyPropertyChanged(b.wn.쌂슫());
            }
        }

        private string account;

        public string Account
        {
            get { return account; }
            set
            {
                account = value;
                NotifyPropertyChanged(b.wn.쌂슯());
            }
        }

        private int userId;

        public int UserId
        {
            get { return userId; }
            set
            {
                userId = value;
                NotifyPropertyChanged(b.wn.쌜쌞());
            }
        }


        private int traderIdentifier;

        public int traderId
        {
            get { return traderIdentifier; }
            set
            {
                traderIdentifier = value;
                NotifyPropertyChanged(b.wn.쌂쌉());
            }
        }

        private short initiateFrom;

        public short InitiateFrom
        {
            get
            {
                return initiateFrom;
            }
            set
            {
                initiateFrom = value;
                NotifyPropertyChanged(b.wn.쌂싍());
            }
        }

        private string instructionStatus;
        public string InstructionStatus
        {
            get { return instructionStatus; }
            set
            {
                instructionStatus = value;
                NotifyPropertyChanged(b.wn.쌂싸());
            }
        }


        /// <summary>
        /// The four commands are created on first access and forward to CloseAllocationWIndow,
        /// SubmitInstructions, DeleteSplitInstruction and AddAllocation.
        /// </summary>
        private RelayCommand closeWindowOnEscCommand;

        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                return closeWindowOnEscCommand ?? (closeWindowOnEscCommand = new RelayCommand(ClosingFunction));
            }
        }

        private RelayCommand saveCommand;

        public RelayCommand SaveCommand
        {
            get
            {
                return saveCommand ?? (saveCommand = new RelayCommand(CommitFunction));
            }
        }

        private RelayCommand deleteSplitInstructionCommand;

        public RelayCommand DeleteSplitInstructionCommand
        {
            get
            {
                return deleteSplitInstructionCommand ?? (deleteSplitInstructionCommand = new RelayCommand(DeleteFunction));
            }
        }

        private RelayCommand addCommand;

        public RelayCommand AddCommand
        {
            get
            {
                return addCommand ?? (addCommand = new RelayCommand(AddFunction));
            }
        }



        /// <summary>
        /// The window may not be open yet when the instance is created, so a null lookup is
        /// tolerated here and SubscribeScreenEvents repeats the wiring later. MergedInstructions is
        /// kept if it already exists, while DeletedInstructions is always replaced.
        /// </summary>
        public AllocationViewModel()
        {
            AllocationWindow = System.Windows.Application.Current.Windows.OfType<AllocationScreen>().FirstOrDefault();
            INSTAuthenticationProcessor.AllocationReceived += OnAllocationReceived;
            DeleteList = new ObservableCollection<ParentInstructionModel>();
            SplitInstructionList = new ObservableCollection<ParentInstructionModel>();
            if(MergedInstructions== null) MergedInstructions = new Dictionary<string, ParentInstructionModel>();
            DeletedInstructions = new Dictionary<string, ParentInstructionModel>();
            Enabledvisiblity = true;
            if (AllocationWindow != null)
            {                
                CommonFunctions.SubscribeDatagridKeyEvents(AllocationWindow.dgSplitInstruction, AllocationWindow.슱싵, AllocationWindow.슱슷);
            }
           
        }

        /// <summary>
        /// Repeats the window lookup and the grid key wiring from the constructor, for a window
        /// that was opened after the instance was built.
        /// </summary>
        public void SubscribeScreenEvents()
        {
            AllocationWindow = System.Windows.Application.Current.Windows.OfType<AllocationScreen>().FirstOrDefault();           
            if (AllocationWindow != null)
            {               
                CommonFunctions.SubscribeDatagridKeyEvents(AllocationWindow.dgSplitInstruction, AllocationWindow.슱싵, AllocationWindow.슱슷);
            }
        }

        private void ClosingFunction(object obj)
        => CloseAllocationWIndow();

        private void CommitFunction(object obj) 
        => SubmitInstructions();

        private void DeleteFunction(object obj)
        => DeleteSplitInstruction();

        private void AddFunction(object obj)
        => AddAllocation();


        /// <summary>
        /// Loads the parent's header fields, then resets the entry state. Quantity and
        /// BalanceQuantity are both set before BalanceCalc, which subtracts the current
        /// SplitInstructionList rows for this parent. Example: a quantity of 200 at price 50 gives
        /// PendingQuantitySort 10000, and existing rows of 80 and 20 leave a balance of 100. The
        /// field clears run under the previous mode, before the flags are reset. A null instruction
        /// skips the header part only.
        /// </summary>
        public void Initialize(ParentInstructionModel instruction)
        {
            
            if (instruction != null)
            {
               ScripID = instruction.ScripID;
               BuyOrSell = instruction.BuyOrSell;
               ConditionPrice = instruction.ConditionPrice;
               ParentInstructionID = instruction.ParentInstructionID;
               Account = instruction.Account;
               PendingQuantitySort = (Convert.ToDouble(instruction.ConditionPrice)* Convert.ToDouble(instruction.Quantity)).ToString();
               Quantity = instruction.Quantity;
               BalanceQuantity = instruction.Quantity;
               BalanceCalc();
               TradedQuantity = instruction.TradedQuantity;
            }
            DeletedInstructions.Clear();
            DeleteList.Clear();
            SchemeName = string.Empty;
            QuantityinPercentage = string.Empty;
            AbsoluteQuantity = string.Empty;
            AbsoluteValue = string.Empty;
            ValueinPercentage = string.Empty;
            PercentQuantity = false;
            PercentValue = false;
            AbsValue=false;
            AbsQuantity = true;
            quantperreadonly = true;
            absreadonly = false;
            ReplyMessage = string.Empty;
        }

        /// <summary>
        /// Subtracts the AbsoluteQuantity of each row whose ParentInstructionID matches, using
        /// Int64 arithmetic, so a fractional quantity string makes Convert.ToInt64 throw
        /// FormatException.
        /// </summary>
        public void BalanceCalc()
        {
            string balance = BalanceQuantity;
            for (int i = 0; i < SplitInstructionList.Count(); i++)
            {
                if (ParentInstructionID == SplitInstructionList[i].ParentInstructionID)
                {
                    balance = (Convert.ToInt64(balance) - Convert.ToInt64(SplitInstructionList[i].AbsoluteQuantity)).ToString();
                }
            }
            BalanceQuantity = balance;
        }

        /// <summary>
        /// Saves the window position and gives focus back to the owner. It then removes the window
        /// from the window registry and hides it instead of closing it, so later lookups through
        /// Application.Current.Windows can still find it.
        /// </summary>
        private void CloseAllocationWIndow()
        { 
            AllocationWindow = System.Windows.Application.Current.Windows.OfType<AllocationScreen>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(AllocationWindow);
            if (AllocationWindow.Owner != null)
            {
                AllocationWindow.Owner.IsEnabled = true;                
                AllocationWindow.Owner.Focus();
                AllocationWindow.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(AllocationWindow?.Name);
            AllocationWindow?.Hide();
            CommonFrontEnd.ViewModel.MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Derives the quantity as percentage / 100 × Quantity, formatted with the b.wn.쌋쌀()
        /// format. A percentage equal to the b.wn.쌋쌀() text is copied through unchanged, and an
        /// empty one clears the quantity. Example: 25 of 200 gives 50.
        /// </summary>
        public void CalculateAbsoluteQuantityFromPercentage()
        {
            if (!string.IsNullOrEmpty(QuantityinPercentage))
            {
                if (QuantityinPercentage != b.wn.쌋쌀())
                {
                    double total = Convert.ToDouble(Quantity);
                    double fraction = Convert.ToDouble(QuantityinPercentage) / 100;
                    double result = fraction * total;
                    AbsoluteQuantity = result.ToString(b.wn.쌋쌀());
                }
                else if (QuantityinPercentage == b.wn.쌋쌀())
                {
                    AbsoluteQuantity = b.wn.쌋쌀();
                }
                else
                {
                    AbsoluteQuantity = string.Empty;
                }

            }
            else
            {
                AbsoluteQuantity = string.Empty;
            }
        }
        /// <summary>
        /// Derives the quantity percentage as AbsoluteQuantity / Quantity × 100, formatted with
        /// b.wn.슶쌓(). A quantity equal to the b.wn.쌋쌀() text, or an empty one, clears the
        /// percentage. Example: 50 of 200 gives 25.
        /// </summary>
        public void CalculateQuantityPercentage()
        {
            if (!string.IsNullOrEmpty(AbsoluteQuantity))
            {
                if (AbsoluteQuantity != b.wn.쌋쌀())
                {
                    double total= Convert.ToDouble(Quantity);
                    double percentage = Convert.ToDouble(AbsoluteQuantity)/total*100;
                    QuantityinPercentage = percentage.ToString(b.wn.슶쌓());
                }
                else
                {
                    QuantityinPercentage = string.Empty;
                }
            }
            else
            {
                QuantityinPercentage = string.Empty;
            }
        }

        /// <summary>
        /// Derives the value as percentage / 100 × PendingQuantitySort, using plain ToString with
        /// no format string. Example: 10 percent of 10000 gives 1000, which the AbsoluteValue
        /// setter then turns into a quantity of 20 at price 50.
        /// </summary>
        public void CalculateAbsoluteValueFromPercentage()
        {
            if (!string.IsNullOrEmpty(ValueinPercentage))
            {
                if (ValueinPercentage != b.wn.쌋쌀())
                {
                    double total = Convert.ToDouble(PendingQuantitySort);
                    double fraction = Convert.ToDouble(ValueinPercentage) / 100;
                    double result = fraction * total;
                    AbsoluteValue = result.ToString();
                }
                else if (ValueinPercentage == b.wn.쌋쌀())
                {
                    AbsoluteValue = b.wn.쌋쌀();
                }
                else
                {
                    AbsoluteValue = string.Empty;
                }
            }
            else
            {
                AbsoluteValue = string.Empty;
            }
        }
        /// <summary>
        /// Inverse of the method above: AbsoluteValue / PendingQuantitySort × 100, formatted with
        /// b.wn.슶쌓(); for example, 1000 of 10000 gives 10.
        /// </summary>
        public void CalculateValuePercentage()
        {
            if (!string.IsNullOrEmpty(AbsoluteValue))
            {
                if (AbsoluteValue != b.wn.쌋쌀())
                {
                    double total = Convert.ToDouble(PendingQuantitySort);
                    double percentage = Convert.ToDouble(AbsoluteValue) / total*100;
                    ValueinPercentage = percentage.ToString(b.wn.슶쌓());
                }
                else
                {
                    ValueinPercentage = string.Empty;
                }
            }
            else
            {
                ValueinPercentage = string.Empty;
            }
        }
        

        /// <summary>
        /// The &amp;&amp; chain stops at the first failing check, so that check's message is the
        /// one shown. IsSchemeNameEntered comes before IsSchemeNameValid because the second calls
        /// StartsWith on the name.
        /// </summary>
        public void AddAllocation()
        {
            if (this.IsSchemeNameEntered() && this.IsSchemeNameValid() && this.IsQuantityEntered() && this.IsValueEntered() && this.IsEntryValid() && this.AreEntriesNonZero())
            {
                // Same key layout that UpdateMergedInstruction, AddMergedInstruction and the reply
                // handler build.
                string mergesplitinstruction_selectedinstruction = ParentInstructionID.ToString() + b.wn.쌢슮() + SchemeName;
                if (MergedInstructions.ContainsKey(mergesplitinstruction_selectedinstruction))
                {
                    // On the update path, the new quantity may not fall below what split
                    // instructions already have assigned for this scheme, and may not exceed the
                    // old quantity plus the balance.
                    if (this.IsAssignedQuantityWithinAllocation(AbsoluteQuantity,SchemeName))
                    {
                        if (this.IsWithinLimit(AbsoluteQuantity, (Convert.ToDouble(MergedInstructions[mergesplitinstruction_selectedinstruction].AbsoluteQuantity) + Convert.ToDouble(BalanceQuantity)).ToString(b.wn.쌋쌀())))
                        {
                            // The delta is old minus new, applied with the b.wn.싎쌢() operation,
                            // which adds to the balance. Example: old 40, new 70, balance 60 gives
                            // a delta of -30 and a new balance of 30.
                            bool canUpdate = this.CanUpdateBalance(b.wn.싎쌢(), (Convert.ToDouble(MergedInstructions[mergesplitinstruction_selectedinstruction].AbsoluteQuantity)-Convert.ToDouble(AbsoluteQuantity)).ToString(b.wn.쌋쌀()));
                            if (canUpdate)
                            {
                                // Read before UpdateMergedInstruction overwrites the stored
                                // AbsoluteQuantity; otherwise the balance delta would always be
                                // zero.
                                double previousQuantity = Convert.ToDouble(MergedInstructions[mergesplitinstruction_selectedinstruction].AbsoluteQuantity); 
                                this.UpdateMergedInstruction();
                                this.RefreshSplitInstructionList(ParentInstructionID);
                                this.UpdateBalance(b.wn.싎쌢(), (previousQuantity - Convert.ToDouble(AbsoluteQuantity)).ToString(b.wn.쌋쌀()));
                                ReplyMessage = b.wn.쌂쌝();
                                this.ClearEntries();
                            }
                        }
                    }
                }
                else
                {
                    // On the new-entry path, the quantity must fit the balance and the value must
                    // fit the total value. The quantity is then subtracted with the b.wn.싧슦()
                    // operation; for example, a balance of 100 and an entry of 30 leave 70.
                    if (this.IsQuantityWithinBalance(AbsoluteQuantity) && this.IsValueWithinPending(AbsoluteValue))
                    {
                        bool canUpdate = this.CanUpdateBalance(b.wn.싧슦(), AbsoluteQuantity);
                        if (canUpdate)
                        {
                            this.AddMergedInstruction();
                            this.RefreshSplitInstructionList(ParentInstructionID);
                            this.UpdateBalance(b.wn.싧슦(), AbsoluteQuantity);                            
                            ReplyMessage = b.wn.쌂쌇();                             
                            this.ClearEntries();
                        }
                    }
                }

            }
        }

        /// <summary>
        /// Divides the value by ConditionPrice, for example 1000 / 50 = 20, then recomputes the
        /// quantity percentage here, because in the value modes the AbsoluteQuantity setter does
        /// not do that itself.
        /// </summary>
        public void CalculateQuantityFromValue()
        {
            double result = Convert.ToDouble(AbsoluteValue) / Convert.ToDouble(ConditionPrice);
            AbsoluteQuantity = result.ToString(b.wn.쌋쌀());
            this.CalculateQuantityPercentage();
        }

        /// <summary>
        /// Multiplies the quantity by ConditionPrice, for example 20 × 50 = 1000, then recomputes
        /// the value percentage, which gives 10 against a total of 10000.
        /// </summary>
        public void CalculateValueFromQuantity()
        {
            double result = Convert.ToDouble(AbsoluteQuantity) * Convert.ToDouble(ConditionPrice);
            AbsoluteValue = result.ToString(b.wn.쌋쌀());
            this.CalculateValuePercentage();
        }

        public bool IsSchemeNameEntered()
        {
            if(!string.IsNullOrEmpty(SchemeName)) return true;
            else
            {
                ReplyMessage = b.wn.쌂슿();
                errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                errorSchemeText = b.wn.쌂싙() + SchemeName;
                errorValueText = string.Empty;
                errorDetailText = string.Empty;
                CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                return false;
            }
        }

        public bool IsSchemeNameValid()
        {
            // Rejects names that begin with the b.wn.쌋식() text. This is the one check that sets a
            // message without writing a log entry.
            if (!SchemeName.StartsWith(b.wn.쌋식())) return true;
            else
            {
                ReplyMessage = b.wn.쌂쌎();
                return false;
            }
        }

        /// <summary>
        /// Only the active quantity mode's field must be non-empty. In the value modes the quantity
        /// is derived, so this returns true.
        /// </summary>
        public bool IsQuantityEntered()
        {
            if (AbsQuantity)
            {
                if (!string.IsNullOrEmpty(AbsoluteQuantity)) return true;
                else
                {
                    ReplyMessage = b.wn.쌂싷();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = b.wn.쌂승() + AbsoluteQuantity;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
            }
            else if (PercentQuantity)
            {
                if (!string.IsNullOrEmpty(QuantityinPercentage)) return true;
                else
                {
                    ReplyMessage = b.wn.쌂쌂();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = b.wn.쌂싞() + QuantityinPercentage;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
            }
            else {
                return true;
            }
        }

        /// <summary>
        /// Mirror of IsQuantityEntered for the value fields. In the quantity modes the value is
        /// derived, so this returns true.
        /// </summary>
        public bool IsValueEntered()
        {
            if (AbsValue)
            {
                if (!string.IsNullOrEmpty(AbsoluteValue)) return true;
                else
                {
                    ReplyMessage = b.wn.쌂싵();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = b.wn.쌂싲() + AbsoluteValue;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
            }
            else if (PercentValue)
            {
                if (!string.IsNullOrEmpty(ValueinPercentage)) return true;
                else
                {
                    ReplyMessage = b.wn.쌂싄();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = b.wn.쌂쌏() + ValueinPercentage;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// Compares all four fields, whatever the mode, as exact strings against the b.wn.쌋쌀()
        /// text, in a fixed order; the first match reports and the method returns false.
        /// </summary>
        public bool AreEntriesNonZero()
        {
            if (AbsoluteQuantity == b.wn.쌋쌀())
            {
                this.ReportZeroEntry();                
                return false;
            }
            else if (AbsoluteValue == b.wn.쌋쌀())
            {
                this.ReportZeroEntry();
                return false;
            }
            else if (ValueinPercentage == b.wn.쌋쌀())
            {
                this.ReportZeroEntry();
                return false;
            }
            else if (QuantityinPercentage == b.wn.쌋쌀())
            {
                this.ReportZeroEntry();
                return false;
            }
            else return true;
        }

        /// <summary>
        /// The shared failure step for AreEntriesNonZero: sets the b.wn.쌂쌞() message and logs it
        /// with the instruction and scheme texts.
        /// </summary>
        public void ReportZeroEntry()
        {
            ReplyMessage = b.wn.쌂쌞();
            errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
            errorSchemeText = b.wn.쌂싙() + SchemeName;
            errorValueText = string.Empty;
            errorDetailText = string.Empty;
            CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
        }

        /// <summary>
        /// Looks only at the active mode's field and rejects it when it equals the b.wn.쌋슽() text.
        /// Each mode has its own message and log value text. With no mode on, it returns true.
        /// </summary>
        public bool IsEntryValid()
        {
            if (AbsQuantity)
            {
                if (AbsoluteQuantity == b.wn.쌋슽())
                {
                    ReplyMessage = b.wn.쌂싥();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = b.wn.쌂승() + AbsoluteQuantity;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
                else
                {
                    return true;
                }
            }
            else if (PercentQuantity)
            {
                if (QuantityinPercentage == b.wn.쌋슽())
                {
                    ReplyMessage = b.wn.쌂쌐();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = b.wn.쌂싞() + QuantityinPercentage;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
                else
                {
                    return true;
                }
            }
            else if (PercentValue)
            {
                if (ValueinPercentage == b.wn.쌋슽())
                {
                    ReplyMessage = b.wn.쌂슾();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = b.wn.쌂쌏() + ValueinPercentage;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
                else
                {
                    return true;
                }
            }
            else if (AbsValue)
            {
                if (AbsoluteValue == b.wn.쌋슽())
                {
                    ReplyMessage = b.wn.쌂쌣();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = b.wn.쌂싲() + AbsoluteValue;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
                else
                {
                    return true;
                }
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// Requires the key to exist: the indexer after the if throws KeyNotFoundException
        /// otherwise. AddAllocation checks that first. The AUDFlag is set to b.wn.싁쌉() for an entry
        /// already marked with the b.wn.쌋쌂() submitted value, and to b.wn.싧슦() otherwise; the reply
        /// handler branches on these same flags.
        /// </summary>
        public void UpdateMergedInstruction()
        {
            string mergesplitinstruction_selectedinstruction = ParentInstructionID.ToString() + b.wn.쌢슮() + SchemeName;
            if (MergedInstructions.ContainsKey(mergesplitinstruction_selectedinstruction))
            {
                MergedInstructions[mergesplitinstruction_selectedinstruction].QuantityinPercentage = QuantityinPercentage;
                MergedInstructions[mergesplitinstruction_selectedinstruction].AbsoluteQuantity = AbsoluteQuantity;
            }
            if (MergedInstructions[mergesplitinstruction_selectedinstruction].Submitted == b.wn.쌋쌂()) MergedInstructions[mergesplitinstruction_selectedinstruction].AUDFlag = b.wn.싁쌉();
            else MergedInstructions[mergesplitinstruction_selectedinstruction].AUDFlag = b.wn.싧슦();
        }

        /// <summary>
        /// Builds a new entry from the current header and entry fields. The AUDFlag is chosen by
        /// the same submitted-value rule as in UpdateMergedInstruction. An existing key is left
        /// untouched.
        /// </summary>
        public void AddMergedInstruction()
        {
            string mergesplitinstruction_selectedinstruction = ParentInstructionID.ToString() + b.wn.쌢슮() + SchemeName;
            if (!MergedInstructions.ContainsKey(mergesplitinstruction_selectedinstruction))
            {
                ParentInstructionModel instruction = new ParentInstructionModel();
                instruction.ScripID = ScripID;
                instruction.BuyOrSell = BuyOrSell;
                instruction.ConditionPrice = ConditionPrice;
                instruction.ParentInstructionID = ParentInstructionID;
                instruction.Account = Account;
                instruction.PriceCondition = PriceCondition;
                instruction.Quantity = Quantity;
                instruction.BalanceQuantity = BalanceQuantity;
                instruction.TradedQuantity = TradedQuantity;
                instruction.SchemeName = SchemeName;
                instruction.QuantityinPercentage = QuantityinPercentage;
                instruction.AbsoluteQuantity = AbsoluteQuantity;
                instruction.Submitted = b.wn.싉슸();
                if (instruction.Submitted == b.wn.쌋쌂()) instruction.AUDFlag = b.wn.싁쌉();
                else instruction.AUDFlag = b.wn.싧슦();
                MergedInstructions.Add(mergesplitinstruction_selectedinstruction, instruction);
            }
        }

        /// <summary>
        /// Static cursors that carry the submission across asynchronous replies. SubmitIndex passes
        /// the end of SplitInstructionList once the split rows are done, and from then on each
        /// reply is treated as a delete reply, indexed by DeleteIndex.
        /// </summary>
        public static int SubmitIndex = 0;
        public static int DeleteIndex = 0;

        /// <summary>
        /// Clears and refills the same collection object, so its change notifications reach the
        /// bound grid. The scheme-name order decides the order in which rows are submitted.
        /// </summary>
        public void RefreshSplitInstructionList(int parentId)
        {
            SplitInstructionList.Clear();
            foreach(ParentInstructionModel instruction in MergedInstructions.Values.OrderBy(s => s.SchemeName).ToList())
            {
                if (parentId == instruction.ParentInstructionID) SplitInstructionList.Add(instruction);
            }
        }

        /// <summary>
        /// Rebuilds DeleteList from DeletedInstructions in scheme-name order; the delete phase
        /// indexes into it.
        /// </summary>
        public void RefreshDeleteList()
        {
            DeleteList.Clear();
            foreach (ParentInstructionModel instruction in DeletedInstructions.Values.OrderBy(s => s.SchemeName).ToList())
            {
                DeleteList.Add(instruction);
            }
        }

        /// <summary>
        /// Each assignment runs through its setter under the current mode, so some fields may be
        /// re-cleared by the cascade; all four end up empty.
        /// </summary>
        public void ClearEntries()
        {
            SchemeName = string.Empty;
            AbsoluteQuantity = string.Empty;
            QuantityinPercentage = string.Empty;
            AbsoluteValue = string.Empty;
            ValueinPercentage = string.Empty;
        }

        /// <summary>
        /// Walks ParentInstructionMemory, which is keyed by parent instruction ID, and shows an
        /// information box for every entry whose ParentTotalSchemeQuantity1 is above its Quantity.
        /// Entries flagged IsDeleted use a WinForms box, the others a WPF box. Entries with an
        /// empty Quantity are skipped.
        /// </summary>
        public static void ShowOverAllocatedInstructions()
        {
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory != null)
            {
                foreach (var instruction in CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory.Values.ToList())
                {
                    if (!string.IsNullOrEmpty(CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[instruction.ParentInstructionID].Quantity))
                    {
                        if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[instruction.ParentInstructionID].ParentTotalSchemeQuantity1 > Convert.ToInt64(CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[instruction.ParentInstructionID].Quantity))
                        {
                            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[instruction.ParentInstructionID].IsDeleted)
                            {
                                System.Windows.Forms.DialogResult result = System.Windows.Forms.MessageBox.Show(b.wn.쌂싔() + instruction.ParentInstructionID.ToString() + b.wn.싎쌗(), b.wn.슻쌢(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                            }
                            else
                            {
                                System.Windows.MessageBox.Show(b.wn.쌂슼() + instruction.ParentInstructionID.ToString() + b.wn.쌂슷(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Handles one reply and sends the next request, so a submission proceeds one request per
        /// reply. Statuses other than the b.wn.쌃싀() value are ignored.
        /// MemoryManager.DummyParentAllocationDictionary describes the request that just completed,
        /// and the next request's details are written into it before sending.
        /// </summary>
        private void OnAllocationReceived(object sender, string status)
        {
            if (status == b.wn.쌃싀())
            {
                if (!string.IsNullOrEmpty(SelectedInstructionKey))
                {
                    MergeCounter++;                    
                }

                INSTAuthenticationProcessor.GenerateAllocationLogMessage(MemoryManager.DummyParentAllocationDictionary, b.wn.싎싉() , b.wn.쌃쌅()); 
                
                // SubmitIndex still inside the list means the reply is for split row SubmitIndex.
                // A b.wn.싧슦() row adds its whole quantity to the parent's
                // ParentTotalSchemeQuantity1, while b.wn.싁쌉() and b.wn.싁슰() rows add the delta
                // precomputed in ParentTotalSchemeQuantity. Example: original 40, edited to 70,
                // adds 30.
                if (SplitInstructionList.Count > SubmitIndex)
                {
                    int parentInstructionID = Convert.ToInt32(SplitInstructionList[SubmitIndex].ParentInstructionID);
                    string splitInstructionMerge = SplitInstructionList[SubmitIndex].ParentInstructionID.ToString() + b.wn.쌢슮() + SplitInstructionList[SubmitIndex].SchemeName;
                    if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory != null && CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(parentInstructionID))
                    {
                        if (MemoryManager.DummyParentAllocationDictionary.AUDFlag == b.wn.싧슦())
                        {
                            if (!string.IsNullOrEmpty(SplitInstructionList[SubmitIndex].AbsoluteQuantity)) CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].ParentTotalSchemeQuantity1 = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].ParentTotalSchemeQuantity1 + Convert.ToInt64(SplitInstructionList[SubmitIndex].AbsoluteQuantity);
                        }
                        else if (MemoryManager.DummyParentAllocationDictionary.AUDFlag == b.wn.싁쌉())
                            CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].ParentTotalSchemeQuantity1 = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].ParentTotalSchemeQuantity1 + MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity;
                        else if (MemoryManager.DummyParentAllocationDictionary.AUDFlag == b.wn.싁슰())
                            CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].ParentTotalSchemeQuantity1 = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].ParentTotalSchemeQuantity1 + MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity;
                        

                    }
                    // Snapshots the confirmed quantity as OriginalQuantity, so a later edit sends
                    // only the difference from it. The row and its merged entry are then marked
                    // submitted with the b.wn.싁쌉() flag, which is why the next edit of that row
                    // becomes a b.wn.싁쌉() update.
                    MergedInstructions[splitInstructionMerge].OriginalQuantity = MergedInstructions[splitInstructionMerge].AbsoluteQuantity.ToString();
                    SplitInstructionList[SubmitIndex].Submitted = b.wn.쌋쌂();
                    MergedInstructions[splitInstructionMerge].Submitted = b.wn.쌋쌂();
                    MergedInstructions[splitInstructionMerge].AUDFlag = b.wn.싁쌉();
                    SplitInstructionList[SubmitIndex].AUDFlag = b.wn.싁쌉();                    
                }
                SubmitIndex++;
                // Another split row remains, so its request is prepared and sent. The handler runs
                // again when that reply arrives.
                if (SubmitIndex < SplitInstructionList.Count)
                {
                    MemoryManager.DummyParentAllocationDictionary = new ParentInstructionModel();
                    string splitInstructionMerge = SplitInstructionList[SubmitIndex].ParentInstructionID.ToString() + b.wn.쌢슮() + SplitInstructionList[SubmitIndex].SchemeName;
                    MemoryManager.DummyParentAllocationDictionary.ParentInstructionID = SplitInstructionList[SubmitIndex].ParentInstructionID;
                    MemoryManager.DummyParentAllocationDictionary.SchemeName = SplitInstructionList[SubmitIndex].SchemeName;
                    MemoryManager.DummyParentAllocationDictionary.AbsoluteQuantity = SplitInstructionList[SubmitIndex].AbsoluteQuantity;
                    MemoryManager.DummyParentAllocationDictionary.Submitted = SplitInstructionList[SubmitIndex].Submitted;
                    MemoryManager.DummyParentAllocationDictionary.AUDFlag = SplitInstructionList[SubmitIndex].AUDFlag;
                    if (MemoryManager.DummyParentAllocationDictionary.AUDFlag == b.wn.싁쌉())
                    {
                        if (!string.IsNullOrEmpty(SplitInstructionList[SubmitIndex].AbsoluteQuantity))
                        {
                            // For a b.wn.싁쌉() row, the delta is the new quantity minus
                            // OriginalQuantity, or minus OriginalQuantity alone when the row's
                            // quantity is empty. A row with no merged entry sends its full
                            // quantity, or 0. Example: 70 against an original of 40 sends 30.
                            if (MergedInstructions.ContainsKey(splitInstructionMerge) && !string.IsNullOrEmpty(MergedInstructions[splitInstructionMerge].AbsoluteQuantity)) MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = Convert.ToInt64(SplitInstructionList[SubmitIndex].AbsoluteQuantity) - Convert.ToInt64(MergedInstructions[splitInstructionMerge].OriginalQuantity);
                            else MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = Convert.ToInt64(SplitInstructionList[SubmitIndex].AbsoluteQuantity);
                        }
                        else 
                        {
                            if (MergedInstructions.ContainsKey(splitInstructionMerge) && !string.IsNullOrEmpty(MergedInstructions[splitInstructionMerge].AbsoluteQuantity)) MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = 0 - Convert.ToInt64(MergedInstructions[splitInstructionMerge].OriginalQuantity);
                            else MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = 0;
                        }
                        
                    }
                    INSTAuthenticationProcessor.ProcessParentAllocationRequest(SplitInstructionList[SubmitIndex],SelectedSplitInstruction,null,b.wn.싎슱());
                }
                else if (SubmitIndex == SplitInstructionList.Count)
                {
                    if (DeletedInstructions.Count > 0 && SubmitIndex == SplitInstructionList.Count)
                    {
                        MemoryManager.DummyParentAllocationDictionary = new ParentInstructionModel();
                        MemoryManager.DummyParentAllocationDictionary.ParentInstructionID = DeleteList[0].ParentInstructionID;
                        MemoryManager.DummyParentAllocationDictionary.SchemeName = DeleteList[0].SchemeName;
                        MemoryManager.DummyParentAllocationDictionary.AbsoluteQuantity = DeleteList[0].AbsoluteQuantity;
                        MemoryManager.DummyParentAllocationDictionary.Submitted = DeleteList[0].Submitted;
                        MemoryManager.DummyParentAllocationDictionary.AUDFlag = DeleteList[0].AUDFlag;
                        // A b.wn.싁슰() delete carries the row's full quantity as
                        // ParentTotalSchemeQuantity for the total update applied when its reply
                        // arrives.
                        if (MemoryManager.DummyParentAllocationDictionary.AUDFlag == b.wn.싁슰())
                        {
                            if (!string.IsNullOrEmpty(DeleteList[0].AbsoluteQuantity))
                            {
                                MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = Convert.ToInt64(DeleteList[0].AbsoluteQuantity);
                            }
                        }
                        // The scheme-wise split assignments for the deleted scheme are dropped
                        // before the request is sent.
                        this.RemoveAssignments(DeleteList[0]);
                        INSTAuthenticationProcessor.ProcessParentAllocationRequest(DeleteList[0],SelectedSplitInstruction,null,b.wn.싎슱());                       
                    }
                    else
                    {
                        
                        ReplyMessage = b.wn.쌂쌊();
                        Enabledvisiblity = true;
                        
                        this.OpenSplitAllocation(true);
                    }
                }
                else
                {
                    
                    // A reply for DeleteList[DeleteIndex]. For a b.wn.싁슰() request,
                    // ParentTotalSchemeQuantity1 is set to the parent's ParentTotalSchemeQuantity
                    // minus the deleted quantity.
                    if (DeletedInstructions.Count > DeleteIndex)
                    {
                        int parentInstructionHashing = Convert.ToInt32(DeleteList[DeleteIndex].ParentInstructionID);
                        if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory != null && CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(parentInstructionHashing))
                        {

                            if (MemoryManager.DummyParentAllocationDictionary.AUDFlag == b.wn.싁슰())
                                CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionHashing].ParentTotalSchemeQuantity1 = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionHashing].ParentTotalSchemeQuantity - MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity;                                                       
                        }
                    }
                    
                    // Moves to the next deleted row; when none remain, the delete collections are
                    // cleared and the split allocation screen is reopened with reinitialisation.
                    DeleteIndex++;
                    if (DeleteIndex < DeletedInstructions.Count)
                    {
                        MemoryManager.DummyParentAllocationDictionary = new ParentInstructionModel();
                        MemoryManager.DummyParentAllocationDictionary.ParentInstructionID = DeleteList[DeleteIndex].ParentInstructionID;
                        MemoryManager.DummyParentAllocationDictionary.SchemeName = DeleteList[DeleteIndex].SchemeName;
                        MemoryManager.DummyParentAllocationDictionary.AbsoluteQuantity = DeleteList[DeleteIndex].AbsoluteQuantity;
                        MemoryManager.DummyParentAllocationDictionary.Submitted = DeleteList[DeleteIndex].Submitted;
                        MemoryManager.DummyParentAllocationDictionary.AUDFlag = DeleteList[DeleteIndex].AUDFlag;
                        if (MemoryManager.DummyParentAllocationDictionary.AUDFlag == b.wn.싁슰())
                        {                            
                            if (!string.IsNullOrEmpty(DeleteList[DeleteIndex].AbsoluteQuantity))
                            {
                                MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = Convert.ToInt64(DeleteList[DeleteIndex].AbsoluteQuantity);                                
                            }
                        }
                        this.RemoveAssignments(DeleteList[DeleteIndex]);
                        INSTAuthenticationProcessor.ProcessParentAllocationRequest(DeleteList[DeleteIndex], SelectedSplitInstruction, null, b.wn.싎슱());
                    }
                    else
                    {                        
                        ReplyMessage = b.wn.쌂쌌();
                        DeletedInstructions.Clear();
                        DeleteList.Clear();
                        Enabledvisiblity = true;                        
                        this.OpenSplitAllocation(true);
                    }
                }
            }
        }

        /// <summary>
        /// Fails when the total already assigned to split instructions for the scheme is greater
        /// than the requested allocation, compared with Int64. An empty total, meaning nothing is
        /// assigned, passes. Example: 50 assigned and a request of 40 fails with the b.wn.쌂쌍()
        /// message followed by the scheme name.
        /// </summary>
        public bool IsAssignedQuantityWithinAllocation(string allocatedQuantity,string comparison_var)
        {
            string ptotalqty=this.GetAssignedQuantity(comparison_var);
            if (!string.IsNullOrEmpty(ptotalqty))
            {
                if (Convert.ToInt64(ptotalqty) > Convert.ToInt64(allocatedQuantity))
                {
                    ReplyMessage = b.wn.쌂쌍() + comparison_var;
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = b.wn.쌂싼() + allocatedQuantity;
                    errorDetailText = b.wn.쌂스() + ptotalqty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
            }
            return true;
        }

        public bool IsBalanceNonNegative()
        {
            // Parses the balance with Convert.ToInt64, so a fractional balance string throws
            // FormatException rather than failing the check.
            if(Convert.ToInt64(BalanceQuantity) < 0)
            {
                ReplyMessage =b.wn.쌂슸();
                errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                errorSchemeText = b.wn.쌂싙() + SchemeName;
                errorValueText = b.wn.쌂쌟() + BalanceQuantity;
                errorDetailText = string.Empty;
                CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                return false;
            }
            else return true;
        }

        /// <summary>
        /// Requires a merged entry for this parent and scheme, because the first line reads it
        /// through the indexer. LoadSplitIDs replaces SplitAllocationVM's shared SplitIDList as a
        /// side effect. The loop sums Assignedqty over the keys parent, b.wn.쌢슮(), scheme,
        /// b.wn.쌢슮(), split ID, and starts from empty text, so the result stays empty when nothing
        /// is assigned. Example: splits 7 and 9 holding 30 and 20 give "50".
        /// </summary>
        public string GetAssignedQuantity(string scheme)
        {
            string allocatedQuantity = MergedInstructions[ParentInstructionID.ToString() + b.wn.쌢슮() + scheme].AbsoluteQuantity;
            string assignedTotal = string.Empty;
            int s_ID_count = this.LoadSplitIDs(ParentInstructionID);
            if (s_ID_count > 0)
            {
                for (int i = 0; i < SplitAllocationVM.GetInstance.SplitIDList.Count; i++)
                {
                    string key = ParentInstructionID.ToString() + b.wn.쌢슮() + scheme + b.wn.쌢슮() + SplitAllocationVM.GetInstance.SplitIDList[i];
                    if (SplitAllocationVM.SchemeWiseSplitMemory.ContainsKey(key))
                    {
                        if (!string.IsNullOrEmpty(SplitAllocationVM.SchemeWiseSplitMemory[key].Assignedqty) && !string.IsNullOrEmpty(assignedTotal)) assignedTotal = (Convert.ToInt64(assignedTotal) + Convert.ToInt64(SplitAllocationVM.SchemeWiseSplitMemory[key].Assignedqty)).ToString();
                        else if (string.IsNullOrEmpty(assignedTotal) && !string.IsNullOrEmpty(SplitAllocationVM.SchemeWiseSplitMemory[key].Assignedqty)) assignedTotal = Convert.ToInt64(SplitAllocationVM.SchemeWiseSplitMemory[key].Assignedqty).ToString();
                    }
                }
            }
            return assignedTotal;
        }

        /// <summary>
        /// Removes every scheme-wise split entry for the instruction's parent and scheme. It
        /// reloads SplitIDList for that parent first, because the keys are built from it.
        /// </summary>
        public void RemoveAssignments(ParentInstructionModel instruction)
        {
            int s_ID_count = this.LoadSplitIDs(instruction.ParentInstructionID);
            if (s_ID_count > 0)
            {
                for (int i = 0; i < SplitAllocationVM.GetInstance.SplitIDList.Count; i++)
                {
                    string key = instruction.ParentInstructionID.ToString() + b.wn.쌢슮() + instruction.SchemeName + b.wn.쌢슮() + SplitAllocationVM.GetInstance.SplitIDList[i];
                    if (SplitAllocationVM.SchemeWiseSplitMemory.ContainsKey(key))
                    {
                        SplitAllocationVM.SchemeWiseSplitMemory.Remove(key);
                    }
                }
            }
        }

        /// <summary>
        /// If any split under the selected row's parent has an assigned quantity for this scheme,
        /// the user is asked once; the first such split decides, and the question is logged under
        /// the b.wn.쌢쌑() category. No clears the message and cancels the delete. No assignment, or
        /// Yes, allows it.
        /// </summary>
        public bool ConfirmDeleteAssigned()
        {
            int ChildCount = this.LoadSplitIDs(SelectedSplitInstruction.ParentInstructionID);
            if (ChildCount > 0)
            {
                for (int i = 0; i < SplitAllocationVM.GetInstance.SplitIDList.Count; i++)
                {
                    string checkmemory = SelectedSplitInstruction.ParentInstructionID.ToString() + b.wn.쌢슮() + SelectedSplitInstruction.SchemeName + b.wn.쌢슮() + SplitAllocationVM.GetInstance.SplitIDList[i];
                    if (SplitAllocationVM.SchemeWiseSplitMemory.ContainsKey(checkmemory))
                    {
                        if (!string.IsNullOrEmpty(SplitAllocationVM.SchemeWiseSplitMemory[checkmemory].Assignedqty))
                        {
                            MessageBoxResult r = System.Windows.MessageBox.Show(b.wn.쌂싌(), b.wn.싧쌐(), MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                            errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                            errorSchemeText = b.wn.쌂싙() + SchemeName;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.쌢쌑(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, b.wn.쌂싌(), errorCode, errorSubCode);
                            if (r == MessageBoxResult.No)
                            {
                                ReplyMessage = string.Empty;
                                return false;
                            }
                            return true;
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Deletes the selected row after confirmation, provided that returning its quantity keeps
        /// the balance within Quantity. A row that was already submitted moves to
        /// DeletedInstructions with the b.wn.싁슰() flag, so that removal is sent on the next submit;
        /// an unsubmitted row is simply dropped. ReduceSplitAssignedQuantity runs before
        /// ClearEntries because it reads SchemeName, and it relies on the SplitIDList that
        /// ConfirmDeleteAssigned loaded.
        /// </summary>
        public void DeleteSplitInstruction()
        {
            if (SelectedSplitInstruction == null)
            {
                ReplyMessage = b.wn.쌂싫();                
                errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                errorSchemeText = string.Empty;
                errorValueText = string.Empty;
                errorDetailText = string.Empty;
                CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
            }
            else if (MergedInstructions.ContainsKey(SelectedSplitInstruction.ParentInstructionID.ToString() + b.wn.쌢슮() + SelectedSplitInstruction.SchemeName) && this.ConfirmDeleteAssigned())
            {
                bool canUpdate = this.CanUpdateBalance(b.wn.싎쌢(), MergedInstructions[SelectedSplitInstruction.ParentInstructionID.ToString() + b.wn.쌢슮() + SelectedSplitInstruction.SchemeName].AbsoluteQuantity.ToString());
                if (canUpdate)
                {
                    // Read from the selected row before the merged entry is removed; after this
                    // block the quantity is added back to the balance.
                    double removedQuantity = Convert.ToDouble(SelectedSplitInstruction.AbsoluteQuantity);
                    if (MergedInstructions.ContainsKey(SelectedSplitInstruction.ParentInstructionID.ToString() + b.wn.쌢슮() + SelectedSplitInstruction.SchemeName))
                    {
                        if (MergedInstructions[SelectedSplitInstruction.ParentInstructionID.ToString() + b.wn.쌢슮() + SelectedSplitInstruction.SchemeName].Submitted == b.wn.쌋쌂())
                        {
                            DeletedInstructions.Add(SelectedSplitInstruction.SchemeName, SelectedSplitInstruction);
                            DeletedInstructions[SelectedSplitInstruction.SchemeName].AUDFlag = b.wn.싁슰();
                            this.RefreshDeleteList();
                        }
                        MergedInstructions.Remove(SelectedSplitInstruction.ParentInstructionID.ToString() + b.wn.쌢슮() + SelectedSplitInstruction.SchemeName);
                    }
                    this.RefreshSplitInstructionList(ParentInstructionID);
                    this.UpdateBalance(b.wn.싎쌢(), removedQuantity.ToString(b.wn.쌋쌀()));
                    this.ReduceSplitAssignedQuantity();
                    ReplyMessage = b.wn.쌂십();
                    this.ClearEntries();
                }
            }
            
        }

        /// <summary>
        /// Subtracts each matching scheme-wise Assignedqty from the split instruction's
        /// TotalSplitAssignedQty in MainWindowVM's SplitInstructionMemory. It uses the current
        /// SplitIDList and the header ParentInstructionID and SchemeName, and leaves the
        /// scheme-wise entries in place.
        /// </summary>
        private void ReduceSplitAssignedQuantity()
        {
            if (SplitAllocationVM.GetInstance.SplitIDList.Count > 0)
            {
                for (int i = 0; i < SplitAllocationVM.GetInstance.SplitIDList.Count; i++)
                {
                    string key = ParentInstructionID.ToString() + b.wn.쌢슮() + SchemeName + b.wn.쌢슮() + SplitAllocationVM.GetInstance.SplitIDList[i];
                    int splitInstructionId = Convert.ToInt32(SplitAllocationVM.GetInstance.SplitIDList[i]);
                    if (SplitAllocationVM.SchemeWiseSplitMemory.ContainsKey(key))
                    {
                        CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.SplitInstructionMemory[splitInstructionId].TotalSplitAssignedQty = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.SplitInstructionMemory[splitInstructionId].TotalSplitAssignedQty - Convert.ToInt32(SplitAllocationVM.SchemeWiseSplitMemory[key].Assignedqty);
                    }
                }
            }
        }

        /// <summary>
        /// Needs at least one split row and at least one split instruction under the parent;
        /// otherwise it only sets the b.wn.쌂쌑() or b.wn.쌂싹() message and logs it. The reinitiate
        /// flag picks Reinitialize over OnLoad after the parent ID and scheme names are passed
        /// across.
        /// </summary>
        public void OpenSplitAllocation(bool reinitiate)
        {
            if (SplitInstructionList.Count > 0)
            {
                if (this.LoadSplitIDs(ParentInstructionID) > 0)
                {
                    CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.SplitAllocation();
                    SplitAllocationVM.GetInstance.ParentID = ParentInstructionID.ToString();
                    this.LoadSchemeNames(SelectedSplitInstruction);
                    if (reinitiate) SplitAllocationVM.GetInstance.Reinitialize();
                    else SplitAllocationVM.GetInstance.OnLoad();
                }
                else
                {
                    ReplyMessage = b.wn.쌂싹();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = string.Empty;
                    errorValueText = string.Empty;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                }
            }
            else
            {
                ReplyMessage = b.wn.쌂쌑();
                errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                errorSchemeText = string.Empty;
                errorValueText = string.Empty;
                errorDetailText = string.Empty;
                CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
            }
        }

        /// <summary>
        /// The same checks and hand-over as OpenSplitAllocation, but without calling
        /// MainWindowVM.SplitAllocation, and it always calls OnLoad.
        /// </summary>
        public void RefreshSplitAllocation()
        {
            if (SplitInstructionList.Count > 0)
            {
                if (this.LoadSplitIDs(ParentInstructionID) > 0)
                {

                    SplitAllocationVM.GetInstance.ParentID = ParentInstructionID.ToString();
                    this.LoadSchemeNames(SelectedSplitInstruction);
                    SplitAllocationVM.GetInstance.OnLoad();
                }
                else
                {
                    ReplyMessage = b.wn.쌂싹();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = string.Empty;
                    errorValueText = string.Empty;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                }
            }
            else
            {
                ReplyMessage = b.wn.쌂쌑();
                errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                errorSchemeText = string.Empty;
                errorValueText = string.Empty;
                errorDetailText = string.Empty;
                CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
            }
        }

        /// <summary>
        /// Rebuilds SplitAllocationVM's shared SplitIDList with the IDs of every split instruction
        /// whose ParentInstructionID matches, and returns how many were found. Callers loop over
        /// that list afterwards, so this must run first. The TryGetValue reads the entry that the
        /// loop is already visiting.
        /// </summary>
        public int LoadSplitIDs(int parentId)
        {
            int count = 0;
            SplitAllocationVM.GetInstance.SplitIDList.Clear();
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance != null && CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.SplitInstructionMemory != null)
            {

                foreach (KeyValuePair<int, CommonFrontEnd.Model.Institution.MainInstructionModel> com in CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.SplitInstructionMemory)
                {
                    CommonFrontEnd.Model.Institution.MainInstructionModel splitInstruction = null;
                    CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.SplitInstructionMemory.TryGetValue(com.Key, out splitInstruction);
                    if (splitInstruction.ParentInstructionID == parentId)
                    {
                        count++;
                        SplitAllocationVM.GetInstance.SplitIDList.Add(splitInstruction.SplitInstructionID.ToString());
                    }
                }
            }
            return count;
        }

        /// <summary>
        /// Fills the split screen's scheme list from SplitInstructionList in display order. It
        /// keeps the selected row's scheme when that scheme is in the list and falls back to the
        /// first entry otherwise. An empty list leaves SelectedScheme as it was.
        /// </summary>
        public void LoadSchemeNames(ParentInstructionModel selected)
        {
            SplitAllocationVM.GetInstance.SchemeNameList.Clear();
            for (int i = 0; i < SplitInstructionList.Count; i++)
            {
                SplitAllocationVM.GetInstance.SchemeNameList.Add(SplitInstructionList[i].SchemeName);
            }
            if (SplitAllocationVM.GetInstance.SchemeNameList.Count > 0)
            {
                if (selected != null)
                {
                    if (!string.IsNullOrEmpty(selected.SchemeName))
                    {
                        if (SplitAllocationVM.GetInstance.SchemeNameList.Contains(selected.SchemeName))
                        {
                            SplitAllocationVM.GetInstance.SelectedScheme = selected.SchemeName;
                        }
                        else
                        {
                            SplitAllocationVM.GetInstance.SelectedScheme = SplitAllocationVM.GetInstance.SchemeNameList[0];
                        }
                    }
                    else
                    {
                        SplitAllocationVM.GetInstance.SelectedScheme = SplitAllocationVM.GetInstance.SchemeNameList[0];
                    }
                }
                else
                {
                    SplitAllocationVM.GetInstance.SelectedScheme = SplitAllocationVM.GetInstance.SchemeNameList[0];
                }
            }
        }

        /// <summary>
        /// With rows present and a balance that is not negative, only the first row is sent here
        /// and OnAllocationReceived sends the rest. With no rows but pending deletions, every
        /// delete is sent at once, and because SubmitIndex starts at 0 against an empty list, the
        /// first reply already falls into the delete branch. The finally blocks re-enable the
        /// screen right after sending, not after the replies.
        /// </summary>
        public void SubmitInstructions()
        {
            Enabledvisiblity = false;
            if (SplitInstructionList.Count()>0 && this.IsBalanceNonNegative())
            {
                try
                {
                    ParentInstructionModel submission = new ParentInstructionModel();
                    submission.ScripID = ScripID;
                    submission.BuyOrSell = BuyOrSell;
                    submission.ConditionPrice = ConditionPrice;
                    submission.ParentInstructionID = ParentInstructionID;
                    submission.Value = PendingQuantitySort;
                    submission.Account = Account;
                    submission.Quantity = Quantity;
                    submission.BalanceQuantity = BalanceQuantity;
                    submission.TradedQuantity = TradedQuantity;
                    submission.SchemeName = SplitInstructionList[0].SchemeName;
                    submission.AbsoluteQuantity = SplitInstructionList[0].AbsoluteQuantity;
                    MemoryManager.DummyParentAllocationDictionary = new ParentInstructionModel();
                    string splitInstructionMerge = SplitInstructionList[0].ParentInstructionID.ToString() + b.wn.쌢슮() + SplitInstructionList[0].SchemeName;
                    MemoryManager.DummyParentAllocationDictionary.ParentInstructionID = SplitInstructionList[0].ParentInstructionID;
                    MemoryManager.DummyParentAllocationDictionary.SchemeName = SplitInstructionList[0].SchemeName;
                    MemoryManager.DummyParentAllocationDictionary.AbsoluteQuantity = SplitInstructionList[0].AbsoluteQuantity;
                    MemoryManager.DummyParentAllocationDictionary.Submitted = SplitInstructionList[0].Submitted;
                    MemoryManager.DummyParentAllocationDictionary.AUDFlag = SplitInstructionList[0].AUDFlag;
                    // The first row's b.wn.싁쌉() delta uses the same rule as in
                    // OnAllocationReceived: the new quantity minus OriginalQuantity, or the full
                    // quantity when there is no merged entry.
                    if (MemoryManager.DummyParentAllocationDictionary.AUDFlag == b.wn.싁쌉())
                    {
                        if (!string.IsNullOrEmpty(SplitInstructionList[0].AbsoluteQuantity))
                        {
                            if (MergedInstructions.ContainsKey(splitInstructionMerge) && !string.IsNullOrEmpty(MergedInstructions[splitInstructionMerge].AbsoluteQuantity)) MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = Convert.ToInt64(SplitInstructionList[0].AbsoluteQuantity) - Convert.ToInt64(MergedInstructions[splitInstructionMerge].OriginalQuantity);
                            else MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = Convert.ToInt64(SplitInstructionList[0].AbsoluteQuantity);
                        }
                        else
                        {
                            if (MergedInstructions.ContainsKey(splitInstructionMerge) && !string.IsNullOrEmpty(MergedInstructions[splitInstructionMerge].AbsoluteQuantity)) MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = 0 - Convert.ToInt64(MergedInstructions[splitInstructionMerge].OriginalQuantity);
                            else MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = 0;
                        }
                    }
                    // Both counters are reset before the send so that the first reply is matched
                    // to row 0.
                    MergeCounter = 0;
                    SubmitIndex = 0;
                    INSTAuthenticationProcessor.ProcessParentAllocationRequest(SplitInstructionList[0], SelectedSplitInstruction, null, b.wn.싎슱());
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, b.wn.슱());
                }
                finally
                {
                    Enabledvisiblity = true;
                }
            }
            else if (DeletedInstructions.Count>0)
            {
                try
                {
                    ParentInstructionModel submission = new ParentInstructionModel();
                    submission.ScripID = ScripID;
                    submission.BuyOrSell = BuyOrSell;
                    submission.ConditionPrice = ConditionPrice;
                    submission.ParentInstructionID = ParentInstructionID;
                    submission.Value = PendingQuantitySort;
                    submission.Account = Account;
                    submission.Quantity = Quantity;
                    submission.BalanceQuantity = BalanceQuantity;
                    submission.TradedQuantity = TradedQuantity;
                    submission.SchemeName = DeleteList[0].SchemeName;
                    submission.AbsoluteQuantity = DeleteList[0].AbsoluteQuantity;
                    MergeCounter = 0;
                    SubmitIndex = 0;
                    MemoryManager.DummyParentAllocationDictionary = new ParentInstructionModel();
                    MemoryManager.DummyParentAllocationDictionary.ParentInstructionID = DeleteList[0].ParentInstructionID;
                    MemoryManager.DummyParentAllocationDictionary.SchemeName = DeleteList[0].SchemeName;
                    MemoryManager.DummyParentAllocationDictionary.AbsoluteQuantity = DeleteList[0].AbsoluteQuantity;
                    MemoryManager.DummyParentAllocationDictionary.Submitted = DeleteList[0].Submitted;
                    MemoryManager.DummyParentAllocationDictionary.AUDFlag = DeleteList[0].AUDFlag;
                    // For a b.wn.싁슰() first entry, the loop leaves ParentTotalSchemeQuantity
                    // holding the last non-empty quantity in DeleteList.
                    if (MemoryManager.DummyParentAllocationDictionary.AUDFlag == b.wn.싁슰())
                    {
                        for (int i = 0; i < DeleteList.Count; i++)
                        {
                            if (!string.IsNullOrEmpty(DeleteList[i].AbsoluteQuantity))
                            {
                                MemoryManager.DummyParentAllocationDictionary.ParentTotalSchemeQuantity = Convert.ToInt64(DeleteList[i].AbsoluteQuantity);
                            }
                        }
                    }
                    // Each deleted scheme's split assignments are removed and its request sent, in
                    // DeleteList order.
                    for (int i = 0; i < DeleteList.Count; i++)
                    {
                        this.RemoveAssignments(DeleteList[i]);
                        INSTAuthenticationProcessor.ProcessParentAllocationRequest(DeleteList[i], SelectedSplitInstruction, null, b.wn.싎슱());
                    }
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, b.wn.슱());
                }
                finally
                {
                    Enabledvisiblity = true;
                }
            }
            else
            {
                Enabledvisiblity = true;
            }
           
        }

        /// <summary>
        /// Applies an operation to the balance: b.wn.싧슦() subtracts and b.wn.싎쌢() adds. A result
        /// below 0 or above Quantity is discarded and the balance is left unchanged; any other
        /// operation writes the balance back reformatted. Example: 100 minus 30 stores 70.
        /// </summary>
        public void UpdateBalance(string operation, string sa)
        {
            double balance = Convert.ToDouble(BalanceQuantity);
            if (operation == b.wn.싧슦())
            {
                balance -= Convert.ToDouble(sa);
                if (balance < 0)
                {
                    return;
                }
            }
            else if (operation == b.wn.싎쌢())
            {
                balance += Convert.ToDouble(sa);
                if (balance > Convert.ToDouble(Quantity))
                {
                    return;
                }
            }
            BalanceQuantity = balance.ToString(b.wn.쌋쌀());
        }

        /// <summary>
        /// Checks the same arithmetic as UpdateBalance without changing the balance, and sets a
        /// message and log entry when the result would leave the range 0 to Quantity. The message
        /// depends on the mode, not the direction: b.wn.쌂쌃() for percentage of quantity or absolute
        /// value, b.wn.쌂쌆() for absolute quantity or percentage of value.
        /// </summary>
        public bool CanUpdateBalance(string operation, string changeQuantity)
        {
            double balance = Convert.ToDouble(BalanceQuantity);
            if (operation == b.wn.싧슦())
            {
                balance -= Convert.ToDouble(changeQuantity);
                if (balance < 0)
                {
                    if (PercentQuantity) ReplyMessage = b.wn.쌂쌃();
                    else if (AbsQuantity) ReplyMessage = b.wn.쌂쌆();
                    else if (AbsValue) ReplyMessage = b.wn.쌂쌃();
                    else if (PercentValue) ReplyMessage = b.wn.쌂쌆();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = string.Empty;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
            }
            else if (operation == b.wn.싎쌢())
            {
                balance += Convert.ToDouble(changeQuantity);
                if (balance > Convert.ToDouble(Quantity))
                {
                    if (PercentQuantity) ReplyMessage = b.wn.쌂쌃();
                    else if (AbsQuantity) ReplyMessage = b.wn.쌂쌆();
                    else if (AbsValue) ReplyMessage = b.wn.쌂쌃();
                    else if (PercentValue) ReplyMessage = b.wn.쌂쌆();
                    errorInstructionText = b.wn.쌂싏() + ParentInstructionID.ToString();
                    errorSchemeText = b.wn.쌂싙() + SchemeName;
                    errorValueText = string.Empty;
                    errorDetailText = string.Empty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), ScreenName, errorInstructionText, errorSchemeText, errorValueText, errorDetailText, ReplyMessage, errorCode, errorSubCode);
                    return false;
                }
            }
            return true;
        }
    }
}
