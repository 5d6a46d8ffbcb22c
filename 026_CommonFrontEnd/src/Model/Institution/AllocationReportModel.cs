/*
 * Holds one row of an allocation report for data binding, with parent and split instruction ids,
 * several quantities, and the names of the member, trader, institution user and dealer. Most
 * quantities come in pairs: a string property holding the text as received, and a decimal "Sort"
 * twin that grids can sort on numerically. Setting a non-empty text quantity parses it and writes
 * the twin through its public setter, so both values change together. Every setter in the class
 * raises NotifyPropertyChanged after storing its value, so a bound view refreshes on each
 * assignment.
 */
using System;
namespace CommonFrontEnd.Model.Institution
{
    /// <summary>
    /// The change notifications come from the BaseViewModel base class, through its
    /// NotifyPropertyChanged method.
    /// </summary>
    public class AllocationReportModel : CommonFrontEnd.ViewModel.BaseViewModel
    {
        private int _parentInstructionID;
        /// <summary>
        /// Each string quantity field below has a decimal twin ending in "Sort". Only the string
        /// setter keeps the pair in step; writing the decimal side never changes the text.
        /// </summary>
        private string _parentQuantity;
        private decimal _parentQuantitySort;
        /// <summary>
        /// ParentTradedQuantity is a plain long with no text twin, so it needs no parsing and sorts
        /// numerically as it is.
        /// </summary>
        private long _parentTradedQuantity;
        private string _schemeName;
        private string _allocationQuantity;
        private decimal _allocationQuantitySort;
        private int _splitInstructionID;
        private decimal _splitQuantitySort;
        private string _splitQuantity;
        private decimal _splitTradedQuantitySort;
        private string _splitTradedQuantity;
        private decimal _assignedQuantitySort;
        private string _assignedQuantity;
        private decimal _parentTotalAssignedQuantitySort;
        private string _parentTotalAssignedQuantity;
        private decimal _splitTotalAssignedQuantitySort;
        private string _splitTotalAssignedQuantity;
        private string _memberName;
        private string _traderName;
        private string _instUserName;
        private string _buySell;
        private string _scripId;
        private string _dealerName;

        public int ParentInstructionID
        {
            get { return _parentInstructionID; }
            set
            {
                 _parentInstructionID = value;
                NotifyPropertyChanged( b.wn.쌂슺());
            }
        }

        public string ParentQuantity
        {
            get { return _parentQuantity; }
            set
            {
                 // The text is stored before parsing, then the twin is set, then the notification
                 // is raised. Example: "1500.25" stores the text and sets ParentQuantitySort to
                 // 1500.25, which raises the twin's notification before this one.
                 // Convert.ToDecimal uses the current culture and throws FormatException on
                 // non-numeric text. In that case the new text is already stored, but neither
                 // notification is raised.
                 _parentQuantity = value; if (!string.IsNullOrEmpty(ParentQuantity)) ParentQuantitySort = Convert.ToDecimal(ParentQuantity); NotifyPropertyChanged( b.wn.싞싌()); 
            }
        }


        /// <summary>
        /// Assigning this directly updates the sort key only. ParentQuantity keeps its old text, so
        /// the grid can show one value and sort by another.
        /// </summary>
        public decimal ParentQuantitySort
        {
            get { return _parentQuantitySort; }
            set
            {
                 _parentQuantitySort = value;
                NotifyPropertyChanged( b.wn.싥싀());
            }
        }


        public long ParentTradedQuantity
        {
            get { return _parentTradedQuantity; }
            set
            {
                 _parentTradedQuantity = value;
                NotifyPropertyChanged( b.wn.싥싛());
            }
        }

        public string SchemeName
        {
            get { return _schemeName; }
            set
            {
                 _schemeName = value;
                NotifyPropertyChanged( b.wn.싑());
            }
        }
        public string AllocationQuantity
        {
            get { return _allocationQuantity; }
            set
            {
                 // Works like ParentQuantity: non-empty text is parsed into
                 // AllocationQuantitySort, then the notification is raised. Null or "" keeps the
                 // previous sort value.
                 _allocationQuantity = value; if (!string.IsNullOrEmpty(AllocationQuantity)) AllocationQuantitySort = Convert.ToDecimal(AllocationQuantity); NotifyPropertyChanged( b.wn.싥쌀()); 
            }
        }
        public decimal AllocationQuantitySort
        {
            get { return _allocationQuantitySort; }
            set
            {
                 _allocationQuantitySort = value;
                NotifyPropertyChanged( b.wn.싥슽());
            }
        }
        public int SplitInstructionID
        {
            get { return _splitInstructionID; }
            set
            {
                 _splitInstructionID = value;
                NotifyPropertyChanged( b.wn.싄쌑());
            }
        }
        
        /// <summary>
        /// The lowercase "sort" in this name differs from the other twins, and any binding or sort
        /// key must use it as spelled. SplitQuantity writes through this property.
        /// </summary>
        public decimal SplitQuantitysort
        {
            get { return _splitQuantitySort; }
            set
            {
                 _splitQuantitySort = value;
                NotifyPropertyChanged( b.wn.싥쌘());
            }
        }
        
        public string SplitQuantity
        {
            get { return _splitQuantity; }
            set
            {
                 _splitQuantity = value;
                // The parse runs only for non-empty text. Setting SplitQuantity to null leaves
                // SplitQuantitysort at its last parsed number, for example 200, while the shown
                // text is empty.
                if (!string.IsNullOrEmpty(SplitQuantity)) SplitQuantitysort = Convert.ToDecimal(SplitQuantity); 
                NotifyPropertyChanged( b.wn.싞습());
            }
        }
        
        public decimal SplitTradedQuantitySort
        {
            get { return _splitTradedQuantitySort; }
            set
            {
                 _splitTradedQuantitySort = value;
                NotifyPropertyChanged( b.wn.싥슩());
            }
        }

        public string SplitTradedQuantity
        {
            get { return _splitTradedQuantity; }
            set
            {
                 _splitTradedQuantity = value;
                // Same pattern as the other quantities. Non-numeric text throws after the field is
                // assigned, so SplitTradedQuantity and its sort twin can disagree.
                if (!string.IsNullOrEmpty(SplitTradedQuantity)) SplitTradedQuantitySort = Convert.ToDecimal(SplitTradedQuantity); 
                NotifyPropertyChanged( b.wn.싄싌());
            }
        }

        public decimal AssignedQuantitySort
        {
            get { return _assignedQuantitySort; }
            set
            {
                 _assignedQuantitySort = value;
                NotifyPropertyChanged( b.wn.싥쌔());
            }
        }

        public string AssignedQuantity
        {
            get { return _assignedQuantity; }
            set
            {
                 _assignedQuantity = value;
                // Null or empty text skips the parse, so AssignedQuantitySort keeps its previous
                // value rather than resetting to 0.
                if (!string.IsNullOrEmpty(AssignedQuantity))
                {
                    AssignedQuantitySort = Convert.ToDecimal(AssignedQuantity);
                }
                NotifyPropertyChanged( b.wn.싥슧());
            }
        }
        public decimal ParentTotalAssignedQuantitySort
        {
            get { return _parentTotalAssignedQuantitySort; }
            set
            {
                 _parentTotalAssignedQuantitySort = value;
                NotifyPropertyChanged( b.wn.싥싐());
            }
        }

        public string ParentTotalAssignedQuantity
        {
            get { return _parentTotalAssignedQuantity; }
            set
            {
                 _parentTotalAssignedQuantity = value;
                // Writing ParentTotalAssignedQuantity updates its sort twin first, so listeners
                // see the numeric change before the text change.
                if (!string.IsNullOrEmpty(ParentTotalAssignedQuantity))
                {
                    ParentTotalAssignedQuantitySort = Convert.ToDecimal(ParentTotalAssignedQuantity);
                }
                NotifyPropertyChanged( b.wn.싥쌈());
            }
        }
        public decimal SplitTotalAssignedQuantitySort
        {
            get { return _splitTotalAssignedQuantitySort; }
            set
            {
                 _splitTotalAssignedQuantitySort = value;
                NotifyPropertyChanged( b.wn.쌐슥());
            }
        }

        public string SplitTotalAssignedQuantity
        {
            get { return _splitTotalAssignedQuantity; }
            set
            {
                 _splitTotalAssignedQuantity = value;
                // Same guard as the other quantities: only non-empty text reaches
                // Convert.ToDecimal and updates SplitTotalAssignedQuantitySort.
                if (!string.IsNullOrEmpty(SplitTotalAssignedQuantity))
                {
                    SplitTotalAssignedQuantitySort = Convert.ToDecimal(SplitTotalAssignedQuantity);
                }
                NotifyPropertyChanged( b.wn.쌐싟());
            }
        }

        /// <summary>
        /// The name, side and scrip properties from here to the end have no sort twin. Each one
        /// just stores its value and notifies.
        /// </summary>
        public string MemberName
        {
            get { return _memberName; }
            set
            {
                 _memberName = value;
                NotifyPropertyChanged( b.wn.식슻());
            }
        }
        public string TraderName
        {
            get { return _traderName; }
            set
            {
                 _traderName = value;
                NotifyPropertyChanged( b.wn.싄싹());
            }
        }
        public string InstUserName
        {
            get { return _instUserName; }
            set
            {
                 _instUserName = value;
                NotifyPropertyChanged( b.wn.쌐신());
            }
        }

        public string BuySell
        {
            get { return _buySell; }
            set
            {
                 _buySell = value;
                NotifyPropertyChanged( b.wn.싩싽());
            }
        }

        public string ScripId
        {
            get { return _scripId; }
            set
            {
                 _scripId = value;
                NotifyPropertyChanged( b.wn.싉싾());
            }
        }
        public string DealerName
        {
            get { return _dealerName; }
            set
            {
                 _dealerName = value;
                NotifyPropertyChanged( b.wn.쌐쌋());
            }
        }
    }
}
