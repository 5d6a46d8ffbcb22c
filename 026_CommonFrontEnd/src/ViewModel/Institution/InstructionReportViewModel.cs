/*
 * Backs the split-instruction report window. It copies split instructions from the main window's
 * shared memory into a bindable list, lets the user group that list by chosen columns, and exports
 * it as a tab-separated text file. It also shows or saves the grid's column layout as named
 * profiles in a SQLite store. The single instance comes from GetInstance, and its constructor
 * first fills the rows and then applies the user's default column profile. Grouping is held in two
 * places that must stay in step: GroupList has the descriptions shown to the user, and the
 * ListCollectionView cv has the matching PropertyGroupDescription objects.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.Common;
using Finisar.SQLite;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.Profiling;
using Microsoft.Win32;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// View model for the report window. Grid rows, grouping state and the active profile name live
    /// on the one instance returned by GetInstance and in static fields shared with the profile
    /// code.
    /// </summary>
    public class InstructionReportViewModel:BaseViewModel
    {
        #region Public Properties
        /// <summary>
        /// Static instance of the view model
        /// </summary>
        public static InstructionReportViewModel _getinstance;

        public static InstructionReportViewModel GetInstance
        {
            get
            {
                // The instance is created on the first access only. Later calls return the same
                // object, so the loaded rows, grouping and title survive while the window is
                // hidden and shown again.
                if (_getinstance == null)
                {
                    _getinstance = new InstructionReportViewModel();
                }
                return _getinstance;
            }
        }

        #endregion
        #region Data Members

        /// <summary>
        /// Found by searching the application's open windows rather than passed in. It is null if
        /// no InstructionReportView exists when InitializeWindow runs, and code that touches
        /// BuyGrid through it needs the window to exist by then.
        /// </summary>
        private InstructionReportView InstReportView = null;

        private ObservableCollection<MainInstructionModel> _splitInstructionList;

        private ObservableCollection<String> _groupList;

        /// <summary>
        /// Built once over SplitInstructionList in InitializeWindow. Refreshclick clears and
        /// refills that same collection instead of assigning a new one, so this view keeps tracking
        /// the rows and their grouping.
        /// </summary>
        private ListCollectionView cv = null;

        /// <summary>
        /// Holds the grid's selected row index, captured each time SelectedColumnName is set while
        /// the window exists.
        /// </summary>
        public int dgIndex = 0;

        const string windowName = "Instruction Report View";

        /// <summary>
        /// Supplies the enum values offered as grouping choices. Each choice's enum name is also
        /// used as the grouped property name in Groupit.
        /// </summary>
        private EnumListItemCollection<ParentSplitGroupingColumns> _groupingColumnList = new EnumListItemCollection<ParentSplitGroupingColumns>();

        private ParentSplitGroupingColumns _SelectedColumnName;

        private ObservableCollection<String> _addSubMenuProfile;

        private String title;

        private RelayCommand _cmdLocationChanged;

        private RelayCommand _closeWindow;

        private RelayCommand _cmdGroupElements;

        private RelayCommand<String> _ungroup;

        private RelayCommand _refreshCommand;

        private RelayCommand _cmdaddColMenu;

        private RelayCommand _cmdOpenColProfile;

        private RelayCommand _cmdOnSaveColumnProfile;

        private RelayCommand _cmdOnProfile;

        private RelayCommand _cmdExportExcel;


        /// <summary>
        /// Used with connection index 0 for the base column query in GetData, and closed with index
        /// 0 in loadGrid's finally block.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer;

        /// <summary>
        /// Used with connection index 1 for reading, inserting and deleting saved column-profile
        /// rows. It is static, so all profile reads and writes in this class share one layer
        /// object.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer1;

        /// <summary>
        /// Holds the header of the last profile menu item chosen in OnSubmenuSelection.
        /// </summary>
        public static string SelectedProfilename;

        /// <summary>
        /// Static Array of actions for Column Profiling from login screen
        /// </summary>
        public static Action LoadColumnProfiling;

        /// <summary>
        /// Set by GetData to the reader it opens. loadGrid stores the returned value in
        /// obSQLiteDataReader, so after a successful GetData both fields refer to the same reader.
        /// </summary>
        public static SQLiteDataReader oSQLiteDataReader = null;

        public static SQLiteDataReader obSQLiteDataReader = null;

        /// <summary>
        /// Global variable of ProfileNm declared for the purpose to check the attemption of ColumnProfiling window without default profile
        /// </summary>
        public static string ProfileNm = string.Empty;

        /// <summary>
        /// Used as the Owner of the profile-name dialog opened from OnClickOfSaveprofile.
        /// </summary>
        private static InstructionReportView _InstReportView = null;

        #endregion

        #region Private/Internal Methods

        #region Constructor

        /// <summary>
        /// InitializeWindow runs first so the rows exist before LoadingProfile sets column
        /// visibility. Adding LoadingProfile to the static LoadColumnProfiling action lets other
        /// code reapply this window's column profile by invoking that action.
        /// </summary>
        public InstructionReportViewModel()
        {
            InitializeWindow();

            LoadingProfile();

            LoadColumnProfiling += LoadingProfile;
        }

        #endregion Constructor

        #region Validations and Initializtion

        /// <summary>
        /// To activate the Instruction Report View Window and load the instructions
        /// </summary>
        private void InitializeWindow()
        {
            // Can be null when the view model is built before its window exists. The key-event
            // subscription below is skipped in that case.
            InstReportView = Application.Current.Windows.OfType<InstructionReportView>().FirstOrDefault();
            GroupList = new System.Collections.ObjectModel.ObservableCollection<string>();
            SplitInstructionList = new ObservableCollection<MainInstructionModel>();
            // Rows are loaded before the title is set, so the count shown reflects what
            // LoadingGridDetails added.
            LoadingGridDetails();
            Title = Properties.Resources.RSplit;

            if (SplitInstructionList != null)
            {
                // The collection view wraps the same collection the grid shows, so group
                // descriptions added to cv apply to these rows.
                cv = new ListCollectionView(SplitInstructionList);
                // The title is the RSplitCount resource text followed by the row count. With 7
                // rows, the count text appended is "7".
                Title = Properties.Resources.RSplitCount + SplitInstructionList.Count.ToString();
            }
            // Grid key handlers are attached only when the window was found, because BuyGrid
            // belongs to that window.
            if (InstReportView != null)
                CommonFunctions.SubscribeDatagridKeyEvents(InstReportView.BuyGrid, InstReportView.BuyGrid_KeyDown, InstReportView.BuyGrid_KeyUp, null, null, null);
        }


        /// <summary>
        /// Appends to SplitInstructionList without clearing it, so callers must clear it first, as
        /// Refreshclick does. The rows are the same MainInstructionModel objects held in
        /// SplitInstructionMemory, so the names and values set here are written onto those shared
        /// objects too.
        /// </summary>
        private void LoadingGridDetails()
        {
            if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.Any())
            {
                foreach (MainInstructionModel Inst in MainWindowVM.GetInstance.SplitInstructionMemory.Values)
                {
                    // An instruction is listed only when its status description matches none of
                    // these five resource strings. Every other status passes.
                    if (Inst.NewInstructionStatusDescription != Properties.Resources.Pending && Inst.NewInstructionStatusDescription != Properties.Resources.Accept && Inst.NewInstructionStatusDescription != Properties.Resources.WkpPnd && Inst.NewInstructionStatusDescription != Properties.Resources.WkpAck && Inst.NewInstructionStatusDescription != Properties.Resources.RejPnd)
                    {
                        // A TraderID of -1 makes the code look up the first trader whose
                        // UserMemberId equals the instruction's MemberID. If none matches,
                        // MemberName and MemberTrader keep their earlier values.
                        if (Inst.TraderID == -1)
                        {
                            var finddealer = MainWindowVM.GetInstance.TraderMemory.Values.Where(s => s.UserMemberId == Inst.MemberID).FirstOrDefault();
                            if (finddealer != null)
                            {
                                Inst.MemberName = finddealer.InstituteName;
                                // MemberTrader becomes the member id as text. For MemberID 512 it
                                // is "512".
                                Inst.MemberTrader = Convert.ToString(Inst.MemberID);
                            }

                        }

                        // Builds the dealer-memory key from the member and fund manager ids. For
                        // InstMember 12 and FundManagerId 345 the key is 12 × 10000 + 345 =
                        // 120345. Distinct pairs give distinct keys only while FundManagerId stays
                        // between 0 and 9999.
                        int key = (Inst.InstMember * 10000) + Inst.FundManagerId;
                        // The name falls back to the ZERO resource when FundManagerId is -1 or
                        // when no dealer exists under the computed key. Otherwise it uses that
                        // dealer's DealerName.
                        Inst.FundManagerName = Inst.FundManagerId == -1 ? Properties.Resources.ZERO : MainWindowVM.GetInstance.DealerMemory.ContainsKey(key) ? MainWindowVM.GetInstance.DealerMemory[key].DealerName : Properties.Resources.ZERO;
                        // Value is produced by CommonFunctions.GetValueInWords from the split
                        // quantity, converted to a long, and the condition price, converted to a
                        // decimal.
                        Inst.Value = CommonFunctions.GetValueInWords(Convert.ToInt64(Inst.SplitQuantity), Convert.ToDecimal(Inst.ConditionPrice));
                        SplitInstructionList.Add(Inst);
                    }
                }

            }
        }

        /// <summary>
        /// To gracefully close a /the InstructionReportView window
        /// </summary>
        /// <remarks></remarks>
        private void CloseWindow()
        {
            // Looks the window up again instead of trusting the field, and saves its location
            // before it is hidden.
            InstReportView = Application.Current.Windows.OfType<InstructionReportView>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(InstReportView);
            // The owner is re-enabled, focused and activated so that input returns to the window
            // that opened the report.
            if (InstReportView.Owner != null)
            {
                InstReportView.Owner.IsEnabled = true;
                InstReportView.Owner.Focus();
                InstReportView.Owner.Activate();
            }
            // The window is removed from the open-windows dictionary and hidden rather than
            // closed, so the window object and its grid stay alive for the singleton.
            CommonFunctions.RemoveFromWindowsDict(InstReportView?.Name);
            InstReportView?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// The command parameter is not used; the column comes from SelectedColumnName. With an
        /// empty list, the user is told to reload and nothing is grouped.
        /// </summary>
        private void GroupElements(Object obj)
        {
            if (SplitInstructionList != null && SplitInstructionList.Any())
            {
                if (cv != null && GroupList != null && !string.IsNullOrWhiteSpace(SelectedColumnName.ToString()))
                {
                    // Duplicates are detected by the column's description text, which is the same
                    // string Groupit stores in GroupList. A column already grouped shows a message
                    // and is not added a second time.
                    if (!GroupList.Any(x => x == SelectedColumnName.GetEnumDescription()))
                    {
                        Groupit(SelectedColumnName);
                    }
                    else if (GroupList.Any(x => x == SelectedColumnName.GetEnumDescription()))
                    {
                        var selectedGroupColumn = CheckAlreadyExistGroupCol(SelectedColumnName);
                        MessageBox.Show(Properties.Resources.GroupingApplied + selectedGroupColumn + Properties.Resources.Column, Properties.Resources.Information);
                    }
                }
            }
            else
            {
                MessageBox.Show(Properties.Resources.TheGridHasNoAnyDataPleaseDoReload);
            }

        }

        /// <summary>
        /// Adds the description to GroupList and a PropertyGroupDescription named after the enum
        /// member to cv. Grouping therefore needs each enum member name to match a
        /// MainInstructionModel property. Each call nests one more level under the groups already
        /// present.
        /// </summary>
        private void Groupit(ParentSplitGroupingColumns groupColumn)
        {
            string groupColumnName = string.Empty;
            groupColumnName = CheckAlreadyExistGroupCol(groupColumn);
            GroupList.Add(groupColumnName);
            cv.GroupDescriptions.Add(new PropertyGroupDescription(groupColumn.ToString()));
            // ItemsSource is set to cv again, so the grid shows the grouped view.
            InstReportView.BuyGrid.ItemsSource = cv;
        }

        /// <summary>
        /// To get the description of the grouping column.
        /// </summary>
        /// <param name="groupColumn"></param>
        ///<remarks></remarks>
        private string CheckAlreadyExistGroupCol(ParentSplitGroupingColumns groupColumn)
        {
            string groupName = string.Empty;

            // Maps each of the six grouping columns to its description. Any other value returns an
            // empty string.
            switch (groupColumn)
            {
                case ParentSplitGroupingColumns.ScripID:
                    groupName = ParentSplitGroupingColumns.ScripID.GetEnumDescription();
                    break;
                case ParentSplitGroupingColumns.BuyOrSell:
                    groupName = ParentSplitGroupingColumns.BuyOrSell.GetEnumDescription();
                    break;
                case ParentSplitGroupingColumns.Scheme:
                    groupName = ParentSplitGroupingColumns.Scheme.GetEnumDescription();
                    break;
                case ParentSplitGroupingColumns.MemberName:
                    groupName = ParentSplitGroupingColumns.MemberName.GetEnumDescription();
                    break;
                case ParentSplitGroupingColumns.OnBehalfDealer:
                    groupName = ParentSplitGroupingColumns.OnBehalfDealer.GetEnumDescription();
                    break;

                case ParentSplitGroupingColumns.NewInstructionStatusDescription:
                    groupName = ParentSplitGroupingColumns.NewInstructionStatusDescription.GetEnumDescription();
                    break;

            }

            return groupName;

        }

        /// <summary>
        /// Undoes one grouping level by its description. The text is removed from GroupList, and
        /// then the PropertyGroupDescription whose PropertyName equals the matching enum name is
        /// removed from cv.
        /// </summary>
        private void Ungroup(string groupedColumn)
        {
            if (GroupList != null && GroupList.Any())
            {

                GroupList.Remove(groupedColumn.ToString());
            }

            PropertyGroupDescription us = null;

            // Each branch turns a description back into its enum name to find the group
            // description in cv. A description matching none of the six leaves cv unchanged.
            if (groupedColumn == ParentSplitGroupingColumns.ScripID.GetEnumDescription())
            {
                us = cv.GroupDescriptions.OfType<PropertyGroupDescription>().FirstOrDefault(s =>
                            s.PropertyName == ParentSplitGroupingColumns.ScripID.ToString());
            }
            else
                if (groupedColumn == ParentSplitGroupingColumns.BuyOrSell.GetEnumDescription())
            {
                us = cv.GroupDescriptions.OfType<PropertyGroupDescription>().FirstOrDefault(s =>
                                s.PropertyName == ParentSplitGroupingColumns.BuyOrSell.ToString());
            }
            else
                if (groupedColumn == ParentSplitGroupingColumns.Scheme.GetEnumDescription())
            {
                us = cv.GroupDescriptions.OfType<PropertyGroupDescription>().FirstOrDefault(s =>
                                s.PropertyName == ParentSplitGroupingColumns.Scheme.ToString());
            }
            else
                if (groupedColumn == ParentSplitGroupingColumns.MemberName.GetEnumDescription())
            {
                us = cv.GroupDescriptions.OfType<PropertyGroupDescription>().FirstOrDefault(s =>
                                s.PropertyName == ParentSplitGroupingColumns.MemberName.ToString());
            }
            else
                if (groupedColumn == ParentSplitGroupingColumns.OnBehalfDealer.GetEnumDescription())
            {
                us = cv.GroupDescriptions.OfType<PropertyGroupDescription>().FirstOrDefault(s =>
                                s.PropertyName == ParentSplitGroupingColumns.OnBehalfDealer.ToString());
            }
            else
                if (groupedColumn == ParentSplitGroupingColumns.NewInstructionStatusDescription.GetEnumDescription())
            {
                us = cv.GroupDescriptions.OfType<PropertyGroupDescription>().FirstOrDefault(s =>
                                s.PropertyName == ParentSplitGroupingColumns.NewInstructionStatusDescription.ToString());
            }

            // The grid is re-bound only when a matching group description was found and removed.
            if (us != null)
            {
                cv.GroupDescriptions.Remove(us);
                InstReportView.BuyGrid.ItemsSource = cv;
            }


        }

        /// <summary>
        /// The setter replaces the field and raises change notification. cv was built over the
        /// collection assigned in InitializeWindow, so a collection assigned later is not covered
        /// by cv.
        /// </summary>
        public ObservableCollection<MainInstructionModel> SplitInstructionList
        {
            get
            {
                return _splitInstructionList;
            }
            set
            {
                _splitInstructionList = value;
                NotifyPropertyChanged("SplitInstructionList");
            }
        }

        public ObservableCollection<String> GroupList
        {
            get
            {
                return _groupList;
            }
            set
            {
                _groupList = value;
                NotifyPropertyChanged("GroupList");
            }
        }


        /// <summary>
        /// Read-only list of grouping choices, created once with the field.
        /// </summary>
        public EnumListItemCollection<ParentSplitGroupingColumns> GroupingColumnList
        {
            get { return _groupingColumnList; }
        }

        public ParentSplitGroupingColumns SelectedColumnName
        {
            get
            {
                return _SelectedColumnName;
            }
            set
            {
                // Setting the grouping column also records the grid's current selected index in
                // dgIndex, but only while the window exists.
                _SelectedColumnName = value; if (InstReportView != null) { dgIndex = InstReportView.BuyGrid.SelectedIndex; }
                NotifyPropertyChanged("SelectedColumnName");
            }
        }

        public ObservableCollection<String> AddSubMenuProfile
        {
            get { return _addSubMenuProfile; }
            set
            {
                _addSubMenuProfile = value;
                NotifyPropertyChanged("AddSubMenuProfile");
            }

        }

        public string Title
        {
            get { return title; }
            set
            {
                title = value;
                NotifyPropertyChanged("Title");
            }
        }



        #endregion
        #region Command Methods        

        /// <summary>
        /// Each command is created on its first read and cached in its backing field, so bindings
        /// always get the same instance. This one passes its parameter to
        /// CommonFunctions.SetWindowsLocation.
        /// </summary>
        public RelayCommand myLocationChanged => _cmdLocationChanged ?? (_cmdLocationChanged = new RelayCommand(x =>
        {
            CommonFunctions.SetWindowsLocation(x);
        }));

        /// <summary>
        /// Runs CloseWindow and ignores the command parameter.
        /// </summary>
        public RelayCommand CloseWindowOnEscCommand => _closeWindow ?? (_closeWindow = new RelayCommand(x => CloseWindow()));

        /// <summary>
        /// Passes the command parameter to GroupElements, which groups by SelectedColumnName.
        /// </summary>
        public RelayCommand GroupCommand => _cmdGroupElements ?? (_cmdGroupElements = new RelayCommand(GroupElements));

        /// <summary>
        /// Receives the description text of the group to remove.
        /// </summary>
        public RelayCommand<String> RemoveGroupCommand => _ungroup ?? (_ungroup = new RelayCommand<string>(Ungroup));

        /// <summary>
        /// Reloads the rows from shared memory and restores the current grouping.
        /// </summary>
        public RelayCommand RefreshCommand => _refreshCommand ?? (_refreshCommand = new RelayCommand(Refreshclick));


        /// <summary>
        /// Rebuilds the profile submenu entries each time it runs.
        /// </summary>
        public RelayCommand AddMenuColProfile => _cmdaddColMenu ?? (_cmdaddColMenu = new RelayCommand(x => GetSubMenuProfile()));

        /// <summary>
        /// Opens the profile settings window on its column-profiling tab.
        /// </summary>
        public RelayCommand Open_Col_Profile => _cmdOpenColProfile ?? (_cmdOpenColProfile = new RelayCommand(Open_Column_Profile));

        /// <summary>
        /// Saves the grid's current column layout, either as a new profile or over an existing one.
        /// </summary>
        public RelayCommand OnClickOfSaveColProfile => _cmdOnSaveColumnProfile ?? (_cmdOnSaveColumnProfile = new RelayCommand(OnClickOfSaveprofile));

        /// <summary>
        /// Applies the profile chosen from the submenu.
        /// </summary>
        public RelayCommand OnClickOfProfile => _cmdOnProfile ?? (_cmdOnProfile = new RelayCommand(OnSubmenuSelection));

        /// <summary>
        /// Asks for a target file and writes the rows to it.
        /// </summary>
        public RelayCommand ExportExcel => _cmdExportExcel ?? (_cmdExportExcel = new RelayCommand(ExportExcelSheet));


        #endregion

        /// <summary>
        /// Reloads the instructions and reapplies the grouping that was active
        /// </summary>
        private void Refreshclick(object obj)
        {
            // Copies the grouped descriptions before GroupList is cleared, because Groupit adds
            // them back one at a time below.
            List<string> groupedColumns = new List<string>();
            foreach (string groupName in GroupList)
            {
                groupedColumns.Add(groupName);
            }
            GroupList.Clear();
            // The same collection object is cleared and refilled so that cv, which wraps it, keeps
            // working.
            SplitInstructionList.Clear();
            LoadingGridDetails();
            // The title is refreshed with the new row count. For example, 0 rows after reload
            // appends "0".
            Title = Properties.Resources.RSplitCount + SplitInstructionList.Count.ToString();

            if (SplitInstructionList != null && SplitInstructionList.Any() && cv != null)
            {
                // Old group descriptions are dropped only when the reload produced rows and cv
                // exists.
                cv.GroupDescriptions.Clear();
            }

            // Grouping is reapplied in the saved order, so nesting is kept. For example, if Scheme
            // was grouped before MemberName, Groupit runs for Scheme first and then for
            // MemberName. A description matching none of the six columns is dropped.
            if (groupedColumns != null && groupedColumns.Any())
            {
                foreach (string groupedColumn in groupedColumns)
                {
                    if (groupedColumn == ParentSplitGroupingColumns.ScripID.GetEnumDescription())
                    {
                        Groupit(ParentSplitGroupingColumns.ScripID);
                    }
                    else if (groupedColumn == ParentSplitGroupingColumns.BuyOrSell.GetEnumDescription())
                    {
                        Groupit(ParentSplitGroupingColumns.BuyOrSell);
                    }
                    else if (groupedColumn == ParentSplitGroupingColumns.Scheme.GetEnumDescription())
                    {
                        Groupit(ParentSplitGroupingColumns.Scheme);
                    }
                    else if (groupedColumn == ParentSplitGroupingColumns.MemberName.GetEnumDescription())
                    {
                        Groupit(ParentSplitGroupingColumns.MemberName);
                    }
                    else if (groupedColumn == ParentSplitGroupingColumns.OnBehalfDealer.GetEnumDescription())
                    {
                        Groupit(ParentSplitGroupingColumns.OnBehalfDealer);
                    }
                    else if (groupedColumn == ParentSplitGroupingColumns.NewInstructionStatusDescription.GetEnumDescription())
                    {
                        Groupit(ParentSplitGroupingColumns.NewInstructionStatusDescription);
                    }
                }
            }
        }

        /// <summary>
        /// The starting folder is the Reports folder under the current directory.
        /// Path.GetDirectoryName of a path ending in a separator gives that folder itself, for
        /// example C:\App\Reports\ becomes C:\App\Reports. The folder is created if missing before
        /// the dialog opens.
        /// </summary>
        private void ExportExcelSheet(object param)
        {
            SaveFileDialog dialog = new SaveFileDialog
            {
                InitialDirectory = Path.Combine(new[] { Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"Reports\"))) }),
            };
            if (!Directory.Exists(dialog.InitialDirectory)) Directory.CreateDirectory(dialog.InitialDirectory);
            dialog.DefaultExt = Properties.Resources.Exportfilename;
            dialog.Filter = Properties.Resources.ExportTabText;
            bool? result = dialog.ShowDialog();

            // The file is written only when the user confirms the dialog. Cancel or close returns
            // false, and nothing happens.
            if (result == true)
            {
                saveFile(dialog.FileName, false);
            }

        }

        /// <summary>
        /// Overwrites the target file as UTF-8. The first line is only the RSplit title and is
        /// followed by one line per row, with 31 fields joined by the Tab resource in the fixed
        /// order below. Rows come from SplitInstructionList in collection order, so grouping does
        /// not change the output.
        /// </summary>
        private void saveFile(string pathToWriteFile, bool mute)
        {
            StreamWriter output = null;
            try
            {
                output = new StreamWriter(pathToWriteFile, false, Encoding.UTF8);
                output.Write(Properties.Resources.RSplit);
                output.Write(output.NewLine);

                foreach (var record in SplitInstructionList)
                {
                    output.Write(record.MemberName + Properties.Resources.Tab + record.Tradername + Properties.Resources.Tab + record.BuyOrSell + Properties.Resources.Tab + record.ScripID + Properties.Resources.Tab + record.Account
                        + Properties.Resources.Tab + record.SplitQuantity + Properties.Resources.Tab + record.TradedQuantity.ToString() + Properties.Resources.Tab + record.AvgPrice.ToString() + Properties.Resources.Tab + record.ConditionPrice
                        + Properties.Resources.Tab + record.PriceCondition.ToString() + Properties.Resources.Tab + record.NewInstructionStatusDescription + Properties.Resources.Tab + record.Instruction + Properties.Resources.Tab + record.LastUpdated
                        + Properties.Resources.Tab + record.DeletedQuantity.ToString() + Properties.Resources.Tab + record.InstructionType.ToString() + Properties.Resources.Tab + record.Retention.ToString()
                        + Properties.Resources.Tab + record.DisclosedQuantity + Properties.Resources.Tab + record.StartTime + Properties.Resources.Tab + record.EndTime + Properties.Resources.Tab + record.Duration + Properties.Resources.Tab + record.Interval
                        + Properties.Resources.Tab + record.MaxVolume + Properties.Resources.Tab + record.MemberID.ToString() + Properties.Resources.Tab + record.TraderID.ToString() + Properties.Resources.Tab + record.ScripCode + Properties.Resources.Tab + record.OnBehalfDealer
                        + Properties.Resources.Tab + record.ISIN + Properties.Resources.Tab + record.DealerId.ToString() + Properties.Resources.Tab + record.FundManagerId.ToString() + Properties.Resources.Tab + record.UserInstId + Properties.Resources.Tab + record.Value);

                    output.Write(output.NewLine);
                }

                // The success message is skipped when mute is true. The export command always
                // passes false.
                if (!mute) MessageBox.Show(Properties.Resources.ExportSuccessful + pathToWriteFile.ToString(), Properties.Resources.ExportTabText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException)
            {
                ExceptionUtility.LogError(ex, -1, Properties.Resources.ZERO);
                MessageBox.Show(ex.Message, Properties.Resources.ExceptionMsg, MessageBoxButton.OK, MessageBoxImage.Stop);
            }
            finally
            {
                // The writer is flushed and closed on success and on failure, releasing the file
                // handle.
                if (output != null)
                {
                    output.Flush();
                    output.Close();
                }

            }
        }


        /// <summary>
        /// Branches on ProfileNm, which loadGrid sets. With RefreshWithoutGrouping or an empty
        /// name, it asks for a new profile name and saves the layout under it. With
        /// DefaultColumnOrder, it overwrites the user's default profile if one exists. Any other
        /// value overwrites the profile of that name.
        /// </summary>
        private void OnClickOfSaveprofile(object sender)
        {
            if (ProfileNm == Properties.Resources.RefreshWithoutGrouping || ProfileNm == string.Empty)
            {
                // The user is told to choose a default profile first, and then the name dialog
                // opens.
                MessageBox.Show(Properties.Resources.SelectDefaultProfile, Properties.Resources.ExportTabText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                // An open FileName window is reused. Otherwise a new one is created. Either way it
                // is shown modally, so the code below runs only after it closes.
                var checkWindowInstance = Application.Current.Windows.OfType<FileName>().FirstOrDefault();
                if (checkWindowInstance != null)
                {
                    checkWindowInstance.Focus();
                    checkWindowInstance.Owner = _InstReportView;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    checkWindowInstance.ShowDialog();
                    //Needs to break if cancel opetion has been selected to close the opened profile window
                    if (string.IsNullOrEmpty(CommonFrontEnd.ViewModel.Profiling.FileNameVM.GetInstance.txtProfileName))
                        return;
                }
                else
                {
                    checkWindowInstance = new FileName();
                    checkWindowInstance.ResizeMode = ResizeMode.NoResize;
                    checkWindowInstance.Owner = _InstReportView;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    checkWindowInstance.Activate();
                    checkWindowInstance.ShowDialog();
                    //Needs to break if cancel opetion has been selected to close the opened profile window
                    if (string.IsNullOrEmpty(ViewModel.Profiling.FileNameVM.GetInstance.txtProfileName))
                        return;
                }

                // Saving goes ahead only when the name dialog marked the entered name as
                // validated.
                if (Profiling.FileNameVM.GetInstance.txtProfileNameValidated)
                {
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(Properties.Resources.InstructionReportViewName);
                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        // Names are compared in upper case, so "Main" and "MAIN" count as the same
                        // profile. Only entries whose ScreenName is the ColumnProfilingName
                        // resource are checked.
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(x => (x.FieldName.ToUpper() == Profiling.FileNameVM.GetInstance.txtProfileName.ToUpper()) &&
                    (x.ScreenName == Properties.Resources.ColumnProfilingName)))
                        {
                            MessageBox.Show(Properties.Resources.ColumnProfilingExist, Properties.Resources.DuplicateProfile, MessageBoxButton.OK, MessageBoxImage.Stop);
                            return;
                        }
                    }

                    if (!ColumnProfilingVM.isDeleteChecked)
                    {
                        ColumnProfilingVM.UpdateColumnProfiles();
                    }
                    // The new name is made this window's default before the rows are inserted.
                    // loadGrid, called from LoadingProfile, then picks it up.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(Profiling.FileNameVM.GetInstance.txtProfileName, Properties.Resources.InstructionReportViewName);
                    // The rows are written first, so LoadingProfile reloads the grid from the
                    // saved profile.
                    saveFileProfile();
                    LoadingProfile();
                    ColumnProfilingVM.UpdateColumnProfiles();

                    string returnVal = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Properties.Resources.InstructionReportViewName);
                    // With no default found, the first created profile is selected, which requires
                    // that collection to have at least one entry.
                    if (returnVal.Equals(string.Empty) || returnVal.Equals(null))
                        ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                    else
                    {
                        ColumnProfilingVM.SelectedColProfile = returnVal;
                    }
                }
            }
            else if (ProfileNm == Properties.Resources.DefaultColumnOrder)
            {
                string returnVal = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Properties.Resources.InstructionReportViewName);
                // An empty result means the user has no default profile for this window, and only
                // a message is shown.
                if (!returnVal.Equals(string.Empty))
                    RefreshGrid(returnVal);
                else
                {
                    MessageBox.Show(Properties.Resources.ThereIsNoDefaultProfile, Properties.Resources.ExportTabText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            else
            {
                RefreshGrid(ProfileNm);
            }
        }

        /// <summary>
        /// Saves the grid's visible columns as rows of the profile typed in the name dialog.
        /// Visible columns are taken in display order and matched against this screen's touchline
        /// entries. Each match becomes one row carrying the entry's field name, its DefaultColumns
        /// value as priority, and the column's width. Columns with no matching entry are not saved.
        /// </summary>
        private void saveFileProfile()
        {
            DataGrid dgTopHalf = null;
            dgTopHalf = Application.Current.Windows.OfType<InstructionReportView>().FirstOrDefault().BuyGrid;
            ObservableCollection<DataGridColumn> columns = dgTopHalf.Columns;
            ObservableCollection<ColumnModel> OColumnModelsList = new ObservableCollection<ColumnModel>();
            ObservableCollection<ColumnModel> OrderedColumnModelLis = new ObservableCollection<ColumnModel>();

            int getColCount = dgTopHalf.Columns.Where(x => (x.Visibility.ToString() == Properties.Resources.Visibility)).Count();
            for (int i = 0; i < dgTopHalf.Columns.Count; i++)
            {
                if (dgTopHalf.Columns[i].Visibility == Visibility.Visible)
                {
                    ColumnModel objColumnModel = new ColumnModel();
                    // Columns are identified by SortMemberPath, not by header text, so each
                    // visible column needs one set to be matched.
                    objColumnModel.Header = dgTopHalf.Columns[i].SortMemberPath.ToString();
                    objColumnModel.index = dgTopHalf.Columns[i].DisplayIndex;
                    // The actual width is truncated to an int. A width of 87.6 is stored as 87.
                    objColumnModel.width = (int)dgTopHalf.Columns[i].ActualWidth;
                    OColumnModelsList.Add(objColumnModel);
                }
            }

            // Sorting by DisplayIndex makes the saved rows follow what the user sees. Columns at
            // display indexes 2, 0 and 1 are stored in the order 0, 1, 2.
            var Columnname = OColumnModelsList.OrderBy(x => x.index);
            foreach (ColumnModel o in Columnname)
            {
                OrderedColumnModelLis.Add(o);
            }



            ObservableCollection<ColumnProfilingModel> ColProfileDetails = new ObservableCollection<ColumnProfilingModel>();
            List<TouchlineWindow> memory = new List<TouchlineWindow>();
            memory = MasterSharedMemory.objTouchlineCollection.Where(s => s.ScreenName == Properties.Resources.InstructionReportViewName).ToList();
            for (int i = 0; i < OrderedColumnModelLis.Count; i++)
            {
                for (int j = 0; j < memory.Count; j++)
                {
                    // A field name matches when it contains the header wrapped between the
                    // BidParen and CloseParen resource texts, or when it equals the header
                    // exactly. The break keeps at most one row per grid column, taking the first
                    // matching entry.
                    if (memory[j].FieldName.Contains(Properties.Resources.BidParen + OrderedColumnModelLis[i].Header + Properties.Resources.CloseParen))
                    {
                        ColumnProfilingModel OColProfilingModel = new ColumnProfilingModel();
                        OColProfilingModel.ColumnName = memory[j].FieldName;
                        OColProfilingModel.DefaultProfile = true;
                        OColProfilingModel.ScreenName = memory[j].ScreenName;
                        OColProfilingModel.ColPriorityValue = memory[j].DefaultColumns;
                        OColProfilingModel.width = OrderedColumnModelLis[i].width;
                        ColProfileDetails.Add(OColProfilingModel);
                        break;
                    }
                    else if (memory[j].FieldName == OrderedColumnModelLis[i].Header)
                    {
                        ColumnProfilingModel OColProfilingModel = new ColumnProfilingModel();
                        OColProfilingModel.ColumnName = memory[j].FieldName;
                        OColProfilingModel.DefaultProfile = true;
                        OColProfilingModel.ScreenName = memory[j].ScreenName;
                        OColProfilingModel.ColPriorityValue = memory[j].DefaultColumns;
                        OColProfilingModel.width = OrderedColumnModelLis[i].width;
                        ColProfileDetails.Add(OColProfilingModel);
                        break;
                    }
                }
            }
            try
            {
                // The layer is created on first use. Connection 1 is the profile store.
                if (oDataAccessLayer1 == null)
                    oDataAccessLayer1 = new DataAccessLayer();

                oDataAccessLayer1.OpenConnection(1);

                {
                    int OutResult = 0;
                    foreach (ColumnProfilingModel oColumnProfilingModel in ColProfileDetails)
                    {
                        // The insert text is built from resource fragments and the row's values,
                        // and the profile name goes through EscapeSqlValue. DefaultProfile is
                        // written as its bool text.
                        string SQLInsertCommand = Properties.Resources.InserInColProfile + oColumnProfilingModel.ScreenName + Properties.Resources.queryValue +
                                                         oColumnProfilingModel.ColumnName + Properties.Resources.queryValue +
                                                         EscapeSqlValue(Profiling.FileNameVM.GetInstance.txtProfileName) + Properties.Resources.queryValue +
                                                         oColumnProfilingModel.ColPriorityValue.ToString() + Properties.Resources.queryValue + oColumnProfilingModel.DefaultProfile.ToString()
                                                         + Properties.Resources.queryValue + oColumnProfilingModel.width.ToString() + Properties.Resources.QueryBreck;
                        OutResult = oDataAccessLayer1.ExecuteNonQuery(1, SQLInsertCommand, CommandType.Text, null);
                    }
                    // OutResult keeps only the last insert's result, so the message depends on the
                    // last row. With no rows to save it stays 0 and no message is shown.
                    if (OutResult > 0)
                        MessageBox.Show(Properties.Resources.AddedSuccessfully, Properties.Resources.ExportTabText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Properties.Resources.ZERO);
            }
            finally
            {
                // Connection 1 is closed and all SQLite pools are cleared whether or not the
                // inserts succeeded.
                oDataAccessLayer1.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// Overwrites a saved profile with the grid's current layout. Stored entries for the
        /// profile are matched to visible columns in display order. Each match keeps its stored
        /// name, DefaultProfile flag and priority, and takes the column's current width. Then all
        /// of the profile's rows are deleted and the matched ones inserted again.
        /// </summary>
        private void RefreshGrid(string profileName)
        {
            try
            {
                // Loads the profile's stored columns into
                // ColumnProfilingVM.FetchedColumnsFromMemory, which the matching loop below reads.
                ColumnProfilingVM.FetchColumnsFromMemory(profileName, Properties.Resources.InstructionReportViewName);

                DataGrid dgTopHalf = null;

                dgTopHalf = Application.Current.Windows.OfType<InstructionReportView>().FirstOrDefault().BuyGrid;

                ObservableCollection<DataGridColumn> columns = dgTopHalf.Columns;
                ObservableCollection<ColumnModel> OColumnModelsList = new ObservableCollection<ColumnModel>();
                ObservableCollection<ColumnModel> OrderedColumnModelLis = new ObservableCollection<ColumnModel>();

                ObservableCollection<DataGridColumn> _d = dgTopHalf.Columns;

                int getColCount = dgTopHalf.Columns.Where(x => (x.Visibility.ToString() == Properties.Resources.Visibility)).Count();
                for (int i = 0; i < dgTopHalf.Columns.Count; i++)
                {
                    if (dgTopHalf.Columns[i].Visibility == Visibility.Visible)
                    {
                        ColumnModel objColumnModel = new ColumnModel();
                        objColumnModel.Header = dgTopHalf.Columns[i].SortMemberPath.ToString();
                        objColumnModel.index = dgTopHalf.Columns[i].DisplayIndex;
                        objColumnModel.width = (int)dgTopHalf.Columns[i].ActualWidth;
                        OColumnModelsList.Add(objColumnModel);
                    }
                }

                var Columnname = OColumnModelsList.OrderBy(x => x.index);
                foreach (ColumnModel o in Columnname)
                {
                    OrderedColumnModelLis.Add(o);
                }

                int CheckSwitch = 0;
                ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel> ColProfileDetails = new ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel>();
                // The outer loop runs in display order, so rows are inserted in the order the user
                // sees the columns.
                for (int i = 0; i < OrderedColumnModelLis.Count; i++)
                {
                    for (int j = 0; j < ColumnProfilingVM.FetchedColumnsFromMemory.Count; j++)
                    {
                        // A substring match is tried first. The exact match on the text inside
                        // parentheses is only reached when that fails, and names without
                        // parentheses skip it.
                        if (ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName.Contains(OrderedColumnModelLis[i].Header))
                        {
                            ColumnProfilingModel OColProfilingModel = new ColumnProfilingModel();
                            OColProfilingModel.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName;
                            OColProfilingModel.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[j].DefaultProfile;
                            OColProfilingModel.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ScreenName;
                            OColProfilingModel.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColPriorityValue;
                            OColProfilingModel.width = OrderedColumnModelLis[i].width;
                            ColProfileDetails.Add(OColProfilingModel);
                            break;
                        }
                        else if (ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName.IndexOf('(') >= 0 && ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName.Split('(')[1].Split(')')[0] == OrderedColumnModelLis[i].Header)
                        {
                            ColumnProfilingModel OColProfilingModel = new ColumnProfilingModel();
                            OColProfilingModel.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName;
                            OColProfilingModel.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[j].DefaultProfile;
                            OColProfilingModel.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ScreenName;
                            OColProfilingModel.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColPriorityValue;
                            OColProfilingModel.width = OrderedColumnModelLis[i].width;
                            ColProfileDetails.Add(OColProfilingModel);
                            break;
                        }
                    }
                }

                {
                    oDataAccessLayer1.OpenConnection(1);

                    // All rows for the profile name are deleted before the inserts, so columns the
                    // user has hidden are dropped from the profile. If nothing matched, the
                    // profile ends up with no rows.
                    string SQLDeleteCommand = Properties.Resources.SQLDeletecolumnprofile + EscapeSqlValue(profileName) + Properties.Resources.QueryBreck;
                    oDataAccessLayer1.ExecuteNonQuery(1, SQLDeleteCommand, CommandType.Text, null);
                    int OutResult = 0;
                    foreach (CommonFrontEnd.Model.Profiling.ColumnProfilingModel oColumnProfilingModel in ColProfileDetails)
                    {
                        string SQLInsertCommand = Properties.Resources.InserValueColProfile + oColumnProfilingModel.ScreenName + Properties.Resources.queryValue +
                                                         oColumnProfilingModel.ColumnName + Properties.Resources.queryValue + EscapeSqlValue(profileName) + Properties.Resources.queryValue +
                                                         oColumnProfilingModel.ColPriorityValue.ToString() + Properties.Resources.queryValue + oColumnProfilingModel.DefaultProfile.ToString()
                                                         + Properties.Resources.queryValue + oColumnProfilingModel.width.ToString() + Properties.Resources.QueryBreck;
                        OutResult = oDataAccessLayer1.ExecuteNonQuery(1, SQLInsertCommand, CommandType.Text, null);
                    }
                    // As in saveFileProfile, the success message depends only on the last insert's
                    // result.
                    if (OutResult > 0)
                        MessageBox.Show(Properties.Resources.AddedSuccessfully, Properties.Resources.ExportTabText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Properties.Resources.ZERO);
            }
            finally
            {
                // The connection is closed and the pools cleared even when matching or SQL failed.
                oDataAccessLayer1.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }

        }

        /// <summary>
        /// Doubles every single quote so the text can sit inside a quoted SQL string. For example,
        /// O'Neil becomes O''Neil. Null input returns null.
        /// </summary>
        private static string EscapeSqlValue(string value)
        {
            return value?.Replace("'", "''");
        }

        /// <summary>
        /// Chooses the column query by profile name. An empty name or RefreshWithoutGrouping runs
        /// the base query on connection 0. DefaultColumnOrder runs the default-profile query on
        /// connection 1. Any other name selects that profile's rows on connection 1. The reader is
        /// returned open, and loadGrid's finally block closes the connections.
        /// </summary>
        private static SQLiteDataReader GetData(string indexSelection)
        {
            try
            {
                if (oDataAccessLayer == null)
                    oDataAccessLayer = new DataAccessLayer();
                string SQLSelectCommand = string.Empty;

                if (indexSelection == string.Empty || indexSelection == Properties.Resources.RefreshWithoutGrouping)
                {
                    oDataAccessLayer.OpenConnection(0);
                    SQLSelectCommand = Properties.Resources.Select_ColProfilevalue;
                    oSQLiteDataReader = oDataAccessLayer.ExecuteDataReader(0, SQLSelectCommand, CommandType.Text, null);
                }
                else if (indexSelection == Properties.Resources.DefaultColumnOrder)
                {
                    // oDataAccessLayer1 is used here without a null check, so these branches need
                    // it created first. loadGrid creates it before calling.
                    oDataAccessLayer1.OpenConnection(1);
                    SQLSelectCommand = Properties.Resources.SelDefultColProfilevalue;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(1, SQLSelectCommand, CommandType.Text, null);
                }
                else
                {
                    oDataAccessLayer1.OpenConnection(1);
                    // The profile name is escaped and placed between the SQLCPCOLPROFILE and
                    // SQLOrder resource fragments.
                    SQLSelectCommand = Properties.Resources.SQLCPCOLPROFILE + EscapeSqlValue(indexSelection) + Properties.Resources.SQLOrder;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(1, SQLSelectCommand, CommandType.Text, null);
                }

                return oSQLiteDataReader;
            }
            catch (Exception ex)
            {
                // On failure the error is logged, and the reader last stored in oSQLiteDataReader
                // is returned. It can be null or a reader from an earlier call.
                ExceptionUtility.LogError(ex, -1, Properties.Resources.ZERO);
            }
            finally { }

            return oSQLiteDataReader;
        }

        /// <summary>
        /// Applies a column profile to the grid. It picks the profile, hides every column, and then
        /// for each row the reader returns shows the matching column with the next display index
        /// and the stored width. Columns with no row stay hidden. It also sets ProfileNm, which
        /// OnClickOfSaveprofile branches on later.
        /// </summary>
        private void loadGrid(string profileName)
        {
            try
            {
                // The shared layers in MasterSharedMemory are connected and opened on both indexes
                // before querying, and closed again in finally.
                MasterSharedMemory.oDataAccessLayer.Connect(0);
                MasterSharedMemory.oDataAccessLayer.OpenConnection(0);
                MasterSharedMemory.oDataAccessLayer1.Connect(1);
                MasterSharedMemory.oDataAccessLayer1.OpenConnection(1);
                DataGrid dgTopHalf = null;

                dgTopHalf = Application.Current.Windows.OfType<InstructionReportView>().FirstOrDefault().BuyGrid;

                bool check = CommonFunctions.CheckForDefaultProfile(Properties.Resources.InstructionReportViewName);
                if (oDataAccessLayer1 == null)
                    oDataAccessLayer1 = new DataAccessLayer();
                // A named profile is always used as given. Without one, the fallback is
                // DefaultColumnOrder when this window has a default profile, and
                // RefreshWithoutGrouping otherwise.
                if (check == true)
                {
                    if (profileName != Properties.Resources.RefreshWithoutGrouping && !string.IsNullOrEmpty(profileName))
                    {
                        ProfileNm = profileName;
                        obSQLiteDataReader = GetData(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = Properties.Resources.DefaultColumnOrder;
                        obSQLiteDataReader = GetData(ProfileNm);
                    }
                }
                else
                {
                    if (profileName != Properties.Resources.RefreshWithoutGrouping && !string.IsNullOrEmpty(profileName))
                    {
                        ProfileNm = profileName;
                        obSQLiteDataReader = GetData(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = Properties.Resources.RefreshWithoutGrouping;
                        obSQLiteDataReader = GetData(ProfileNm);
                    }
                }
                ObservableCollection<DataGridColumn> columns = dgTopHalf.Columns;
                // Every column is hidden first, so only columns named by the profile become
                // visible.
                foreach (var item in columns) { item.Visibility = Visibility.Hidden; }
                int counter = 0;
                while (obSQLiteDataReader.Read())
                {
                    string ColumnProfileColumns = string.Empty;
                    // The width is 30 when the row has no width value. A numeric text such as
                    // "120" becomes 120.
                    int width = 30;

                    // Base-query rows carry the name under the ColumnName resource key, and
                    // profile rows under CPColumnName. In the base branch the width is read
                    // through oSQLiteDataReader, which after a successful GetData is the same
                    // reader.
                    if (ProfileNm == Properties.Resources.RefreshWithoutGrouping)
                    {
                        ColumnProfileColumns = obSQLiteDataReader[Properties.Resources.ColumnName]?.ToString().Trim();
                        string cmWidth = oSQLiteDataReader[Properties.Resources.width]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(cmWidth))
                            width = Convert.ToInt32(cmWidth);
                    }
                    else
                    {
                        ColumnProfileColumns = obSQLiteDataReader[Properties.Resources.CPColumnName]?.ToString().Trim();
                        string cmWidth = obSQLiteDataReader[Properties.Resources.width]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(cmWidth))
                            width = Convert.ToInt32(cmWidth);
                    }

                    string SortExlus_WhiteSpaceColName = string.Empty;
                    try
                    {
                        // The grid column is found by the text inside the first pair of
                        // parentheses. For "Qty (SplitQuantity)" it is "SplitQuantity". A name
                        // without '(' makes the index access throw, and the whole name is used
                        // instead.
                        SortExlus_WhiteSpaceColName = ColumnProfileColumns.Split('(')[1].Split(')')[0];
                    }
                    catch (Exception)
                    {
                        SortExlus_WhiteSpaceColName = ColumnProfileColumns;
                    }

                    DataGridColumn actulCol = null;
                    try
                    {
                        actulCol = dgTopHalf.Columns.Where(r => r.SortMemberPath.ToString() == SortExlus_WhiteSpaceColName).FirstOrDefault();
                    }
                    catch (Exception)
                    {
                        continue;
                    }
                    // A row with no matching column is skipped, but counter still advances.
                    if (actulCol != null)
                    {
                        actulCol.Visibility = Visibility.Visible;
                        // Display indexes follow the reader's row order, so the query's ordering
                        // sets the column order.
                        actulCol.DisplayIndex = counter;
                        actulCol.Width = width;
                    }
                    counter++;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Properties.Resources.ZERO);
            }
            finally
            {
                // Both this class's layers and the shared layers are closed on both indexes, and
                // the pools are cleared, even after an error.
                oDataAccessLayer.CloseConnection(0);
                oDataAccessLayer1.CloseConnection(1);
                MasterSharedMemory.oDataAccessLayer.CloseConnection(0);
                MasterSharedMemory.oDataAccessLayer1.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }

        private void Open_Column_Profile(object obj)
        {
            ColumnProfileOpenwindow();
        }

        /// <summary>
        /// Clears and refills the same collection instead of replacing it, so a menu bound to it
        /// sees the change. The collection is created only on the first call.
        /// </summary>
        private void GetSubMenuProfile()
        {
            if (AddSubMenuProfile == null)
                AddSubMenuProfile = new ObservableCollection<string>();
            AddSubMenuProfile.Clear();

            // The loaded profile names are cast to an ObservableCollection of strings. The call
            // throws if the returned object is not one.
            ObservableCollection<String> ColumnProfile = (ObservableCollection<String>)(object)CommonFunctions.LoadColumnProfileForWindows(Properties.Resources.InstructionReportViewName);

            foreach (var item in ColumnProfile)
            {
                AddSubMenuProfile.Add(item);
            }
        }

        /// <summary>
        /// Shows the profile settings window owned by the main window. An open one is reused,
        /// otherwise one is created, and it is switched to tab index 5. SelectedWindow is set to
        /// this report's screen name so that tab works on this window's profiles.
        /// </summary>
        private void ColumnProfileOpenwindow()
        {
            //To check if window is opened previously or not
            ProfileSettings checkWindowInstance = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (checkWindowInstance != null)
            {
                checkWindowInstance.Owner = Application.Current.MainWindow;
                checkWindowInstance.Focus();
                checkWindowInstance.profileTab.SelectedIndex = 5;
                checkWindowInstance.Show();
                ColumnProfilingVM.SelectedWindow = Properties.Resources.InstructionReportViewName;
            }
            else
            {
                checkWindowInstance = new ProfileSettings();
                checkWindowInstance.ResizeMode = ResizeMode.NoResize;
                checkWindowInstance.Owner = Application.Current.MainWindow;
                checkWindowInstance.Activate();
                checkWindowInstance.profileTab.SelectedIndex = 5;
                checkWindowInstance.Show();

                var content = checkWindowInstance.ScripType.Content;
                ColumnProfilingVM.SelectedWindow = Properties.Resources.InstructionReportViewName;
            }

            // Removing before adding keeps a single dictionary entry for the settings window,
            // whether it was reused or new.
            CommonFunctions.RemoveFromWindowsDict(checkWindowInstance?.Name);
            CommonFunctions.AddInWindowsDict(checkWindowInstance);
        }

        /// <summary>
        /// Loading the grid based on the default profile.
        /// </summary>
        private void LoadingProfile()
        {
            // Falls back to RefreshWithoutGrouping when the user has no default profile for this
            // window. Otherwise the default profile's name goes to loadGrid.
            string returnVal = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Properties.Resources.InstructionReportViewName);
            if (returnVal.Equals(string.Empty) || string.IsNullOrEmpty(returnVal))
                loadGrid(Properties.Resources.RefreshWithoutGrouping);
            else
                loadGrid(returnVal);
        }

        /// <summary>
        /// The command parameter must be a RoutedEventArgs whose OriginalSource is a
        /// HeaderedItemsControl. The clicked item's header is used as the profile name and passed
        /// to loadGrid, which also makes it the active ProfileNm.
        /// </summary>
        public void OnSubmenuSelection(object sender)
        {
            var cm = sender as RoutedEventArgs;
            SelectedProfilename = ((HeaderedItemsControl)cm.OriginalSource).Header.ToString();
            // Fills ColumnProfilingVM.FetchedColumnsFromMemory with the chosen profile's stored
            // columns, which the loop below reads.
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilename, Properties.Resources.InstructionReportViewName);
            ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel> ColumnProfileCollection = new ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel>();
            ColumnProfileCollection = ColumnProfilingVM.FetchedColumnsFromMemory;
            List<string> UserProfile = new List<string>();
            for (int i = 0; i < ColumnProfileCollection.Count; i++)
            {
                // ColName is the first entry's ColProfile on every pass, so UserProfile collects
                // either every column name or none.
                var ColName = ColumnProfileCollection.Select(x => x.ColProfile).FirstOrDefault();
                if (SelectedProfilename == ColName)
                {
                    UserProfile.Add(ColumnProfileCollection[i].ColumnName);
                }
            }
            loadGrid(SelectedProfilename);
        }

        #endregion  
    }
}
