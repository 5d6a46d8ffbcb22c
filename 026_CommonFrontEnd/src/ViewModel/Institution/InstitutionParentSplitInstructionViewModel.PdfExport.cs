/*
 * Builds a PDF report of institution instructions, either the parent instructions held in this
 * view model's ParentInstructionList or the split instructions held in the main window's
 * SplitInstructionMemory, and saves it under a dated folder below the working directory. The
 * export method resets the shared column lists, fills the header list through the matching
 * column-header method, then walks every instruction and appends one cell per column into a single
 * flat data list while setting a width for each column index. The file path, institution and
 * dealer captions, title value, headers, data and widths are then passed in one call to
 * ExportToPDf. Any exception on the way is shown to the user in a message box instead of being
 * passed to the caller.
 */
#region NameSpaces

#region System NameSpaces
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows;
#endregion

#region MarketWatch NameSpace
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Institution;
#endregion
#endregion

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// Instance of InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public partial class InstitutionParentSplitInstructionViewModel : BaseViewModel
    {
        #region MEthod Export PDF
        /// <summary>
        /// Exports the grid for the given InstructionType, which is compared against
        /// CommonExport.Institution_ParentInstruction and
        /// CommonExport.Institution_SplitInstruction; any other value still runs the split header
        /// setup but adds no rows, leaves HalfDayFolder empty and calls ExportToPDf with an empty
        /// data list.
        /// </summary>
        public void Export_Parent_Split_PDF(String InstructionType)
        {
            try
            {
                DirectoryInfo di = null;
                String File_Name = String.Empty;
                string filepath = string.Empty;
                // The date is formatted once and added to the folder prefix, so every export made
                // on the same day lands in the same dated folder.
                String date = CommonFunctions.GetDate().Date.ToString(CommonExport.CONST_PDF_FOLDER_DATE_FORMAT);
                String CONST_PATHPDF = CommonExport.CONST_PDF_FOLDER_PREFIX + date;
                String HalfDayFolder = string.Empty;
                // The naming constant added to the instruction type is then used as a composite
                // format string by String.Format below, so its placeholders choose where the
                // institution id, dealer id and timestamp appear in the file name.
                String Type = InstructionType + CommonExport.CONST_PATH_NAMING;
                    
                // The institution id is left-padded with zeros to five characters, so InstId 42
                // becomes "00042"; the dealer id is used as is and the current date and time are
                // formatted with the PDF timestamp format, which keeps names distinct between
                // exports unless two fall in the same timestamp.
                File_Name = String.Format(Type, UtilityLoginDetails.GETInstance.InstId.ToString().PadLeft(5, '0'), UtilityLoginDetails.GETInstance.DealerId.ToString(), CommonFunctions.GetDate().ToString(CommonExport.CONST_PDF_DATETIME_FORMAT2));
                String institutionName = string.Empty;
                String dealerName = string.Empty;

                // DealerMemory is keyed by institution id times 10000 plus dealer id, and the
                // entry with dealer part zero gives the institution name; for InstId 12 this looks
                // up key 120000.
                Int32 key = (Convert.ToInt32(UtilityLoginDetails.GETInstance.InstId) * 10000);
                // When no entry exists the caption stays empty and the export still goes ahead
                // without an institution line.
                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(key))
                {
                    institutionName = CommonExport.CONST_INSTITUTINAME + MainWindowVM.GetInstance.DealerMemory[key].InstituteName;
                }

                // The dealer id is added to the institution key so the same dictionary yields the
                // dealer entry; with InstId 12 and DealerId 7 the second lookup uses 120007.
                Int32 Dealeerkey = Convert.ToInt32(UtilityLoginDetails.GETInstance.DealerId);

                key = key + Dealeerkey;

                // A missing dealer entry likewise leaves dealerName empty rather than stopping the
                // export.
                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(key))
                {
                    dealerName = CommonExport.CONST_DEALERNAME + MainWindowVM.GetInstance.DealerMemory[key].DealerName;
                }

                // The full file path is joined from the working directory, the PDF root constant,
                // the dated folder, the reports segment and the file name; Path.GetFullPath
                // normalises the result into an absolute path.
                di = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CommonExport.CONST_PATH_NAMING_PDF) + CONST_PATHPDF + CommonExport.CONST_PATHNAMING_REPORTS + File_Name));
                // DirectoryInfo holds the complete file path here, so GetDirectoryName strips the
                // file name to give the folder that must exist before ExportToPDf can write into
                // it.
                string directory = Path.GetDirectoryName(di.ToString());
                if (!Directory.Exists(directory))
                {
                    // CreateDirectory also creates any missing parent folders, so the first export
                    // of a day builds the whole dated folder chain.
                    Directory.CreateDirectory(directory);
                }
                filepath = di.ToString();
                // A file that already has this exact name is deleted first, so a repeat export
                // within the same timestamp replaces the earlier file instead of clashing with it.
                if (File.Exists(filepath))
                {
                    File.Delete(filepath);
                }

                // These lists are fields shared with the header-update methods and with
                // ExportToPDf; recreating them here keeps rows from an earlier export out of this
                // one.
                Column_list_pdf_Header = new List<string>();
                Column_list_pdf_Data = new List<string>();
                Column_list_pdf_Header_split = new List<string>();
                // width receives one relative column width per header entry and is sized from the
                // header list chosen in the branch below; every row writes the same number into
                // the same index, so the last row's value is the one passed on.
                float[] width;
                if (InstructionType == CommonExport.Institution_ParentInstruction)
                {
                    // The parent layout fills its headers through UpdateColumnHeader and the split
                    // layout through UpdateColumnHeaderSplitInstruction, both given the orange
                    // colour constant, and the array length comes from the list of the branch
                    // taken.
                    UpdateColumnHeader(CommonExport.CONST_PDF_ORANGE);
                    width = new float[Column_list_pdf_Header.Count];
                }
                else
                {
                    UpdateColumnHeaderSplitInstruction(CommonExport.CONST_PDF_ORANGE);
                    width = new float[Column_list_pdf_Header_split.Count];
                }
                // position indexes the flat data list across all rows and is never reset per row,
                // so it always points at the cell just added; three rows of five columns end with
                // position 15 and 15 entries.
                int position = 0;

                
                   if (InstructionType == CommonExport.Institution_ParentInstruction)
                {
                    // The value picked for each instruction type is passed as the second argument
                    // of ExportToPDf.
                    HalfDayFolder = CommonExport.CONST_PDF_PARENT_INSTRUCTION1;
                    // Rows follow the current order of ParentInstructionList, so the PDF lists
                    // parent instructions in the same sequence as that collection.
                    foreach (ParentInstructionModel model in ParentInstructionList)
                    {
                        // One cell is appended per column index i, taken from the model field
                        // whose CommonExport column constant equals the column name at that index
                        // in Column_list_pdf_Header_split.
                        for (int i = 0; i < Column_list_pdf_Header_split.Count; i++)
                        {
                            String PassString = Column_list_pdf_Header_split[i];

                            // Because the switch matches names and not positions, the order and
                            // set of columns come wholly from the header list; a name with no
                            // matching case still takes up a cell so that rows stay aligned with
                            // the headers.
                            switch (PassString)
                            {
                                case CommonExport.CONST_PDF_OPERATIONATTHEDEALERID:
                                    Column_list_pdf_Data.Add(model.DisplayCreatedMemberBy);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_BUYSELL:
                                    Column_list_pdf_Data.Add(model.BuyOrSell);
                                    width[i] = 3;
                                    break;

                                case CommonExport.CONST_PDF_SCRIPID1:
                                    Column_list_pdf_Data.Add(model.ScripID);
                                    width[i] = 10;
                                    break;

                                case CommonExport.CONST_PDF_ORDERQTY:
                                    // Numeric fields are turned into text with ToString, which
                                    // follows the current culture, so decimal separators in the
                                    // PDF match the user's regional settings.
                                    Column_list_pdf_Data.Add(model.QuantitySortParent.ToString());
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_TRADEQTY:
                                    Column_list_pdf_Data.Add(model.TradedQuantity.ToString());
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_REMAININGQTY:
                                    Column_list_pdf_Data.Add(model.PendingQuantitySort.ToString());
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_LIMITPRICE:
                                    Column_list_pdf_Data.Add(model.ConditionPriceSort.ToString());
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_FILLPRICE:
                                    Column_list_pdf_Data.Add(model.TradeAvgPriceSort.ToString());
                                    width[i] = 10;
                                    break;

                                case CommonExport.CONST_PDF_LASTUPDATED:
                                    Column_list_pdf_Data.Add(model.LastUpdated);
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_STATUS:
                                    Column_list_pdf_Data.Add(model.InstructionStatus);
                                    width[i] = 10;
                                    break;

                                case CommonExport.CONST_PDF_REMARKS:
                                    Column_list_pdf_Data.Add(model.InternalRemarks);
                                    width[i] = 20;
                                    break;

                                case CommonExport.CONST_PDF_PARENTINSTRUCTIONID:
                                    // ParentInstructionID is a value converted with ToString,
                                    // while the account, dealer and remark columns are copied as
                                    // strings and may be null until the check after the switch.
                                    Column_list_pdf_Data.Add(model.ParentInstructionID.ToString());
                                    width[i] = 6;
                                    break;

                                case CommonExport.CONST_PDF_ACCOUNT:
                                    Column_list_pdf_Data.Add(model.Account);
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_FIXMESSAGE:
                                    Column_list_pdf_Data.Add(model.Remarks);
                                    width[i] = 20;
                                    break;

                                case CommonExport.CONST_PDF_ONBEHALFDEALER:
                                    Column_list_pdf_Data.Add(model.OnBehalfDealer);
                                    width[i] = 8;
                                    break;

                                // PriceCondition is converted with ToString, so the PDF shows that
                                // value's text form, such as an enum name, rather than a separate
                                // caption.
                                case CommonExport.CONST_PDF_PRICECONDITION:
                                    var v = model.PriceCondition;
                                    Column_list_pdf_Data.Add(v.ToString());
                                    width[i] = 10;
                                    break;

                                case CommonExport.CONST_PDF_OPERATIONATTRADE:
                                    Column_list_pdf_Data.Add(model.DisplayCreatedTraderBy);
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_UPDATEBYMEMBERID:
                                    Column_list_pdf_Data.Add(model.DisplayUpdatedMemberBy);
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_UPDATEBYTRADERID:
                                    Column_list_pdf_Data.Add(model.DisplayUpdatedTraderBy);
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_FUNDMANAGER:
                                    Column_list_pdf_Data.Add(model.FundManagerName);
                                    width[i] = 8;
                                    break;
                                case CommonExport.CONST_PDF_DELETEDQTY:
                                    Column_list_pdf_Data.Add(model.DeletedQuantity.ToString());
                                    width[i] = 5;
                                    break;
                                case CommonExport.CONST_PDF_PRICESORT:
                                        Column_list_pdf_Data.Add(model.PriceSort.ToString());
                                        width[i] = 8;
                                        break;
                                case CommonExport.CONST_PDF_EXCHAGECODE:
                                    Column_list_pdf_Data.Add(model.ScripCode);
                                    width[i] = 5;
                                    break;
                                case CommonExport.CONST_PDF_SEDOLCODE:
                                    Column_list_pdf_Data.Add(model.ISIN);
                                    width[i] = 5;
                                    break;
                                case CommonExport.CONST_PDF_USERINSTID:
                                    Column_list_pdf_Data.Add(model.UserInstId);
                                    width[i] = 5;
                                    break;
                                // Unknown column names produce a placeholder cell and a small
                                // width of 4, which keeps the flat list at exactly one entry per
                                // column for each row.
                                default:
                                    Column_list_pdf_Data.Add(CONST_STR_EMPTY);
                                    width[i] = 4;
                                    break;
                            }
                            // Null or empty field values are replaced with CONST_STR_EMPTY, so
                            // ExportToPDf never receives a null cell for a missing model value.
                            if (string.IsNullOrEmpty(Column_list_pdf_Data[position]))
                                Column_list_pdf_Data[position] = CONST_STR_EMPTY;
                            // Incrementing after the check keeps position equal to the count of
                            // cells added so far, ready to address the next one.
                            position++;
                        }
                    }
                }
                else if (InstructionType == CommonExport.Institution_SplitInstruction)
                {
                    // The split branch sets its own title value, and its rows come from the shared
                    // SplitInstructionMemory on the main window view model instead of from this
                    // view model's own list.
                    HalfDayFolder = CommonExport.CONST_PDF_SPLITINSTRUCTION;
                    // Each dictionary entry is one split instruction; only its Value is read and
                    // the Int32 key is not exported, and rows appear in the dictionary's
                    // enumeration order.
                    foreach (KeyValuePair<Int32, MainInstructionModel> member in MainWindowVM.GetInstance.SplitInstructionMemory)
                    {
                        // One cell is emitted for each column index i up to
                        // Column_list_pdf_Header.Count, and the column name for that cell is
                        // looked up in Column_list_pdf_Header_split.
                        for (int i = 0; i < Column_list_pdf_Header.Count; i++)
                        {
                            String PassString = Column_list_pdf_Header_split[i];

                            switch (PassString)
                            {
                                case CommonExport.CONST_PDF_OPERATIONATTHEDEALERID:
                                    Column_list_pdf_Data.Add(member.Value.DisplayCreatedMemberBy);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_BUYSELL:
                                    Column_list_pdf_Data.Add(member.Value.BuyOrSell);
                                    width[i] = 3;
                                    break;

                                case CommonExport.CONST_PDF_SCRIPID1:
                                    Column_list_pdf_Data.Add(member.Value.ScripID);
                                    // Several columns shared with the parent layout, such as
                                    // script id and fill price, get different widths here, so the
                                    // same column can be narrower in the split report.
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_SPLITQTY:
                                    Column_list_pdf_Data.Add(member.Value.SplitQuantitySort.ToString());
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_SPLITTRADEQTY:
                                    Column_list_pdf_Data.Add(member.Value.SplitTradedQuantity.ToString());
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_LIMITPRICE:
                                    Column_list_pdf_Data.Add(member.Value.ConditionPriceSort.ToString());
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_FILLPRICE:
                                    Column_list_pdf_Data.Add(member.Value.TradeAvgPriceSort.ToString());
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_LASTUPDATED:
                                    Column_list_pdf_Data.Add(member.Value.LastUpdated.ToString());
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_REQUESTTYPE:
                                    Column_list_pdf_Data.Add(member.Value.RequestType);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_INSTRUCTIONSTATUS:
                                    Column_list_pdf_Data.Add(member.Value.NewInstructionStatusDescription);
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_INSTRUCTION:
                                    Column_list_pdf_Data.Add(member.Value.Instruction);
                                    width[i] = 10;
                                    break;

                                // An empty or null trader name is swapped for CONST_STR_EMPTY here
                                // before being added, the same outcome the check after the switch
                                // gives for other fields.
                                case CommonExport.CONST_PDF_TRADERNAME:
                                    if (!string.IsNullOrEmpty(member.Value.TraderName))
                                        Column_list_pdf_Data.Add(member.Value.TraderName);
                                    else Column_list_pdf_Data.Add(CONST_STR_EMPTY);
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_SPLITINSTRUCTIONID:
                                    Column_list_pdf_Data.Add(member.Value.SplitInstructionID.ToString());
                                    width[i] = 4;
                                    break;

                                case CommonExport.CONST_PDF_ACCOUNT:
                                    Column_list_pdf_Data.Add(member.Value.Account);
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_SPLITPRICECONDITION:
                                    Column_list_pdf_Data.Add(member.Value.PriceCondition.ToString());
                                    width[i] = 4;
                                    break;

                                case CommonExport.CONST_PDF_OPERATIINSTARTTIME:
                                    // StartTime is converted with ToString while EndTime is added
                                    // as it stands, so the two time columns reach the PDF in
                                    // whatever text form each model property provides.
                                    Column_list_pdf_Data.Add(member.Value.StartTime.ToString());
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_ENDTIME:
                                    Column_list_pdf_Data.Add(member.Value.EndTime);
                                    width[i] = 8;
                                    break;

                                case CommonExport.CONST_PDF_DURATION:
                                    Column_list_pdf_Data.Add(member.Value.Duration);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_INTERVAL:
                                    Column_list_pdf_Data.Add(member.Value.Interval);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_MAXVOLUME:
                                    Column_list_pdf_Data.Add(member.Value.MaxVolume);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_INSTRUCTIONTYPE:
                                    Column_list_pdf_Data.Add(member.Value.InstructionType.ToString());
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_RETENTION:
                                    Column_list_pdf_Data.Add(member.Value.Retention.ToString());
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_DISCLOSEQTY:
                                    Column_list_pdf_Data.Add(member.Value.DisclosedQuantity);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_MEMBERTRADERINFO:
                                    // Member and trader ids are joined with a slash in one cell,
                                    // so MemberID 101 and TraderID 5 show as "101/5".
                                    Column_list_pdf_Data.Add(member.Value.MemberID.ToString() + "/" + member.Value.TraderID.ToString());
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_OPERATIONATTRADE:
                                    Column_list_pdf_Data.Add(member.Value.DisplayCreatedTraderBy);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_UPDATEBYMEMBERID:
                                    Column_list_pdf_Data.Add(member.Value.DisplayUpdatedMemberBy);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_UPDATEBYTRADERID:
                                    Column_list_pdf_Data.Add(member.Value.DisplayUpdatedTraderBy);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_ONBEHALFDEALER:
                                    Column_list_pdf_Data.Add(member.Value.OnBehalfDealer);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_MEMBERNAME:
                                    Column_list_pdf_Data.Add(member.Value.MemberName);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_PARENTINSTRUCTIONID:
                                    Column_list_pdf_Data.Add(member.Value.ParentInstructionID.ToString());
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_SPLITDELETEDQTY:
                                    Column_list_pdf_Data.Add(member.Value.SplitDeletedQuantity.ToString());
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_EXCHAGECODE:
                                    Column_list_pdf_Data.Add(member.Value.ScripCode);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_FIRSTTRADE:
                                    Column_list_pdf_Data.Add(member.Value.FirstTradeTime);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_LASTTRADE:
                                    Column_list_pdf_Data.Add(member.Value.LastTradeTime);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_SPLITINTERNALREMARKS:
                                    Column_list_pdf_Data.Add(member.Value.InternalRemarksForSplit);
                                    // Split internal remarks get the widest split column at 15,
                                    // giving free text more room than the 5 used by most other
                                    // split columns.
                                    width[i] = 15;
                                    break;

                                case CommonExport.CONST_PDF_SEDOLCODE:
                                    Column_list_pdf_Data.Add(member.Value.ISIN);
                                    width[i] = 5;
                                    break;

                                case CommonExport.CONST_PDF_REJECTIONREASON:
                                    Column_list_pdf_Data.Add(member.Value.RejectionReason);
                                    width[i] = 5;
                                    break;

                                // As in the parent branch, an unmatched column name yields a
                                // placeholder cell of width 4 so later cells keep their column
                                // positions.
                                default:
                                    Column_list_pdf_Data.Add(CONST_STR_EMPTY);
                                    width[i] = 4;
                                    break;
                            }
                            // Each cell is checked right after it is added, so blank model values
                            // show as CONST_STR_EMPTY in the PDF instead of null.
                            if (string.IsNullOrEmpty(Column_list_pdf_Data[position]))
                                Column_list_pdf_Data[position] = CONST_STR_EMPTY;
                            position++;
                        }
                    }
                }
                // ExportToPDf receives the flat row-major data together with the header list and
                // widths; the cell count is the row count times the number of columns walked,
                // which lets it split the data back into rows.
                ExportToPDf(filepath, HalfDayFolder, institutionName, dealerName, Column_list_pdf_Header, Column_list_pdf_Data, width);
            }
            catch (Exception ex)
            {
                // Failures in path building, file deletion, lookups or PDF writing all end here;
                // the full exception text is shown in a message box and the method returns
                // normally, so callers cannot tell that the export failed.
                MessageBox.Show(ex.ToString());
            }
        }
        #endregion
    }
}
