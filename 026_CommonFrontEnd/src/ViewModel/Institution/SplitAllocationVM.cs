using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Institution;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The split allocation window's view model: the quantity a scheme holds of a parent
    /// instruction (given on the allocation screen) assigned to the parent's split instructions,
    /// one row per split. The allocation screen sets ParentID, the split ids and the scheme names
    /// before it loads the rows.
    /// </summary>
    public class SplitAllocationVM : BaseViewModel
    {
        private static SplitAllocationVM _getInstance;
        public static SplitAllocationVM GetInstance => _getInstance ?? (_getInstance = new SplitAllocationVM());

        /// <summary>The split allocation window, as its callers last found it open.</summary>
        public static Splitallocation SplitAllocationWindow;

        /// <summary>
        /// The assigned quantities sent or downloaded, by parent id, scheme name and split id (the
        /// allocation download and the allocation screen use the same keys).
        /// </summary>
        public static Dictionary<string, MainInstructionModel> SchemeWiseSplitMemory = new Dictionary<string, MainInstructionModel>();

        /// <summary>The rows waiting for their reply, sent one at a time.</summary>
        private readonly Queue<MainInstructionModel> pendingRows = new Queue<MainInstructionModel>();
        private MainInstructionModel sentRow;

        private SplitAllocationVM()
        {
            INSTAuthenticationProcessor.SplitReceived += OnSplitAllocationReceived;
        }

        private string parentID;
        public string ParentID
        {
            get { return parentID; }
            set { parentID = value; NotifyPropertyChanged(); }
        }

        /// <summary>The split instruction ids of the parent, as text.</summary>
        public List<string> SplitIDList { get; } = new List<string>();

        public ObservableCollection<string> SchemeNameList { get; } = new ObservableCollection<string>();

        private string selectedScheme;
        public string SelectedScheme
        {
            get { return selectedScheme; }
            set
            {
                selectedScheme = value;
                NotifyPropertyChanged();
                OnLoad();
            }
        }

        /// <summary>The splits of the parent with the quantity each is assigned of the scheme.</summary>
        public ObservableCollection<MainInstructionModel> SplitAllocationList { get; } = new ObservableCollection<MainInstructionModel>();

        /// <summary>The allocations already recorded for the parent, all schemes.</summary>
        public ObservableCollection<MainInstructionModel> AllocatedRecords { get; } = new ObservableCollection<MainInstructionModel>();

        private MainInstructionModel selectedSplitAllocation;
        public MainInstructionModel SelectedSplitAllocation
        {
            get { return selectedSplitAllocation; }
            set { selectedSplitAllocation = value; NotifyPropertyChanged(); }
        }

        private string schemeQuantity;
        /// <summary>The quantity the scheme holds of the parent.</summary>
        public string SchemeQuantity
        {
            get { return schemeQuantity; }
            set { schemeQuantity = value; NotifyPropertyChanged(); }
        }

        private string balanceQuantity;
        /// <summary>The scheme's quantity not yet assigned to a split.</summary>
        public string BalanceQuantity
        {
            get { return balanceQuantity; }
            set { balanceQuantity = value; NotifyPropertyChanged(); }
        }

        private string replyMessage;
        public string ReplyMessage
        {
            get { return replyMessage; }
            set { replyMessage = value; NotifyPropertyChanged(); }
        }

        private RelayCommand saveCommand;
        public RelayCommand SaveCommand => saveCommand ?? (saveCommand = new RelayCommand(obj => SaveAllocations()));

        private RelayCommand calculateCommand;
        /// <summary>Works out the balance again after a quantity was typed.</summary>
        public RelayCommand CalculateCommand => calculateCommand ?? (calculateCommand = new RelayCommand(obj => CalculateBalance()));

        private RelayCommand closeCommand;
        public RelayCommand CloseCommand => closeCommand ?? (closeCommand = new RelayCommand(obj => Application.Current?.Windows.OfType<Splitallocation>().FirstOrDefault()?.Close()));

        /// <summary>Selects the grid's row at the index and brings it into view.</summary>
        public static void SelectRow(DataGrid grid, int index)
        {
            if (grid == null || index < 0 || index >= grid.Items.Count) return;
            grid.SelectedIndex = index;
            grid.ScrollIntoView(grid.Items[index]);
        }

        private static string Key(object parentId, string scheme, object splitId)
            => parentId + b.wn.쌢슮() + scheme + b.wn.쌢슮() + splitId;

        private static long ToQuantity(string text)
        {
            long quantity;
            return long.TryParse(text, out quantity) ? quantity : 0;
        }

        /// <summary>
        /// Builds the rows of the selected scheme from the parent's splits and the quantities
        /// already assigned, then the scheme's quantity, its balance and the recorded allocations;
        /// on the window's thread, as the memory's updates call it from theirs.
        /// </summary>
        public void OnLoad() => Dispatch(Load);

        private void Load()
        {
            SplitAllocationList.Clear();
            AllocatedRecords.Clear();
            if (string.IsNullOrEmpty(ParentID)) return;
            if (!string.IsNullOrEmpty(SelectedScheme))
            {
                foreach (string splitId in SplitIDList)
                {
                    int id;
                    if (!int.TryParse(splitId, out id)) continue;
                    MainInstructionModel split = null;
                    MainWindowVM.GetInstance.SplitInstructionMemory?.TryGetValue(id, out split);
                    MainInstructionModel row = new MainInstructionModel
                    {
                        ParentInstructionID = Convert.ToInt32(ParentID),
                        SplitInstructionID = id,
                        SplitIDcol = splitId,
                        SchemeName = SelectedScheme,
                        Assignedqty = string.Empty,
                        AUDFlag = b.wn.싧슦()
                    };
                    if (split != null)
                    {
                        row.MemberID = split.MemberID;
                        row.TraderID = split.TraderID;
                        row.Tradername = split.TraderName;
                        row.Splitquantitycol = split.SplitQuantity;
                        row.TradedQuantitycol = split.TradedQuantity.ToString();
                        row.CuAssignedQty = split.TotalSplitAssignedQty.ToString();
                        row.Status = split.InstructionStatus.ToString();
                    }
                    MainInstructionModel saved;
                    if (SchemeWiseSplitMemory.TryGetValue(Key(ParentID, SelectedScheme, splitId), out saved))
                    {
                        row.Assignedqty = saved.Assignedqty;
                        row.AUDFlag = saved.AUDFlag;
                        row.IsSubmitted = saved.IsSubmitted;
                    }
                    SplitAllocationList.Add(row);
                }
            }
            ParentInstructionModel scheme = null;
            if (!string.IsNullOrEmpty(SelectedScheme))
                global::슥.AllocationViewModel.MergedInstructions?.TryGetValue(ParentID + b.wn.쌢슮() + SelectedScheme, out scheme);
            SchemeQuantity = scheme?.AbsoluteQuantity ?? string.Empty;
            CalculateBalance();
            foreach (MainInstructionModel record in SchemeWiseSplitMemory.Values.Where(x => x.ParentInstructionID.ToString() == ParentID).OrderBy(x => x.SchemeName).ThenBy(x => x.SplitInstructionID))
                AllocatedRecords.Add(record);
        }

        /// <summary>Loads the rows again and drops the last reply text.</summary>
        public void Reinitialize()
        {
            ReplyMessage = string.Empty;
            OnLoad();
        }

        /// <summary>The scheme's quantity less what the rows assign.</summary>
        public void CalculateBalance()
        {
            long assigned = SplitAllocationList.Sum(x => ToQuantity(x.Assignedqty));
            BalanceQuantity = (ToQuantity(SchemeQuantity) - assigned).ToString();
        }

        /// <summary>
        /// Sends the rows whose assigned quantity changed: a new quantity as an addition, a changed
        /// one as an alteration, an emptied one as the deletion of the quantity recorded. Nothing
        /// is sent while a quantity is not a whole number or the scheme is over-assigned.
        /// </summary>
        public void SaveAllocations()
        {
            ReplyMessage = string.Empty;
            long quantity;
            MainInstructionModel invalid = SplitAllocationList.FirstOrDefault(x => !string.IsNullOrEmpty(x.Assignedqty) && (!long.TryParse(x.Assignedqty, out quantity) || quantity < 0));
            if (invalid != null)
            {
                ReplyMessage = nameof(MainInstructionModel.Assignedqty) + " " + invalid.SplitIDcol;
                return;
            }
            CalculateBalance();
            if (ToQuantity(BalanceQuantity) < 0)
            {
                ReplyMessage = nameof(BalanceQuantity) + " " + BalanceQuantity;
                return;
            }
            pendingRows.Clear();
            foreach (MainInstructionModel row in SplitAllocationList)
            {
                MainInstructionModel saved;
                bool recorded = SchemeWiseSplitMemory.TryGetValue(Key(row.ParentInstructionID, row.SchemeName, row.SplitIDcol), out saved);
                if (!recorded && string.IsNullOrEmpty(row.Assignedqty)) continue;
                if (recorded && saved.Assignedqty == row.Assignedqty) continue;
                MainInstructionModel request = new MainInstructionModel
                {
                    ParentInstructionID = row.ParentInstructionID,
                    SplitInstructionID = row.SplitInstructionID,
                    SplitIDcol = row.SplitIDcol,
                    SchemeName = row.SchemeName,
                    Assignedqty = row.Assignedqty,
                    AUDFlag = recorded ? b.wn.싁쌉() : b.wn.싧슦()
                };
                if (recorded && string.IsNullOrEmpty(row.Assignedqty))
                {
                    request.Assignedqty = saved.Assignedqty;
                    request.AUDFlag = b.wn.싁슰();
                }
                pendingRows.Enqueue(request);
            }
            SendNext();
        }

        private void SendNext()
        {
            sentRow = pendingRows.Count > 0 ? pendingRows.Dequeue() : null;
            if (sentRow != null)
                INSTAuthenticationProcessor.ProcessParentAllocationRequest(null, null, sentRow, nameof(SplitAllocationVM));
        }

        /// <summary>
        /// The reply of the row sent: an accepted one is recorded (the split's, the parent's and
        /// the scheme's assigned totals follow it) and the next row is sent; a refused one stops
        /// the rest and shows the reply text.
        /// </summary>
        private void OnSplitAllocationReceived(object sender, string status)
        {
            MainInstructionModel row = sentRow;
            if (row == null) return;
            EOTParentAllocationResponse reply = sender as EOTParentAllocationResponse;
            if (reply != null && reply.ReplyCode != 0)
            {
                pendingRows.Clear();
                sentRow = null;
                Dispatch(() => ReplyMessage = reply.ReplyText);
                return;
            }
            string key = Key(row.ParentInstructionID, row.SchemeName, row.SplitIDcol);
            MainInstructionModel saved;
            long before = SchemeWiseSplitMemory.TryGetValue(key, out saved) ? ToQuantity(saved.Assignedqty) : 0;
            long after = row.AUDFlag == b.wn.싁슰() ? 0 : ToQuantity(row.Assignedqty);
            if (row.AUDFlag == b.wn.싁슰())
                SchemeWiseSplitMemory.Remove(key);
            else
            {
                row.AUDFlag = b.wn.싁쌉();
                row.IsSubmitted = b.wn.쌋쌂();
                SchemeWiseSplitMemory[key] = row;
            }
            long change = after - before;
            MainInstructionModel split = null;
            if (MainWindowVM.GetInstance.SplitInstructionMemory?.TryGetValue(row.SplitInstructionID, out split) == true)
                split.TotalSplitAssignedQty += change;
            ParentInstructionModel parent = null;
            if (MainWindowVM.GetInstance.ParentInstructionMemory?.TryGetValue(row.ParentInstructionID, out parent) == true)
                parent.ParentTotalAssignedQuantity += change;
            ParentInstructionModel scheme = null;
            if (global::슥.AllocationViewModel.MergedInstructions?.TryGetValue(row.ParentInstructionID + b.wn.쌢슮() + row.SchemeName, out scheme) == true)
                scheme.SchemewiseSplitAssignedQuantity += change;
            SendNext();
            if (sentRow == null)
            {
                Dispatch(() => ReplyMessage = reply?.ReplyText);
                OnLoad();
            }
        }

        private static void Dispatch(Action action)
        {
            if (Application.Current?.Dispatcher == null || Application.Current.Dispatcher.CheckAccess()) action();
            else Application.Current.Dispatcher.Invoke(action);
        }
    }
}
