/*
 * Validates parsed parent-instruction batch rows against the logged-in user's role, the dealer
 * records in MainWindowVM.DealerMemory and the instructions already listed, and then sends the
 * first accepted row on as an add, update, clone or delete. AddInstructionToBatchMemory must run
 * first. It fills the static ParentBatchCollection with passing rows and ErrorCollection with one
 * message block per failing row, and it empties the batch if any row failed. Submit_Click then
 * reads the first row's AUD flag and routes it to AddParentThroughBatch, UpdateParentThroughBatch
 * or DeleteParentThroughBatch. Those build a ParentInstructionModel in a shared static field and
 * hand it to the authentication processor or to the instruction view models. Almost all state is
 * static, so the window reference, the batch, the error lists and the counters are shared by every
 * call and every instance.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using System.Windows;
using System.IO;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel.Institution;
using CommonFrontEnd.Global;
using Exchange = CommonFrontEnd.Common.Enumerations.Exchange;
using Segment = CommonFrontEnd.Common.Enumerations.Segment;

namespace CommonFrontEnd.ViewModel.Institution
{
    class ParentBatchVM : BaseViewModel
    {
        /// <summary>
        /// Scratch model shared by the update checks and by the add, update and delete paths. Each
        /// of them replaces it with a new instance before filling it, so its contents only describe
        /// the most recent call. The add and update paths also publish it to
        /// MemoryManager.DummyParentInstructionModel.
        /// </summary>
        private static ParentInstructionModel localDummyParentInstructionModel;
        /// <summary>
        /// Set by looking up the first open ParentBatch window. Code that reads it, such as the
        /// submit-button disable in AddUpdateParentInstructionThroughBatch, depends on
        /// AddInstructionToBatchMemory or the close handler having done that lookup first.
        /// </summary>
        public static CommonFrontEnd.View.Institution.ParentBatch mWindow = null;
        /// <summary>
        /// Created on first use by the add or update path and then kept for every later request.
        /// </summary>
        public static INSTAuthenticationProcessor EInstituteParentInstructionProcessor = null;
        private static bool _IsFromBatch = false;
        private static bool _IsCloneFromBatch = false;
        /// <summary>
        /// Passed by reference into each Validations call. Whatever the last call wrote stays here
        /// across rows and across loads.
        /// </summary>
        public static string Message_Category = string.Empty;
        /// <summary>
        /// Reset to zero at the start of each row. Every check after the first failure is skipped,
        /// so it ends as 0 or 1 for a row and decides whether the row goes into the batch or into
        /// ErrorCollection.
        /// </summary>
        public static int ErrorCount = 0;
        /// <summary>
        /// Running sum of per-row error counts for the current load. It is reset at the start of
        /// AddInstructionToBatchMemory.
        /// </summary>
        public static int TotalErrorCount = 0;
        /// <summary>
        /// Counts every row attempted in the current load, passing or failing. It is published as
        /// ParentBatchLoadFileErrorsVM.TotalCount.
        /// </summary>
        public static int RecordCount = 0;
        private static ObservableCollection<string> _ErrorCollection = new ObservableCollection<string>();
        /// <summary>
        /// Receives column 2 (User InstID) of each failing row. AddInstructionToBatchMemory does
        /// not clear it, so entries from earlier loads remain.
        /// </summary>
        private static ObservableCollection<string> _GlobaleUserInstID = new ObservableCollection<string>();
        /// <summary>
        /// Raises a static change notification so bindings see it. The add, update and delete paths
        /// each set it to true before building their request, and nothing in this class sets it
        /// back.
        /// </summary>
        public static bool IsFromBatch
        {
            get
            {
                return _IsFromBatch;
            }
            set
            {
                _IsFromBatch = value;
                NotifyStaticPropertyChanged("IsFromBatch");
            }
        }
        public static bool IsCloneFromBatch
        {
            get
            {
                return _IsCloneFromBatch;
            }
            set
            {
                _IsCloneFromBatch = value;
            }
        }

        #region Singleton
        public static ParentBatchVM _getinstance;

        /// <summary>
        /// Created lazily on first read. The constructor replaces the static ParentBatchCollection,
        /// so the first read of this property also swaps in an empty batch.
        /// </summary>
        public static ParentBatchVM GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new ParentBatchVM();
                }
                return _getinstance;
            }
        }
        #endregion Singleton

        private RelayCommand _CloseWindowsOnEscape;
        /// <summary>
        /// Bound to Escape. It shares the close handler with CanceloCommand, so both leave the
        /// window in the same state.
        /// </summary>
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                return _CloseWindowsOnEscape ?? (_CloseWindowsOnEscape = new RelayCommand(e => CloseWindowsOnEscape_Click()));
            }
        }

        private RelayCommand _SubmitCommand;
        /// <summary>
        /// Runs Submit_Click, which sends only what AddInstructionToBatchMemory left in
        /// ParentBatchCollection.
        /// </summary>
        public RelayCommand SubmitCommand
        {
            get
            {
                return _SubmitCommand ?? (_SubmitCommand = new RelayCommand(e => Submit_Click()));
            }
        }

        private RelayCommand _CanceloCommand;
        public RelayCommand CanceloCommand
        {
            get
            {
                // Same handler as the Escape command: hide the window, restore the owner and clear
                // the batch.
                return _CanceloCommand ?? (_CanceloCommand = new RelayCommand(e => CloseWindowsOnEscape_Click()));
            }
        }

        private static ObservableCollection<ParentBatchModel> _oParentBatchCollection;
        /// <summary>
        /// Static, so every view bound to it sees the same batch. The setter raises a static
        /// notification, and the constructor uses it to install a fresh collection.
        /// </summary>
        public static ObservableCollection<ParentBatchModel> ParentBatchCollection
        {
            get
            {
                return _oParentBatchCollection;
            }
            set
            {
                _oParentBatchCollection = value;
                BaseViewModel.NotifyStaticPropertyChanged("ParentBatchCollection");
            }
        }

        /// <summary>
        /// The setter raises no notification. AddInstructionToBatchMemory clears and fills the
        /// existing instance in place, so views bound to the collection still see the changes.
        /// </summary>
        public static ObservableCollection<string> ErrorCollection
        {
            get
            {
                return _ErrorCollection;
            }
            set
            {
                _ErrorCollection = value;
            }
        }
        /// <summary>
        /// Unlike ErrorCollection, replacing this collection raises a static notification.
        /// </summary>
        public static ObservableCollection<string> GlobaleUserInstID
        {
            get
            {
                return _GlobaleUserInstID;
            }
            set
            {
                _GlobaleUserInstID = value;
                BaseViewModel.NotifyStaticPropertyChanged("GlobaleUserInstID");
            }
        }

        private string _ReplyMessage;
        /// <summary>
        /// Instance property. Callers reach it through the singleton, and both the submit and close
        /// handlers reset it to empty before acting.
        /// </summary>
        public string ReplyMessage
        {
            get
            {
                return _ReplyMessage;
            }
            set
            {
                _ReplyMessage = value;
                base.NotifyPropertyChanged("ReplyMessage");
            }
        }

        private string _parentBatchTitle;

        public string ParentBatchTitle
        {
            get
            {
                return _parentBatchTitle;
            }
            set
            {
                _parentBatchTitle = value;
                NotifyPropertyChanged("ParentBatchTitle");
            }
        }

        /// <summary>
        /// Hides the batch window rather than closing it. It gives control back to the owner or
        /// main window and discards the loaded rows.
        /// </summary>
        public void CloseWindowsOnEscape_Click()
        {
            ReplyMessage = string.Empty;
            // Takes the first open ParentBatch window. The static mWindow then points at the
            // window being dismissed.
            mWindow = Application.Current.Windows.OfType<ParentBatch>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(mWindow);

            if (mWindow.Owner != null)
            {
                // The owner is re-enabled, focused and activated here so input returns to the
                // window that opened the batch.
                mWindow.Owner.IsEnabled = true;
                mWindow.Owner.Focus();
                mWindow.Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(mWindow?.Name);
            // Hide keeps the window instance open, so later lookups through
            // Application.Current.Windows.OfType<ParentBatch>() can still find it.
            mWindow?.Hide();
            MainWindowVM.FocusOnMainWindow();
            // Clearing the batch keeps rows from a dismissed load from being sent by a later
            // submit.
            ParentBatchCollection.Clear();
        }

        /// <summary>
        /// Sends the loaded batch. If any rows were loaded, it reports the row count, moves the
        /// uploaded file to its processed location and stores the batch sequence number in the
        /// settings file. Exceptions from any of these steps are logged and not rethrown.
        /// </summary>
        public void Submit_Click()
        {
            string filestatus = string.Empty;
            ReplyMessage = string.Empty;

            try
            {
                AddUpdateParentInstructionThroughBatch();


                // The collection is not emptied by the dispatch, so this count is the number of
                // rows loaded. For a batch of 3 rows the message reads "3 Instructions submitted
                // successfully".
                if (ParentBatchCollection != null && ParentBatchCollection.Count > 0)
                {
                    ReplyMessage = ParentBatchCollection.Count + " Instructions submitted successfully";
                    // The source path, destination path and sequence number all come from the
                    // split-instruction view model singleton, which must already hold them.
                    string UploadedFolderpath = InstitutionParentSplitInstructionViewModel.GetInstance.folderpath2;
                    string ProcessedFolderpath = InstitutionParentSplitInstructionViewModel.GetInstance.Path2;
                    string SeqNo = InstitutionParentSplitInstructionViewModel.GetInstance.SeqNo;

                    // The file is moved only when the source exists and the destination does not.
                    // If a file is already at the destination, the uploaded file stays where it
                    // is.
                    if (File.Exists(UploadedFolderpath))
                    {
                        if (!File.Exists(ProcessedFolderpath))
                        {
                            File.Move(UploadedFolderpath, ProcessedFolderpath);
                        }
                    }

                    //update batchload settings
                    if (CommonFrontEnd.ViewModel.Settings.INSTAuthenticationVM.GetInstance.UploadFromPath)
                    {
                        // Only when UploadFromPath is on, SeqNo is written as key "Count" in
                        // section "Parent Batch Count", and the parser saves the whole settings
                        // file to INSTINIPath.
                        MainWindowVM.parserINST.AddSetting("Parent Batch Count", "Count", SeqNo);
                        MainWindowVM.parserINST.SaveSettings(MainWindowVM.INSTINIPath.ToString());
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception from the dispatch, the file move or the settings save ends up
                // here. ReplyMessage keeps whatever was set before the failure.
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Routes by the AUD flag of ParentBatchCollection[0] alone. Add builds a new request.
        /// Update and delete first locate the matching row index in the split view model's
        /// ParentInstructionList. If no index matches, nothing is sent.
        /// </summary>
        public static void AddUpdateParentInstructionThroughBatch()
        {
            if (ParentBatchCollection != null && ParentBatchCollection.Count > 0)
            {
                // The submit button is disabled before dispatch. Nothing in this method enables it
                // again, and it needs mWindow to already point at the batch window.
                mWindow.ButtonSubmit.IsEnabled = false;

                if (ParentBatchCollection[0].AUDFlag == "A")
                {
                    AddParentThroughBatch();
                }
                else if (ParentBatchCollection[0].AUDFlag == "U")
                {
                    // Update target search. A row whose trader and User InstID both match wins at
                    // once. A row with the same User InstID under another trader is used only when
                    // no exact match exists anywhere in the list and its status does not contain
                    // "Deleted". For example, if rows 0 and 1 share the User InstID, row 0 has
                    // another trader and row 1 has this dealer, the Any check fails for row 0, so
                    // row 1 is chosen.
                    for (int i = 0; i < InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count; i++)
                    {
                        if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].InstTrader == ParentBatchCollection[0].DealerID
                            && InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].UserInstId == ParentBatchCollection[0].UserInstID)
                        {
                            UpdateParentThroughBatch(i);
                            break;
                        }
                        else if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].InstTrader != ParentBatchCollection[0].DealerID
                            && InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].UserInstId == ParentBatchCollection[0].UserInstID
                            && !InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Any(p => p.InstTrader == ParentBatchCollection[0].DealerID && p.UserInstId == ParentBatchCollection[0].UserInstID))
                        {
                            // Deleted rows with the same User InstID are passed over so the search
                            // can reach a live one further down the list.
                            if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].InstructionStatus.Contains("Deleted"))
                            {
                                continue;
                            }
                            else
                            {
                                UpdateParentThroughBatch(i);
                                break;
                            }
                        }
                    }
                }
                else if (ParentBatchCollection[0].AUDFlag == "D")
                {
                    // Delete needs an exact trader and User InstID match. Validation has already
                    // required that such a row exists.
                    for (int i = 0; i < InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count; i++)
                    {
                        if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].InstTrader == ParentBatchCollection[0].DealerID
                            && InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].UserInstId == ParentBatchCollection[0].UserInstID)
                        {
                            DeleteParentThroughBatch(i);
                            break;
                        }
                    }
                }
            }
        }

        #region constructor

        /// <summary>
        /// Both properties are set through their setters, so installing the new batch also raises
        /// the static notification.
        /// </summary>
        public ParentBatchVM()
        {
            ParentBatchCollection = new ObservableCollection<ParentBatchModel>();
            ParentBatchTitle = "Parent Instruction Batch";
        }

        #endregion constructor
        /// <summary>
        /// Validates each queued row, which must be a string[], through a fixed chain of column
        /// checks followed by state checks for update and delete. Passing rows go into
        /// ParentBatchCollection. Each failing row adds one text block to ErrorCollection. At the
        /// end the batch is emptied if any row failed, and the window is closed when nothing is
        /// left to submit.
        /// </summary>
        public static void AddInstructionToBatchMemory(List<object> BatchOrderQueue)
        {
            // The batch window must already be open, because its Reply text box is cleared a few
            // lines below through this reference.
            mWindow = System.Windows.Application.Current.Windows.OfType<ParentBatch>().FirstOrDefault();

            if (ParentBatchCollection != null)
                ParentBatchCollection.Clear();
            // All per-load state is reset here: the batch, the error list and both counters.
            // GlobaleUserInstID is left as it is.
            ErrorCollection.Clear();
            RecordCount = 0;
            TotalErrorCount = 0;
            mWindow.Reply.Text = string.Empty;

            string FMvalue = string.Empty;
            FMvalue = INSTAuthenticationProcessor.iNSTFilesettingsModel.DealerReferenceID.ToString();

            if (string.IsNullOrEmpty(FMvalue))
            {
                FMvalue = "2";
            }
            // Mapping is on for any DealerReferenceID other than "2". An empty setting falls back
            // to "2", so mapping is off by default. With mapping on, both ID columns hold internal
            // IDs that are translated through GetZALVITRODealerID before use.
            bool FMMapping = FMvalue == "2" ? false : true;

            // The count is taken once, so the loop covers exactly the rows present when the load
            // started.
            int batchCount = BatchOrderQueue.Count;

            for (int i = 0; i < batchCount; i++)
            {
                RecordCount++;
                bool isInstructionNotValid = false;
                bool ExistCheck = false;
                bool IsParentPresent = false;
                int split_Count = 0;
                // Per-row state. isInstructionNotValid closes the check chain at the first
                // failure, and strErrors holds that row's message prefixed with its one-based
                // position.
                ErrorCount = 0;
                string validationError = string.Empty;

                StringBuilder strErrors = new StringBuilder();
                try
                {
                    ParentBatchModel _ParentBatchModel = new ParentBatchModel();
                    // A queue item that is not a string[] throws here. The catch below logs it,
                    // and that row ends up in neither the batch nor ErrorCollection.
                    var splits = (string[])BatchOrderQueue[i];
                    
                    //Fund ManagerID | DealerID | User InstID | AUD Flag | ISIN | Buy or Sell | Order Qty | Price Condition | Price | Scheme | Broker Remarks | Internal Remarks
                    
                    if (splits.Length == 12)
                    {
                        // Column 0 is the fund manager or chief dealer ID. It must be numeric, it
                        // is mapped when mapping is on, and it must name a DealerMemory record
                        // whose role suits the logged-in role. Several checks in this block can
                        // set validationError, and the last one set is the one reported.
                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            if (!CommonFunctions.OnlyNumeric(splits[0]))
                            {
                                validationError = "Only numeric value allowed in Fund ManagerID Field";
                            }
                            else
                            {
                                if (FMMapping)
                                {
                                    // The mapping rewrites splits[0] in place, so every later use
                                    // of the column, including the stored FundManagerID, sees the
                                    // mapped trader ID. An unmatched internal ID becomes "-1".
                                    GetZALVITRODealerID(ref splits[0]);
                                    if (splits[0] == "-1")
                                    {
                                        validationError = "Invalid Chief Dealer ID";
                                    }
                                }

                                // Fund Manager and chief dealer users may only name themselves.
                                // The two keys are equal only when column 0 equals the user's own
                                // DealerId.
                                if (UtilityLoginDetails.GETInstance.NewRole == "Fund Manager" || UtilityLoginDetails.GETInstance.NewRole == ConstantMessages.ChiefDealer)
                                {
                                    // DealerMemory keys combine the institution and dealer IDs as
                                    // InstId * 10000 + dealer ID. For example, InstId 12 and
                                    // column value 34 give key 120034.
                                    int externalID = (UtilityLoginDetails.GETInstance.InstId * 10000) + Convert.ToInt32(splits[0]);
                                    int myExternalID = (UtilityLoginDetails.GETInstance.InstId * 10000) + UtilityLoginDetails.GETInstance.DealerId;
                                    if (externalID != myExternalID)
                                    {
                                        validationError = "User can not enter others' Chief Dealer ID";
                                    }
                                }

                                int DealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + Convert.ToInt32(splits[0]);
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(DealerID))
                                {
                                    // Users who are not chief dealers must name a record with role
                                    // "Fund Manager". Chief dealers must name a record with the
                                    // chief dealer role. A key missing from DealerMemory fails in
                                    // either case.
                                    if (UtilityLoginDetails.GETInstance.NewRole != ConstantMessages.ChiefDealer && MainWindowVM.GetInstance.DealerMemory[DealerID].Role != "Fund Manager")
                                    {
                                        validationError = "Invalid Chief Dealer ID";
                                    }
                                    else if (UtilityLoginDetails.GETInstance.NewRole == ConstantMessages.ChiefDealer && MainWindowVM.GetInstance.DealerMemory[DealerID].Role != ConstantMessages.ChiefDealer)
                                    {
                                        validationError = "Invalid Chief Dealer ID";
                                    }
                                }
                                else
                                {
                                    validationError = "Invalid Chief Dealer ID";
                                }
                            }

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                // Reached only after the key was found in DealerMemory, so the
                                // indexer below cannot miss. The name and internal ID come from
                                // the record, and the ID stored is the column value after any
                                // mapping.
                                int DealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + Convert.ToInt32(splits[0]);


                                _ParentBatchModel.FundManagerName = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerName;
                                _ParentBatchModel.FundManagerInternalID = MainWindowVM.GetInstance.DealerMemory[DealerID].InternalID;
                                _ParentBatchModel.FundManagerID = Convert.ToInt64(splits[0]);
                            }

                        }

                        
                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            // Column 1 is the executing dealer. It must be numeric, it is mapped
                            // in place like column 0, and it must be a DealerMemory record whose
                            // role is not "Fund Manager".
                            if (!CommonFunctions.OnlyNumeric(splits[1]))
                            {
                                validationError = "Only numeric value allowed in DealerID Field.";
                            }
                            else
                            {
                                if (FMMapping)
                                {
                                    GetZALVITRODealerID(ref splits[1]);
                                    if (splits[1] == "-1")
                                    {
                                        validationError = "Invalid DealerID";
                                    }
                                }

                                int DealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + Convert.ToInt32(splits[1]);
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(DealerID))
                                {
                                    if (MainWindowVM.GetInstance.DealerMemory[DealerID].Role == "Fund Manager")
                                    {
                                        validationError = "Invalid DealerID";
                                    }
                                    else if (UtilityLoginDetails.GETInstance.NewRole == ConstantMessages.ChiefDealer)
                                    {
                                        //Check whether list item & logged in user has the same parent
                                        int PDealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + UtilityLoginDetails.GETInstance.DealerId;

                                        // For a chief dealer user, the dealer must share the
                                        // branch of the user's own record. Naming a different
                                        // chief dealer is also rejected. If both checks fail, the
                                        // second message is the one reported.
                                        if (MainWindowVM.GetInstance.DealerMemory[PDealerID].Branch != MainWindowVM.GetInstance.DealerMemory[DealerID].Branch)
                                        {
                                            validationError = "Dealer does not belong to the group manager's group";
                                        }
                                        if (PDealerID != DealerID && MainWindowVM.GetInstance.DealerMemory[DealerID].Role == ConstantMessages.ChiefDealer)
                                        {
                                            validationError = "User can not enter others' Group ManagerID";
                                        }
                                    }
                                }
                                else
                                {
                                    validationError = "Invalid DealerID";
                                }
                            }

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                int DealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + Convert.ToInt32(splits[1]);
                                // The stored DealerID is the column value after any mapping.
                                // AddUserInstIDCheck and the duplicate scan below compare against
                                // this mapped value.
                                _ParentBatchModel.DealerID = Convert.ToInt64(splits[1]);
                                _ParentBatchModel.DealerName = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerName;
                                _ParentBatchModel.DealerInternalID = MainWindowVM.GetInstance.DealerMemory[DealerID].InternalID;
                            }
                        }

                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;
                            // The flag is case-sensitive and must be exactly "A", "U" or "D". For
                            // example, "a" fails as an invalid AUD Flag.
                            if (string.IsNullOrEmpty(splits[3]))
                            {
                                validationError = "AUD Flag cannot blank";
                            }
                            else if (!splits[3].Equals("A") && !splits[3].Equals("U") && !splits[3].Equals("D"))
                            {
                                validationError = "Invalid AUD Flag";
                            }

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                _ParentBatchModel.AUDFlag = splits[3];
                            }
                        }

                        // User InstID is checked after the dealer and flag columns even though it
                        // is column 2, because AddUserInstIDCheck needs the flag and dealer
                        // already stored on the model.
                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            if (string.IsNullOrWhiteSpace(splits[2]))
                            {
                                validationError = "User InstID cannot empty";
                            }
                            else if (validationError == string.Empty)
                            {
                                // Only adds are checked against existing instructions. A row is
                                // rejected when its User InstID is already used by the same
                                // trader.
                                AddUserInstIDCheck(ref validationError, splits[2],_ParentBatchModel.AUDFlag,_ParentBatchModel.DealerID);
                            }

                            if (validationError == string.Empty)
                            {
                                // Duplicate add within the same file. It compares against rows
                                // already accepted in this load. For example, two "A" rows with
                                // User InstID "X1" for dealer 34 accept the first and reject the
                                // second.
                                for (int i2 = 0; i2 < ParentBatchCollection.Count; i2++)
                                {
                                    if (splits[3] == "A" && ParentBatchCollection[i2].UserInstID == splits[2])
                                    {
                                        if (ParentBatchCollection[i2].DealerID == Convert.ToInt64(splits[1]))
                                        {
                                            {
                                                validationError = "User InstID: " + splits[2] + " is already present in parent instruction";
                                                break;
                                            }
                                        }
                                    }
                                }
                            }

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                _ParentBatchModel.UserInstID = splits[2];
                            }

                        }

                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            // Only the format check happens here. The ISIN is resolved to a scrip
                            // in the quantity step.
                            Validations.ValidateISIN(splits[4], ref validationError, ref Message_Category);

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                _ParentBatchModel.INSINCode = splits[4];
                            }
                        }

                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            // The trimmed value is validated, but the untrimmed column is stored.
                            // A value with surrounding spaces can therefore pass here and still
                            // fail an exact comparison later.
                            Validations.ValidateBuySellField1(splits[5].Trim(), ref validationError, ref Message_Category);

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                _ParentBatchModel.BuySell = splits[5];
                            }
                        }

                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            // The scrip is looked up on ZALVITRO first, with NSE as the fallback. The
                            // resulting code also feeds the quantity check, where "-1" or an empty
                            // value means the ISIN was not found on either exchange.
                            string ScripCode = Convert.ToString(CommonFunctions.GetNSEScripCodeFromISIN(splits[4], Exchange.ZALVITRO.ToString()));
                            // ScripID is set only when one of the two lookups succeeds. The last
                            // code tried, which may be "-1", is what the quantity validator
                            // receives.
                            if (ScripCode != string.Empty && ScripCode != "-1")
                            {
                                _ParentBatchModel.ScripID = CommonFunctions.GetScripId(Convert.ToInt32(ScripCode), Exchange.ZALVITRO.ToString());
                            }
                            else
                            {
                                ScripCode = Convert.ToString(CommonFunctions.GetNSEScripCodeFromISIN(splits[4], Exchange.NSE.ToString()));
                                if (ScripCode != string.Empty && ScripCode != "-1")
                                {
                                    _ParentBatchModel.ScripID = CommonFunctions.GetScripId(Convert.ToInt32(ScripCode), Exchange.NSE.ToString());
                                }
                            }

                            // Leading zeros are removed before validation only. For example,
                            // "000150" is checked as "150", and Convert.ToInt64 still stores 150
                            // from the original text.
                            Validations.ValidateQuantity1(ScripCode, splits[6].Trim().TrimStart('0'), ref validationError, ref Message_Category);

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                _ParentBatchModel.Quantity = Convert.ToInt64(splits[6]);
                            }
                        }

                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;
                            // Only the exact uppercase values "CAP" and "AVG" are accepted. The
                            // add and update paths turn any value other than "CAP" into
                            // PriceConditionType.AVG.
                            if (string.IsNullOrWhiteSpace(splits[7]))
                            {
                                validationError = "Price Condition cannot empty";
                            }
                            else if (!splits[7].Equals("CAP") && !splits[7].Equals("AVG"))
                            {
                                validationError = "Invalid Price Condition";
                            }

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                _ParentBatchModel.PriceCondition = splits[7];
                            }
                        }

                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            // The file carries the price in hundredths. After validation it is
                            // divided by 100 and kept as two-decimal text.
                            Validations.ValidateValue(splits[8], ref validationError, ref Message_Category);

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                double price = 0;

                                price = Convert.ToDouble(splits[8]) / 100;

                                // For example, "12345" becomes 123.45 and is stored as "123.45",
                                // and "5" becomes "0.05". The column itself is overwritten with
                                // the formatted text.
                                splits[8] = string.Format("{0:0.00}", Convert.ToDouble(Convert.ToDouble(splits[8]) / 100));

                                _ParentBatchModel.ConditionPrice = splits[8];
                            }
                        }
                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            // Broker remarks are optional. When present they may not contain a
                            // comma and may hold at most 200 characters.
                            if (!string.IsNullOrWhiteSpace(splits[10]))
                            {
                                if (splits[10].Contains(","))
                                {
                                    validationError = "Comma is not allowed in Broker Remarks";
                                }
                                else if (splits[10].Length > 200)
                                {
                                    validationError = "Maximum 200 characters allowed for broker remark";
                                }
                            }

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                _ParentBatchModel.BrokerRemarks = splits[10];
                            }
                        }

                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            // Internal remarks follow the same rules as broker remarks: optional,
                            // no comma, at most 200 characters.
                            if (!string.IsNullOrWhiteSpace(splits[11]))
                            {
                                if (splits[11].Contains(","))
                                {
                                    validationError = "Comma is not allowed in Internal Remarks";
                                }
                                else if (splits[11].Length > 200)
                                {
                                    validationError = "Maximum 200 characters allowed for internal remark";
                                }
                            }

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                _ParentBatchModel.InternalRemarks = splits[11];
                            }
                        }

                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            // Leading zeros are trimmed before the checks, and the trimmed text is
                            // what gets stored. For example, "00AB12" becomes "AB12", while "000"
                            // trims to empty and is rejected as empty or zero.
                            if (!string.IsNullOrWhiteSpace(splits[9]))
                            {
                                splits[9] = splits[9].TrimStart('0');

                                if (splits[9].Length > 21)
                                {
                                    validationError = "Maximum 21 characters allowed for Scheme";
                                }
                                else if (!(splits[9].Length > 0))
                                {
                                    validationError = "Scheme cannot be empty or Zero";
                                }
                                else if (!System.Text.RegularExpressions.Regex.IsMatch(splits[9], "^[a-zA-Z0-9]+$")) //Checking Schema Format - allow only AlphaNumeric values
                                {
                                    validationError = "Scheme entered should " + "be Non-Zero Alphanumberic value with no spaces and special characters.";
                                }
                            }
                            else if (string.IsNullOrEmpty(splits[9]) || string.IsNullOrWhiteSpace(splits[9]))
                            {
                                // A blank or missing scheme is rejected with the same message as
                                // an all-zero one.
                                validationError = "Scheme cannot be empty or Zero";
                            }

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                            else
                            {
                                _ParentBatchModel.Account = splits[9];
                            }
                        }

                        // State checks for updates against ParentInstructionList. The row must
                        // match an existing instruction with the same User InstID. A match under
                        // the same trader is checked for deleted, fully executed, ISIN, side and
                        // quantity changes. A live match under another trader marks the row as a
                        // clone.
                        if (_ParentBatchModel.AUDFlag == "U" && !isInstructionNotValid)
                        {
                            for (int i3 = 0; i3 < InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count; i3++)
                            {
                                // Only the User InstID is compared at first. The trader comparison
                                // below decides between a direct update and a clone.
                                if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].UserInstId == _ParentBatchModel.UserInstID)
                                {
                                    if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].InstTrader != _ParentBatchModel.DealerID)
                                    {
                                        // Deleted instructions under other traders are skipped
                                        // without setting ExistCheck, so they alone never count as
                                        // a match.
                                        if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].InstructionStatus.Contains("Deleted"))
                                        {
                                            continue;
                                        }
                                        else if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].InstructionStatus.Contains("Fully Split"))
                                        {
                                            if (!isInstructionNotValid)
                                            {
                                                validationError = string.Empty;

                                                validationError = "There are multiple active instructions with same UserInstID";

                                                if (validationError != string.Empty)
                                                {
                                                    strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                                    ErrorCount = ErrorCount + 1;
                                                    isInstructionNotValid = true;
                                                }
                                            }

                                            break;
                                        }
                                        else 
                                        {
                                            // A live instruction under another trader makes the
                                            // row a clone. The loop keeps scanning, so a later
                                            // same-trader match resets IsClone to false.
                                            _ParentBatchModel.IsClone = true;
                                        }

                                        ExistCheck = true;
                                    }
                                    else
                                    {
                                        // A same-trader match is the definitive target. Its checks
                                        // run, and the loop then stops at the break below.
                                        ExistCheck = true;
                                        _ParentBatchModel.IsClone = false;
                                        // InstructionStatusNew values "Deleted" and "MD" both
                                        // block the update.
                                        if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].InstructionStatusNew == "Deleted" || 
                                            InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].InstructionStatusNew == "MD")
                                        {
                                            if (!isInstructionNotValid)
                                            {
                                                validationError = string.Empty;

                                                validationError = "Instruction is deleted, cannot update";

                                                if (validationError != string.Empty)
                                                {
                                                    strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                                    ErrorCount = ErrorCount + 1;
                                                    isInstructionNotValid = true;
                                                }
                                            }
                                        }
                                        else
                                        {
                                            // The update is blocked only when the status equals
                                            // this exact text. Other fully split states still go
                                            // through the checks below.
                                            if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].InstructionStatus == "Fully Split - Fully Executed")
                                            {
                                                if (!isInstructionNotValid)
                                                {
                                                    validationError = string.Empty;

                                                    validationError = "Instruction is Fully Executed, cannot update";

                                                    if (validationError != string.Empty)
                                                    {
                                                        strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                                        ErrorCount = ErrorCount + 1;
                                                        isInstructionNotValid = true;
                                                    }
                                                }
                                            }

                                            if (!isInstructionNotValid)
                                            {
                                                validationError = string.Empty;

                                                // The row's ISIN must match the ISIN of the scrip
                                                // stored for this instruction in
                                                // ParentInstructionMemory.
                                                UpdateISINCodeValidationCheck(i3, ref validationError, _ParentBatchModel.INSINCode);

                                                if (validationError != string.Empty)
                                                {
                                                    strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                                    ErrorCount = ErrorCount + 1;
                                                    isInstructionNotValid = true;
                                                }
                                            }

                                            if (!isInstructionNotValid)
                                            {
                                                validationError = string.Empty;

                                                // Buy/sell must equal the stored BuyOrSell value
                                                // exactly.
                                                UpdateBorSValidationCheck(i3, ref validationError, _ParentBatchModel.BuySell);

                                                if (validationError != string.Empty)
                                                {
                                                    strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                                    ErrorCount = ErrorCount + 1;
                                                    isInstructionNotValid = true;
                                                }
                                            }

                                            if (!isInstructionNotValid)
                                            {
                                                validationError = string.Empty;

                                                // Quantity changes are limited by the pending
                                                // quantity and by the current quantity. See
                                                // UpdateQTYValidationCheck.
                                                UpdateQTYValidationCheck(i3, ref validationError, _ParentBatchModel.Quantity);

                                                if (validationError != string.Empty)
                                                {
                                                    strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                                    ErrorCount = ErrorCount + 1;
                                                    isInstructionNotValid = true;
                                                }
                                            }
                                        }
                                        break;
                                    }
                                }
                            }

                            // An empty instruction list gets its own message instead of the
                            // generic "not available".
                            if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count == 0 && (_ParentBatchModel.AUDFlag == "U" || _ParentBatchModel.AUDFlag == "D"))
                            {
                                if (!isInstructionNotValid)
                                {
                                    validationError = string.Empty;

                                    validationError = "No instruction present for update";

                                    if (validationError != string.Empty)
                                    {
                                        strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                        ErrorCount = ErrorCount + 1;
                                        isInstructionNotValid = true;
                                    }
                                }
                            }

                            // No live match under any trader means there is nothing to update.
                            // Only a deleted match under another trader also ends here.
                            if (!ExistCheck)
                            {
                                if (!isInstructionNotValid)
                                {
                                    validationError = string.Empty;
                                    
                                    validationError = "Parent instruction is not available for User InstID: " + _ParentBatchModel.UserInstID + " to update";

                                    if (validationError != string.Empty)
                                    {
                                        strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                        ErrorCount = ErrorCount + 1;
                                        isInstructionNotValid = true;
                                    }
                                }
                            }
                        }

                        // State checks for deletes. An exact trader and User InstID match must
                        // exist. It must not already be deleted or fully executed. None of its
                        // splits may await a response, and at least one eligible split must still
                        // be open.
                        if (_ParentBatchModel.AUDFlag == "D" && !isInstructionNotValid)
                        {
                            for (int i3 = 0; i3 < InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count; i3++)
                            {
                                if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].InstTrader == _ParentBatchModel.DealerID
                                    && InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].UserInstId == _ParentBatchModel.UserInstID)
                                {
                                    ExistCheck = true;

                                    if (
                                        InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].InstructionStatusNew == "Deleted" ||
                                        InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].InstructionStatusNew == "MD"
                                        )
                                    {
                                        if (!isInstructionNotValid)
                                        {
                                            validationError = string.Empty;

                                            validationError = "Instruction is already deleted";

                                            if (validationError != string.Empty)
                                            {
                                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                                ErrorCount = ErrorCount + 1;
                                                isInstructionNotValid = true;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // The parent quantity is stored as text and compared with
                                        // the traded quantity. For example, 500 ordered and 500
                                        // traded blocks the delete.
                                        if (Convert.ToInt64(InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].Quantity) == InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].TradedQuantity)
                                        {
                                            if (!isInstructionNotValid)
                                            {
                                                validationError = string.Empty;

                                                validationError = "Fully executed. Cannot delete instruction.";

                                                if (validationError != string.Empty)
                                                {
                                                    strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                                    ErrorCount = ErrorCount + 1;
                                                    isInstructionNotValid = true;
                                                }
                                            }
                                        }
                                        else
                                        {
                                            bool istrue = true;
                                            // Any split of this parent in status AR blocks the
                                            // delete with the awaiting-response message below.
                                            if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.Any())
                                            {
                                                foreach (var Object in MainWindowVM.GetInstance.SplitInstructionMemory.Values)
                                                {
                                                    if (Object.ParentInstructionID == InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].ParentInstructionID)
                                                    {
                                                        if (Object.InstructionStatus == InstructionStatus.AR)
                                                        {
                                                            istrue = false;
                                                        }
                                                    }
                                                }
                                            }

                                            if (istrue)
                                            {
                                                if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.Any())
                                                {
                                                    // An eligible split is Accepted with flag A or U, or
                                                    // Rejected with flag U or D. It counts as open when
                                                    // its quantity is not yet covered by traded plus
                                                    // deleted quantity. Any open one keeps the complete
                                                    // splits from raising the fully-executed error.
                                                    bool hasOpenSplit = MainWindowVM.GetInstance.SplitInstructionMemory.Values.Any(s => s.ParentInstructionID == InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].ParentInstructionID
                                                        && (s.InstructionStatus == InstructionStatus.Accepted && (s.AUDFlag == "A" || s.AUDFlag == "U") || s.InstructionStatus == InstructionStatus.Rejected && (s.AUDFlag == "U" || s.AUDFlag == "D"))
                                                        && Convert.ToInt64(s.SplitQuantity) != (s.SplitTradedQuantity + s.SplitDeletedQuantity));
                                                    foreach (var Object in MainWindowVM.GetInstance.SplitInstructionMemory.Values)
                                                    {
                                                        if (Object.ParentInstructionID == InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].ParentInstructionID)
                                                        {
                                                            if (Object.InstructionStatus == InstructionStatus.Accepted && Object.AUDFlag == "A" ||
                                                                Object.InstructionStatus == InstructionStatus.Accepted && Object.AUDFlag == "U" ||
                                                                Object.InstructionStatus == InstructionStatus.Rejected && Object.AUDFlag == "U" ||
                                                                Object.InstructionStatus == InstructionStatus.Rejected && Object.AUDFlag == "D")
                                                            {
                                                                // A split is complete when its quantity equals
                                                                // traded plus deleted. For example, 100 with 70
                                                                // traded and 30 deleted is complete, and that makes
                                                                // the delete fail when no eligible split is still open.
                                                                if (!hasOpenSplit && Convert.ToInt64(Object.SplitQuantity) == (Object.SplitTradedQuantity + Object.SplitDeletedQuantity))//fully splitted - fully executed
                                                                {
                                                                    if (!isInstructionNotValid)
                                                                    {
                                                                        validationError = string.Empty;

                                                                        validationError = "Fully executed. Cannot delete instruction.";

                                                                        if (validationError != string.Empty)
                                                                        {
                                                                            strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                                                            ErrorCount = ErrorCount + 1;
                                                                            isInstructionNotValid = true;
                                                                        }
                                                                    }
                                                                }
                                                            }
                                                        }
                                                    }
                                                }
                                            }
                                            else
                                            {
                                                // Reached when a split of this parent is in AR
                                                // status.
                                                if (!isInstructionNotValid)
                                                {
                                                    validationError = string.Empty;

                                                    validationError = "Either of the instruction is in Awaiting Response, Awaiting Update Response or Awaiting Delete Response status.";

                                                    if (validationError != string.Empty)
                                                    {
                                                        strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                                        ErrorCount = ErrorCount + 1;
                                                        isInstructionNotValid = true;
                                                    }
                                                }
                                            }
                                        }
                                    }
                                    // Only the first exact match is examined.
                                    break;
                                }
                            }

                            // An empty instruction list gets a delete-specific message ahead of
                            // the generic "not available".
                            if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count == 0 && _ParentBatchModel.AUDFlag == "D")
                            {
                                if (!isInstructionNotValid)
                                {
                                    validationError = string.Empty;

                                    validationError = "No instruction present for delete";

                                    if (validationError != string.Empty)
                                    {
                                        strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                        ErrorCount = ErrorCount + 1;
                                        isInstructionNotValid = true;
                                    }
                                }
                            }

                            // Without an exact trader and User InstID match there is nothing to
                            // delete.
                            if (!ExistCheck)
                            {
                                if (!isInstructionNotValid)
                                {
                                    validationError = string.Empty;

                                    validationError = "Parent instruction is not available for User InstID: " + _ParentBatchModel.UserInstID + " to delete";

                                    if (validationError != string.Empty)
                                    {
                                        strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                        ErrorCount = ErrorCount + 1;
                                        isInstructionNotValid = true;
                                    }
                                }
                            }
                        }

                    }
                    else
                    {
                        // Any row without exactly 12 columns fails here, and none of the column
                        // checks run.
                        if (!isInstructionNotValid)
                        {
                            validationError = string.Empty;

                            validationError = "Invalid number of parameters";

                            if (validationError != string.Empty)
                            {
                                strErrors.AppendLine(((i + 1)) + " Error: " + validationError);
                                ErrorCount = ErrorCount + 1;
                                isInstructionNotValid = true;
                            }
                        }
                    }

                    // Each row is either appended to the batch or recorded as one error block. It
                    // is never both.
                    if (ErrorCount == 0)
                    {
                        ParentBatchCollection.Add(_ParentBatchModel);
                    }
                    else
                    {
                        // One entry per failing row holds that row's numbered message. Any
                        // empty-string entry is then removed.
                        ErrorCollection.Add(strErrors.ToString());
                        ErrorCollection.Remove(string.Empty);
                        GlobaleUserInstID.Add(splits[2]);
                    }

                    if (ErrorCount > 0)
                        TotalErrorCount += ErrorCount;

                    // Published after every row, so the error view's totals follow the load as it
                    // runs.
                    ParentBatchLoadFileErrorsVM.TotalCount = RecordCount;
                    ParentBatchLoadFileErrorsVM.Errorcount = ErrorCollection.Count;
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }
            }

            // One bad row discards the whole batch. The valid rows are not kept for submission.
            if (ErrorCollection.Count > 0)
            {
                if (ParentBatchCollection != null)
                    ParentBatchCollection.Clear();

                mWindow = System.Windows.Application.Current.Windows.OfType<ParentBatch>().FirstOrDefault();
            }
            else
            {
                // The title shows how many rows are ready, for example "Parent Instruction Batch |
                // Count: 4".
                mWindow.Title = "Parent Instruction Batch | Count: " + ParentBatchCollection.Count;
            }

            // With nothing to submit, because rows failed or the queue was empty, the batch window
            // is closed.
            if (ParentBatchCollection != null && ParentBatchCollection.Count == 0)
            {
                var WindowExists = System.Windows.Application.Current.Windows.OfType<ParentBatch>().FirstOrDefault();
                if (WindowExists != null)
                {
                    WindowExists.Close();
                }
            }
        }

        /// <summary>
        /// Checks a new quantity against the stored instruction at list index i. A decrease may not
        /// exceed the pending quantity, and an increase may not exceed the current quantity. For
        /// example, with 100 ordered and 40 pending, 70 passes (−30), 50 fails (−50 &gt; 40), 200
        /// passes (+100) and 250 fails (+150 &gt; 100).
        /// </summary>
        public static bool UpdateQTYValidationCheck(int i, ref string ErrorMessage, long QTY)
        {
            localDummyParentInstructionModel = new ParentInstructionModel();
            localDummyParentInstructionModel.ParentInstructionID = (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].ParentInstructionID);

            long displaystrquantityqtyvalue;

            // A parent ID of 0 means there is no stored instruction. The difference is then the
            // full quantity, and neither limit below applies.
            if (localDummyParentInstructionModel.ParentInstructionID != 0)
                displaystrquantityqtyvalue = QTY - Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID].Quantity);
            else
                displaystrquantityqtyvalue = QTY;

            if (localDummyParentInstructionModel.ParentInstructionID != 0 && displaystrquantityqtyvalue < 0)
            {
                if (Math.Abs(displaystrquantityqtyvalue) > Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID].PendingQuantity))
                {
                    ErrorMessage = "Quantity should be greater than total split quantity.";
                    return false;
                }
            }
            else if (localDummyParentInstructionModel.ParentInstructionID != 0 && displaystrquantityqtyvalue > 0)
            {
                if (Math.Abs(displaystrquantityqtyvalue) > Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID].Quantity))
                {
                    ErrorMessage = "Quantity cannot be increased to more than double in a single step.";
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Fails when the requested buy/sell text differs from the stored BuyOrSell. The comparison
        /// is exact and case-sensitive.
        /// </summary>
        public static bool UpdateBorSValidationCheck(int i, ref string ErrorMessage,string BuySell)
        {
            localDummyParentInstructionModel = new ParentInstructionModel();
            localDummyParentInstructionModel.ParentInstructionID = (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].ParentInstructionID);

            // The instruction ID from the list row must be a key of ParentInstructionMemory, or
            // the indexer throws.
            String strBuyOrSellFlag = MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID].BuyOrSell;

            if (strBuyOrSellFlag != BuySell)
            {
                ErrorMessage = "Buy Sell Flag can't be changed while update";
                return false;
            }

            return true;
        }

        /// <summary>
        /// The ISIN of the stored scrip is resolved on the ZALVITRO equity segment when the scrip is in
        /// the ZALVITRO master. Otherwise it is resolved on the NSE equity segment, and the result must
        /// equal the row's ISIN.
        /// </summary>
        public static bool UpdateISINCodeValidationCheck(int i, ref string ErrorMessage, string ISINCode)
        {
            string _ISINText = string.Empty;

            localDummyParentInstructionModel = new ParentInstructionModel();
            localDummyParentInstructionModel.ParentInstructionID = (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].ParentInstructionID);

            // The stored scrip code must parse as Int32 for the master lookup and as Int64 for the
            // ISIN lookup.
            String strScripCode = MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID].ScripCode;
            
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(strScripCode)))
            {
                _ISINText = CommonFunctions.GetISIN(Convert.ToInt64(strScripCode), Exchange.ZALVITRO.ToString(), Segment.Equity.ToString());
            }
            else
            {
                _ISINText = CommonFunctions.GetISIN(Convert.ToInt64(strScripCode), Exchange.NSE.ToString(), Segment.NEquity.ToString());
            }

            if (_ISINText != ISINCode)
            {
                ErrorMessage = "ISIN Code can't be changed while update";
                return false;
            }

            return true;
        }

        /// <summary>
        /// Applies only to adds. It rejects a User InstID already used by the same trader in
        /// ParentInstructionList, and the first such row ends the scan. The same ID under a
        /// different trader passes.
        /// </summary>
        public static bool AddUserInstIDCheck(ref string ErrorMessage,string UserInstID, string AUD,long DealerID)
        {
            for (int i3 = 0; i3 < InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count; i3++)
            {
                if (AUD == "A" && 
                    InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].UserInstId == UserInstID)
                {
                    if (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i3].InstTrader == DealerID)
                    {
                        ErrorMessage = "User InstID: " + UserInstID + " is already present in parent instruction";
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Builds a new-instruction request from ParentBatchCollection[0] with parent ID 0, so the
        /// AUD flag and the processor action both come out "A". Ownership fields are filled per
        /// role, and the model is published to MemoryManager before the authentication processor
        /// sends it.
        /// </summary>
        public static void AddParentThroughBatch()
        {
            localDummyParentInstructionModel = new ParentInstructionModel();
            
            IsFromBatch = true;

            localDummyParentInstructionModel.ParentInstructionID = 0;
            localDummyParentInstructionModel.UserInstId = ParentBatchCollection[0].UserInstID;
            // The scrip code prefers ZALVITRO and falls back to NSE when the ZALVITRO lookup returns "-1".
            // This matches the validation step.
            localDummyParentInstructionModel.ScripCode = CommonFunctions.GetNSEScripCodeFromISIN(ParentBatchCollection[0].INSINCode, Exchange.ZALVITRO.ToString()).ToString();
            if (localDummyParentInstructionModel.ScripCode == "-1")
            {
                localDummyParentInstructionModel.ScripCode = CommonFunctions.GetNSEScripCodeFromISIN(ParentBatchCollection[0].INSINCode, Exchange.NSE.ToString()).ToString();
            }
            // ScripID is requested on the exchange whose master holds the scrip code.
            localDummyParentInstructionModel.ScripID = MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(localDummyParentInstructionModel.ScripCode))
                ? CommonFunctions.GetScripId(Convert.ToInt64(localDummyParentInstructionModel.ScripCode), Exchange.ZALVITRO, Segment.Equity)
                : CommonFunctions.GetScripId(Convert.ToInt64(localDummyParentInstructionModel.ScripCode), Exchange.NSE, Segment.NEquity);
            
            // The ISIN is read back from the exchange whose master holds the resolved scrip code,
            // using the same choice made for ScripID above.
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(localDummyParentInstructionModel.ScripCode)))
            {
                localDummyParentInstructionModel.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(localDummyParentInstructionModel.ScripCode), Exchange.ZALVITRO.ToString(), Segment.Equity.ToString());
            }
            else
            {
                localDummyParentInstructionModel.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(localDummyParentInstructionModel.ScripCode), Exchange.NSE.ToString(), Segment.NEquity.ToString());
            }

            localDummyParentInstructionModel.ExecutionIntimation = false;
            // A new instruction starts with its whole quantity pending. For example, 500 ordered
            // gives 500 pending.
            localDummyParentInstructionModel.Quantity = ParentBatchCollection[0].Quantity.ToString();
            localDummyParentInstructionModel.PendingQuantity = ParentBatchCollection[0].Quantity.ToString();
            // ConditionPrice is already two-decimal text, so Price and ConditionPrice both keep
            // the same value, for example "123.45".
            localDummyParentInstructionModel.Price = string.Format("{0:0.00}", Convert.ToDouble(ParentBatchCollection[0].ConditionPrice));

            if (ParentBatchCollection[0].PriceCondition == ("CAP"))
            {
                localDummyParentInstructionModel.PriceCondition = PriceConditionType.CAP;
            }
            else
            {
                localDummyParentInstructionModel.PriceCondition = PriceConditionType.AVG;
            }

            localDummyParentInstructionModel.ConditionPrice = string.Format("{0:0.00}", Convert.ToDouble(ParentBatchCollection[0].ConditionPrice));
            localDummyParentInstructionModel.Account = string.IsNullOrWhiteSpace(ParentBatchCollection[0].Account) ? string.Empty : ParentBatchCollection[0].Account;
            localDummyParentInstructionModel.BuyOrSell = ParentBatchCollection[0].BuySell;
            localDummyParentInstructionModel.IsDeleted = false;
            localDummyParentInstructionModel.Remarks = string.IsNullOrWhiteSpace(ParentBatchCollection[0].BrokerRemarks) ? string.Empty : ParentBatchCollection[0].BrokerRemarks;
            localDummyParentInstructionModel.InternalRemarks = string.IsNullOrWhiteSpace(ParentBatchCollection[0].InternalRemarks) ? string.Empty : ParentBatchCollection[0].InternalRemarks;
            localDummyParentInstructionModel.UserId = UtilityLoginDetails.GETInstance.InstId;
            localDummyParentInstructionModel.DealerId = Convert.ToInt32(UtilityLoginDetails.GETInstance.DealerId);
            localDummyParentInstructionModel.InitiateFrom = 0;

            // The ID was set to 0 above, so this always yields "A", and LastUpdated starts empty.
            localDummyParentInstructionModel.AUDFlag = localDummyParentInstructionModel.ParentInstructionID == 0 ? ("A") : ("U");

            if (localDummyParentInstructionModel.AUDFlag == "A")
                localDummyParentInstructionModel.LastUpdated = string.Empty;

            // A Fund Manager submits on behalf of the dealer named in the row. The instruction's
            // member and trader come from that dealer's record, and the fund manager fields are
            // the user's own.
            if (UtilityLoginDetails.GETInstance.NewRole == "Fund Manager")
            {
                if (localDummyParentInstructionModel.AUDFlag == "A")
                {
                    int DealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + Convert.ToInt32(ParentBatchCollection[0].DealerID);
                    int FundManagerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + UtilityLoginDetails.GETInstance.DealerId;
                    localDummyParentInstructionModel.InstMember = MainWindowVM.GetInstance.DealerMemory[DealerID].UserMemberId;
                    localDummyParentInstructionModel.InstTrader = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerTraderId;
                    localDummyParentInstructionModel.FundManagerId = UtilityLoginDetails.GETInstance.DealerId;
                    // Bolt member and trader are set to -1 in every add branch.
                    localDummyParentInstructionModel.BoltMember = -1;
                    localDummyParentInstructionModel.BoltTrader = -1;
                    localDummyParentInstructionModel.CreatedMemberBy = UtilityLoginDetails.GETInstance.InstId;
                    localDummyParentInstructionModel.CreatedTraderBy = UtilityLoginDetails.GETInstance.DealerId;
                    localDummyParentInstructionModel.UpdatedMemberBy = UtilityLoginDetails.GETInstance.InstId;
                    localDummyParentInstructionModel.UpdatedTraderBy = UtilityLoginDetails.GETInstance.DealerId;

                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(FundManagerID))
                    {
                        localDummyParentInstructionModel.FundManagerName = MainWindowVM.GetInstance.DealerMemory[FundManagerID].DealerName;
                        localDummyParentInstructionModel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[FundManagerID].ShortName;
                        localDummyParentInstructionModel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[FundManagerID].DealerName;
                        localDummyParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[FundManagerID].ShortName;
                        localDummyParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[FundManagerID].DealerName;
                    }

                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(DealerID))
                    {
                        localDummyParentInstructionModel.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerName;
                    }
                }
            }
            else if (UtilityLoginDetails.GETInstance.NewRole == "Dealer")
            {
                // A dealer submits as themselves. The fund manager comes from column 0 unless that
                // value is 0.
                if (localDummyParentInstructionModel.AUDFlag == "A")
                {
                    int DealerID;

                    // A zero fund manager ID is sent as -1 with an empty name. A non-zero ID
                    // missing from DealerMemory leaves both fields at their model defaults.
                    if (ParentBatchCollection[0].FundManagerID == 0)
                    {
                        localDummyParentInstructionModel.FundManagerId = -1;
                        localDummyParentInstructionModel.FundManagerName = string.Empty;
                    }
                    else
                    {
                        // The fund manager ID sent is the record's DealerTraderId, reached through
                        // the usual InstId * 10000 key.
                        int ExternalID = (UtilityLoginDetails.GETInstance.InstId * 10000) + Convert.ToInt32(ParentBatchCollection[0].FundManagerID);
                        if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(ExternalID))
                        {
                            localDummyParentInstructionModel.FundManagerId = MainWindowVM.GetInstance.DealerMemory[ExternalID].DealerTraderId;
                            localDummyParentInstructionModel.FundManagerName = MainWindowVM.GetInstance.DealerMemory[ExternalID].DealerName;
                        }
                    }

                    localDummyParentInstructionModel.InstMember = UtilityLoginDetails.GETInstance.InstId;
                    localDummyParentInstructionModel.InstTrader = UtilityLoginDetails.GETInstance.DealerId;
                    localDummyParentInstructionModel.BoltMember = -1;
                    localDummyParentInstructionModel.BoltTrader = -1;
                    localDummyParentInstructionModel.CreatedMemberBy = UtilityLoginDetails.GETInstance.InstId;
                    localDummyParentInstructionModel.CreatedTraderBy = UtilityLoginDetails.GETInstance.DealerId;
                    localDummyParentInstructionModel.UpdatedMemberBy = UtilityLoginDetails.GETInstance.InstId;
                    localDummyParentInstructionModel.UpdatedTraderBy = UtilityLoginDetails.GETInstance.DealerId;

                    DealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + UtilityLoginDetails.GETInstance.DealerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(DealerID))
                    {
                        localDummyParentInstructionModel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[DealerID].ShortName;
                        localDummyParentInstructionModel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerName;
                        localDummyParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[DealerID].ShortName;
                        localDummyParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerName;
                        localDummyParentInstructionModel.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerName;
                    }
                }
            }
            else if (UtilityLoginDetails.GETInstance.NewRole == ConstantMessages.ChiefDealer)
            {
                // A chief dealer submits for the dealer in the row with no fund manager (-1). The
                // row's dealer must be in DealerMemory for the InstTrader lookup.
                if (localDummyParentInstructionModel.AUDFlag == "A")
                {
                    int DealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + Convert.ToInt32(ParentBatchCollection[0].DealerID);
                        localDummyParentInstructionModel.FundManagerId = -1;
                        localDummyParentInstructionModel.FundManagerName = string.Empty;

                    localDummyParentInstructionModel.InstMember = UtilityLoginDetails.GETInstance.InstId;
                    localDummyParentInstructionModel.InstTrader = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerTraderId;
                    localDummyParentInstructionModel.BoltMember = -1;
                    localDummyParentInstructionModel.BoltTrader = -1;
                    localDummyParentInstructionModel.CreatedMemberBy = UtilityLoginDetails.GETInstance.InstId;
                    localDummyParentInstructionModel.CreatedTraderBy = UtilityLoginDetails.GETInstance.DealerId;
                    localDummyParentInstructionModel.UpdatedMemberBy = UtilityLoginDetails.GETInstance.InstId;
                    localDummyParentInstructionModel.UpdatedTraderBy = UtilityLoginDetails.GETInstance.DealerId;


                    int ChiefDealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + UtilityLoginDetails.GETInstance.DealerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(ChiefDealerID))
                    {
                        localDummyParentInstructionModel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[ChiefDealerID].ShortName;
                        localDummyParentInstructionModel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[ChiefDealerID].DealerName;
                        localDummyParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[ChiefDealerID].ShortName;
                        localDummyParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[ChiefDealerID].DealerName;
                        localDummyParentInstructionModel.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerName;
                    }
                }
            }
            // The model is published before sending, so other code can read the request in flight
            // through MemoryManager.
            MemoryManager.DummyParentInstructionModel = localDummyParentInstructionModel;
            if (EInstituteParentInstructionProcessor == null)
            {
                EInstituteParentInstructionProcessor = new INSTAuthenticationProcessor();
            }
            // The action string is worked out again from the parent ID, which is 0 here, so it is
            // "A".
            EInstituteParentInstructionProcessor.ProcessInstitueParentInstructionRequest(localDummyParentInstructionModel, (localDummyParentInstructionModel.ParentInstructionID == 0 ? "A" : "U"), false);
        }

        /// <summary>
        /// Builds an update for the instruction at list index i from ParentBatchCollection[0].
        /// Ownership and creation fields are copied from the stored instruction, and the current
        /// user becomes the updater. The result goes to the processor as a "U" request, or to
        /// CloneParentInstruction when validation marked the row as a clone.
        /// </summary>
        public static void UpdateParentThroughBatch(int i)
        {
            localDummyParentInstructionModel = new ParentInstructionModel();

            IsFromBatch = true;
            // Like the add path, the update path retries the scrip lookup on NSE when the
            // ZALVITRO lookup fails.
            localDummyParentInstructionModel.ScripCode = CommonFunctions.GetNSEScripCodeFromISIN(ParentBatchCollection[0].INSINCode, Exchange.ZALVITRO.ToString()).ToString();
            if (localDummyParentInstructionModel.ScripCode == "-1")
            {
                localDummyParentInstructionModel.ScripCode = CommonFunctions.GetNSEScripCodeFromISIN(ParentBatchCollection[0].INSINCode, Exchange.NSE.ToString()).ToString();
            }
            localDummyParentInstructionModel.ScripID = MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(localDummyParentInstructionModel.ScripCode))
                ? CommonFunctions.GetScripId(Convert.ToInt64(localDummyParentInstructionModel.ScripCode), Exchange.ZALVITRO, Segment.Equity)
                : CommonFunctions.GetScripId(Convert.ToInt64(localDummyParentInstructionModel.ScripCode), Exchange.NSE, Segment.NEquity);
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(localDummyParentInstructionModel.ScripCode)))
            {
                localDummyParentInstructionModel.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(localDummyParentInstructionModel.ScripCode), Exchange.ZALVITRO.ToString(), Segment.Equity.ToString());
            }
            else
            {
                localDummyParentInstructionModel.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(localDummyParentInstructionModel.ScripCode), Exchange.NSE.ToString(), Segment.NEquity.ToString());
            }

            localDummyParentInstructionModel.ExecutionIntimation = false;
            // A non-zero ID here makes the AUD flag "U". The stored instruction must then exist in
            // ParentInstructionMemory for the lookups that follow.
            localDummyParentInstructionModel.ParentInstructionID = (InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].ParentInstructionID);

            long displaystrquantityqty;

            // PendingQuantity is set to the change from the stored quantity. For example, updating
            // 100 to 150 gives "50", and updating 100 to 80 gives "-20".
            if (localDummyParentInstructionModel.ParentInstructionID != 0)
                displaystrquantityqty = ParentBatchCollection[0].Quantity - Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID].Quantity);
            else
                displaystrquantityqty = ParentBatchCollection[0].Quantity;

            localDummyParentInstructionModel.Quantity = ParentBatchCollection[0].Quantity.ToString();
            if (localDummyParentInstructionModel.ParentInstructionID == 0)
                localDummyParentInstructionModel.PendingQuantity = displaystrquantityqty.ToString();
            else
                localDummyParentInstructionModel.PendingQuantity = displaystrquantityqty.ToString();
            localDummyParentInstructionModel.Price = string.Format("{0:0.00}", Convert.ToDouble(ParentBatchCollection[0].ConditionPrice));

            if (ParentBatchCollection[0].PriceCondition == ("CAP"))
            {
                localDummyParentInstructionModel.PriceCondition = PriceConditionType.CAP;
            }
            else
            {
                localDummyParentInstructionModel.PriceCondition = PriceConditionType.AVG;
            }

            localDummyParentInstructionModel.ConditionPrice = string.Format("{0:0.00}", Convert.ToDouble(ParentBatchCollection[0].ConditionPrice));
            // Value is worked out from the new quantity and the two-decimal price through
            // GetValueInWords.
            localDummyParentInstructionModel.Value = CommonFunctions.GetValueInWords(Convert.ToInt64(localDummyParentInstructionModel.Quantity), Convert.ToDecimal(localDummyParentInstructionModel.ConditionPrice));
            localDummyParentInstructionModel.Account = string.IsNullOrWhiteSpace(ParentBatchCollection[0].Account) ? string.Empty : ParentBatchCollection[0].Account;
            localDummyParentInstructionModel.BuyOrSell = ParentBatchCollection[0].BuySell;
            localDummyParentInstructionModel.IsDeleted = false;
            localDummyParentInstructionModel.Remarks = string.IsNullOrWhiteSpace(ParentBatchCollection[0].BrokerRemarks) ? string.Empty : ParentBatchCollection[0].BrokerRemarks;
            localDummyParentInstructionModel.InternalRemarks = string.IsNullOrWhiteSpace(ParentBatchCollection[0].InternalRemarks) ? string.Empty : ParentBatchCollection[0].InternalRemarks;
            localDummyParentInstructionModel.UserId = UtilityLoginDetails.GETInstance.InstId;
            localDummyParentInstructionModel.DealerId = Convert.ToInt32(UtilityLoginDetails.GETInstance.DealerId);
            localDummyParentInstructionModel.InitiateFrom = 0;

            localDummyParentInstructionModel.AUDFlag = localDummyParentInstructionModel.ParentInstructionID == 0 ? ("A") : ("U");

            // For updates, LastUpdated is copied from the stored instruction.
            if (localDummyParentInstructionModel.AUDFlag == "A")
                localDummyParentInstructionModel.LastUpdated = string.Empty;
            else
                localDummyParentInstructionModel.LastUpdated = MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID].LastUpdated;

            // For a Fund Manager this block runs whatever the AUD flag is. The stored instruction
            // is read directly, so an ID of 0 would throw at the indexer.
            if (UtilityLoginDetails.GETInstance.NewRole == "Fund Manager")
            {
                ParentInstructionModel localModel = MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID];
                int DealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + UtilityLoginDetails.GETInstance.DealerId;

                localDummyParentInstructionModel.InstMember = localModel.InstMember;
                localDummyParentInstructionModel.InstTrader = localModel.InstTrader;
                localDummyParentInstructionModel.FundManagerId = localModel.FundManagerId;
                localDummyParentInstructionModel.BoltMember = localModel.BoltMember;
                localDummyParentInstructionModel.BoltTrader = localModel.BoltTrader;
                localDummyParentInstructionModel.CreatedMemberBy = localModel.CreatedMemberBy;
                localDummyParentInstructionModel.CreatedTraderBy = localModel.CreatedTraderBy;

                localDummyParentInstructionModel.UpdatedMemberBy = UtilityLoginDetails.GETInstance.InstId;
                localDummyParentInstructionModel.UpdatedTraderBy = UtilityLoginDetails.GETInstance.DealerId;

                int FundManagerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + localModel.FundManagerId;
                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(FundManagerID))
                {
                    localDummyParentInstructionModel.FundManagerName = MainWindowVM.GetInstance.DealerMemory[FundManagerID].DealerName;
                }

                // The creator's key is built from the stored creator member and trader IDs, not
                // from the current user's institution.
                int DealerID1 = (localModel.CreatedMemberBy * 10000) + localModel.CreatedTraderBy;
                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(DealerID1))
                {
                    localDummyParentInstructionModel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[DealerID1].ShortName;
                    localDummyParentInstructionModel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[DealerID1].DealerName;
                    localDummyParentInstructionModel.OnBehalfDealer = MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID].OnBehalfDealer;
                }

                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(DealerID))
                {
                    localDummyParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[DealerID].ShortName;
                    localDummyParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerName;
                }

                localDummyParentInstructionModel.UserInstId = localModel.UserInstId;
            }
            // For a dealer, ownership, creator display names and the fund manager name are all
            // copied from the stored instruction. The on-behalf name is taken from the stored
            // creator trader name.
            if (UtilityLoginDetails.GETInstance.NewRole == "Dealer")
            {
                if (localDummyParentInstructionModel.AUDFlag == "U")
                {
                    ParentInstructionModel localModel = MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID];
                    int DealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + UtilityLoginDetails.GETInstance.DealerId;

                    localDummyParentInstructionModel.InstMember = localModel.InstMember;
                    localDummyParentInstructionModel.InstTrader = localModel.InstTrader;
                    localDummyParentInstructionModel.FundManagerId = localModel.FundManagerId; 
                    localDummyParentInstructionModel.BoltMember = localModel.BoltMember;
                    localDummyParentInstructionModel.BoltTrader = localModel.BoltTrader;
                    localDummyParentInstructionModel.CreatedMemberBy = localModel.CreatedMemberBy;
                    localDummyParentInstructionModel.CreatedTraderBy = localModel.CreatedTraderBy;

                    localDummyParentInstructionModel.UpdatedMemberBy = UtilityLoginDetails.GETInstance.InstId;
                    localDummyParentInstructionModel.UpdatedTraderBy = UtilityLoginDetails.GETInstance.DealerId;

                    localDummyParentInstructionModel.FundManagerName = localModel.FundManagerName;

                    localDummyParentInstructionModel.DisplayCreatedMemberBy = localModel.DisplayCreatedMemberBy;
                    localDummyParentInstructionModel.DisplayCreatedTraderBy = localModel.DisplayCreatedTraderBy;

                        // The current user's own DealerMemory record is read without a key check,
                        // so it must exist.
                        localDummyParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[DealerID].ShortName;
                        localDummyParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerName;

                    localDummyParentInstructionModel.OnBehalfDealer = localModel.DisplayCreatedTraderBy;
                    localDummyParentInstructionModel.UserInstId = localModel.UserInstId;
                }
            }
            // For a chief dealer the copy is the same as for a dealer, except that OnBehalfDealer
            // is kept from the stored instruction.
            if (UtilityLoginDetails.GETInstance.NewRole == ConstantMessages.ChiefDealer)
            {
                if (localDummyParentInstructionModel.AUDFlag == "U")
                {
                    ParentInstructionModel localModel = MainWindowVM.GetInstance.ParentInstructionMemory[localDummyParentInstructionModel.ParentInstructionID];
                    int DealerID = (UtilityLoginDetails.GETInstance.InstId * 10000) + UtilityLoginDetails.GETInstance.DealerId;

                    localDummyParentInstructionModel.InstMember = localModel.InstMember;
                    localDummyParentInstructionModel.InstTrader = localModel.InstTrader;
                    localDummyParentInstructionModel.FundManagerId = localModel.FundManagerId;
                    localDummyParentInstructionModel.BoltMember = localModel.BoltMember;
                    localDummyParentInstructionModel.BoltTrader = localModel.BoltTrader;
                    localDummyParentInstructionModel.CreatedMemberBy = localModel.CreatedMemberBy;
                    localDummyParentInstructionModel.CreatedTraderBy = localModel.CreatedTraderBy;

                    localDummyParentInstructionModel.UpdatedMemberBy = UtilityLoginDetails.GETInstance.InstId;
                    localDummyParentInstructionModel.UpdatedTraderBy = UtilityLoginDetails.GETInstance.DealerId;

                    localDummyParentInstructionModel.FundManagerName = localModel.FundManagerName;

                    localDummyParentInstructionModel.DisplayCreatedMemberBy = localModel.DisplayCreatedMemberBy;
                    localDummyParentInstructionModel.DisplayCreatedTraderBy = localModel.DisplayCreatedTraderBy;

                        localDummyParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[DealerID].ShortName;
                        localDummyParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[DealerID].DealerName;

                    localDummyParentInstructionModel.OnBehalfDealer = localModel.OnBehalfDealer;
                    localDummyParentInstructionModel.UserInstId = localModel.UserInstId;

                }
            }

            MemoryManager.DummyParentInstructionModel = localDummyParentInstructionModel;
            if (EInstituteParentInstructionProcessor == null)
            {
                EInstituteParentInstructionProcessor = new INSTAuthenticationProcessor();
            }
            // Rows marked as clones during validation go to CloneParentInstruction. All other rows
            // are sent as normal requests.
            if (!ParentBatchCollection[0].IsClone)
            {
                EInstituteParentInstructionProcessor.ProcessInstitueParentInstructionRequest(localDummyParentInstructionModel, (localDummyParentInstructionModel.ParentInstructionID == 0 ? "A" : "U"), false);
            }
            else
            {
                FundManagerLookup _FundManagerLookup = new FundManagerLookup();

                // The dealer for the clone is found by name, using the first DealerMemory record
                // whose name equals the row's DealerName. If none matches, the lookup keeps its
                // defaults.
                foreach (var trader in MainWindowVM.GetInstance.DealerMemory.Values)
                {
                    if(trader.DealerName == ParentBatchCollection[0].DealerName)
                    {
                        _FundManagerLookup.DealerIdentifier = trader.Identifier;
                        _FundManagerLookup.DealerName = trader.DealerName;
                        break;
                    }
                }
                InstitutionParentInstructionViewModel.GetInstance.CloneParentInstruction(localDummyParentInstructionModel, _FundManagerLookup);
            }

        }

        /// <summary>
        /// Sends a delete for the instruction at list index i, unless one of its splits is in AR
        /// status. Each eligible split that is still open gets its own delete request. Quantities
        /// already deleted by accepted split deletes are added up and passed with the parent delete
        /// request.
        /// </summary>
        public static void DeleteParentThroughBatch(int i)
        {
            long total_Deleted_Qty = 0;
            localDummyParentInstructionModel = new ParentInstructionModel();

            IsFromBatch = true;

            localDummyParentInstructionModel.ParentInstructionID = InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i].ParentInstructionID;

            bool istrue = true;
            // This repeats the AR check from validation. If any split of the parent is awaiting a
            // response, nothing at all is sent.
            if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.Any())
            {
                foreach (var Object in MainWindowVM.GetInstance.SplitInstructionMemory.Values)
                {
                    if (Object.ParentInstructionID == localDummyParentInstructionModel.ParentInstructionID)
                    {
                        if (Object.InstructionStatus == InstructionStatus.AR)
                        {
                            istrue = false;
                        }
                    }
                }
            }

            if (istrue)
            {

                // The parent's deleted quantity is updated before any split or parent delete
                // request is built.
                InstitutionParentSplitInstructionViewModel.GetInstance.UpdateParentInstructionDeleteQuantity(localDummyParentInstructionModel.ParentInstructionID);

                if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.Any())
                {
                    foreach (var Object in MainWindowVM.GetInstance.SplitInstructionMemory.Values)
                    {
                        if (Object.ParentInstructionID == localDummyParentInstructionModel.ParentInstructionID)
                        {
                            if (Object.InstructionStatus == InstructionStatus.Accepted && Object.AUDFlag == "A" ||
                                Object.InstructionStatus == InstructionStatus.Accepted && Object.AUDFlag == "U" ||
                                Object.InstructionStatus == InstructionStatus.Rejected && Object.AUDFlag == "U" ||
                                Object.InstructionStatus == InstructionStatus.Rejected && Object.AUDFlag == "D")
                            {
                                // A split is complete when quantity equals traded plus deleted,
                                // for example 100 = 60 + 40, and then gets no delete request. An
                                // open eligible split, such as 100 with 60 traded and 0 deleted,
                                // gets one.
                                if (Convert.ToInt64(Object.SplitQuantity) == (Object.SplitTradedQuantity + Object.SplitDeletedQuantity))//fully splitted - fully executed
                                {
                                    // Not to do anything if it is fully splitted and fully executed
                                    continue;
                                }
                                else
                                {
                                    InstitutionParentSplitInstructionViewModel.GetInstance.GenerateDeleteRequest(Object);
                                }
                            }
                            else
                            {
                                // Accepted split deletes add to the total passed to the parent
                                // delete. For example, two with 30 and 20 deleted give 50.
                                if (Object.InstructionStatus == InstructionStatus.Accepted && Object.AUDFlag == "D")
                                {
                                    total_Deleted_Qty += Object.SplitDeletedQuantity;
                                }
                            }
                        }
                    }
                }

                // The parent delete request is built from the list row itself, with the total
                // gathered above.
                InstitutionParentSplitInstructionViewModel.GetInstance.GenerateParentInstructionDeleteRequest(InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList[i], total_Deleted_Qty);
            }
            
        }

        /// <summary>
        /// Maps an internal dealer ID to its trader ID in place. The first DealerMemory record
        /// whose InternalID equals the input supplies DealerTraderId. For example, a record with
        /// InternalID "A7" and trader ID 34 turns "A7" into "34". Without a match the result is
        /// "-1".
        /// </summary>
        private static void GetZALVITRODealerID(ref string INSTDealerID)
        {
            int dealerExtID = -1;
            foreach (var item in MainWindowVM.GetInstance.DealerMemory.Values)
            {
                if (item.InternalID == INSTDealerID)
                {
                    dealerExtID = item.DealerTraderId;
                }
                // The scan stops at the first match, so when several records share an InternalID,
                // the one reached first wins.
                if (dealerExtID != -1)
                {
                    break;
                }
            }
            INSTDealerID = Convert.ToString(dealerExtID);
        }
    }
}
