/*
 * Fills and maintains the two grids of the parent/split instruction window and saves split
 * instructions to disk. LoadMultipleSplitOnStart prepares the window: it sets button and column
 * visibility by role, replaces the row collections, subscribes to trade, delete, accept/reject and
 * log-on/log-off events, loads parent rows and binds them through a CollectionViewSource. Parent
 * rows come from MainWindowVM's ParentInstructionMemory, and split rows from
 * SplitInstructionMemory filtered by parent ID, with balances, value text, login state and price
 * color computed as each row loads. The update methods replace parent rows in place and copy new
 * quantities into the parent and split instruction windows if they are open. SaveInstructionLog
 * builds a dated file path and writes pipe-delimited lines through the writer methods.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using System;

using System.Collections.Generic;

using System.Collections.ObjectModel;

using System.Data;

using System.IO;

using System.Linq;

using System.Text;


using System.Windows;

using System.Windows.Controls;

using System.Windows.Data;

using System.Windows.Input;

using CommonFrontEnd.Model;

using CommonFrontEnd.Model.Institution;


using CommonFrontEnd.View.Institution;





using CommonFrontEnd.Common;


using CommonFrontEnd.SharedMemories;
using static CommonFrontEnd.Common.Enumerations;


namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class InstitutionParentSplitInstructionViewModel : BaseViewModel

    {

        #region Private Methods



        /// <summary>
        /// Writes a header, then one pipe-delimited line per split instruction, to path. When value
        /// is false, the rows come from the visible SplitInstructionList and a confirmation box is
        /// shown. When value is true, every split in SplitInstructionMemory is written and no
        /// message is shown. Keep the field order of both branches in step with the header text
        /// from SplitInstructionHeaderForFileWrite.
        /// </summary>
        private void WriteInstructionIntoFile(string path, bool value)

        {

            // Declared outside the try so the finally block can flush and close the writer even
            // when a write throws.
            StreamWriter writer = null;

            try

            {

                // Passing append false truncates any existing file at path, so every call produces
                // a complete new file.
                writer = new StreamWriter(path, false, Encoding.UTF8);

                // The header is written with Write, not WriteLine, so the NewLine written next
                // ends the header line before the first data row.
                writer.Write(CommonConstants.SplitInstructionHeaderForFileWrite());

                writer.Write(writer.NewLine);



                //Adding Split Instructions List in File

                if (!value)

                {

                    // SplitInstructionList holds only the splits loaded for the selected parent or
                    // parents, so this branch saves what the grid currently shows.
                    foreach (var item in SplitInstructionList)

                    {

                        // Value-type fields use ToString. The other fields are concatenated
                        // directly, and string concatenation turns a null field into empty text
                        // rather than throwing.
                        writer.WriteLine(item.MemberName + CommonConstants.Pipe + item.TraderName + CommonConstants.Pipe + item.BuyOrSell + CommonConstants.Pipe

                            + item.ScripID + CommonConstants.Pipe + item.ConditionPrice + CommonConstants.Pipe

                            + item.SplitQuantity + CommonConstants.Pipe + item.SplitTradedQuantity.ToString() + CommonConstants.Pipe

                            + item.RequestType + CommonConstants.Pipe + item.NewInstructionStatusDescription + CommonConstants.Pipe + item.SplitDeletedQuantity.ToString() + CommonConstants.Pipe

                            + item.Account + CommonConstants.Pipe + item.PriceCondition.ToString() + CommonConstants.Pipe + item.MemberID.ToString() + CommonConstants.Pipe

                            + item.TraderID.ToString() + CommonConstants.Pipe + item.LastUpdated + CommonConstants.Pipe + item.SplitInstructionID.ToString() + CommonConstants.Pipe

                            + item.ParentInstructionID.ToString() + CommonConstants.Pipe + item.StartTime + CommonConstants.Pipe

                            + item.EndTime + CommonConstants.Pipe + item.Duration + CommonConstants.Pipe

                            + item.Interval + CommonConstants.Pipe + item.MaxVolume + CommonConstants.Pipe

                            + item.Instruction + CommonConstants.Pipe + item.InternalRemarksForSplit + CommonConstants.Pipe

                            + item.InstructionType.ToString() + CommonConstants.Pipe + item.Retention.ToString() + CommonConstants.Pipe

                            + item.DisclosedQuantity + CommonConstants.Pipe + item.ScripCode + CommonConstants.Pipe + item.AvgPriceInString + CommonConstants.Pipe + item.DisplayCreatedMemberBy

                            + CommonConstants.Pipe + item.DisplayCreatedTraderBy + CommonConstants.Pipe + item.DisplayUpdatedMemberBy + CommonConstants.Pipe + item.DisplayUpdatedTraderBy

                            + CommonConstants.Pipe + item.OnBehalfDealer + CommonConstants.Pipe

                            + item.FirstTradeTime

                            + CommonConstants.Pipe + item.LastTradeTime + CommonConstants.Pipe

                            + item.ISIN.ToString() + CommonConstants.Pipe

                            + item.RejectionReason + CommonConstants.Pipe + item.Value

                            + CommonConstants.Pipe + item.DeltaMktVolZALVITRO.ToString() + CommonConstants.Pipe + item.DeltaMktVolNSE.ToString() + CommonConstants.Pipe + item.MktVolZALVITRO_First.ToString() + CommonConstants.Pipe + item.MktVolNSE_First.ToString()

                            + CommonConstants.Pipe + item.Value);



                    }



                    // Shown only after every row is written, and only for the visible-list branch.
                    MessageBox.Show(CommonConstants.CurrentSplitInstructionSavedInFile + path.ToString(), CommonConstants.InstructionCaptionMessage, MessageBoxButton.OK, MessageBoxImage.Information);

                    }

                    // for entire instructions

                    else

                    {

                        // Covers all parents. Rows follow the dictionary's enumeration order, not
                        // the grid order.
                        foreach (KeyValuePair<int, MainInstructionModel> splitInstruction in

                        MainWindowVM.GetInstance.SplitInstructionMemory)

                        {

                            // Same field sequence as the visible-list branch, ending at
                            // MktVolNSE_First.
                            writer.WriteLine(splitInstruction.Value.MemberName + CommonConstants.Pipe + splitInstruction.Value.TraderName + CommonConstants.Pipe + splitInstruction.Value.BuyOrSell + CommonConstants.Pipe

                                + splitInstruction.Value.ScripID + CommonConstants.Pipe + splitInstruction.Value.ConditionPrice + CommonConstants.Pipe

                                + splitInstruction.Value.SplitQuantity + CommonConstants.Pipe + splitInstruction.Value.SplitTradedQuantity.ToString() + CommonConstants.Pipe

                                + splitInstruction.Value.RequestType + CommonConstants.Pipe + splitInstruction.Value.NewInstructionStatusDescription + CommonConstants.Pipe + splitInstruction.Value.SplitDeletedQuantity.ToString() + CommonConstants.Pipe

                                + splitInstruction.Value.Account + CommonConstants.Pipe + splitInstruction.Value.PriceCondition.ToString() + CommonConstants.Pipe + splitInstruction.Value.MemberID.ToString() + CommonConstants.Pipe

                                + splitInstruction.Value.TraderID.ToString() + CommonConstants.Pipe + splitInstruction.Value.LastUpdated + CommonConstants.Pipe + splitInstruction.Value.SplitInstructionID.ToString() + CommonConstants.Pipe

                                + splitInstruction.Value.ParentInstructionID.ToString() + CommonConstants.Pipe + splitInstruction.Value.StartTime + CommonConstants.Pipe

                                + splitInstruction.Value.EndTime + CommonConstants.Pipe + splitInstruction.Value.Duration + CommonConstants.Pipe

                                + splitInstruction.Value.Interval + CommonConstants.Pipe + splitInstruction.Value.MaxVolume + CommonConstants.Pipe

                                + splitInstruction.Value.Instruction + CommonConstants.Pipe + splitInstruction.Value.InternalRemarksForSplit + CommonConstants.Pipe

                                + splitInstruction.Value.InstructionType.ToString() + CommonConstants.Pipe + splitInstruction.Value.Retention.ToString() + CommonConstants.Pipe

                                + splitInstruction.Value.DisclosedQuantity + CommonConstants.Pipe + splitInstruction.Value.ScripCode  + CommonConstants.Pipe + splitInstruction.Value.AvgPriceInString + CommonConstants.Pipe + splitInstruction.Value.DisplayCreatedMemberBy

                                + CommonConstants.Pipe + splitInstruction.Value.DisplayCreatedTraderBy + CommonConstants.Pipe + splitInstruction.Value.DisplayUpdatedMemberBy + CommonConstants.Pipe + splitInstruction.Value.DisplayUpdatedTraderBy

                                + CommonConstants.Pipe + splitInstruction.Value.OnBehalfDealer + CommonConstants.Pipe

                                + splitInstruction.Value.FirstTradeTime

                                + CommonConstants.Pipe + splitInstruction.Value.LastTradeTime + CommonConstants.Pipe

                                + splitInstruction.Value.ISIN.ToString() + CommonConstants.Pipe

                                + splitInstruction.Value.RejectionReason + CommonConstants.Pipe + splitInstruction.Value.Value

                                + CommonConstants.Pipe + splitInstruction.Value.DeltaMktVolZALVITRO.ToString() + CommonConstants.Pipe + splitInstruction.Value.DeltaMktVolNSE.ToString() + CommonConstants.Pipe + splitInstruction.Value.MktVolZALVITRO_First.ToString() + CommonConstants.Pipe + splitInstruction.Value.MktVolNSE_First.ToString());

                        }



                    }

                }



            catch (Exception e) when (e is IOException || e is UnauthorizedAccessException)

            {

                // IO and access errors are handled here. Any other exception goes back to the
                // caller, and SaveInstructionLog catches and shows it.
                ExceptionUtility.LogError(e, -1,CommonConstants.Emptystring);

                // The user gets a generic IO message, while the logged exception keeps the detail.
                // The finally block still releases the file.
                MessageBox.Show(CommonConstants.CheckIOException, CommonFrontEnd.Common.ConstantMessages.SmartOMS, MessageBoxButton.OK, MessageBoxImage.Error);

            }

            finally

            {

                // The writer is null when the StreamWriter constructor itself failed, for example
                // on a missing folder or denied access, so there is nothing to close.
                if (writer != null)

                {

                    // Flushing and closing releases the file handle, so the next save can delete
                    // or overwrite the same file.
                    writer.Flush();

                    writer.Close();

                }

            }

        }



        /// <summary>
        /// Saves a log for InstructionType into today's folder. The file name comes from
        /// InstructionType plus DescriptionFormat, filled with the padded institution ID, the
        /// dealer ID and the current date. Any existing file with that name is deleted first. Then
        /// SplitInstruction writes all split instructions and ParentInstruction calls
        /// WriteParentInstructionIntoFile. For any other value, the folder is still created and the
        /// old file still deleted, but nothing is written.
        /// </summary>
        public void SaveInstructionLog(string InstructionType)

        {

            DirectoryInfo dirInfo = null;

            string instructionDescription = string.Empty;

            string instructionDescriptionWithPath = string.Empty;



            string InstructionDirectory = CommonConstants.InstructionDir;

            // Folder name: the InstructionDir prefix followed by today's date in DateFormat.
            string date = InstructionDirectory + CommonFunctions.GetDate().Date.ToString(CommonConstants.DateFormat);



            // Used at the string.Format call below as the format string, with the institution ID,
            // dealer ID and date1 as its arguments.
            string DescriptionFormat = InstructionType + CommonConstants.DescriptionFormat;



            // Pads to five digits. For example, InstId 42 becomes "00042", while IDs of five or
            // more digits are unchanged.
            string instid = NeoCache.state.InstId.ToString().PadLeft(5, '0');

            string deslerid = NeoCache.state.DealerId.ToString();



            // A second date text, in DateFormat2, which goes into the file name rather than the
            // folder name.
            string date1 = CommonFunctions.GetDate().ToString(CommonConstants.DateFormat2);



            instructionDescription = string.Format(DescriptionFormat, instid, deslerid, date1);



            try

            {

                // Path.Combine joins the working directory and DirectoryPath. The dated folder,
                // the backslash and the file name are appended by plain concatenation, so the
                // separators between those parts come only from the constants. GetFullPath then
                // resolves relative segments into an absolute path.
                dirInfo = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CommonConstants.DirectoryPath) + date + CommonConstants.BackSlash

                   + instructionDescription));



                // GetDirectoryName strips the file name and leaves the dated folder.
                string path = Path.GetDirectoryName(dirInfo.ToString());



                if (!Directory.Exists(path))

                {

                    // CreateDirectory also creates any missing intermediate folders.
                    Directory.CreateDirectory(path);

                }



                instructionDescriptionWithPath = dirInfo.ToString();



                // Removing the old file means each save replaces the earlier log of the same name
                // for that day.
                if (File.Exists(instructionDescriptionWithPath))

                {

                    File.Delete(instructionDescriptionWithPath);

                }





                // Plain string equality. Only these two instruction types produce a file.
                if (InstructionType == CommonConstants.SplitInstruction)

                    WriteInstructionIntoFile(instructionDescriptionWithPath, true);

                else if (InstructionType == CommonConstants.ParentInstruction)

                    WriteParentInstructionIntoFile(instructionDescriptionWithPath, true);

            }

            catch (Exception ex)

            {

                // Catches failures from path building, folder creation and file deletion, plus any
                // non-IO exception the writer methods let through. The raw message is shown to the
                // user.
                ExceptionUtility.LogError(ex, -1,CommonConstants.Emptystring);

                MessageBox.Show(ex.Message);

            }

        }



        /// <summary>
        /// Runs only when MemoryManager.FillInfoTradesViewFlag is set. It opens the other-terminal
        /// position screen with both its OT and ZALVITRO flags on, filters that screen by the
        /// selected split's ID, moves focus to its grid, and then calls its OnLostFocus handler.
        /// Errors are logged only; the user sees nothing.
        /// </summary>
        private void ChangeMemberTerminal1()

        {

            try

            {

                if (MemoryManager.FillInfoTradesViewFlag)

                {

                    MainWindowVM.GetInstance.OpenOtherTerminalPositionScreen();

                    OtherTerminalPositionVM.GetInstance.OT = true;

                    OtherTerminalPositionVM.GetInstance.ZALVITRO = true;

                    if (SelectedSplitInstruction != null)

                    {

                       // With no split selected, the position screen keeps whatever filter text it
                       // already had.
                       OtherTerminalPositionVM.GetInstance.SplitIDFilterTxt = SelectedSplitInstruction.SplitInstructionID.ToString();

                    }

                    // The window is looked up after OpenOtherTerminalPositionScreen so focus goes
                    // to the grid of the screen just opened. The lookup yields null if that window
                    // is not present.
                    CommonFrontEnd.View.OtherTerminal.OtherTerminalPosition win = Application.Current.Windows.OfType

                    <CommonFrontEnd.View.OtherTerminal.OtherTerminalPosition>().FirstOrDefault();

                    if (win != null)

                    {

                        win.grdOtherTerminalPos.Focus();

                    }

                    OtherTerminalPositionVM.GetInstance.OnLostFocus(null);

                }



            }

            catch (Exception ex)

            {

                ExceptionUtility.LogError(ex, -1,CommonConstants.Emptystring);

            }



        }



        /// <summary>
        /// Hides the window rather than closing it. It saves the window position, re-enables and
        /// activates the owner window so it accepts input again, removes the window from the window
        /// dictionary, and returns focus to the main window.
        /// </summary>
        private void CloseInstitutionParentSplitInstructionWindow()

        {

            institutionParentSplitInstructionView = Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>()

                .FirstOrDefault();

            CommonFunctions.SetWindowsLocation(institutionParentSplitInstructionView);

            if (institutionParentSplitInstructionView.Owner != null)

            {

                institutionParentSplitInstructionView.Owner.IsEnabled = true;

                institutionParentSplitInstructionView.Owner.Focus();

                institutionParentSplitInstructionView.Owner.Activate();

            }

            CommonFunctions.RemoveFromWindowsDict(institutionParentSplitInstructionView?.Name);

            // Hide keeps the window instance alive, so a later LoadMultipleSplitOnStart finds it
            // through Application.Current.Windows instead of constructing a new one.
            institutionParentSplitInstructionView?.Hide();

            MainWindowVM.FocusOnMainWindow();

        }



        /// <summary>
        /// Sets up the window. The order matters: visibility flags are set first, then collections
        /// are replaced, events subscribed and parents loaded. The title then uses the loaded
        /// count, rankings are applied, and the view source binds the new ParentInstructionList to
        /// the grid. Default member labels and member-trader data are filled last.
        /// </summary>
        public void LoadMultipleSplitOnStart()

        {

            // mWindow is the window the CollectionViewSource is taken from further down. A new
            // view is constructed only when none exists yet.
            mWindow = Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault();

            if (mWindow == null)

            {

                mWindow = new InstitutionParentSplitInstructionView();

            }

            // The Role comparison ignores case through ToLower. A null Role makes the ?.
            // expression null, so the else branch applies.
            if (NeoCache.state.IsInstTerminal && NeoCache.state.IsLoggedIN && NeoCache.state.Role?.ToLower() == CommonFrontEnd.Common.Enumerations.Role.InstAdmin.ToString().ToLower())

            {

                // An InstAdmin logged in on an institutional terminal gets all five buttons.
                ButtonSplitInstructionVisibility = Visibility.Visible.ToString();

                ButtonParentInstructionVisibility = Visibility.Visible.ToString();

                ButtonSplitInParentInstructionVisibility = Visibility.Visible.ToString();

                ButtonSFTPInParentInstructionVisibility = Visibility.Visible.ToString();

                ButtonCloneVisibility = Visibility.Visible.ToString();

            }

            else

            {

                // Every other user gets these buttons hidden, except Clone.
                ButtonSplitInParentInstructionVisibility = Visibility.Hidden.ToString();



                ButtonSplitInstructionVisibility = Visibility.Hidden.ToString();

                ButtonParentInstructionVisibility = Visibility.Hidden.ToString();

                ButtonSFTPInParentInstructionVisibility = Visibility.Hidden.ToString();

                ButtonCloneVisibility = Visibility.Visible.ToString();

            }



            // NewRole is checked after the block above and overrides it. NormalDealer gets the
            // split buttons and Clone, with SFTP hidden; ParentInstruction visibility keeps the
            // earlier value. ChiefDealer only loses Clone.
            if (NeoCache.state.NewRole == Role.NormalDealer.ToDescription())

            {

                ButtonSplitInParentInstructionVisibility = Visibility.Visible.ToString();

                ButtonSplitInstructionVisibility = Visibility.Visible.ToString();

                ButtonSFTPInParentInstructionVisibility = Visibility.Hidden.ToString();

                ButtonCloneVisibility = Visibility.Visible.ToString();



            }

            else if (NeoCache.state.NewRole == ConstantMessages.ChiefDealer)

            {

                ButtonCloneVisibility = Visibility.Hidden.ToString();

            }



            // InstAdmin, NormalDealer, ChiefDealer and AssistantDealer hide the dealer, scrip,
            // parent, buy/sell and account fields. Any other role shows them.
            if ((NeoCache.state.Role?.ToLower() == CommonFrontEnd.Common.Enumerations.Role.InstAdmin.ToString().ToLower() ||

                NeoCache.state.NewRole == Role.NormalDealer.ToDescription() ||

                NeoCache.state.NewRole == ConstantMessages.ChiefDealer) ||

                NeoCache.state.NewRole == Role.AssistantDealer.ToDescription()

               )

            {

                DealerNameVisibility = Visibility.Hidden.ToString();

                ScripIDVisibility = Visibility.Hidden.ToString();

                ParentIDVisibility = Visibility.Hidden.ToString();

                BuySellVisibility = Visibility.Hidden.ToString();

                AccountVisibility = Visibility.Hidden.ToString();



            }

            else

            {

                DealerNameVisibility = Visibility.Visible.ToString();

                ParentIDVisibility = Visibility.Visible.ToString();

                ScripIDVisibility = Visibility.Visible.ToString();

                BuySellVisibility = Visibility.Visible.ToString();

                AccountVisibility = Visibility.Visible.ToString();

            }

            institutionParentSplitInstructionView = Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault();

            // Fresh collections drop rows from any earlier load. The split list stays empty until
            // a parent is chosen or the split loaders run.
            ParentInstructionList = new ObservableCollection<ParentInstructionModel>();

            SplitInstructionList = new ObservableCollection<MainInstructionModel>();



            // New, empty lists of IDs for the SFTP file write, also reset on every load.
            SplitListForFileWriteSFTP = new ObservableCollection<int>();

            MemberListForFileWriteSFTP = new ObservableCollection<int>();



            // These subscriptions let accept/reject responses, incoming trades and deleted
            // quantities update the parent and split rows live.
            InstitutionInstructionListAcknowledgeViewModel.OnAcceptRejectInstruction += OnReceivingInstructionResponse;



            InstitutionInstructionListViewModel.OnTradeReceive += UpdateParentAndSplitInstructionTradedQuantityRecevingTrades;

            InstitutionInstructionListAcknowledgeViewModel.OnDeleteQuantity += UpdateParentAndSplitInstructionDeletedQuantity;



            // Member-trader log-on and log-off notices flow into LogOnLogOffMemberTrader, which
            // updates the visible split rows.
            OnMemberTraderLogOnLogOff += LogOnLogOffMemberTrader;



            // Loaded before the title is built, so the count in the title includes these rows.
            LoadParentInstructionList();

            if (institutionParentSplitInstructionView != null)

            {

                // Wires key handling between each grid pair and its button: the parent grid with
                // the split-instruction button, and the split grid with the maker-window button.
                CommonFunctions.SubscribeDatagridKeyEvents(institutionParentSplitInstructionView.grdParentInstructionX, institutionParentSplitInstructionView.grdParentInstructionDatagrid

                    , institutionParentSplitInstructionView.grdBtnSplitInstruction, null, null, null);

                CommonFunctions.SubscribeDatagridKeyEvents(institutionParentSplitInstructionView.grdSplitInstructionXDatagrid, institutionParentSplitInstructionView.grdSplitInstructionX

                    , institutionParentSplitInstructionView.grdBtnMakerWindow, null, null, null);

            }

            if (SelectedParentInstruction != null)

            {

                // The title is the base text, then the parent count, then ParentInstructionIDTitle
                // and the selected ID. For example, three parents with parent 17 selected show the
                // count 3 and the ID 17.
                Title = CommonConstants.ParentSplitInstructionTitle + ParentInstructionList.Count.ToString() + CommonConstants.ParentInstructionIDTitle + SelectedParentInstruction.ParentInstructionID.ToString();

            }

            else

            {

                Title = CommonConstants.ParentSplitInstructionTitle + ParentInstructionList.Count.ToString();

            }

            // Applied once now, and again whenever column profiling raises the events hooked
            // below.
            UpdateParentInstructionRanking();

            UpdateSplitInstructionRanking();



            #region Implement Filter

            LoadColumnProfiling += UpdateParentInstructionRanking;

            LoadColumnProfilingHL += UpdateSplitInstructionRanking;



            #endregion



            SetAccessRights();





            // Reads the IsSSOExceptionAlert key of section ModeSATS_INFO from the institutional
            // INI file into a 255-character buffer. The default is empty.
            StringBuilder stringBuilder = new StringBuilder(255);



            TitleBarHelperClass.GetPrivateProfileString(CommonConstants.ModeSATS_INFO, CommonConstants.IsSSOExceptionAlert, CommonConstants.Emptystring, stringBuilder, 255, MainWindowVM.INSTINIPath.ToString());

            string tempPath = stringBuilder.ToString();

            if (!string.IsNullOrEmpty(tempPath))

            {

                // The flag is the inverse of the INI value: it is false when the value equals
                // true_capital or is missing, and true for any other non-empty value.
                if (tempPath == CommonConstants.true_capital.ToString())

                {

                    IsParentBatchHeaderWritten = false;

                }

                else

                {

                    IsParentBatchHeaderWritten = true;

                }

            }

            else { IsParentBatchHeaderWritten = false; }





            //Collection View Source for Datagrid

            if (mWindow != null)

            {

                // The filter handler is attached before Source is set, so it applies from the
                // first time the view is built. The grid binds to the view, not to the collection
                // directly.
                viewSource = (CollectionViewSource)mWindow.FindResource(CommonConstants.CvsParentInstruction);

                viewSource.Filter += oncvsParentInstructionListFilter;

                viewSource.Source = ParentInstructionList;

                mWindow.grdParentInstructionX.ItemsSource = viewSource.View;

            }

            // Called after the parent list exists, so the window's quantity fields can be filled
            // from it.
            UpdateValues();

            // Default labels for the member fields, set before member-trader data is pulled into
            // the parent window.
            MemberAccountName = CommonConstants.ACW;

            MemberScripId = CommonConstants.RELI;

            MemberDealerName = CommonConstants.DEALER;

            MemberBuysell = CommonConstants.BUY;

            UpdateParentWindowMembertraders();

            // Every ActionRefresh event reruns the scrip calculations used by the parent window.
            ActionRefresh += CalculateArithmeticOperationsOnScrip_ParentInst;



        }



        #region Live Updates For Instruction Lists from ML



        /// <summary>
        /// Accepts every parent row. If a non-parent item reaches the filter, the cast throws and
        /// the exception is swallowed, so that item's Accepted value is left as it came in.
        /// </summary>
        private void oncvsParentInstructionListFilter(object sender, FilterEventArgs e)

        {

            try

            {

                ParentInstructionModel instructionObj = (ParentInstructionModel)e.Item;

                e.Accepted = true;

            }

            catch (Exception)

            {

            }

        }



        /// <summary>
        /// Reads the FullyExecuted entry from the access-rights memory, indexed by the enum's
        /// integer value. ButtonModifyValue is set only when that right is checked; an unchecked
        /// right leaves ButtonModifyValue at its earlier value.
        /// </summary>
        public void SetAccessRights()

        {

            if (InstitutionAccessRightsViewModel.InstitutionAccessRightsMemory[Convert.ToInt32(CommonFrontEnd.Common.Enumerations.AccessRights.FullyExecuted)].LstInstRightIsChecked)

            {

                ButtonModifyValue = InstitutionAccessRightsViewModel.InstitutionAccessRightsMemory[Convert.ToInt32(CommonFrontEnd.Common.Enumerations.AccessRights.FullyExecuted)].LstInstRightIsChecked;



            }

        }



        /// <summary>
        /// Builds each visible split's key as MemberID, join symbol, TraderID, the same form used
        /// when splits load. Matching rows take the new log-on status as both active and login
        /// state. Splits not in the visible list pick up the status on their next load from the
        /// backup member-trader list.
        /// </summary>
        private void LogOnLogOffMemberTrader(MemberTraderLoginStatus memberTraderStatus)

        {

            if (SplitInstructionList != null && SplitInstructionList.Any())

            {

                foreach (var instruction in SplitInstructionList)

                {

                    string MemTrd = instruction.MemberID.ToString() + CommonConstants.MemberTraderJoinSymbol +

                        instruction.TraderID.ToString();

                    if (memberTraderStatus.MemberTrader == MemTrd)

                    {

                        instruction.IsInstructionActive = memberTraderStatus.LogOnStatus;



                        instruction.TraderLoginStatus = memberTraderStatus.LogOnStatus;

                    }

                }

            }

        }



        #endregion

        /// <summary>
        /// Rebuilds ParentInstructionList from ParentInstructionMemory. If the list, MainWindowVM
        /// or the memory is null, the list is left untouched. Each row gets its value text, and a
        /// balance of Quantity minus PendingQuantity minus TradedQuantity, stored as text. For
        /// example, 1000 − 300 − 200 gives "500".
        /// </summary>
        public void LoadParentInstructionList()

        {

            if (ParentInstructionList != null && MainWindowVM.GetInstance != null && MainWindowVM.GetInstance.ParentInstructionMemory != null)

            {

                ParentInstructionList.Clear();



                #region Updating Values From Shared Memory



                foreach (KeyValuePair<int, ParentInstructionModel> parentInstructionModel in MainWindowVM.GetInstance.ParentInstructionMemory)

                {

                    ParentInstructionModel instructionModel = null;



                    // Looks up the same key again, so the row added below is the instance stored
                    // in memory.
                    MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(parentInstructionModel.Key, out instructionModel);



                    if (instructionModel != null)

                    {

                        instructionModel.Value = CommonFunctions.GetValueInWords(Convert.ToInt64(instructionModel.Quantity), Convert.ToDecimal(instructionModel.ConditionPrice));

                        instructionModel.BalanceQuantity = Convert.ToString(Convert.ToDecimal(instructionModel.Quantity) - Convert.ToDecimal(instructionModel.PendingQuantity) - Convert.ToDecimal(instructionModel.TradedQuantity));

                        ParentInstructionList.Add(instructionModel);

                        // Updated after each add, so it ends equal to the number of parents
                        // loaded.
                        InstitutionInstructionCount = ParentInstructionList.Count;

                    }

                }

                #endregion

            }



        }



        //update parent window from Parent update response.



        public void UpdateParentWindowFromParentUpdate(int parentInstructionID)

        {

            // Replaces the row for parentInstructionID with the current object from memory, then
            // refreshes the window's quantity fields. If the parent instruction window has this
            // parent selected, its SplitQuantity takes the parent's PendingQuantity. If the split
            // instruction window has it selected, its parent quantity and parent pending quantity
            // are refreshed too.
            int Index = ParentInstructionList.IndexOf(ParentInstructionList.FirstOrDefault(i => i.ParentInstructionID == parentInstructionID));



            ParentInstructionModel instructionModel = null;

            MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(parentInstructionID, out instructionModel);

            if (instructionModel != null)

            {

                // Assigning by index raises a replace notification on the ObservableCollection, so
                // the grid redraws that row.
                ParentInstructionList[Index] = instructionModel;

                // In case of CTCl this function is called to update QTY and Split Qty Field in SplitWindow and ParentWindow Textbox.

                GetInstance.UpdateValues();

                InstitutionParentInstructionView parentInstructionViewObj = Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();

                if (parentInstructionViewObj != null)

                {



                    if (InstitutionParentInstructionViewModel.GetInstance.SelectedParentInstructionId == parentInstructionID)

                    {

                        InstitutionParentInstructionViewModel.GetInstance.SplitQuantity = instructionModel.PendingQuantity;



                    }

                }



                InstitutionSplitInstructionView splitObj = Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();

                if (splitObj != null)

                {

                    if (Convert.ToInt32(InstitutionSplitInstructionViewModel.GetInstance.SelectedParentInstructionId) == instructionModel.ParentInstructionID)

                    {



                        InstitutionSplitInstructionViewModel.GetInstance.ParentQuantity = instructionModel.Quantity;



                        InstitutionSplitInstructionViewModel.GetInstance.ParentPendingQuantity = instructionModel.PendingQuantity;

                    }

                }





            }

        }



        //update parent instruction QTY based on split Actions.



        public void UpdateParentQtyFromSplitAction(int ParentInstructionID, string ActiononParent, string ActionQuantity)

        {

            // Changes the parent's PendingQuantity, which is kept as text, by ActionQuantity. For
            // example, pending "400" with AddSplit "100" becomes "500", and with Delete "100"
            // becomes "300". Any other action string leaves the quantity unchanged.
            // BalanceQuantity is not recomputed here; it is derived only when parents load.
            int Index = ParentInstructionList.IndexOf(ParentInstructionList.FirstOrDefault(i => i.ParentInstructionID == ParentInstructionID));



            ParentInstructionModel parentModel = null;

            MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(ParentInstructionID, out parentModel);

            if (parentModel != null)

            {

                if (ActiononParent == CommonConstants.Delete)

                {

                    parentModel.PendingQuantity = (Convert.ToInt64(parentModel.PendingQuantity) - Convert.ToInt64(ActionQuantity)).ToString();

                }

                else if (ActiononParent == CommonConstants.AddSplit)

                {

                    parentModel.PendingQuantity = (Convert.ToInt64(parentModel.PendingQuantity) + Convert.ToInt64(ActionQuantity)).ToString();

                }



                // Writing the row back by index raises the collection's replace notification, so
                // the grid refreshes the changed pending quantity.
                ParentInstructionList[Index] = parentModel;

            }

        }



        /// <summary>
        /// Refreshes the split side for the selected parent. It clears the reply and split market
        /// fields, reloads that parent's splits, and reruns the scrip calculations. For an NSE
        /// scrip it runs them a second time with the mapped NSE code. With no selected parent or no
        /// split list, only the title is reset.
        /// </summary>
        private void ParentSplitWindowMemberShipsNotActive()

        {

            ReplyMessage = string.Empty;



            if (SelectedParentInstruction != null && SplitInstructionList != null)

            {



                Title = CommonConstants.ParentSplitInstructionTitle + ParentInstructionList.Count.ToString() + CommonConstants.ParentInstructionIDTitle + SelectedParentInstruction.ParentInstructionID.ToString();



                ReplyMessage = string.Empty;

                // Cleared before the reload, so SetCondnPriceColorBasedonLTP colors the reloaded
                // rows with empty LTP values. The calculations after the reload refresh these
                // market fields.
                SplitLTPBSE = string.Empty;

                SplitLTPNSE = string.Empty;

                SplitVWAPBSE = string.Empty;

                SplitVWAPNSE = string.Empty;

                SplitMKTVOLBSE = string.Empty;

                SplitMKTVOLNSE = string.Empty;



                // LoadSplitInstructionListForSelectedParentInstruction only appends, so clearing
                // first prevents duplicate rows.
                SplitInstructionList.Clear();

                LoadSplitInstructionListForSelectedParentInstruction(SelectedParentInstruction.ParentInstructionID);



                long scripCode = Convert.ToInt64(SelectedParentInstruction.ScripCode);



                string exchange = CommonFunctions.GetExchangeFromScripcode(scripCode);



                // Only the scrip code is set on the ScripDetails passed here.
                CalculateArithmeticOperationsOnScrip_ParentInst(new ScripDetails

                {

                    ScriptCode_ZalvitroToken_NseToken = Convert.ToInt32(scripCode),

                }, exchange);

                if (exchange == CommonConstants.NSE)

                {

                    // Item1 of the mapping is the NSE scrip code. The Convert.ToInt32 calls throw
                    // OverflowException for codes beyond int range.
                    long NSEScriptCode = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(scripCode).Item1;

                    CalculateArithmeticOperationsOnScrip_ParentInst(new ScripDetails

                    {

                        ScriptCode_ZalvitroToken_NseToken = Convert.ToInt32(NSEScriptCode),

                    }, exchange);



                }

            }

            else

            {

                Title = CommonConstants.ParentSplitInstructionTitle + ParentInstructionList.Count.ToString();

            }



        }



        #endregion



        /// <summary>
        /// Reloads the splits for every selected parent, then sums Quantity × ConditionPrice over
        /// the selected parents. For example, 100 × 250.5 plus 50 × 10 gives 25550, which is
        /// converted to words with a factor of 1. A null or empty selection leaves
        /// TotalValueTextBox unchanged.
        /// </summary>
        private void TotalValueAddition()

        {

            LoadMultipleSplits();

            decimal TotalValue;

            TotalValue = 0;

            if (SelectedParentInstructionList != null)

            {

                if (SelectedParentInstructionList.Count > 0)

                {

                    for (int i = 0; i < SelectedParentInstructionList.Count; i++)

                    {

                        TotalValue = TotalValue + (Convert.ToDecimal(SelectedParentInstructionList[i].Quantity) *

                             Convert.ToDecimal(SelectedParentInstructionList[i].ConditionPrice));

                    }

                    TotalValueTextBox = CommonFunctions.GetValueInWords(TotalValue, 1);

                }

            }

        }



        /// <summary>
        /// Creates or clears SplitInstructionList, then appends the splits of each selected parent
        /// in selection order.
        /// </summary>
        public void LoadMultipleSplits()

        {

            if (SplitInstructionList == null)

                SplitInstructionList = new ObservableCollection<MainInstructionModel>();

            else SplitInstructionList.Clear();



            for (int i = 0; i < SelectedParentInstructionList.Count; i++)

            {

                LoadSplitInstructionListForSelectedParentInstruction(SelectedParentInstructionList[i].ParentInstructionID);

            }



        }



        /// <summary>
        /// Hands the checked splits to the bulk price-change window. With none checked, the user
        /// sees an error box instead.
        /// </summary>
        public void Bulkchange()

        {

            if (SelectedSplitInstructionList.Count != 0)

            {

                SplitPriceBulkChangeVM.GetInstance.AddIntoSplitGrid(SelectedSplitInstructionList);

            }

            else

            {

                MessageBox.Show(CommonConstants.NoInstructionsChecked, CommonConstants.BulkChange, MessageBoxButton.OK, MessageBoxImage.Error);

            }

        }



        /// <summary>
        /// Scans all of SplitInstructionMemory and appends every split whose ParentInstructionID
        /// matches; it never clears the list, so callers clear it first. Each split gets a balance
        /// of SplitQuantity minus traded minus deleted. For example, 500 − 200 − 100 gives "200".
        /// It also gets its login state, a display member/trader ID, its value in words and a color
        /// from the current LTPs.
        /// </summary>
        public void LoadSplitInstructionListForSelectedParentInstruction(int ParentINSTID)

        {

            if (MainWindowVM.GetInstance != null && MainWindowVM.GetInstance.SplitInstructionMemory != null)

            {

                foreach (KeyValuePair<int, MainInstructionModel> splitInstructionModel in MainWindowVM.GetInstance.SplitInstructionMemory)

                {

                    MainInstructionModel mainInstructionModel = null;

                    MainWindowVM.GetInstance.SplitInstructionMemory.TryGetValue(splitInstructionModel.Key, out mainInstructionModel);

                    mainInstructionModel.BalanceQuantitySplit = Convert.ToString((decimal)(Convert.ToInt32(mainInstructionModel.SplitQuantity)

                           - Convert.ToInt32(mainInstructionModel.SplitTradedQuantity)) -

                              Convert.ToDecimal(mainInstructionModel.SplitDeletedQuantity));



                    // Same key form as the member-trader log-on list, so entries can be matched by
                    // MemberTrader.
                    string memberTrader = mainInstructionModel.MemberID.ToString() + CommonConstants.MemberTraderJoinSymbol +

                        mainInstructionModel.TraderID.ToString();



                    if (mainInstructionModel != null &&

                        mainInstructionModel.ParentInstructionID == ParentINSTID)

                    {

                        // Single assumes at most one backup entry per member-trader key. It throws
                        // if there are duplicates.
                        if (MasterSharedMemory.MemberTraderListForTradeRequestBackup.Any(i => i.MemberTrader == memberTrader))

                        {

                            int traderObjIndex = MasterSharedMemory.MemberTraderListForTradeRequestBackup.IndexOf

                             (MasterSharedMemory.MemberTraderListForTradeRequestBackup.Single(i => i.MemberTrader == memberTrader));

                            mainInstructionModel.IsInstructionActive = MasterSharedMemory.MemberTraderListForTradeRequestBackup[traderObjIndex].LogOnStatus;

                            mainInstructionModel.TraderLoginStatus = MasterSharedMemory.MemberTraderListForTradeRequestBackup[traderObjIndex].LogOnStatus;

                        }

                        // Reset on every load, so only the broker check below can set it.
                        mainInstructionModel.NoBrokerLoggedin = false;

                        // A TraderID of -1 marks a member-only split. It shows only the member ID,
                        // and if the empanelled broker has no logins (LoginStatusCount of 0) the
                        // row is marked as having no broker logged in, with its login state false.
                        if (mainInstructionModel.TraderID == -1)

                        {

                            mainInstructionModel.DisplayMemTrdId = mainInstructionModel.MemberID.ToString();

                            if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)

                            {

                                BrokerEmpanelmentModel brokerEmpanelmentModel = MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values.Where(p => p.BrokerId == mainInstructionModel.MemberID).FirstOrDefault();

                                if (brokerEmpanelmentModel != null)

                                {

                                    if (brokerEmpanelmentModel.LoginStatusCount == 0)

                                    {

                                        mainInstructionModel.NoBrokerLoggedin = true;

                                        mainInstructionModel.TraderLoginStatus = false;



                                    }

                                }

                            }

                        }

                        else

                            mainInstructionModel.DisplayMemTrdId = mainInstructionModel.MemberID.ToString() + "/" +

                            mainInstructionModel.TraderID.ToString();

                        mainInstructionModel.Value = CommonFunctions.GetValueInWords((decimal)Convert.ToInt64(mainInstructionModel.SplitQuantity),

                           Convert.ToDecimal(mainInstructionModel.ConditionPrice));

                        // The condition price is colored against the split LTP fields for BSE and
                        // NSE, which hold whatever values they had when this load ran.
                        mainInstructionModel.SplitColor = SetCondnPriceColorBasedonLTP(Convert.ToInt64(mainInstructionModel.ScripCode), mainInstructionModel.BuyOrSell,

                            mainInstructionModel.ConditionPrice, SplitLTPBSE, SplitLTPNSE);





                        SplitInstructionList.Add(mainInstructionModel);

                    }

                }



            }

        }

    }

}
