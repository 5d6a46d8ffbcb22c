/*
 * Builds and serves the dealer list for the all-dealers window by copying each entry of the main
 * window's DealerMemory into an observable list. Each entry gets a status text and a group value
 * before it is added. The list, its count, the grid-line setting and the Esc-close and CSV export
 * commands are exposed for binding. The view is located by searching the application's open
 * windows and kept in a static field that the command handlers share. Building the view model
 * loads the list at once and hooks the grid's key events, so an AllDealersView window must already
 * be open when GetInstance is first read.
 */
using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows;
using System.Windows.Controls;

using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;

using Microsoft.Win32;

namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class AllDealersViewModel : BaseViewModel
    {
        /// <summary>
        /// Created on the first read of GetInstance and reused afterwards; the public constructor
        /// can still create further instances.
        /// </summary>
        public static AllDealersViewModel _getinstance;
        /// <summary>
        /// Shared by all instances; it is set by Initialize on first use and looked up again each
        /// time CloseWindowOnEsc runs.
        /// </summary>
        public static AllDealersView allDealersView;

        /// <summary>
        /// Grid row index recorded whenever SelectedAvailableTrader is set while the view is known;
        /// it stays 0 until then.
        /// </summary>
        public int dgIndex = 0;

        public AllDealersViewModel()
        {
            Initialize();
        }

        public static AllDealersViewModel GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new AllDealersViewModel();
                }
                return _getinstance;
            }
        }

        private ObservableCollection<DealerTraderModel> availableTraderList;
        public ObservableCollection<DealerTraderModel> AvailableTraderList
        {
            get { return availableTraderList; }
            set
            {
                availableTraderList = value;
                NotifyPropertyChanged(nameof(AvailableTraderList));
            }
        }

        /// <summary>
        /// The initial value comes from the base class; GridLinesVisible replaces it with whatever
        /// EnableDisableGridLine hands back.
        /// </summary>
        private string gridLinesVisibility = settingAsVisible;
        public string GridLinesVisibility
        {
            get { return gridLinesVisibility; }
            set { gridLinesVisibility = value; NotifyPropertyChanged(nameof(GridLinesVisibility)); }
        }

        private DealerTraderModel selectedAvailableTrader = null;
        public DealerTraderModel SelectedAvailableTrader
        {
            get { return selectedAvailableTrader; }
            set
            {
                selectedAvailableTrader = value;
                // Guards against the case where the view has not been found yet, so setting the
                // selection never touches the grid before the window exists.
                if (allDealersView != null)
                    dgIndex = AllDealersViewModel.allDealersView.dgDealersMaster.SelectedIndex;
                NotifyPropertyChanged(nameof(SelectedAvailableTrader));
            }
        }

        private int availableDealersCount;
        public int AvailableDealersCount
        {
            get { return availableDealersCount; }
            set
            {
                availableDealersCount = value;
                NotifyPropertyChanged(nameof(AvailableDealersCount));
            }
        }


        private RelayCommand gridLines_visible;
        public RelayCommand GridLines_visible
        {
            // Each command is created on first access and the same instance is returned
            // afterwards.
            get { return gridLines_visible ?? (gridLines_visible = new RelayCommand(GridLinesVisible)); }
        }

        private RelayCommand closeWindowOnEscCommand;
        public RelayCommand CloseWindowOnEscCommand
        {
            get { return closeWindowOnEscCommand ?? (closeWindowOnEscCommand = new RelayCommand(CloseWindowOnEsc)); }
        }

        private RelayCommand exportCommand;
        public RelayCommand ExportCommand
        {
            get { return exportCommand ?? (exportCommand = new RelayCommand(Export)); }
        }

        private void Initialize()
        {
            LoadDealersList();

            {
                // Both branches hook the same grid key events; only the first one has to find the
                // window before doing so.
                if (allDealersView == null)
                {
                    allDealersView = System.Windows.Application.Current.Windows.OfType<AllDealersView>().FirstOrDefault();
                    CommonFunctions.SubscribeDatagridKeyEvents(AllDealersViewModel.allDealersView.dgDealersMaster, AllDealersViewModel.allDealersView.btnExport, AllDealersViewModel.allDealersView.btnExport, null, null, null);
                }
                else
                    CommonFunctions.SubscribeDatagridKeyEvents(AllDealersViewModel.allDealersView.dgDealersMaster, AllDealersViewModel.allDealersView.btnExport, AllDealersViewModel.allDealersView.btnExport, null, null, null);
            }
        }

        private void CloseWindowOnEsc(object obj)
        {
            // The window is hidden rather than closed, so its owner is re-enabled and focused
            // before it is removed from the window dictionary and hidden.
            allDealersView = System.Windows.Application.Current.Windows.OfType<AllDealersView>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(allDealersView);
            if (allDealersView.Owner != null)
            {
                allDealersView.Owner.IsEnabled = true;
                allDealersView.Owner.Focus();
                allDealersView.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(allDealersView?.Name);
            allDealersView?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void GridLinesVisible(object obj)
        {
            // A property cannot be passed by ref, so the value goes through a local and is
            // assigned back, which raises the change notification.
            string visibility = GridLinesVisibility;
            CommonFunctions.EnableDisableGridLine(allDealersView.dgDealersMaster, ref visibility);
            GridLinesVisibility = visibility;
        }

        private void Export(Object obj)
        {
            SaveDealersList();
        }

        public void LoadDealersList()
        {
            // A fresh collection replaces any earlier one on every load. If DealerMemory is null
            // or empty, the list stays empty and AvailableDealersCount keeps its previous value.
            AvailableTraderList = new ObservableCollection<DealerTraderModel>();
            if (AvailableTraderList != null && MainWindowVM.GetInstance.DealerMemory != null && MainWindowVM.GetInstance.DealerMemory.Any())
            {
                foreach (var kpair in MainWindowVM.GetInstance.DealerMemory)
                {
                    DealerTraderModel availableFirms = null;
                    // The value is read again by key, and entries whose value is null are skipped.
                    MainWindowVM.GetInstance.DealerMemory.TryGetValue(kpair.Key, out availableFirms);
                    if (availableFirms != null)
                    {
                        // A UserStatus of 1 gives "Active"; any other value, such as 0 or 2, gives
                        // "Suspended".
                        availableFirms.UserStatusDescription = availableFirms.UserStatus == 1 ? UserStatus.Active.ToString() : UserStatus.Suspended.ToString();
                        // Group takes the branch value, which the export writes as its last
                        // column.
                        availableFirms.Group = availableFirms.Branch;
                        AvailableTraderList.Add(availableFirms);
                    }
                }

                AvailableDealersCount = AvailableTraderList.Count;
            }
        }

        private void SaveDealersList()
        {
            StreamWriter sw = null;
            SaveFileDialog sfd = new SaveFileDialog();
            // The dialog opens in the parent folder of EXPORTPATH after that path is resolved
            // against the current directory; the folder is created if it does not exist.
            sfd.InitialDirectory = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, ConfigurationType.EXPORTPATH))));
            if (!Directory.Exists(sfd.InitialDirectory))
                Directory.CreateDirectory(sfd.InitialDirectory);
            sfd.DefaultExt = CommonConstants.extensionCSV;
            sfd.Filter = FilterCSV;
            if (sfd.ShowDialog() == true)
            {
                try
                {
                    // Passing false overwrites an existing file, and with Encoding.UTF8 the writer
                    // starts the file with a UTF-8 byte order mark.
                    sw = new StreamWriter(sfd.FileName, false, Encoding.UTF8);
                    sw.Write("ShortName, MemberId, MemberName, DealerTraderId, DealerName, Group");
                    sw.Write(sw.NewLine);
                    foreach (var item in AvailableTraderList)
                    {
                        // Fields are joined with a comma and a space and are not quoted, so a
                        // comma inside a name splits it into an extra column.
                        sw.Write(item.ShortName + ", " +
                                 item.UserMemberId.ToString() + ", " + item.InstituteName + ", " +
                                 item.DealerTraderId.ToString() + ", " + item.DealerName + ", " + item.Group);
                        sw.Write(sw.NewLine);
                    }
                    // The success message is shown only after every row has been written without
                    // an exception.
                    MessageBox.Show(ExportMessage + sfd.FileName.ToString(), MsgBoxExport, MessageBoxButton.OK, MessageBoxImage.Information);
                }
                catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException)
                {
                    // Only IO and access errors are logged, with -1 and the method's name, and
                    // then reported; other exceptions propagate after the finally block runs.
                    CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, MethodBase.GetCurrentMethod().ToString());
                    MessageBox.Show(exportError, Errormsg, MessageBoxButton.OK, MessageBoxImage.Error);
                }
                finally
                {
                    // The writer is null when its constructor threw, so only a writer that was
                    // actually opened gets flushed and closed.
                    if (sw != null)
                    {
                        sw.Flush();
                        sw.Close();
                    }
                }
            }
        }
    }
}
