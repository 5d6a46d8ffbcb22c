/*
 * Drives three jobs for the split-instruction blotter: auto-recall of a split instruction, opening
 * the parent-instruction window in modify mode for one selected parent, and column-profile
 * handling for the split grid. Column layout flows from a profile name through ColumnChooser,
 * which picks the source with OpenConnectionForAllExchange and then applies the reader's rows to
 * the grid's columns. ButtonSwitch saves a new profile or edits an existing one, and
 * SaveColumnProfile writes the grid's visible columns back. These methods share the ProfileNm,
 * reader and data-access fields, and ColumnChooser must create oDataAccessLayer1 before it calls
 * OpenConnectionForAllExchange.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.ViewModel.Settings;
using Finisar.SQLite;

namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using INSTSharedMemory = MarketWatch.Shared.SessionData;
    public partial class InstitutionParentSplitInstructionViewModel : BaseViewModel
    {
        #region Functions

        /// <summary>
        /// Sends a recall only when the instruction's RequestType is APANDAR and its status is AR.
        /// Null input, an inactive dealer or any other request type or status does nothing.
        /// </summary>
        public void AutoRecallSplitInstruction(MainInstructionModel AutoRecallSelectedSplitInstruction)
        {
            if (AutoRecallSelectedSplitInstruction != null)
            {
                if (CommonFunctions.IsDealerActiveOrSuspend(this.Title))
                {
                    if (AutoRecallSelectedSplitInstruction.RequestType == Resource.APANDAR && AutoRecallSelectedSplitInstruction.InstructionStatus == InstructionStatus.AR)
                    {
                        global::슥.슬.SplitAUD = Resource.AR;
                        // RequestType is replaced with the value derived from the instruction's
                        // AUDFlag, so the outgoing request no longer carries APANDAR.
                        AutoRecallSelectedSplitInstruction.RequestType = CommonFunctions.GetAUDDetails(AutoRecallSelectedSplitInstruction.AUDFlag);
                        // The new status description is taken from the split ID before
                        // InstructionStatus is changed to ARR on the next line.
                        AutoRecallSelectedSplitInstruction.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(AutoRecallSelectedSplitInstruction.SplitInstructionID);
                        AutoRecallSelectedSplitInstruction.InstructionStatus = InstructionStatus.ARR;
                        AutoRecallSelectedSplitInstruction.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(InstructionStatus.ARR);
                        // The updater fields are stamped from the current login session, so the
                        // recall is recorded against the logged-in institution and dealer.
                        AutoRecallSelectedSplitInstruction.UpdatedMemberBy = INSTSharedMemory.GETInstance.InstId;
                        AutoRecallSelectedSplitInstruction.UpdatedTraderBy = INSTSharedMemory.GETInstance.DealerId;
                        // The processor is created on first use and reused on later calls.
                        if (instAuthenticationProcessor == null)
                        {
                            instAuthenticationProcessor = new INSTAuthenticationProcessor();
                        }
                        // The instruction is sent only after every field above is set, so the
                        // request carries ARR, the derived RequestType and the updater IDs.
                        instAuthenticationProcessor.ProcessInstitueSplitInstructionRequest(AutoRecallSelectedSplitInstruction);
                    }
                }

            }
        }

        /// <summary>
        /// Checks one selected parent instruction against several blocking rules, then opens or
        /// reuses the parent-instruction window and puts its singleton view model into modify mode
        /// rather than clone mode.
        /// </summary>
        public void CloneParentInstruction()
        {
            this.ReplyMessage = string.Empty;
            if (CommonFunctions.IsDealerActiveOrSuspend(this.Title))
            {
                // The four log columns are cleared first, so error-log entries written below never
                // carry values from an earlier call.
                logColumn1 = string.Empty; // to assign it to parent class member
                logColumn2 = string.Empty; // to assign it to parent class member
                logColumn3 = string.Empty; // to assign it to parent class member
                logColumn4 = string.Empty;
                // Exactly one instruction must be selected. Zero or several selections fall
                // through to the modify-hint message.
                if (SelectedParentInstruction != null && SelectedParentInstructionList.Count == 1)
                {
                    // Instructions created from the trader side stop here with no message or log
                    // entry.
                    if (CommonFunctions.CheckInstructionFromTraderside(SelectedParentInstruction.CreatedMemberBy))
                    {
                        return;
                    }
                    if (SelectedParentInstruction.IsDeleted)
                    {
                        // A deleted instruction whose new status is MD gets the removed-modified
                        // text. Every other deleted instruction gets the plain removed text.
                        string displayMessage = SelectedParentInstruction.InstructionStatusNew == InstructionStatus.MD.ToString() ? Resource.REMOVEDMODIFIEDINSTRUCTIONINSTITUTION : Resource.REMOVEDINSTRUCTIONINSTITUTION;
                        MessageBox.Show(displayMessage, Resource.INSTITUTION, MessageBoxButton.OK, MessageBoxImage.Hand);
                        return;
                    }
                    // Status is lower-cased before the Contains test, so any status whose
                    // lower-case text includes RESUMED blocks, unless ButtonModifyValue is set.
                    // This case only sets ReplyMessage and logs it, with no message box.
                    if (SelectedParentInstruction.InstructionStatus.ToLower().Contains(Resource.RESUMED) && !ButtonModifyValue)
                    {
                        ReplyMessage = Resource.CANTRESUMESUSPENDED;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(Resource.MTSAPPLICATIONNAME, Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage, SelectedParentInstruction.ParentInstructionID, 0);
                        return;
                    }
                    // A fully traded instruction cannot be modified. For example, Quantity 500
                    // with TradedQuantity 500 stops here, while 500 and 499 goes on.
                    if (Convert.ToInt64(SelectedParentInstruction.Quantity) == SelectedParentInstruction.TradedQuantity)
                    {
                        string displaymessage = Resource.CANNOTREMODIFIEDCOMPLETE;
                        MessageBox.Show(displaymessage, Resource.INSTITUTION, MessageBoxButton.OK, MessageBoxImage.Hand);
                        CommonFunctions.WriteIntoInstitueErrorLogFile(Resource.MTSAPPLICATIONNAME, Title, logColumn1, logColumn2, logColumn3, logColumn4, displaymessage, SelectedParentInstruction.ParentInstructionID, 0);
                        return;
                    }

                    // An open parent-instruction window is reused and brought forward, so at most
                    // one such window is created by this path.
                    InstitutionParentInstructionView mWindow = Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();
                    if (mWindow != null)
                    {
                        mWindow.Owner = Application.Current.MainWindow;
                        mWindow.Show();
                        mWindow.Focus();
                    }
                    else
                    {
                        // A new window has its saved position applied before it is shown.
                        mWindow = new InstitutionParentInstructionView();
                        mWindow.Owner = Application.Current.MainWindow;
                        CommonFunctions.GetWindowsLocation(mWindow);
                        mWindow.Activate();
                        mWindow.Show();
                    }
                    // The window is registered in the shared window dictionary whether it was
                    // reused or newly created.
                    CommonFunctions.AddInWindowsDict(mWindow);
                    // The singleton view model is told which parent to load and that this is an
                    // update. Clone mode and dealer editing are switched off.
                    InstitutionParentInstructionViewModel.GetInstance.SelectedParentInstructionId = SelectedParentInstruction.ParentInstructionID;
                    InstitutionParentInstructionViewModel.GetInstance.IsUpdateParentInstruction = true;
                    InstitutionParentInstructionViewModel.GetInstance.IsCloneParent = false;
                    InstitutionParentInstructionViewModel.GetInstance.IsEnableDealer = false;
                    InstitutionParentInstructionViewModel.GetInstance.Title = Resource.MODIFYPARENTINSTITUTIONINSTRUCTION;
                }
                else
                {
                    MessageBox.Show(Resource.INSTITUTEMODIFYMESSAGE, Resource.INSTITUTION, MessageBoxButton.OK, MessageBoxImage.Hand);
                }
            }
        }

        /// <summary>
        /// Refills the profile sub-menu list from the saved profiles for the split
        /// parent-instruction screen.
        /// </summary>
        private void ComboChanged11()
        {
            if (AddSubMenuProfile == null)
                AddSubMenuProfile = new ObservableCollection<string>();

            // The existing collection is cleared and refilled instead of replaced, so bindings to
            // the same instance see the new items.
            AddSubMenuProfile.Clear();
            // The cast throws InvalidCastException if the loader returns anything other than an
            // ObservableCollection<string>.
            var profilename = (ObservableCollection<string>)CommonFunctions.LoadColumnProfileForWindows(Resource.SPLITPARENTINSTRUCTION);

            foreach (var item in profilename)
            {
                AddSubMenuProfile.Add(item);
            }
        }

        public void OnSubmenuSelection(object sender)//Recalled when default profile is changed
        {

            var e = sender as RoutedEventArgs; // typecasting for events recieved on events
            // The profile name is the Header of the menu item that raised the routed event.
            SelectedProfilename = ((HeaderedItemsControl)(e).OriginalSource).Header.ToString();
            // Loads the chosen profile's columns into ColumnProfilingVM.FetchedColumnsFromMemory,
            // which is read on the next lines.
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilename, Resource.SPLITPARENTINSTRUCTION);
            ObservableCollection<ColumnProfilingModel> collections = new ObservableCollection<ColumnProfilingModel>();
            collections = ColumnProfilingVM.FetchedColumnsFromMemory;
            List<string> columnname_List = new List<string>();
            // Each pass compares the selected name with the first entry's ColProfile, so the list
            // gets every column name or none.
            for (int i = 0; i < collections.Count; i++)
            {
                string profilName = collections.Select(n => n.ColProfile).FirstOrDefault();
                if (SelectedProfilename == profilName)
                {
                    columnname_List.Add(collections[i].ColumnName);
                }
            }
            // The grid layout itself is applied by ColumnChooser from the database, not from the
            // list built above.
            ColumnChooser(SelectedProfilename);

        }

        /// <summary>
        /// Picks a profile source, hides every column of the split grid, then shows, orders and
        /// sizes only the columns named by the profile's rows.
        /// </summary>
        private void ColumnChooser(string sender)//setting the column and width
        {
            try
            {
                // Both shared data-access layers are connected and opened on channels 0 and 1
                // before any profile query runs.
                MasterSharedMemory.oDataAccessLayer.Connect(0);
                MasterSharedMemory.oDataAccessLayer.OpenConnection(0);
                MasterSharedMemory.oDataAccessLayer1.Connect(1);
                MasterSharedMemory.oDataAccessLayer1.OpenConnection(1);
                DataGrid dataGridMaster = null;
                var mWindow = Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault();
                dataGridMaster = mWindow.si;
                var UserDefaultProfileAvailabe = CommonFunctions.CheckForDefaultProfile(Resource.SPLITPARENTINSTRUCTION);

                // oDataAccessLayer1 must exist before OpenConnectionForAllExchange runs, because
                // that method uses it without creating it.
                if (oDataAccessLayer1 == null)
                    oDataAccessLayer1 = new DataAccessLayer();

                // With a user default profile, a named non-MASTER sender loads that profile and
                // anything else loads CHOOSEYOURPROFILE. Without one, the fallback is MASTER. For
                // example, sender "MyCols" loads "MyCols" in both cases, while an empty sender
                // gives CHOOSEYOURPROFILE or MASTER.
                if (UserDefaultProfileAvailabe)
                {
                    if (!sender.Equals(Resource.MASTER) && !string.IsNullOrEmpty(sender))
                    {
                        ProfileNm = sender;
                        obSQLiteDataReader = OpenConnectionForAllExchange(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = Resource.CHOOSEYOURPROFILE;
                        obSQLiteDataReader = OpenConnectionForAllExchange(ProfileNm);
                    }
                }
                else
                {
                    if (sender != Resource.MASTER && !string.IsNullOrEmpty(sender))
                    {
                        ProfileNm = sender;
                        obSQLiteDataReader = OpenConnectionForAllExchange(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = Resource.MASTER;
                        obSQLiteDataReader = OpenConnectionForAllExchange(ProfileNm);
                    }
                }
                // Every column is hidden first, so only columns named in the profile end up
                // visible.
                var columns = dataGridMaster.Columns;
                foreach (var item in columns)
                {
                    item.Visibility = Visibility.Hidden;
                }
                // displayindex counts reader rows, not matched columns. If rows A, B and C come
                // back and B has no grid column, A gets index 0 and C gets index 2.
                int displayindex = 0;
                while (obSQLiteDataReader.Read()) // based on the column header assign it is given  in the exchange profile and bind the displayindex based on that
                {
                    string columnname = string.Empty;
                    // The width is 30 unless the row supplies a non-empty width.
                    int width = 30;
                    // MASTER rows are read by the master column-name field. Every other profile
                    // uses the plain column-name field.
                    if (ProfileNm == Resource.MASTER)
                    {
                        columnname = obSQLiteDataReader[Resource.MASTERCOLUMNNAME]?.ToString().Trim();
                        var columnWidth = oSQLiteDataReader[Resource.COLUMNWIDTH]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(columnWidth))
                            width = Convert.ToInt32(columnWidth);
                    }
                    else
                    {
                        columnname = obSQLiteDataReader[Resource.COLUMNNAME]?.ToString().Trim();
                        var columnWidth = obSQLiteDataReader[Resource.COLUMNWIDTH]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(columnWidth))
                            width = Convert.ToInt32(columnWidth);
                    }
                    string splitValue = string.Empty;
                    try
                    {
                        // The grid header is the text inside the first parentheses. For example,
                        // "Order Qty(Quantity)" gives "Quantity".
                        splitValue = columnname.Split('(')[1].Split(')')[0];
                    }
                    catch (Exception)
                    {
                        // A name without '(' makes the index lookup throw, so the whole name is
                        // used as the header.
                        splitValue = columnname;
                    }
                    DataGridColumn dataGridColumn = null;
                    try
                    {
                        dataGridColumn = dataGridMaster.Columns
                            .Where(_ => _.Header.ToString() == splitValue)
                            .FirstOrDefault();
                        // The PDF header lists get the part before '(' and the matched header, for
                        // example "Order Qty" and "Quantity".
                        Column_list_pdf_Header.Add(columnname.Split('(')[0]);
                        Column_list_pdf_Header_split.Add(splitValue);
                    }
                    catch (Exception)
                    {
                        // If a column's Header or the row's name is null, the exception skips the
                        // row, and displayindex does not advance for it.
                        continue;
                    }

                    // Rows with no matching grid column stay hidden but still use up a display
                    // index.
                    if (dataGridColumn != null)
                    {
                        dataGridColumn.Visibility = Visibility.Visible;
                        dataGridColumn.DisplayIndex = displayindex;
                        dataGridColumn.Width = width;
                    }
                    displayindex++;
                }
            }
            catch (Exception ex)
            {
                // Any failure is logged, and the grid keeps whatever visibility, order and widths
                // were set before the failure.
                ExceptionUtility.LogError(ex, -1, Resource.MTSINSTITUTION);
            }
            finally
            {
                // Connections are closed only when both instance layers exist. The instance and
                // shared layers are closed on channels 0 and 1, then all SQLite pools are cleared.
                if (oDataAccessLayer != null && oDataAccessLayer1 != null)
                {
                    oDataAccessLayer.CloseConnection(0);
                    oDataAccessLayer1.CloseConnection(1);
                    MasterSharedMemory.oDataAccessLayer.CloseConnection(0);
                    MasterSharedMemory.oDataAccessLayer1.CloseConnection(1);
                    SQLiteConnection.ClearAllPools();
                }
            }
        }

        /// <summary>
        /// Chooses the query for a profile name and returns a reader over its column rows. The
        /// reader is also kept in the oSQLiteDataReader field.
        /// </summary>
        private SQLiteDataReader OpenConnectionForAllExchange(string value)
        {
            try
            {
                string query = string.Empty;
                if (oDataAccessLayer == null)
                    oDataAccessLayer = new DataAccessLayer();

                // An empty name or MASTER reads the master column list through channel 0.
                // CHOOSEYOURPROFILE reads the split master list through channel 1.
                if (value == string.Empty || value == Resource.MASTER)//To fetch master for first time
                {
                    oDataAccessLayer.OpenConnection(0); //open connection
                    query = CommonQueries.Master_ParentInstruction_Qry;
                    oSQLiteDataReader = oDataAccessLayer.ExecuteDataReader(0, query, CommandType.Text, null);
                }
                else if (value == Resource.CHOOSEYOURPROFILE)//To fetch master Choose profile for first time
                {
                    oDataAccessLayer1.OpenConnection(1); //open connection
                    query = CommonQueries.Master_Split_ParentInstruction_Qry;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(1, query, CommandType.Text, null);
                }
                else
                {
                    oDataAccessLayer1.OpenConnection(1); //open connection
                    // Any other name is a saved profile. It is escaped before it is spliced
                    // between the select prefix and suffix queries.
                    query = CommonQueries.Select_InstBlotter_Qry + EscapeSql(value) + CommonQueries.SelectAll_Qry;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(1, query, CommandType.Text, null);
                }
                // The reader stays open for the caller to read, so connections are closed by the
                // caller, not here.
                return oSQLiteDataReader;//class variable
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Resource.MTSINSTITUTION);
            }
            // After a logged exception, this returns whatever reader the field already held, which
            // may be null or a reader from an earlier call.
            return oSQLiteDataReader;
        }

        /// <summary>
        /// Doubles each single quote so a value can sit inside a quoted SQL literal. For example,
        /// "O'Neil" becomes "O''Neil". Null stays null.
        /// </summary>
        private static string EscapeSql(string value)
        {
            return value?.Replace("'", "''");
        }

        /// <summary>
        /// Routes the save action by the current profile. MASTER or empty asks for a new profile
        /// name and saves it, CHOOSEYOURPROFILE edits the user's default profile, and any other
        /// name edits that profile.
        /// </summary>
        private void ButtonSwitch() // if it profile name is default 
        {
            // The master layout cannot be saved under its own name, so the user is first prompted
            // and then shown the name dialog modally.
            if (ProfileNm == Resource.MASTER || ProfileNm == string.Empty)
            {
                MessageBox.Show(Resource.PROFILENAMEBEFORESAVE, Resource.MTS, MessageBoxButton.OK, MessageBoxImage.Asterisk);

                FileName fileNameWindow = Application.Current.Windows.OfType<FileName>().FirstOrDefault(); //opening the Profilename for entering the profile name on Save btn click
                if (fileNameWindow != null)
                {
                    fileNameWindow.Focus();
                    fileNameWindow.Owner = mWindow;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    fileNameWindow.ShowDialog();

                    // An empty name after the dialog closes means the user gave none, and nothing
                    // is saved.
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                        return;
                }
                else
                {
                    fileNameWindow = new FileName();
                    fileNameWindow.ResizeMode = ResizeMode.NoResize;
                    fileNameWindow.Owner = mWindow;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    fileNameWindow.Activate();
                    fileNameWindow.ShowDialog();

                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                        return;
                }

                // Nothing is saved unless the name dialog marked the name as validated.
                if (FileNameVM.GetInstance.txtProfileNameValidated)/*profile name is validated*/
                {
                    //checking the profile name is duplicated or not
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(Resource.SPLITPARENTINSTRUCTION);
                    // Names already saved for this screen are loaded first. A match with the
                    // entered name stops the save.
                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(_ => _.ProfileName == FileNameVM.GetInstance.txtProfileName))
                        {
                            MessageBox.Show(Resource.DUPLICATEPRFILENAME, Resource.DUPLICATEPROFILENAMETITLE, MessageBoxButton.OK, MessageBoxImage.Hand);
                            return;
                        }
                    }

                    // The new name is recorded as the default profile before its columns are
                    // written.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, Resource.SPLITPARENTINSTRUCTION); // to update to the database
                    // Column rows are inserted under the entered name, then the grid is reloaded
                    // from those rows so the shown layout matches what was stored.
                    SaveColumnProfile();
                    ColumnChooser(FileNameVM.GetInstance.txtProfileName);
                    ColumnProfilingVM.UpdateColumnProfiles();
                    string defaulProfile = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Resource.SPLITPARENTINSTRUCTION); // On updating take the profie name and ne him the profile 
                    // After the refresh, the selected profile becomes the user's default. With no
                    // default, it falls back to the first created profile.
                    if (defaulProfile.Equals(string.Empty) || defaulProfile.Equals(null))
                        ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                    else
                    {
                        ColumnProfilingVM.SelectedColProfile = defaulProfile;
                    }
                }
            }
            else if (ProfileNm == Resource.CHOOSEYOURPROFILE)
            {
                // CHOOSEYOURPROFILE has no rows of its own, so the user's default profile is
                // edited instead. With no default, the user is asked to choose one.
                string defaulProfile = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Resource.SPLITPARENTINSTRUCTION);
                if (!defaulProfile.Equals(string.Empty))
                    EditColumnProfiles(defaulProfile);
                else
                {
                    MessageBox.Show(Resource.PROFILENAMECHOOSE, Resource.MTS, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return;
                }
            }
            else
            {
                // Any saved profile name is edited directly.
                EditColumnProfiles(ProfileNm);
            }
        }

        /// <summary>
        /// Writes the grid's visible columns, in display order with their current widths, as
        /// column-profile rows under the name entered in the file-name dialog.
        /// </summary>
        private void SaveColumnProfile()
        {
            #region Taking ColumnName
            DataGrid dataGridMaster = null;
            var mWindow = Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault();
            dataGridMaster = mWindow.si;
            ObservableCollection<DataGridColumn> datagrid_columns = dataGridMaster.Columns;
            ObservableCollection<ColumnModel> Column_Collection = new ObservableCollection<ColumnModel>();

            // Only visible columns are saved. The header key is the column's SortMemberPath, and
            // the width is ActualWidth cut to an int, so 87.6 is stored as 87.
            for (int i = 0; i < dataGridMaster.Columns.Count; i++)
            {
                if (dataGridMaster.Columns[i].Visibility == Visibility.Visible)
                {
                    ColumnModel columnModel = new ColumnModel();
                    columnModel.Header = dataGridMaster.Columns[i].SortMemberPath.ToString();
                    columnModel.index = dataGridMaster.Columns[i].DisplayIndex;
                    columnModel.width = (int)(dataGridMaster.Columns[i].ActualWidth);
                    Column_Collection.Add(columnModel);
                }
            }

            ObservableCollection<ColumnModel> sortedcolumns = new ObservableCollection<ColumnModel>();
            // Columns are sorted by DisplayIndex, so rows are inserted in on-screen order.
            foreach (var item in Column_Collection.OrderBy(i => i.index))
            {
                sortedcolumns.Add(item);
            }
            #endregion

            ObservableCollection<ColumnProfilingModel> columnprofile = new ObservableCollection<ColumnProfilingModel>();
            // Candidate field definitions are the touchline entries with an empty screen name or
            // this screen's name.
            List<TouchlineWindow> ListOfColumn = MasterSharedMemory.objTouchlineCollection
                                           .Where(i => i.ScreenName == "" || i.ScreenName == "04 Parent Institution Instruction").ToList();
            for (int j = 0; j < sortedcolumns.Count; j++)
            {
                for (int i = 0; i < ListOfColumn.Count; i++)
                {
                    // A field matches a column when its FieldName contains the header wrapped in
                    // the resource prefix and suffix, or equals the header exactly.
                    if (ListOfColumn[i].FieldName.Contains(Resource.FIELDNAMEPREFIX + sortedcolumns[j].Header + Resource.FIELDNAMESUFFIX))
                    {
                        ColumnProfilingModel columnProfile = new ColumnProfilingModel();
                        columnProfile.ColumnName = ListOfColumn[i].FieldName;
                        columnProfile.DefaultProfile = true;
                        columnProfile.ScreenName = ListOfColumn[i].ScreenName;
                        columnProfile.ColPriorityValue = ListOfColumn[i].DefaultColumns;
                        columnProfile.width = sortedcolumns[j].width;
                        columnprofile.Add(columnProfile);
                        // The search stops at the first match, so each column gives at most one
                        // row. Columns with no matching field are left out of the profile.
                        break;
                    }
                    else
                    {
                        if (ListOfColumn[i].FieldName == sortedcolumns[j].Header)
                        {
                            ColumnProfilingModel columnProfile = new ColumnProfilingModel();
                            columnProfile.ColumnName = ListOfColumn[i].FieldName;
                            columnProfile.DefaultProfile = true;
                            columnProfile.ScreenName = ListOfColumn[i].ScreenName;
                            columnProfile.ColPriorityValue = ListOfColumn[i].DefaultColumns;
                            columnProfile.width = sortedcolumns[j].width;
                            columnprofile.Add(columnProfile);
                            break;
                        }
                    }
                }
            }

            // result keeps only the count from the last insert.
            int result = 0;
            try
            {
                if (oDataAccessLayer1 == null)
                    oDataAccessLayer1 = new DataAccessLayer();

                oDataAccessLayer1.OpenConnection(1);
                foreach (var item in columnprofile) //inserting all the values in the column table in database
                {
                    // One INSERT runs per column. Text values are escaped, and the priority,
                    // default flag and width are spliced in as they are.
                    string query = CommonQueries.INSERTINTO_COLUMNPROFILE_QRY + EscapeSql(item.ScreenName) + "','" + EscapeSql(item.ColumnName) +
                                    "','" + EscapeSql(FileNameVM.GetInstance.txtProfileName) + "','" + item.ColPriorityValue + "','"
                                    + item.DefaultProfile + "','" + item.width + "');";
                    result = oDataAccessLayer1.ExecuteNonQuery(1, query, CommandType.Text, null);
                }

                // The saved message appears only if the last insert affected rows. With no columns
                // to save, result stays 0 and no message is shown.
                if (result > 0)
                    MessageBox.Show(Resource.DATASAVE, Resource.MTS, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Resource.MTSINSTITUTION);
            }
            finally
            {
                // Channel 1 is closed and the SQLite pools are cleared whether the inserts
                // succeeded or failed.
                oDataAccessLayer1.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }
        #endregion
    }
}
