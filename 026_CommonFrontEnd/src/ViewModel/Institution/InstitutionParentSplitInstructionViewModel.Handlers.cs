namespace CommonFrontEnd.ViewModel.Institution
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Text;
    using System.Windows;
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model.Institution;
    using CommonFrontEnd.SharedMemories;
    using ScripDetails = BroadcastReceiver.ScripDetails;

    // The parent and split instruction screen's handlers that its commands, its forwarders and
    // its start name: each hands on to the method of the other parts that does the work, or does
    // the work named where no method holds it.
    public partial class InstitutionParentSplitInstructionViewModel
    {
        /// <summary>The column set shown when the user has no default profile.</summary>
        private static readonly string DefaultLayout = Resource.MASTER;

        /// <summary>The roles whose updates carry the original order's details.</summary>
        private const string str4PM = Constants.str4PM;
        private const string str4OH = nameof(str4OH);

        /// <summary>The user's documents folder, under which the batch keys are kept.</summary>
        private static string MyDocumentsFolder => System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments);

        #region Column profiles
        private void Open_Col_Profile_CanExecute(string profileName) => ColumnChooser(profileName);
        private void AddMenuColProfile_CanExecute(object obj) => ComboChanged11();
        private void OnClickOfSaveColProfile_CanExecute(object obj) => ButtonSwitch();
        private void OnClickOfProfile_CanExecute(object obj) => OnSubmenuSelection(obj);
        private void AddMenuColProfileHighLow_CanExecute(object obj) => AddSubMenuItem_HL();
        private void Open_Col_Profile_CanExecuteHighLow(object obj) => LoadDefaultProfileHL();
        private void OnClickOfSaveColProfileHighLow_CanExecute(object obj) => GetInstituteSplitParentInstructionControlLocation(SelectedProfilenameHL ?? CommonCaptions.DEFAULT_PROFILE);
        private void OnClickOfProfile_CanExecuteHighLow(object obj) => OnSubmenuSelection_HighLow(obj);

        /// <summary>A moved or resized column is kept in the profile in use.</summary>
        private void ColumnChange_CanExecute(object obj)
        {
            if (!string.IsNullOrEmpty(SelectedProfilename) && SelectedProfilename != Resource.MASTER)
                EditColumnProfiles(SelectedProfilename);
        }

        /// <summary>The parent grid's columns laid out again by the user's profile.</summary>
        private void UpdateParentInstructionRanking() => Open_Col_Profile_CanExecute((object)null);

        /// <summary>The split grid's columns laid out again by the user's profile.</summary>
        private void UpdateSplitInstructionRanking() => LoadDefaultProfileHL();
        #endregion

        #region Commands
        private void ExecutionReportForParentBatch_Click(object obj) => Institute4PMBatchCMD(obj);
        private void SelectionChangedParentInstructions_Click(object obj) => TotalValueAddition();

        /// <summary>Saves the split instructions on screen to a file the user chooses.</summary>
        private void ExportExcelSplit_Click(object obj)
        {
            Microsoft.Win32.SaveFileDialog saveFileDialog = new Microsoft.Win32.SaveFileDialog();
            saveFileDialog.InitialDirectory = Path.GetDirectoryName(Path.GetFullPath(Path.Combine(System.Environment.CurrentDirectory, @"..\", "..\\BatchOrder\\SplitInstruction\\")));
            if (!Directory.Exists(saveFileDialog.InitialDirectory))
                Directory.CreateDirectory(saveFileDialog.InitialDirectory);
            saveFileDialog.DefaultExt = ".csv";
            saveFileDialog.Filter = "Text documents (.csv)|*.csv";
            if (saveFileDialog.ShowDialog() == true)
                WriteInstructionIntoFile(saveFileDialog.FileName, false);
        }

        private void StartPinch() => ModifyParentInstruction();
        private void StartPinch1() => DeleteParentInstruction();
        private void ProcessSplitInstruction() => NewParentInstruction();
        private void StartPinch3() => ModifySplitInstruction();
        private void StartPinch4() => DeleteSplitInstruction();
        private void AddRemoveColumn() => Edit();
        private void CloseScreenData() => CloseInstitutionParentSplitInstructionWindow();
        private void CloseScreenCommandButton() => CloseInstitutionParentSplitInstructionWindow();
        private void AddOrderSheet() => OnQuickSplitClick2(null);
        private void HighlightInfoShow() => ParentInfoClick();
        private void OnHyperlinkMouseLeftButtonDown1Click() => ParentInfoClick();
        private void OnHyperlinkMouseLeftButtonDown2Click() => SplitInfoClick();
        private void OnHyperlinkMouseLeftButtonDown3Click() => QuickSplit_Click(null);
        private void OnHyperlinkMouseLeftButtonDown4Click() => RecallSplitInstruction();
        private void OnHyperlinkMouseLeftButtonDown5Click() => ClearAll();
        private void OnHyperlinkMouseLeftButtonDown6Click() => OnExportAllClick();
        private void OnHyperlinkMouseLeftButtonDown7Click() => ExportExcelSplit_Click(null);
        private void OnHyperlinkMouseLeftButtonDown8Click() => ChangeMemberTerminal1();

        /// <summary>Copies the selected split, or else the selected parent, to the clipboard as one line.</summary>
        private void OnPinchButtonClicked_Instruction()
        {
            string text = null;
            if (SelectedSplitInstruction != null)
                text = string.Join(CommonConstants.Pipe, SelectedSplitInstruction.SplitInstructionID, SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.ScripID, SelectedSplitInstruction.BuyOrSell, SelectedSplitInstruction.SplitQuantity, SelectedSplitInstruction.ConditionPrice, SelectedSplitInstruction.Account);
            else if (SelectedParentInstruction != null)
                text = string.Join(CommonConstants.Pipe, SelectedParentInstruction.ParentInstructionID, SelectedParentInstruction.ScripID, SelectedParentInstruction.BuyOrSell, SelectedParentInstruction.Quantity, SelectedParentInstruction.ConditionPrice, SelectedParentInstruction.Account);
            if (!string.IsNullOrEmpty(text))
                Clipboard.SetText(text);
        }

        /// <summary>The PDF reports of the parent and of the split instructions.</summary>
        private void CreateDetailReportsClick()
        {
            Export_Parent_Split_PDF(CommonExport.Institution_ParentInstruction);
            Export_Parent_Split_PDF(CommonExport.Institution_SplitInstruction);
        }

        /// <summary>
        /// The parent instructions' file of the day (their quantities, trades and status), written
        /// at 4 PM by the clock (1) or from the menu (2, which says where it went).
        /// </summary>
        public void FourPMCreateFileForParentInstBatch(int calledFrom)
        {
            SaveInstructionLog(CommonConstants.ParentInstruction);
            if (calledFrom == 2)
                MessageBox.Show(CommonConstants.ParentInstruction, CommonConstants.InstructionCaptionMessage, MessageBoxButton.OK, MessageBoxImage.Information);
        }
        #endregion

        #region Selection and updates
        private void OnParentSelectionChange() => ParentSplitWindowMemberShipsNotActive();

        /// <summary>The split panel's market figures follow the selected split's parent scrip.</summary>
        private void OnSplitSelectionChange()
        {
            if (SelectedSplitInstruction == null || SelectedParentInstruction == null) return;
            long scripCode = Convert.ToInt64(SelectedParentInstruction.ScripCode);
            CalculateArithmeticOperationsOnScrip_ParentInst(new ScripDetails { ScriptCode_ZalvitroToken_NseToken = Convert.ToInt32(scripCode) }, CommonFunctions.GetExchangeFromScripcode(scripCode));
        }

        private void UpdateParentAndSplitInstructionDeletedQuantity(long deletedQuantity, long tradedQuantity, int splitInstructionID)
            => OnReceivingParentDeleteResponse(deletedQuantity, tradedQuantity, splitInstructionID);

        /// <summary>The split rows take the log-on states of their brokers known so far.</summary>
        private void UpdateParentWindowMembertraders()
        {
            foreach (MemberTraderLoginStatus status in MasterSharedMemory.MemberTraderListForTradeRequestBackup.ToList())
                LogOnLogOffMemberTrader(status);
        }
        #endregion

        #region Files and batches
        private void AllocationReportProcess() => GenerateAllocationFile();

        /// <summary>
        /// The values of an allocation report line that come from the split and its parent: the
        /// parent's update flag, the line's identifier (the split's unique id, else the parent's
        /// own instruction id and the line's number) and the line's number.
        /// </summary>
        private void ProcessParentUpdateModified(int splitID, ref string parentUpdateModified, ref string equilibriumID, ref int lineSeq)
        {
            MainInstructionModel split = MainWindowVM.GetInstance.SplitInstructionMemory[splitID];
            ParentInstructionModel parent = MainWindowVM.GetInstance.ParentInstructionMemory[split.ParentInstructionID];
            lineSeq++;
            parentUpdateModified = parent.AUDFlag;
            equilibriumID = split.UniqueIdentifierID != 0 ? split.UniqueIdentifierID.ToString() : parent.UserInstId + Constants.Underscore + lineSeq;
        }

        /// <summary>The allocation report of the accepted parents written to the file the user chose.</summary>
        private void SendParentRequestForAllocationReport(string filePath, bool isIncrementalFile)
        {
            reportedSplitIDsByParent = new Dictionary<int, List<int>>();
            foreach (KeyValuePair<int, List<int>> links in MainWindowVM.GetInstance.ParentIDSplitIDpairMemory)
            {
                List<int> splits = links.Value.Where(id => MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(id)).ToList();
                if (ParentStatusValue(links.Key) != 0 && splits.Count > 0)
                    reportedSplitIDsByParent[links.Key] = splits;
            }
            ShowAllocationFileMessage = !isIncrementalFile;
            allocationReportStream = new FileStream(filePath, FileMode.Create, FileAccess.Write, FileShare.ReadWrite);
            allocationReportWriter = new StreamWriter(allocationReportStream);
            allocationReportWriter.WriteLine(Constants.AROrderID);
            GenerateAllocationFile();
        }

        /// <summary>
        /// Writes the parent instructions, each on one line of fields split by a pipe, under a
        /// header of the field names: all of them (value true) or those on screen, then says so.
        /// </summary>
        private void WriteParentInstructionIntoFile(string path, bool value)
        {
            string[] header = { nameof(ParentInstructionModel.ParentInstructionID), nameof(ParentInstructionModel.UserInstId), nameof(ParentInstructionModel.ScripID), nameof(ParentInstructionModel.ISIN),
                nameof(ParentInstructionModel.BuyOrSell), nameof(ParentInstructionModel.Quantity), nameof(ParentInstructionModel.PendingQuantity), nameof(ParentInstructionModel.TradedQuantity),
                nameof(ParentInstructionModel.AvgPrice), nameof(ParentInstructionModel.PriceCondition), nameof(ParentInstructionModel.ConditionPrice), nameof(ParentInstructionModel.Account),
                nameof(ParentInstructionModel.InstructionStatus), nameof(ParentInstructionModel.FundManagerName), nameof(ParentInstructionModel.OnBehalfDealer), nameof(ParentInstructionModel.Remarks),
                nameof(ParentInstructionModel.InternalRemarks), nameof(ParentInstructionModel.LastUpdated) };
            IEnumerable<ParentInstructionModel> parents = value ? MainWindowVM.GetInstance.ParentInstructionMemory.Values : (IEnumerable<ParentInstructionModel>)ParentInstructionList;
            try
            {
                using (StreamWriter writer = new StreamWriter(path, false, Encoding.UTF8))
                {
                    writer.WriteLine(string.Join(CommonConstants.Pipe, header));
                    foreach (ParentInstructionModel item in parents.ToList())
                    {
                        writer.WriteLine(string.Join(CommonConstants.Pipe, item.ParentInstructionID, item.UserInstId, item.ScripID, item.ISIN, item.BuyOrSell, item.Quantity, item.PendingQuantity,
                            item.TradedQuantity, item.AvgPrice, item.PriceCondition, item.ConditionPrice, item.Account, item.InstructionStatus, item.FundManagerName, item.OnBehalfDealer,
                            item.Remarks, item.InternalRemarks, item.LastUpdated));
                    }
                }
                if (!value)
                    MessageBox.Show(path, CommonConstants.InstructionCaptionMessage, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (IOException e)
            {
                ExceptionUtility.LogError(e, -1, CommonConstants.Emptystring);
                MessageBox.Show(CommonConstants.CheckIOException, ConstantMessages.SmartOMS, MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }

        /// <summary>
        /// A parent instruction of the batch file that the screen does not hold yet: sent as an
        /// addition with the file's fields (as UpdateParentThroughBatch reads them).
        /// </summary>
        public void AddParentThroughBatch(string[] strArray2)
        {
            parentInstructionRequest = new ParentInstructionModel();
            this.IsFromBatch = true;
            parentInstructionRequest.ParentInstructionID = 0;
            parentInstructionRequest.ScripCode = CommonFunctions.GetNSEScripCodeFromISIN(strArray2[3], CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO.ToString()).ToString();
            parentInstructionRequest.ScripID = CommonFunctions.GetScripId(Convert.ToInt64(parentInstructionRequest.ScripCode), CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Equity);
            parentInstructionRequest.ISIN = strArray2[3];
            parentInstructionRequest.UserInstId = strArray2[2];
            parentInstructionRequest.Quantity = strArray2[5];
            parentInstructionRequest.PendingQuantity = strArray2[5];
            parentInstructionRequest.Price = string.Format("{0:0.00}", Convert.ToDouble(strArray2[6]));
            parentInstructionRequest.PriceCondition = PriceConditionType.CAP;
            parentInstructionRequest.ConditionPrice = string.Format("{0:0.00}", Convert.ToDouble(strArray2[7]));
            parentInstructionRequest.Account = string.IsNullOrWhiteSpace(strArray2[10]) ? string.Empty : strArray2[10];
            parentInstructionRequest.BuyOrSell = strArray2[4];
            parentInstructionRequest.IsDeleted = false;
            parentInstructionRequest.Remarks = string.IsNullOrWhiteSpace(strArray2[8]) ? string.Empty : strArray2[8];
            parentInstructionRequest.InternalRemarks = string.IsNullOrWhiteSpace(strArray2[9]) ? string.Empty : strArray2[9];
            parentInstructionRequest.UserId = MarketWatch.Shared.SessionData.GETInstance.InstId;
            parentInstructionRequest.DealerId = Convert.ToInt32(MarketWatch.Shared.SessionData.GETInstance.DealerId);
            parentInstructionRequest.InitiateFrom = 0;
            parentInstructionRequest.AUDFlag = Assets.A;
            parentInstructionRequest.LastUpdated = string.Empty;
            MemoryManager.DummyParentInstructionModel = parentInstructionRequest;
            if (EInstituteParentInstructionProcessor == null)
                EInstituteParentInstructionProcessor = new Processor.INST.INSTAuthenticationProcessor();
            EInstituteParentInstructionProcessor.ProcessInstitueParentInstructionRequest(parentInstructionRequest, Assets.A, false);
        }
        #endregion

        #region PDF columns
        /// <summary>
        /// The columns of the parent instructions' PDF report: their titles (the header row) and
        /// the keys each row's cells are read by, in the grid's order.
        /// </summary>
        private void UpdateColumnHeader(string headerColour)
        {
            SetPdfColumns(CommonExport.CONST_PDF_PARENTINSTRUCTIONID, CommonExport.CONST_PDF_USERINSTID, CommonExport.CONST_PDF_OPERATIONATTHEDEALERID, CommonExport.CONST_PDF_OPERATIONATTRADE,
                CommonExport.CONST_PDF_BUYSELL, CommonExport.CONST_PDF_SCRIPID1, CommonExport.CONST_PDF_EXCHAGECODE, CommonExport.CONST_PDF_SEDOLCODE, CommonExport.CONST_PDF_ORDERQTY,
                CommonExport.CONST_PDF_TRADEQTY, CommonExport.CONST_PDF_REMAININGQTY, CommonExport.CONST_PDF_DELETEDQTY, CommonExport.CONST_PDF_PRICECONDITION, CommonExport.CONST_PDF_LIMITPRICE,
                CommonExport.CONST_PDF_PRICESORT, CommonExport.CONST_PDF_FILLPRICE, CommonExport.CONST_PDF_ACCOUNT, CommonExport.CONST_PDF_FUNDMANAGER, CommonExport.CONST_PDF_ONBEHALFDEALER,
                CommonExport.CONST_PDF_STATUS, CommonExport.CONST_PDF_UPDATEBYMEMBERID, CommonExport.CONST_PDF_UPDATEBYTRADERID, CommonExport.CONST_PDF_LASTUPDATED, CommonExport.CONST_PDF_FIXMESSAGE,
                CommonExport.CONST_PDF_REMARKS);
        }

        /// <summary>The columns of the split instructions' PDF report, as UpdateColumnHeader.</summary>
        private void UpdateColumnHeaderSplitInstruction(string headerColour)
        {
            SetPdfColumns(CommonExport.CONST_PDF_SPLITINSTRUCTIONID, CommonExport.CONST_PDF_PARENTINSTRUCTIONID, CommonExport.CONST_PDF_OPERATIONATTHEDEALERID, CommonExport.CONST_PDF_OPERATIONATTRADE,
                CommonExport.CONST_PDF_MEMBERNAME, CommonExport.CONST_PDF_TRADERNAME, CommonExport.CONST_PDF_MEMBERTRADERINFO, CommonExport.CONST_PDF_BUYSELL, CommonExport.CONST_PDF_SCRIPID1,
                CommonExport.CONST_PDF_EXCHAGECODE, CommonExport.CONST_PDF_SEDOLCODE, CommonExport.CONST_PDF_SPLITQTY, CommonExport.CONST_PDF_SPLITTRADEQTY, CommonExport.CONST_PDF_SPLITDELETEDQTY,
                CommonExport.CONST_PDF_DISCLOSEQTY, CommonExport.CONST_PDF_SPLITPRICECONDITION, CommonExport.CONST_PDF_LIMITPRICE, CommonExport.CONST_PDF_FILLPRICE, CommonExport.CONST_PDF_ACCOUNT,
                CommonExport.CONST_PDF_INSTRUCTIONTYPE, CommonExport.CONST_PDF_RETENTION, CommonExport.CONST_PDF_OPERATIINSTARTTIME, CommonExport.CONST_PDF_ENDTIME, CommonExport.CONST_PDF_DURATION,
                CommonExport.CONST_PDF_INTERVAL, CommonExport.CONST_PDF_MAXVOLUME, CommonExport.CONST_PDF_REQUESTTYPE, CommonExport.CONST_PDF_INSTRUCTIONSTATUS, CommonExport.CONST_PDF_REJECTIONREASON,
                CommonExport.CONST_PDF_INSTRUCTION, CommonExport.CONST_PDF_SPLITINTERNALREMARKS, CommonExport.CONST_PDF_ONBEHALFDEALER, CommonExport.CONST_PDF_UPDATEBYMEMBERID,
                CommonExport.CONST_PDF_UPDATEBYTRADERID, CommonExport.CONST_PDF_FIRSTTRADE, CommonExport.CONST_PDF_LASTTRADE, CommonExport.CONST_PDF_LASTUPDATED);
        }

        private static void SetPdfColumns(params string[] columns)
        {
            Column_list_pdf_Header.AddRange(columns);
            Column_list_pdf_Header_split.AddRange(columns);
        }
        #endregion
    }
}
