/*
 * Adds export, batch upload, column profiling and allocation handling to the parent-instruction
 * view model, working on state it shares with the rest of the class: ParentInstructionList,
 * BatchOrderQueue, the parentInstructionRequest being built, and MainWindowVM's
 * ParentInstructionMemory and DealerMemory. Column layout is read from the dgBuyInst grid and
 * written to the DefaultProfileColumnsModel table, and ParentInstructionList can be exported to a
 * CSV file the user picks. Batch files are split line by line into BatchOrderQueue, which
 * ReadBatchInstructionFile hands to ParentBatchVM and OnQuickSplitClick2 passes to
 * SendParentInstReqFromBatch. That method sends a row to UpdateParentThroughBatch when a listed
 * instruction has the same UserInstId and to AddParentThroughBatch otherwise; the update path
 * fills a ParentInstructionModel and gives it to INSTAuthenticationProcessor.
 */
namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionState = MarketWatch.Shared.SessionData;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Data;
    using Finisar.SQLite;
    using System.IO;
    using System.Linq;
    using System.Text;
    using System.Timers;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Threading;
    using System.Windows.Interop;
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.Profiling;
    using CommonFrontEnd.View.Settings;
    using CommonFrontEnd.Model.Institution;
    using CommonFrontEnd.Processor.INST;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.View.Institution;
    using CommonFrontEnd.ViewModel.Profiling;
    using CommonFrontEnd.Processor;
    using System.Runtime.InteropServices;

    public partial class InstitutionParentSplitInstructionViewModel : BaseViewModel
    {
        /// <summary>
        /// view success collection
        /// </summary>
        public List<BrokerEmpanelmentModel> ViewSuccessCollection
        {
            get
            {
                return _viewSuccessCollection;
            }

            set
            {
                _viewSuccessCollection = value;
                // Raises the change notification after the field is replaced, so bindings re-read
                // the whole list rather than item changes.
                NotifyPropertyChanged("ViewSuccessCollection");
            }
        }

        /// <summary>
        /// control location for settings profile based
        /// </summary>
        /// <param name="str"></param>
        private void GetInstituteSplitParentInstructionControlLocation(string str)
        {
            try
            {
                // Loads the stored profiling columns for this screen into
                // ColumnProfilingVM.FetchedColumnsFromMemory, which the matching loop below
                // searches.
                ColumnProfilingVM.FetchColumnsFromMemory(str, Assets.institutionSplitParentInstrScreen);

                //find out parent instruction grid
                DataGrid branchGrid = null;
                // If no InstitutionParentSplitInstructionView window is open, FirstOrDefault
                // returns null and reading dgBuyInst throws; the catch below then only logs the
                // error and nothing is saved.
                branchGrid = Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault().dgBuyInst;
                ObservableCollection<DataGridColumn> CurrentColumns = branchGrid.Columns;
                ObservableCollection<ColumnModel> modifiedCollection = new ObservableCollection<ColumnModel>();
                ObservableCollection<ColumnModel> defaultGridColmns = new ObservableCollection<ColumnModel>();
                ObservableCollection<DataGridColumn> gridColumns = branchGrid.Columns;
                int gridCurrentCount = gridColumns.Where(DG => DG.Visibility == Visibility.Visible).Count();
                int index = 0;

                // Only visible columns are captured. Each is keyed by its SortMemberPath, with its
                // current DisplayIndex and its rendered width cut down to an int.
                for (int i = 0; i < branchGrid.Columns.Count; i++)
                {
                    if (branchGrid.Columns[i].Visibility == Visibility.Visible)
                    {
                        ColumnModel newcoulumnModel = new ColumnModel();
                        newcoulumnModel.Header = branchGrid.Columns[i].SortMemberPath.ToString();
                        newcoulumnModel.index = branchGrid.Columns[i].DisplayIndex;
                        newcoulumnModel.width = (int)branchGrid.Columns[i].ActualWidth;
                        defaultGridColmns.Add(newcoulumnModel);
                    }
                }

                // Sorting by DisplayIndex makes the saved order follow the order the user arranged
                // on screen, not the order the columns were declared in the grid.
                foreach (ColumnModel column in defaultGridColmns.OrderBy(x => x.index))
                {
                    modifiedCollection.Add(column);
                }

                int colPriority = 0;
                ObservableCollection<ColumnProfilingModel> defaultProfColDBList = new ObservableCollection<ColumnProfilingModel>();

                // For each visible column, the first profiling entry that matches is copied along
                // with the grid width, and the break stops further matches; a column with no match
                // is not saved.
                for (int i = 0; i < modifiedCollection.Count; i++)
                {
                    for (int j = 0; j < ColumnProfilingVM.FetchedColumnsFromMemory.Count; j++)
                    {
                        // A stored name matches when it contains the header wrapped in
                        // underscores. For example, a header "Price" matches "x_Price_y" but not
                        // "x_PriceCondition_y", so one header cannot pick up a longer name that
                        // merely starts with it.
                        if (ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName.Contains("_" + modifiedCollection[i].Header + "_"))
                        {
                            ColumnProfilingModel columnModel = new ColumnProfilingModel();
                            columnModel.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName;
                            columnModel.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[j].DefaultProfile;
                            columnModel.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ScreenName;
                            columnModel.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColPriorityValue;
                            columnModel.width = modifiedCollection[i].width;
                            defaultProfColDBList.Add(columnModel);
                            break;
                        }
                        else if (ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName == modifiedCollection[i].Header)
                        {
                            ColumnProfilingModel columnModel = new ColumnProfilingModel();
                            columnModel.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName;
                            columnModel.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[j].DefaultProfile;
                            columnModel.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ScreenName;
                            columnModel.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColPriorityValue;
                            columnModel.width = modifiedCollection[i].width;
                            defaultProfColDBList.Add(columnModel);
                            break;
                        }
                    }
                }

                // The connection opened here is closed in the finally block, which runs on both
                // the success path and the logged-error path.
                oDataAccessLayer1HL.OpenConnection(Assets.DLPath);
                // Every earlier row for this screen name is deleted first, so the inserts below
                // replace the profile instead of adding to it.
                string str2 = "Delete from DefaultProfileColumnsModel where ScreenName='" + EscapeSql(str) + "'";
                oDataAccessLayer1HL.ExecuteNonQuery(Assets.DLPath, str2, CommandType.Text, null);
                int intRes = 0;

                // One insert is run per matched column; intRes keeps only the result of the last
                // insert.
                foreach (ColumnProfilingModel colpmodel in defaultProfColDBList)
                {
                    string str1 = "Insert into DefaultProfileColumnsModel" + " (ScreenName,ColumnName,Priority,DefaultProfile,width) Values ('"
                        + EscapeSql(colpmodel.ScreenName) + "','" + EscapeSql(colpmodel.ColumnName) + "','" + EscapeSql(str) + "','" + colpmodel.ColPriorityValue.ToString() + "','"
                        + EscapeSql(colpmodel.DefaultProfile.ToString()) + "','" + colpmodel.width.ToString() + "')";
                    intRes = oDataAccessLayer1HL.ExecuteNonQuery(Assets.DLPath, str1, CommandType.Text, null);
                }

                // The success message depends on the last insert's affected-row count. When no
                // column matched, the loop never runs, intRes stays 0 and no message is shown.
                if (intRes > 0)
                {
                    MessageBox.Show("Saved Successfully....", Assets.SavedSuccesfull, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ConstantMessages.ConstLogTypeInstitute);
            }
            finally
            {
                oDataAccessLayer1HL.CloseConnection(Assets.DLPath);
                // Clears the SQLite connection pools after closing, so no pooled connection is
                // kept open on the database file.
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// profile setting view lauch method
        /// </summary>
        private void ShowProfileWindow()
        {
            // Reuses an open ProfileSettings window if one exists, so only one profile window is
            // shown; otherwise a new one is created below.
            ProfileSettings objprofileWindow = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();

            if (objprofileWindow != null)
            {
                objprofileWindow.Owner = Application.Current.MainWindow;
                objprofileWindow.Focus();
                // Both branches pick the same tab index and set ColumnProfilingVM.SelectedWindow
                // to this screen, so the column-profiling view opens on this screen's columns.
                objprofileWindow.tcTabs.SelectedIndex = 5;
                objprofileWindow.Show();
                ColumnProfilingVM.SelectedWindow = Assets.institutionSplitParentInstrScreen;
            }
            else
            {
                // A new window is fixed in size and owned by the main window, like the reused one.
                objprofileWindow = new ProfileSettings();
                objprofileWindow.ResizeMode = ResizeMode.NoResize;
                objprofileWindow.Owner = Application.Current.MainWindow;
                objprofileWindow.Activate();
                objprofileWindow.tcTabs.SelectedIndex = 5;
                objprofileWindow.Show();
                object f = objprofileWindow.tiColumnProfiling.Content;
                ColumnProfilingVM.SelectedWindow = Assets.institutionSplitParentInstrScreen;
            }

            // Removing by name and then adding keeps a single entry for this window in the shared
            // windows dictionary; the null-conditional only matters if the window reference were
            // null.
            CommonFunctions.RemoveFromWindowsDict(objprofileWindow?.Name);
            CommonFunctions.AddInWindowsDict(objprofileWindow);
        }

        /// <summary>
        /// for validate delete parent
        /// </summary>
        /// <param name="objparentmodel"></param>
        /// <returns></returns>
        public bool ValidateDeleteParent(ParentInstructionModel objparentmodel)
        {
            // Blocking is checked only for instructions that are flagged deleted and whose whole
            // quantity is deleted. Quantity is a string, so Convert.ToInt64 parses it; because &&
            // short-circuits, that parse runs only when IsDeleted is true.
            if (objparentmodel.IsDeleted && Convert.ToInt64(objparentmodel.Quantity) == objparentmodel.DeletedQuantity)
            {
                // An instruction missing from ParentInstructionMemory, or a null memory, cannot be
                // checked and is allowed.
                if (MainWindowVM.GetInstance.ParentInstructionMemory != null && MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(objparentmodel.ParentInstructionID))
                {
                    // Deletion is refused only when the stored status differs from New1 and both
                    // the total assigned and the total scheme quantity are below 1. For example, a
                    // status other than New1 with assigned 0 and scheme 0 returns false with the
                    // reply text, while assigned 5 returns true.
                    if (MainWindowVM.GetInstance.ParentInstructionMemory[objparentmodel.ParentInstructionID].InstructionStatusNew != Assets.New1
                        && MainWindowVM.GetInstance.ParentInstructionMemory[objparentmodel.ParentInstructionID].ParentTotalAssignedQuantity < 1
                        && MainWindowVM.GetInstance.ParentInstructionMemory[objparentmodel.ParentInstructionID].ParentTotalSchemeQuantity1 < 1)
                    {
                        ReplyMessage = "This order Allocated V7 Existed,cannot be able to delete.";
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

            return true;
        }

        /// <summary>
        /// fires when allocation is clicked from retail
        /// </summary>
        public void AllocationClick()
        {
            // Clears the old reply first, so a message from an earlier click is not left showing
            // after a click that succeeds.
            ReplyMessage = string.Empty;

            if (SelectedParentInstruction != null)
            {
                // When validation fails, ReplyMessage keeps the text set by ValidateDeleteParent
                // and the allocation screen is not opened.
                if (this.ValidateDeleteParent(SelectedParentInstruction))
                {
                    MainWindowVM.GetInstance.Allocation();
                    // The allocation screen lists the parent's scheme allocations, then takes the
                    // parent's quantities (its balance is worked out from that list).
                    global::슥.AllocationViewModel.GetInstance.RefreshSplitInstructionList(GetInstance.SelectedParentInstruction.ParentInstructionID);
                    global::슥.AllocationViewModel.GetInstance.Initialize(GetInstance.SelectedParentInstruction);
                }
            }
            else
            {
                // Without a selected instruction nothing is opened; only the prompt is set.
                ReplyMessage = "Select any instruction from order watch and then press ALLOCATION";
            }
        }

        /// <summary>
        /// open save csv file
        /// </summary>
        private void OnExportAllClick()
        {
            Microsoft.Win32.SaveFileDialog saveFileDialog = new Microsoft.Win32.SaveFileDialog();
            // Resolves a BatchOrder\ParentInstruction folder relative to the parent of the working
            // directory to a full path, then GetDirectoryName drops the trailing separator so the
            // result is a plain folder path.
            saveFileDialog.InitialDirectory = System.IO.Path.Combine(Path.GetDirectoryName(Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, @"..\", "..\\BatchOrder\\ParentInstruction\\"))));

            // The folder is created before the dialog opens, so the dialog can start there even on
            // first use.
            if (!System.IO.Directory.Exists(saveFileDialog.InitialDirectory))
            {
                System.IO.Directory.CreateDirectory(saveFileDialog.InitialDirectory);
            }

            saveFileDialog.DefaultExt = ".csv";
            saveFileDialog.Filter = "Text documents (.csv)|*.csv";

            // Show save file dialog box
            if (saveFileDialog.ShowDialog() == true)
            {
                // Save document
                WriteOnCSV(saveFileDialog.FileName, false);
            }
        }

        /// <summary>
        /// write on csv file
        /// </summary>
        /// <param name="path"></param>
        /// <param name="isMaster"></param>
        private void WriteOnCSV(string path, bool isMaster)
        {
            // Declared outside the try so the finally block can flush and close whatever stream
            // was opened, even after a write failure.
            StreamWriter stream = null;

            try
            {
                // The second argument false makes the writer truncate an existing file instead of
                // appending to it.
                stream = new StreamWriter(path, false, Encoding.UTF8);
                // The header names 25 columns; the value line below must keep the same order and
                // count, or the columns in the file will shift.
                stream.Write("Instruction Status,Instruction ID,Buy Or Sell,ScripId,Quantity,Price,Pending Quantity,Traded Quantity,Deleted Quantity,Account,LastUpdated,Remarks,Internal Remarks,ScripCode,Price Condition,Condition Price,Created By,TradeAvgPrice,On Behalf Dealer,CreatedTraderDisplay,UpdatedMemberBy,UpdatedTraderBy,FundManagerName,ISIN,Value");
                stream.Write(stream.NewLine);

                // Writes one line per instruction in the list's current order, using the display
                // fields (creator, updater, dealer names) rather than the raw ids.
                foreach (ParentInstructionModel item in ParentInstructionList)
                {
                    stream.Write(item.InstructionStatus + "," + item.ParentInstructionID.ToString()
                        + "," + item.BuyOrSell + "," + item.ScripID + "," + item.Quantity + "," + item.Price + "," + item.PendingQuantity + "," +
                        item.TradedQuantity.ToString() + "," + item.DeletedQuantity.ToString() + "," + item.Account + "," + item.LastUpdated + "," + item.Remarks + "," +
                        item.InternalRemarks + "," + item.ScripCode + "," + item.PriceCondition.ToString() + "," + item.ConditionPrice + "," + item.DisplayCreatedMemberBy + "," +
                        item.TradeAvgPrice + "," + item.OnBehalfDealer + "," + item.DisplayCreatedTraderBy + "," + item.DisplayUpdatedMemberBy + "," + item.DisplayUpdatedTraderBy + "," +
                        item.FundManagerName + "," + item.ISIN + "," + item.Value);

                    stream.Write(stream.NewLine);
                }

                // The confirmation is shown only when isMaster is false; the export button passes
                // false.
                if (!isMaster) MessageBox.Show("Export File Created Successfully:" + path.ToString(), Assets.SavedSuccesfull, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException)
            {
                // Only IO and access errors are caught here, as when the file is open elsewhere;
                // any other exception leaves the method after the finally block closes the stream.
                ExceptionUtility.LogError(ex, -1, ConstantMessages.ConstLogTypeInstitute);
                MessageBox.Show("File was Opened, May be an old location, Error in Export", "Error", MessageBoxButton.OK, MessageBoxImage.Error);
            }
            finally
            {
                if (stream != null)
                {
                    stream.Flush();
                    stream.Close();
                }
            }
        }

        /// <summary>
        /// read batch instructions excel file
        /// </summary>
        public void ReadBatchInstructionFile()
        {
            StringBuilder timestampstringbuilder = new StringBuilder(255);
            StringBuilder notepad = new StringBuilder(255);
            string[] lines = null;
            string filePath = string.Empty;
            // The queue is shared with the batch path, so it is emptied before any early return to
            // stop rows from an earlier upload being reprocessed.
            BatchOrderQueue.Clear();
            string filename = string.Empty;
            string fileExtension = string.Empty;
            DateTime dt = DateTime.Now;
            string configfileFolder = MyDocumentsFolder + "\\RMSKey\\" + dt.Date.ToString("MMddyy");
            string dealerId = SessionState.GETInstance.DealerId.ToString();
            string inputFilePath = INSTAuthenticationProcessor.iNSTFilesettingsModel.InputFilePath;
            string outputFilePath = INSTAuthenticationProcessor.iNSTFilesettingsModel.OutputFilePath;

            // The upload stops until the broker master has been loaded for this session.
            if (!SessionState.GETInstance.BrokerMasterUpload)
            {
                MessageBox.Show("Broker Master is requested please to view to start the batch process.", "Failed", MessageBoxButton.OK, MessageBoxImage.Error);
                return;
            }
            // Non-admin users need a dealer-trader mapping in MainWindowVM before a batch can run;
            // admins skip this check.
            if (SessionState.GETInstance.NewRole != CommonFrontEnd.Common.ConstantMessages.Admin && MainWindowVM.GetInstance.MappedDealersTraders == null)
            {
                MessageBox.Show(ConstantMessages.ValateDealerTraderMapping, "Failed", MessageBoxButton.OK, MessageBoxImage.Error);
                return;
            }

            // Continues when the configured input folder is set and exists, or when upload method
            // 1 is configured, because that method picks the file through a dialog and does not
            // need the folder.
            if (!(string.IsNullOrEmpty(inputFilePath) || !Directory.Exists(inputFilePath)) || INSTAuthenticationProcessor.iNSTFilesettingsModel.ParentFileUploadMethod == 1)
            {
                try
                {
                    // Build today's folder path
                    string configfileSubFolder = string.Format(Assets.FolderPathString, dt.Date.ToString("yyyyMMdd"), dt.Date.ToString("MMddyy"), dt.Date.ToString("ddMMMyyyy"));
                    // Today's subfolder name comes from Assets.FolderPathString filled with the
                    // date in three formats, under the input folder.
                    DirectoryInfo config4 = new DirectoryInfo(Path.GetFullPath(Path.Combine(inputFilePath, configfileSubFolder)));

                    // When today's input subfolder does not exist yet, the date is written to the
                    // INST settings and saved to the INI file right away.
                    if (!Directory.Exists(config4.ToString()))
                    {
                        ////appends in Folders section in settings
                        MainWindowVM.parserINST.AddSetting(Assets.DateSettingsName, Assets.InputFilesFolderDate, dt.Date.ToString("yyyyMMdd"));
                        MainWindowVM.parserINST.SaveSettings(MainWindowVM.INSTINIPath.ToString());
                    }

                    // Method 2 picks the file automatically from the input folder; any other value
                    // goes through the open-file dialog.
                    if (INSTAuthenticationProcessor.iNSTFilesettingsModel.ParentFileUploadMethod == 2)
                    {
                        ////pick latest matching instruction file having current date
                        string searchPattern = "FR_INST_PARENT_" + dt.Date.ToString("ddMMMyyyy") + dt.Date.ToString("MMddyy") + dt.Date.ToString("yyyyMMdd");
                        // The search pattern joins today's date in three formats after a fixed
                        // prefix and matches only .csv files in the top folder.
                        int matchingFilesCount = Directory.GetFiles(inputFilePath, searchPattern + "*.csv", SearchOption.TopDirectoryOnly).Length;

                        if (matchingFilesCount > 0)
                        {
                            // Sorting names in descending order and taking the first gives the
                            // name that is last in alphabetical order. GetFileName keeps the .csv
                            // extension here, so fileExtension stays empty on this path.
                            filename = Path.GetFileName(Directory.GetFiles(inputFilePath, searchPattern + "*.csv", System.IO.SearchOption.TopDirectoryOnly).OrderByDescending(f => f).ToList()[0]);
                        }

                        // With no matching file, filename is empty and filePath is the input
                        // folder itself; File.Exists is false for a folder, so the no-file message
                        // is shown.
                        filePath = Path.Combine(inputFilePath, filename);
                    }
                    else
                    {
                        bool? result = false;

                        Microsoft.Win32.OpenFileDialog openFileDialog = new Microsoft.Win32.OpenFileDialog();
                        openFileDialog.InitialDirectory = Environment.CurrentDirectory;
                        openFileDialog.Title = "Select a File";
                        openFileDialog.DefaultExt = ".csv";
                        openFileDialog.FilterIndex = 1;
                        openFileDialog.CheckFileExists = true;
                        openFileDialog.Filter = "Batch File (*.csv)|*.csv";

                        result = openFileDialog.ShowDialog();

                        // A cancelled or closed dialog ends the upload without a message.
                        if (result != true)
                        {
                            return;
                        }
                        else
                        {
                            // On the dialog path the name is stored without its extension, and the
                            // extension is kept apart so it can be added back when the output
                            // paths are built.
                            filename = System.IO.Path.GetFileNameWithoutExtension(openFileDialog.FileName);
                            filePath = openFileDialog.FileName;
                            fileExtension = Path.GetExtension(openFileDialog.FileName);
                        }
                    }

                    // The chosen name is stored before the file is checked, so it is set even when
                    // the file turns out to be missing.
                    this.ParentBatchFileName = filename;

                    if (File.Exists(filePath))
                    {
                        // An open ParentBatch window is reused; otherwise one is created. Both are
                        // owned by the main window and placed by GetWindowsLocation, but are shown
                        // only after the file is parsed.
                        ParentBatch parentbatchview = Application.Current.Windows.OfType<ParentBatch>().FirstOrDefault();

                        if (parentbatchview != null)
                        {
                            parentbatchview.Activate();
                            parentbatchview.Owner = System.Windows.Application.Current.MainWindow;
                            parentbatchview.Activate();
                            CommonFunctions.GetWindowsLocation(parentbatchview);
                        }
                        else
                        {
                            parentbatchview = new ParentBatch();
                            parentbatchview.Activate();
                            parentbatchview.Owner = System.Windows.Application.Current.MainWindow;
                            parentbatchview.Activate();
                            CommonFunctions.GetWindowsLocation(parentbatchview);
                        }

                        // Registers the batch window in the shared windows dictionary before
                        // parsing, so it is registered even if reading the file fails.
                        CommonFunctions.AddInWindowsDict(parentbatchview);

                        try
                        {
                            // Every line is queued, the first one included, and each is split on
                            // commas with no handling of quoted fields.
                            lines = File.ReadAllLines(filePath);

                            for (int i = 0; i <= lines.Length - 1; i++)
                            {
                                batchLineFields = lines[i].Split(',');
                                BatchOrderQueue.Add(batchLineFields);
                            }

                            int totalCount = BatchOrderQueue.Count;
                            // The whole queue goes to ParentBatchVM, which sets the RecordCount
                            // checked below.
                            ParentBatchVM.AddInstructionToBatchMemory(BatchOrderQueue);

                            string configSubFolder = string.Format(Assets.FolderPathString, dt.Date.ToString("yyyyMMdd"), dt.Date.ToString("MMddyy"), dt.Date.ToString("ddMMMyyyy"));
                            DirectoryInfo config12 = new DirectoryInfo(Path.GetFullPath(Path.Combine(outputFilePath, configSubFolder)));

                            // The summary appears only when every record failed, so totalProcessed
                            // here is always 0; for example 5 records with 5 errors gives 0
                            // processed.
                            if (ParentBatchVM.RecordCount == ParentBatchLoadFileErrorsVM.Errorcount)
                            {
                                int totalProcessed = ParentBatchVM.RecordCount - ParentBatchLoadFileErrorsVM.Errorcount;
                                CommonMessages.MessageBoxWithAutoClose("Total Processed" + GetInstance.ParentBatchFileName + totalProcessed.ToString() + "Total Errors" + ParentBatchLoadFileErrorsVM.Errorcount.ToString(), "Errors", notepad.ToString());
                            }

                            // Today's output subfolder is created if missing, so the archive path
                            // built below points into an existing folder.
                            if (!Directory.Exists(config12.ToString()))
                            {
                                System.IO.Directory.CreateDirectory(config12.ToString());
                            }

                            // Stores the source path in folderpath2: on method 1 it is rebuilt
                            // from the input folder and the selected name plus extension, on
                            // method 2 it is the matched file's path.
                            if (INSTAuthenticationProcessor.iNSTFilesettingsModel.ParentFileUploadMethod == 1)
                                folderpath2 = System.IO.Path.Combine(inputFilePath.ToString(), filename + fileExtension);
                            else
                                folderpath2 = filePath;

                            // Path2 names the same file inside today's output subfolder. On both
                            // paths filename plus fileExtension gives a name that ends in .csv.
                            Path2 = System.IO.Path.Combine(config12.ToString(), filename + fileExtension);

                            // The batch window is shown only after parsing and path setup succeed;
                            // on an exception it stays hidden.
                            parentbatchview.Show();
                        }
                        catch (Exception ex)
                        {
                            // Every failure is logged, but only IO or file-load errors also tell
                            // the user; other errors end the method with the window not shown.
                            ExceptionUtility.LogError(ex, -1, ConstantMessages.ConstLogTypeInstitute);

                            if (ex is IOException || ex is FileLoadException)
                            {
                                MessageBox.Show("The process cannot access the file because it is being used by another process", "Error", MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                return;
                            }
                        }
                    }
                    else
                    {
                        // Reached when the dialog path's file vanished or the automatic search
                        // found nothing, in which case filename is empty.
                        MessageBox.Show("There is no File with Name \n \n" + filename + "\n \n" + "In a Folder" + inputFilePath, "Error", MessageBoxButton.OK, MessageBoxImage.Error);
                    }
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, ConstantMessages.ConstLogTypeInstitute);
                }
            }
            else
            {
                // Shown when the input folder is unset or missing and the upload method is not 1.
                MessageBox.Show("Please Enter Setting Input File Path", ConstantMessages.ConstLogTypeInstitute, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
        }

        /// <summary>
        /// On quick split from menu bar button click
        /// </summary>
        public void OnQuickSplitClick2(object p)
        {
            string[] lines = null;
            string filePath = string.Empty;
            string filePath2 = null;
            string filePath3 = null;
            BatchOrderQueue.Clear();
            string filePath4 = null;

            // The quick split always reads one fixed file name, with .csv added, from a WestPost
            // folder two levels above the working directory.
            string filename = Assets.ParentInstructionBatchFileName;

            DirectoryInfo config11 = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"..\..\WestPost\")));
            filePath = Path.Combine(config11.ToString(), filename);

            // A missing file makes the click do nothing, with no message.
            if (File.Exists(filePath + ".csv"))
            {
                lines = File.ReadAllLines(filePath + ".csv");

                // Starts at index 1, so the first line is taken as a header and is not queued,
                // unlike the batch upload above.
                for (int i = 1; i <= lines.Length - 1; i++)
                {
                    batchLineFields = lines[i].Split(',');
                    BatchOrderQueue.Add(batchLineFields);
                }

                int totalCount = BatchOrderQueue.Count;
                int count = 0;

                // Queued rows are handed to SendParentInstReqFromBatch as string arrays.
                while (count < totalCount)
                {
                    string[] strArray2 = (string[])BatchOrderQueue[count];
                    SendParentInstReqFromBatch(strArray2);
                    break;
                }

                // After sending, the file is moved to an Archives folder two levels above the
                // working directory.
                DirectoryInfo config = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"..\..\Archives\")));

                // The two branches differ only in creating Archives first; both move the file only
                // when the source still exists and no file of the same name is already archived,
                // so an existing archive copy leaves the source in WestPost.
                if (!Directory.Exists(config.ToString()))
                {
                    Directory.CreateDirectory(config.ToString());
                    filePath3 = Path.Combine(config11.ToString(), filename + ".csv");
                    filePath4 = Path.Combine(config.ToString(), filename + ".csv");

                    if (File.Exists(filePath3))
                    {
                        if (!File.Exists(filePath4))
                        {
                            File.Move(filePath3, filePath4);
                        }
                    }
                }
                else
                {
                    filePath3 = Path.Combine(config11.ToString(), filename + ".csv");
                    filePath4 = Path.Combine(config.ToString(), filename + ".csv");

                    if (File.Exists(filePath3))
                    {
                        if (!File.Exists(filePath4))
                        {
                            File.Move(filePath3, filePath4);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// send parent instruction request.
        /// </summary>
        /// <param name="strArray2"></param>
        public void SendParentInstReqFromBatch(string[] strArray2)
        {
            int count = 0;

            // Rows with 9 or fewer fields are ignored; field 2 is the key matched against each
            // listed instruction's UserInstId.
            if (strArray2.Length > 9)
            {
                // Every listed instruction with the same UserInstId gets an update call, so
                // duplicate ids in the list produce one request each.
                for (int i = 0; i < ParentInstructionList.Count; i++)
                {
                    if (ParentInstructionList[i].UserInstId == strArray2[2])
                    {
                        count++;
                        UpdateParentThroughBatch(i, strArray2);
                    }
                }

                // Only when no instruction matched does the row become a new instruction through
                // AddParentThroughBatch.
                if (count == 0)
                {
                    AddParentThroughBatch(strArray2);
                }
            }
        }

        /// <summary>
        /// Update parent instruction through batch
        /// </summary>
        /// <param name="i"></param>
        /// <param name="strArray2"></param>
        public void UpdateParentThroughBatch(int i, string[] strArray2)
        {
            // A new model is built for every call and kept in the shared parentInstructionRequest
            // field; IsFromBatch marks this request as coming from a batch file.
            parentInstructionRequest = new ParentInstructionModel();
            this.IsFromBatch = true;
            parentInstructionRequest.ParentInstructionID = ParentInstructionList[i].ParentInstructionID;
            long newQty;
            // For a known instruction newQty is the change from the stored quantity, for example
            // file 500 and stored 300 gives 200; for an id of 0 it is the full file quantity. The
            // id is used as the key into ParentInstructionMemory.
            if (parentInstructionRequest.ParentInstructionID != 0)
                newQty = Convert.ToInt64(strArray2[5]) - Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionRequest.ParentInstructionID].Quantity);
            else
                newQty = Convert.ToInt64(strArray2[5]);
            // Field 3 is an ISIN, resolved to a ZALVITRO scrip code and then to the ZALVITRO equity scrip
            // id.
            parentInstructionRequest.ScripCode = CommonFunctions.GetNSEScripCodeFromISIN(strArray2[3], CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO.ToString()).ToString();
            parentInstructionRequest.ScripID = CommonFunctions.GetScripId(Convert.ToInt64(parentInstructionRequest.ScripCode), CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Equity);
            parentInstructionRequest.UserInstId = strArray2[2];
            parentInstructionRequest.Quantity = strArray2[5];
            if (parentInstructionRequest.ParentInstructionID == 0)
                parentInstructionRequest.PendingQuantity = newQty.ToString();
            else
                parentInstructionRequest.PendingQuantity = newQty.ToString();
            // Price (field 6) and condition price (field 7) are parsed as doubles and formatted to
            // two decimals, so "12.5" becomes "12.50"; text that is not a number throws here.
            parentInstructionRequest.Price = string.Format("{0:0.00}", Convert.ToDouble(strArray2[6]));
            parentInstructionRequest.PriceCondition = PriceConditionType.CAP;
            parentInstructionRequest.ConditionPrice = string.Format("{0:0.00}", Convert.ToDouble(strArray2[7]));
            // Blank account, remark and internal remark fields become empty strings. Fields 4 and
            // 5 give the side and the quantity, and the price condition is always CAP.
            parentInstructionRequest.Account = string.IsNullOrWhiteSpace(strArray2[10]) ? string.Empty : strArray2[10];
            parentInstructionRequest.BuyOrSell = strArray2[4];
            parentInstructionRequest.IsDeleted = false;
            parentInstructionRequest.Remarks = string.IsNullOrWhiteSpace(strArray2[8]) ? string.Empty : strArray2[8];
            parentInstructionRequest.InternalRemarks = string.IsNullOrWhiteSpace(strArray2[9]) ? string.Empty : strArray2[9];
            parentInstructionRequest.UserId = SessionState.GETInstance.InstId;
            parentInstructionRequest.DealerId = Convert.ToInt32(SessionState.GETInstance.DealerId);
            parentInstructionRequest.InitiateFrom = 0;
            // An id of 0 means add (A), with an empty LastUpdated; any other id means update (U)
            // and copies LastUpdated from the stored instruction.
            parentInstructionRequest.AUDFlag = parentInstructionRequest.ParentInstructionID == 0 ? Assets.A : Assets.U;

            if (parentInstructionRequest.AUDFlag == Assets.A)
                parentInstructionRequest.LastUpdated = string.Empty;
            else
                parentInstructionRequest.LastUpdated = MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionRequest.ParentInstructionID].LastUpdated;

            // For admins the ownership fields are copied from the stored instruction and the
            // updater is set to the current session.
            if (SessionState.GETInstance.NewRole == CommonFrontEnd.Common.ConstantMessages.Admin)
            {
                ParentInstructionModel ParentInstructionModel = MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionRequest.ParentInstructionID];
                // DealerMemory keys combine an institution or member id with a dealer id as id *
                // 10000 + dealerId; for example InstId 12 and DealerId 345 give 120345.
                int allowUpdatedby = SessionState.GETInstance.InstId * 10000 + SessionState.GETInstance.DealerId;
                parentInstructionRequest.InstMember = ParentInstructionModel.InstMember;
                parentInstructionRequest.InstTrader = ParentInstructionModel.InstTrader;
                parentInstructionRequest.FundManagerId = ParentInstructionModel.FundManagerId;
                parentInstructionRequest.BoltMember = ParentInstructionModel.BoltMember;
                parentInstructionRequest.BoltTrader = ParentInstructionModel.BoltTrader;
                parentInstructionRequest.CreatedMemberBy = ParentInstructionModel.CreatedMemberBy;
                parentInstructionRequest.CreatedTraderBy = ParentInstructionModel.CreatedTraderBy;
                parentInstructionRequest.UpdatedMemberBy = SessionState.GETInstance.InstId;
                parentInstructionRequest.UpdatedTraderBy = SessionState.GETInstance.DealerId;
                // The fund manager's name is looked up under the current institution with the
                // stored FundManagerId; when the key is absent the name stays unset.
                int id = SessionState.GETInstance.InstId * 10000 + ParentInstructionModel.FundManagerId;
                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(id))
                {
                    parentInstructionRequest.FundManagerName = MainWindowVM.GetInstance.DealerMemory[id].DealerName;
                }

                // Creator display names and OnBehalfDealer are filled only when the creator's
                // combined key is found in DealerMemory.
                int id1 = ParentInstructionModel.CreatedMemberBy * 10000 + ParentInstructionModel.CreatedTraderBy;
                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(id1))
                {
                    parentInstructionRequest.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[id1].ShortName;
                    parentInstructionRequest.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[id1].DealerName;
                    parentInstructionRequest.OnBehalfDealer = MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionRequest.ParentInstructionID].OnBehalfDealer;
                }

                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(allowUpdatedby))
                {
                    parentInstructionRequest.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[allowUpdatedby].ShortName;
                    parentInstructionRequest.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[allowUpdatedby].DealerName;
                }
            }

            // Traders and chief dealers fill ownership fields only on updates; on adds these
            // fields are not set here.
            if (SessionState.GETInstance.NewRole == CommonFrontEnd.Common.ConstantMessages.Trader || SessionState.GETInstance.NewRole == CommonFrontEnd.Common.ConstantMessages.ChiefDealer)
            {
                if (parentInstructionRequest.AUDFlag == Assets.U)
                {
                    ParentInstructionModel ParentInstructionModel = MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionRequest.ParentInstructionID];
                    // The updater display names come from the current user's own DealerMemory
                    // entry, which this branch reads directly without checking that the key
                    // exists.
                    int id = SessionState.GETInstance.InstId * 10000 + SessionState.GETInstance.DealerId;
                    parentInstructionRequest.InstMember = ParentInstructionModel.InstMember;
                    parentInstructionRequest.InstTrader = ParentInstructionModel.InstTrader;
                    parentInstructionRequest.FundManagerId = ParentInstructionModel.FundManagerId;
                    parentInstructionRequest.BoltMember = ParentInstructionModel.BoltMember;
                    parentInstructionRequest.BoltTrader = ParentInstructionModel.BoltTrader;
                    parentInstructionRequest.CreatedMemberBy = ParentInstructionModel.CreatedMemberBy;
                    parentInstructionRequest.CreatedTraderBy = ParentInstructionModel.CreatedTraderBy;
                    parentInstructionRequest.UpdatedMemberBy = SessionState.GETInstance.InstId;
                    parentInstructionRequest.UpdatedTraderBy = SessionState.GETInstance.DealerId;
                    parentInstructionRequest.FundManagerName = ParentInstructionModel.FundManagerName;
                    parentInstructionRequest.DisplayCreatedMemberBy = ParentInstructionModel.DisplayCreatedMemberBy;
                    parentInstructionRequest.DisplayCreatedTraderBy = ParentInstructionModel.DisplayCreatedTraderBy;
                    parentInstructionRequest.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[id].ShortName;
                    parentInstructionRequest.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[id].DealerName;
                    // On this path OnBehalfDealer takes the stored creator trader's display name
                    // rather than the stored OnBehalfDealer.
                    parentInstructionRequest.OnBehalfDealer = ParentInstructionModel.DisplayCreatedTraderBy;
                }
            }

            // The request is placed in MemoryManager.DummyParentInstructionModel before sending.
            MemoryManager.DummyParentInstructionModel = parentInstructionRequest;
            // The processor is created on first use and reused for later rows.
            if (EInstituteParentInstructionProcessor == null)
            {
                EInstituteParentInstructionProcessor = new INSTAuthenticationProcessor();
            }
            // The flag passed is worked out again from the id, so it agrees with AUDFlag set
            // above.
            EInstituteParentInstructionProcessor.ProcessInstitueParentInstructionRequest(parentInstructionRequest, parentInstructionRequest.ParentInstructionID == 0 ? Assets.A : Assets.U, false);
        }
    }
}
