/*
 * Routes the screen's command callbacks to their worker methods, writes tabular reports to PDF
 * with iTextSharp, and refreshes parent and split instruction rows from broadcast price data. The
 * PDF is built in two passes: the document is written and closed, then read back and stamped page
 * by page with footer text, page numbers, header text, rules and a border. For a ScripDetails
 * update, the one-argument overload sets LTPs and the condition-price flag on each parent row,
 * then calls the two-argument overload for the selected parent instruction. That overload sets the
 * split panel's LTP, VWAP and market volume properties and hands them to EvaluatePrMpVlColorSplit.
 * It recomputes each live split row's volume change since split and its flag through
 * SetCondnPriceColorBasedonLTP, which the parent rows use as well.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows;
using BroadcastMaster;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Institution;
using iTextSharp.text;
using iTextSharp.text.pdf;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Model.Institution.ParentInstructionModel;
using static CommonFrontEnd.ViewModel.Profiling.FileNameVM;

namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class InstitutionParentSplitInstructionViewModel : BaseViewModel
    {
        #region Member Variables

        /// <summary>
        /// Static reference to the screen's view, shared by every instance of this view model; it
        /// starts null.
        /// </summary>
        public static InstitutionParentSplitInstructionView institutionParentSplitInstructionView = null;

        /// <summary>
        /// Static callback taking a MemberTraderLoginStatus; it starts null, so anything invoking
        /// it has to check it first.
        /// </summary>
        public static Action<MemberTraderLoginStatus> OnMemberTraderLogOnLogOff = null;
        /// <summary>
        /// Static row indices for the parent and split grids, both starting at 0.
        /// </summary>
        public static int dgIndexForDataGridParentInstruction = 0, dgIndexForDataGridSplitInstruction = 0;

        /// <summary>
        /// Window-section key plus static flags, all starting true, for the parent and split grids'
        /// CSV export, clear-sorting and filter options.
        /// </summary>
        private static string _ParentInstVM = winName.section1;
        private static bool _ParentExportToCsv = true;
        private static bool _ParentClearSorting = true;
        private static bool _ParentShowFilter = true;
        private static bool _SplitInstExportToCsv = true;
        private static bool _SplitInstClearSorting = true;

        /// <summary>
        /// A second static view reference, separate from institutionParentSplitInstructionView;
        /// setting one does not set the other.
        /// </summary>
        public static InstitutionParentSplitInstructionView mWindow = null;

        public static int CountInstr = 0;

        /// <summary>
        /// Static header and data lists for PDF export. ExportToPDf sizes its data table from
        /// Column_list_pdf_Header.Count, so this list must hold as many entries as the headers
        /// passed to it.
        /// </summary>
        public static List<string> Column_list_pdf_Header = new List<string>();
        public static List<string> Column_list_pdf_Header_split = new List<string>();
        public static List<string> Column_list_pdf_Data = new List<string>();

        /// <summary>
        /// Static maps keyed by an int, holding column index lists for the parent and split grids
        /// and lists of split instructions; being static, their contents outlive any single view
        /// model instance.
        /// </summary>
        private static Dictionary<int, List<int>> _dicColumnMappingforBatch_ParentInst = new Dictionary<int, List<int>>();
        private static Dictionary<int, List<int>> _dicColumnMappingforBatch_SplitInst = new Dictionary<int, List<int>>();
        private static Dictionary<int, List<MainInstructionModel>> _dicSplitInstructionsForBatch = new Dictionary<int, List<MainInstructionModel>>();

        /// <summary>
        /// Static timer, null until created.
        /// </summary>
        public static System.Timers.Timer SplitInstTimer = null;

        #endregion

        #region ICommands

        /// <summary>
        /// Static processor reference, null until set.
        /// </summary>
        public static INSTAuthenticationProcessor EInstituteParentInstructionProcessor = null;

        /// <summary>
        /// Most command handlers below ignore the command parameter and forward to one worker
        /// method; only the two submenu handlers pass the parameter on.
        /// </summary>
        private void OnPinchButtonClicked(object obj) => StartPinch();

        private void OnPinchButtonClicked1(object obj) => StartPinch1();

        private void OnCellClipboardCopy(object obj) => OnPinchButtonClicked_Instruction();

        private void OnSubmenuSelectionCMD(object obj) => OnSubmenuSelection(obj);

        private void OnPinchButtonClicked2(object obj) => ProcessSplitInstruction();

        private void OnPinchButtonClicked3(object obj) => StartPinch3();

        private void OnPinchButtonClicked4(object obj) => StartPinch4();

        private void OnSubmenuSelectionHighLowCMD(object obj) => OnSubmenuSelection_HighLow(obj);

        private void BulkChangeCMD(object obj) => Bulkchange();

        private void CreateDetailReportsCMD(object obj) => CreateDetailReportsClick();

        private void ExportDealerCMD(object obj) => FourPMCreateAllocationReportForParentBatch(false);

        private void Institute4PMBatchCMD(object obj) => FourPMCreateFileForParentInstBatch(2);

        private void SFTPCommandCMD(object obj) => SFTPCommandClick();

        private void OnPinchButtonClickedAllocation(object obj) => AllocationClick();

        private void OnHyperlinkMouseLeftButtonDown(object obj) => AddOrderSheet();

        private void OnHyperlinkMouseLeftButtonDown2(object obj) => OnHyperlinkMouseLeftButtonDown2Click();

        private void OnPinchButtonClickedAllocationSheet(object obj) => ReadBatchInstructionFile();

        private void OnPinchButtonClickedAddRemove(object obj) => AddRemoveColumn();

        private void CloseScreen(object obj) => CloseScreenData();

        private void AddButtonCMD(object obj) => AddButton();

        private void OnHyperlinkMouseLeftButtonDown1(object obj) => OnHyperlinkMouseLeftButtonDown1Click();

        private void CloseScreenCommand(object obj) => CloseScreenCommandButton();

        private void OnHyperlinkHighlightInfo(object obj) => HighlightInfoShow();

        private void OnHyperlinkMouseLeftButtonDown3(object obj) => OnHyperlinkMouseLeftButtonDown3Click();

        private void OnHyperlinkMouseLeftButtonDown4(object obj) => OnHyperlinkMouseLeftButtonDown4Click();

        private void OnHyperlinkMouseLeftButtonDown5(object obj) => OnHyperlinkMouseLeftButtonDown5Click();

        private void OnHyperlinkMouseLeftButtonDown6(object obj) => OnHyperlinkMouseLeftButtonDown6Click();

        private void OnHyperlinkMouseLeftButtonDown7(object obj) => OnHyperlinkMouseLeftButtonDown7Click();

        private void OnHyperlinkMouseLeftButtonDown8(object obj) => OnHyperlinkMouseLeftButtonDown8Click();

        private void CloneParentInstructionCMD(object obj) => CloneParentInstruction();

        /// <summary>
        /// Filters the parent instruction rows
        /// </summary>
        /// <param name="obj">Item</param>
        private bool FilterHandlerCV(object obj) => ((ParentInstructionModel)obj).BuyOrSell.Trim().StartsWith(BuySell.ToString()) &&
                                                    ((ParentInstructionModel)obj).OnBehalfDealer.ToString().StartsWith(FilterTxtDealer.ToString()) &&
                                                    ((ParentInstructionModel)obj).ScripID.ToString().StartsWith(ScripTextbox.ToString()) &&
                                                    ((ParentInstructionModel)obj).Account.ToUpperInvariant().ToString().StartsWith(AccountNameTextBox.ToUpperInvariant().ToString());
        #endregion

        #region PDF creation

        /// <summary>
        /// PDF creation
        /// </summary>
        public void ExportToPDf(string FullPath, string Title, string Header1, string Header2, List<string> Column_Header, List<string> Column_Data, float[] width)
        {
            // Any exception, from iTextSharp or from file access, is shown as full text in a
            // message box; a file already created at FullPath stays on disk in whatever state it
            // reached.
            try
            {
                // Ledger page with margins of 5 points left and right, 40 top and 30 bottom; the
                // border drawn in the stamping pass is derived from these margins.
                Document doc = new Document(PageSize.LEDGER, 5f, 5f, 40f, 30f);
                // Times Roman in CP1252 encoding, embedded; the fonts built from it differ only in
                // size and colour.
                BaseFont bfntHead = BaseFont.CreateFont(BaseFont.TIMES_ROMAN, BaseFont.CP1252, true);
                Font fntHead = new Font(bfntHead, 14, 0, BaseColor.BLACK);
                Font fntColumnHeader = new Font(bfntHead, 10, 0, BaseColor.BLACK);
                Font fntColumnHeader_Blue = new Font(bfntHead, 10, 0, BaseColor.BLUE);
                Font fntColumnHeader_Red = new Font(bfntHead, 10, 0, BaseColor.RED);
                Font fntHead1 = new Font(bfntHead, 12, 0, BaseColor.BLACK);
                Font fntHead1_Blue = new Font(bfntHead, 12, 0, BaseColor.BLUE);
                Font fntHead2 = new Font(bfntHead, 12, 0, BaseColor.BLACK);
                Font signFont = new Font(bfntHead, 10, 0, BaseColor.GRAY);
                // Gray rule one point thick across 100 percent of the width, added once under the
                // title.
                Paragraph lineSeperator = new Paragraph(new Chunk(new iTextSharp.text.pdf.draw.LineSeparator(1, 100, BaseColor.GRAY, Element.ALIGN_LEFT, 1)));
                // FileMode.Create replaces any existing file at FullPath.
                PdfWriter writer = PdfWriter.GetInstance(doc, new FileStream(FullPath, FileMode.Create));

                doc.Open();

                Paragraph prgHeading = new Paragraph(Title, fntHead);
                prgHeading.Alignment = Element.ALIGN_CENTER;
                prgHeading.SpacingAfter = 5;
                doc.Add(prgHeading);
                doc.Add(lineSeperator);
                lineSeperator.SetLeading(0.0f, 0.0f);
                prgHeading.SpacingAfter = 5;
                // Two-column block: Header1 left with the current date and time right, then
                // Header2 left with the batch run date right. White cell borders keep the grid
                // lines invisible on the white page.
                PdfPTable table = new PdfPTable(2);
                table.PaddingTop = 5;
                table.WidthPercentage = 100;
                PdfPCell Indigoimage = new PdfPCell(new Phrase(Header1, fntHead1_Blue));
                Indigoimage.PaddingLeft = 10;
                Indigoimage.BorderColor = BaseColor.WHITE;
                table.AddCell(Indigoimage);
                // The date is read from CommonFunctions.GetDate when the PDF is built and shown as
                // day, short month name, four-digit year and 12-hour time.
                Indigoimage = new PdfPCell(new Phrase("Date : " + CommonFunctions.GetDate().ToString("dd-MMM-yyyy  hh:mm tt"), fntHead1_Blue));
                Indigoimage.HorizontalAlignment = PdfPCell.ALIGN_RIGHT;
                Indigoimage.PaddingRight = 10;
                Indigoimage.BorderColor = BaseColor.WHITE;
                table.AddCell(Indigoimage);
                Indigoimage = new PdfPCell(new Phrase(Header2, fntHead1_Blue));
                Indigoimage.PaddingLeft = 10;
                Indigoimage.BorderColor = BaseColor.WHITE;
                table.AddCell(Indigoimage);
                Indigoimage = new PdfPCell(new Phrase("Batch Run Date : " + CommonFunctions.GetDate().ToString("dd-MMM-yyyy"), fntHead1_Blue));
                Indigoimage.HorizontalAlignment = PdfPCell.ALIGN_RIGHT;
                Indigoimage.PaddingRight = 10;
                Indigoimage.BorderColor = BaseColor.WHITE;
                Indigoimage.PaddingBottom = 20;
                table.AddCell(Indigoimage);
                table.DefaultCell.Border = Rectangle.NO_BORDER;
                doc.Add(table);
                // The column count comes from the static Column_list_pdf_Header, not from
                // Column_Header; both counts and the width array's length must agree, or cells
                // fall into the wrong columns or SetWidths throws into the catch.
                PdfPTable tableMainMessage = new PdfPTable(Column_list_pdf_Header.Count);
                tableMainMessage.WidthPercentage = 100;
                Font NormalFont = FontFactory.GetFont("Arial", 10);

                // Header cells get a light blue fill; HeaderRows = 1 makes iTextSharp repeat this
                // first row at the top of every page the table spans.
                for (int i = 0; i < Column_Header.Count; i++)
                {
                    PdfPCell CellName = new PdfPCell(new Phrase(Column_Header[i], fntColumnHeader));
                    CellName.HorizontalAlignment = PdfPCell.ALIGN_CENTER;
                    CellName.VerticalAlignment = PdfPCell.ALIGN_CENTER;
                    CellName.BackgroundColor = new BaseColor(176, 224, 230);
                    CellName.Border = Rectangle.NO_BORDER;
                    tableMainMessage.AddCell(CellName);
                    tableMainMessage.HeaderRows = 1;//For Header Line
                }

                // One-based row counter used only to stripe alternate rows.
                int length = 1;

                // Column_Data is a flat list read row by row. With three headers, indices 0 to 2
                // form row 1 (no fill); when i is 2 the counter becomes 2, so indices 3 to 5 are
                // filled light green and 6 to 8 are plain again.
                for (int i = 0; i < Column_Data.Count; i++)
                {
                    PdfPCell CellMainMessage = new PdfPCell(new Phrase(Column_Data[i], fntColumnHeader));
                    CellMainMessage.HorizontalAlignment = PdfPCell.ALIGN_CENTER;
                    CellMainMessage.VerticalAlignment = PdfPCell.ALIGN_CENTER;
                    CellMainMessage.Border = Rectangle.NO_BORDER;
                    if (length % 2 == 0)
                        CellMainMessage.BackgroundColor = new BaseColor(195, 232, 188);

                    // The counter advances after the last cell of a row, so every cell of a row is
                    // coloured from the same counter value.
                    if ((i + 1) % Column_Header.Count == 0)
                        length++;

                    tableMainMessage.AddCell(CellMainMessage);
                    // Relative column widths, reapplied with the same array after every cell.
                    tableMainMessage.SetWidths(width);
                }

                doc.Add(tableMainMessage);
                // Closing writes the finished file; the second pass needs it complete to know the
                // page count for the page numbering.
                doc.Close();

                byte[] bytes = File.ReadAllBytes(FullPath);
                // The stamped copy is built in memory because the source file is read from and
                // then rewritten at the same path.
                using (MemoryStream stream = new MemoryStream())
                {
                    PdfReader reader = new PdfReader(bytes);
                    // The stamper writes its output when disposed, which is why the bytes are
                    // taken from the stream only after this using block ends.
                    using (PdfStamper stamper = new PdfStamper(reader, stream))
                    {
                        int pages = reader.NumberOfPages;

                        // Stamper pages are numbered from 1.
                        for (int i = 1; i <= pages; i++)
                        {
                            // A fresh copy of the page rectangle for each page, because its edges
                            // are shifted below to draw the border. On ledger (1224 by 792 points)
                            // x is 10, y is 772 and width1 is 1124, placing Header2 at top left
                            // and the date near the top right.
                            Rectangle pagesize = new Rectangle(doc.PageSize);
                            float x = pagesize.Left + 10;
                            float y = pagesize.Top - 20;
                            float width1 = pagesize.Right - 100;

                            // Under-content is drawn beneath the page content. The footer title is
                            // fixed text regardless of Title, right-aligned at x 650, and the page
                            // number is right-aligned at x 1200, both 15 points above the bottom
                            // edge.
                            ColumnText.ShowTextAligned(stamper.GetUnderContent(i), Element.ALIGN_RIGHT, new Phrase("Institution Parent Instruction", signFont), 650f, 15.0f, 0);
                            ColumnText.ShowTextAligned(stamper.GetUnderContent(i), Element.ALIGN_RIGHT, new Phrase("Page No." + i.ToString() + " of " + pages.ToString(), signFont), 1200f, 15.0f, 0);

                            ColumnText.ShowTextAligned(stamper.GetOverContent(i), Element.ALIGN_LEFT, new Phrase(Header2, signFont), x, y, 0);
                            ColumnText.ShowTextAligned(stamper.GetOverContent(i), Element.ALIGN_LEFT, new Phrase("Date : " + CommonFunctions.GetDate().ToString("dd-MMM-yyyy  hh:mm tt"), signFont), width1, y, 0);

                            // Light gray rules 25 points below the top and 30 points above the
                            // bottom, spanning the page less 5 points on each side.
                            PdfContentByte cb = stamper.GetOverContent(i);
                            cb.SetColorStroke(BaseColor.LIGHT_GRAY);
                            cb.MoveTo(5f, pagesize.Height - 25);
                            cb.LineTo(pagesize.Width - 5, pagesize.Height - 25);
                            cb.MoveTo(5f, pagesize.GetBottom(30));
                            cb.LineTo(pagesize.Width - 5, pagesize.GetBottom(30));
                            cb.Stroke();
                            // Shrinking by the margins: left and right move in 5, top moves down
                            // 40 - 35 = 5 and bottom moves up 30 - 25 = 5, so the black border
                            // sits 5 points inside every page edge.
                            pagesize.Left += doc.LeftMargin;
                            pagesize.Right -= doc.RightMargin;
                            pagesize.Top -= doc.TopMargin - 35;
                            pagesize.Bottom += doc.BottomMargin - 25;

                            cb.SetColorStroke(BaseColor.BLACK);
                            cb.Rectangle(pagesize.Left, pagesize.Bottom, pagesize.Width, pagesize.Height);
                            cb.Stroke();
                        }
                    }
                    bytes = stream.ToArray();
                }

                // Overwrites the plain file with the stamped version.
                File.WriteAllBytes(FullPath, bytes);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }
        #endregion

        #region calculate Market Volume and LTP send to view

        /// <summary>
        /// Updates the LTPs and condition price colours of the parent instructions for a broadcast scrip
        /// </summary>
        private void CalculateArithmeticOperationsOnScrip_ParentInst(ScripDetails obj)
        {
            // Sets each parent row's ZALVITRO and NSE LTP from the broadcast's token, recomputes
            // each row's ParentColor, then refreshes the selected instruction's split panel; an
            // exception is logged and the remaining rows are left as they were.
            try
            {
                string exchange = string.Empty;
                if (ParentInstructionList != null)
                {
                    // Iterates a snapshot made with ToList, so the list can change while this runs
                    // without breaking the enumeration; the row objects themselves are shared and
                    // updated in place.
                    foreach (var item in ParentInstructionList.ToList())
                    {
                        // Each row's exchange is derived from the row's own scrip code, not from
                        // the broadcast.
                        long ScripCodeForSplit = CommonFunctions.GetScripCodeFromScripID(item.ScripID);
                        exchange = CommonFunctions.GetExchangeFromScripcode(ScripCodeForSplit);
                        // Stays 0 when the exchange is neither the ZALVITRO constant nor NSE.
                        long _nseScripCode = 0;
                        // The NSE token is found for both ZALVITRO-constant and NSE scrips, so a
                        // matching broadcast on either token can update the row.
                        if (exchange == ZALVITRO)
                        {
                            _nseScripCode = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(ScripCodeForSplit).Item1;
                        }
                        else if (exchange == Exchange.NSE.ToString().ToUpper())
                        {
                            _nseScripCode = ScripCodeForSplit;
                        }
                        // Only codes above 500000 that are present in the broadcast dictionary
                        // take the ZALVITRO price path, and only when the broadcast is for this scrip.
                        if (ScripCodeForSplit == obj.ScriptCode_ZalvitroToken_NseToken && ScripCodeForSplit > 500000 && BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(ScripCodeForSplit)))
                        {
                            // Text LTP for the ZALVITRO code from the broadcast store; price0,
                            // pricesecl and "-I" are blanked so these values are not written to
                            // the row.
                            string zalvitroLtp = CommonFunctions.GetLTPBCast(Convert.ToInt32(ScripCodeForSplit));
                            if (zalvitroLtp == price0 || zalvitroLtp == pricesecl || zalvitroLtp == "-I")
                            {
                                zalvitroLtp = string.Empty;
                            }
                            // An item whose exchange equals the ZALVITRO constant also passes the check
                            // at 322, so such items receive both a ZALVITRO and an NSE LTP.
                            if (exchange == Exchange.ZALVITRO.ToString().ToUpper() || exchange == ZALVITRO)
                            {
                                item.ParentLTPBSE = zalvitroLtp;
                            }
                        }
                        // The NSE LastTradeRate_l is divided by 100 before formatting, so a raw
                        // 123450 becomes 1234.5 and is then formatted with LastTrdRateFormatter.
                        if (_nseScripCode == obj.ScriptCode_ZalvitroToken_NseToken && BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(obj.ScriptCode_ZalvitroToken_NseToken)))
                        {
                            string nseLtp = string.Format(LastTrdRateFormatter, System.Convert.ToDecimal((System.Convert.ToDecimal(BroadcastMasterMemory.objScripDetailsConDict[obj.ScriptCode_ZalvitroToken_NseToken].LastTradeRate_l)) / 100m));
                            if (nseLtp == price0 || nseLtp == pricesecl || nseLtp == "-I")
                            {
                                nseLtp = string.Empty;
                            }
                            if (exchange == Exchange.NSE.ToString().ToUpper() || exchange == ZALVITRO)
                            {
                                item.ParentLTPNSE = nseLtp;
                            }
                        }
                        // Runs for every row, matched or not, using the row's stored LTPs, so each
                        // row's flag is re-evaluated even when the broadcast was for another
                        // scrip. BuyOrSell is upper-cased so it can match the Buy and Sell cases.
                        item.ParentColor = SetCondnPriceColorBasedonLTP(ScripCodeForSplit, item.BuyOrSell.ToUpper(), item.ConditionPrice, item.ParentLTPBSE, item.ParentLTPNSE, exchange);
                    }
                    // Passing null as the second argument selects the two-parameter overload and
                    // makes it derive the exchange from the selected instruction's own code.
                    CalculateArithmeticOperationsOnScrip_ParentInst(obj, null);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        /// <summary>
        /// When split is selected add further calculated market volume from split start point
        /// </summary>
        /// <param name="obj">Scripdetails object to obtain price</param>
        private void CalculateArithmeticOperationsOnScrip_ParentInst(ScripDetails obj, string Scrip_Exchange = null)
        {
            // Exchange of the selected parent: derived from its code, or taken from Scrip_Exchange
            // when the caller supplies one.
            string ExchangeParentInst;
            long ScripCodeParentInst = 0;
            long nseScripCodeParentInst = 0;
            // With no selected parent instruction nothing is updated, split rows included.
            if (SelectedParentInstruction != null)
            {
                ScripCodeParentInst = CommonFunctions.GetScripCodeFromScripID(SelectedParentInstruction.ScripID);
                if (Scrip_Exchange == null)
                {
                    ExchangeParentInst = CommonFunctions.GetExchangeFromScripcode(ScripCodeParentInst);
                }
                else
                {
                    ExchangeParentInst = Scrip_Exchange;
                }
                if (ExchangeParentInst == ZALVITRO)
                {
                    nseScripCodeParentInst = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(ScripCodeParentInst).Item1;
                }
                else if (ExchangeParentInst == Exchange.NSE.ToString().ToUpper())
                {
                    nseScripCodeParentInst = ScripCodeParentInst;
                }
                // Same gate as the per-row update: the broadcast must be for this code, and the
                // code must be above 500000 and present in the broadcast store.
                if (ScripCodeParentInst == obj.ScriptCode_ZalvitroToken_NseToken && ScripCodeParentInst > 500000 && BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(ScripCodeParentInst)))
                {
                    string zalvitroLtp = CommonFunctions.GetLTPBCast(Convert.ToInt32(ScripCodeParentInst));
                    if (zalvitroLtp == price0 || zalvitroLtp == pricesecl || zalvitroLtp == "-I")
                    {
                        zalvitroLtp = string.Empty;
                    }
                    int DecimalZALVITRO = CommonFunctions.GetDecimal((int)ScripCodeParentInst, Exchange.ZALVITRO, Segment.Equity);
                    string zalvitroVWAP = BroadcastMasterMemory.objScripDetailsConDict[obj.ScriptCode_ZalvitroToken_NseToken].WtAvgRate_l.ToString();
                    // Market volume for the broadcast's token; zero or negative is shown as an
                    // empty string, so 0 gives "" and 25000 gives "25000".
                    long mktVolZALVITRO = CommonFunctions.GetMktVolBasedonScripcode(obj.ScriptCode_ZalvitroToken_NseToken.ToString());
                    if (ExchangeParentInst == Exchange.ZALVITRO.ToString().ToUpper() || ExchangeParentInst == ZALVITRO)
                    {
                        // Assigned only when the selection is on ZALVITRO; otherwise the ZALVITRO
                        // Split properties keep their previous values.
                        SplitLTPBSE = zalvitroLtp;
                        SplitVWAPBSE = zalvitroVWAP;
                        SplitMKTVOLBSE = mktVolZALVITRO <= 0 ? string.Empty : mktVolZALVITRO.ToString();
                    }
                }
                // NSE branch: LTP and VWAP are both divided by 100 and formatted, with placeholder
                // results blanked; a raw VWAP of 98765 becomes 987.65 before formatting.
                if (nseScripCodeParentInst == obj.ScriptCode_ZalvitroToken_NseToken && BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(obj.ScriptCode_ZalvitroToken_NseToken)))
                {
                    string nseLtp = string.Format(LastTrdRateFormatter, System.Convert.ToDecimal((System.Convert.ToDecimal(BroadcastMasterMemory.objScripDetailsConDict[obj.ScriptCode_ZalvitroToken_NseToken].LastTradeRate_l)) / 100m));
                    if (nseLtp == price0 || nseLtp == pricesecl || nseLtp == "-I")
                    {
                        nseLtp = string.Empty;
                    }
                    string nseVWAP = string.Format(LastTrdRateFormatter, System.Convert.ToDecimal((System.Convert.ToDecimal(BroadcastMasterMemory.objScripDetailsConDict[obj.ScriptCode_ZalvitroToken_NseToken].WtAvgRate_l)) / 100m));
                    if (nseVWAP == price0 || nseVWAP == pricesecl || nseVWAP == "-I")
                    {
                        nseVWAP = string.Empty;
                    }
                    long mktVolZALVITRO = CommonFunctions.GetMktVolBasedonScripcode(obj.ScriptCode_ZalvitroToken_NseToken.ToString());
                    if (ExchangeParentInst == Exchange.NSE.ToString().ToUpper() || ExchangeParentInst == ZALVITRO)
                    {
                        SplitLTPNSE = nseLtp;
                        SplitVWAPNSE = nseVWAP;
                        SplitMKTVOLNSE = mktVolZALVITRO <= 0 ? string.Empty : mktVolZALVITRO.ToString();
                    }
                }
                // Runs whether or not this broadcast matched, using the current Split property
                // values, which may still hold an earlier broadcast's data. The selected parent's
                // exchange is passed on and overrides each split row's own exchange.
                EvaluatePrMpVlColorSplit(obj, SplitLTPBSE, SplitLTPNSE, SplitMKTVOLBSE, SplitMKTVOLNSE, ExchangeParentInst);
            }
        }

        /// <summary>
        /// Returns true when the relevant LTP has passed the condition price, above it for Buy and
        /// below it for Sell. An empty string counts as 0, and a zero LTP counts as no price, so it
        /// never flags. Example: exchange NSE, Buy, condition "100", NSE LTP "101.5" gives true;
        /// LTP "" gives false. A non-numeric string throws in Convert.ToDecimal, is logged and
        /// returns false.
        /// </summary>
        public static bool SetCondnPriceColorBasedonLTP(long ScripCode, string BuyOrSell, string ConditionPrice, string LTPBSE, string LTPNSE, string Scrip_Exchange = null)
        {
            bool result = false;
            try
            {
                // An empty condition price becomes 0, so any positive LTP satisfies a Buy and no
                // positive LTP satisfies a Sell.
                decimal CondnPrice = string.IsNullOrEmpty(ConditionPrice) ? decimal.Zero : Convert.ToDecimal(ConditionPrice);
                decimal BSELTP = string.IsNullOrEmpty(LTPBSE) ? decimal.Zero : Convert.ToDecimal(LTPBSE);
                decimal NSELTP = string.IsNullOrEmpty(LTPNSE) ? decimal.Zero : Convert.ToDecimal(LTPNSE);
                string ExchangeParentInst = string.Empty;
                if (Scrip_Exchange == null)
                {
                    ExchangeParentInst = CommonFunctions.GetExchangeFromScripcode(ScripCode);
                }
                else
                {
                    ExchangeParentInst = Scrip_Exchange;
                }
                // An empty exchange leaves the result false.
                if (!string.IsNullOrEmpty(ExchangeParentInst))
                {
                    if (ExchangeParentInst == Exchange.ZALVITRO.ToString().ToUpper())
                    {
                        // The switch compares exactly against the Buy and Sell constants, so a
                        // side that differs only in case falls to the default and returns false.
                        switch (BuyOrSell)
                        {
                            case Buy:
                                if (BSELTP != decimal.Zero && BSELTP > CondnPrice)
                                {
                                    result = true;
                                }
                                break;
                            case Sell:
                                if (BSELTP != decimal.Zero && BSELTP < CondnPrice)
                                {
                                    result = true;
                                }
                                break;

                            default:
                                result = false;
                                break;
                        }
                    }
                    else if (ExchangeParentInst == Exchange.NSE.ToString().ToUpper())
                    {
                        switch (BuyOrSell)
                        {
                            case Buy:
                                if (NSELTP != decimal.Zero && NSELTP > CondnPrice)
                                {
                                    result = true;
                                }
                                break;
                            case Sell:
                                if (NSELTP != decimal.Zero && NSELTP < CondnPrice)
                                {
                                    result = true;
                                }
                                break;

                            default:
                                result = false;
                                break;
                        }

                    }
                    else
                    {
                        // For any other exchange value, both ZALVITRO and NSE prices must be present
                        // and both must be past the condition price. One missing feed is enough to
                        // keep the row unflagged.
                        switch (BuyOrSell)
                        {
                            case Buy:
                                // Example: Buy with condition 100, ZALVITRO LTP 101 and NSE LTP 99
                                // gives false because NSE has not passed the condition.
                                if (BSELTP != decimal.Zero && NSELTP != decimal.Zero && BSELTP > CondnPrice && NSELTP > CondnPrice)
                                {
                                    result = true;
                                }
                                break;
                            case Sell:
                                if (BSELTP != decimal.Zero && NSELTP != decimal.Zero && BSELTP < CondnPrice && NSELTP < CondnPrice)
                                {
                                    result = true;
                                }
                                break;

                            default:
                                result = false;
                                break;

                        }
                    }
                }
            }

            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
                result = false;
            }
            return result;
        }


        /// <summary>
        /// Recomputes each live split row's market-volume change since split and its condition flag
        /// from the volumes and LTPs passed in by the selected-parent overload; an exception is
        /// logged and stops processing of the remaining rows.
        /// </summary>
        private void EvaluatePrMpVlColorSplit(ScripDetails obj, string LTPBSE, string LTPNSE, string MktVolZALVITRO, string MktVolNSE, string Scrip_Exchange = null)
        {
            try
            {
                if (SplitInstructionList != null)
                {
                    // Snapshot iteration, as in the parent update; the rows themselves are updated
                    // in place.
                    foreach (var splitItem in SplitInstructionList.ToList())
                    {
                        long ScripCodeSplitInst = 0;
                        // Empty volumes become price0 before conversion; because the parameters
                        // are reassigned, the replacement also holds for all later rows.
                        if (string.IsNullOrEmpty(MktVolZALVITRO))
                        {
                            MktVolZALVITRO = price0;
                        }
                        if (string.IsNullOrEmpty(MktVolNSE))
                        {
                            MktVolNSE = price0;
                        }
                        // Deleted, R and Rejected rows are skipped and keep their last deltas and
                        // SplitColor.
                        if (splitItem.InstructionStatus != InstructionStatus.Deleted && splitItem.InstructionStatus != InstructionStatus.R && splitItem.InstructionStatus != InstructionStatus.Rejected)
                        {
                            ScripCodeSplitInst = CommonFunctions.GetScripCodeFromScripID(splitItem.ScripID);
                            string ExchangeSplitInst;
                            // A non-null Scrip_Exchange overrides the row's own exchange, so each
                            // row is treated as listed where the caller says, not where its own
                            // code says.
                            if (Scrip_Exchange == null)
                            {
                                ExchangeSplitInst = CommonFunctions.GetExchangeFromScripcode(ScripCodeSplitInst);
                            }
                            else
                            {
                                ExchangeSplitInst = Scrip_Exchange;
                            }
                            if (!string.IsNullOrEmpty(ExchangeSplitInst))
                            {
                                if (ExchangeSplitInst == Exchange.ZALVITRO.ToString().ToUpper())
                                {
                                    // The delta is the current volume minus the volume stored at
                                    // split time, floored at 0. Example: current 15000 and first
                                    // 12000 give 3000; current 10000 gives 0 rather than -2000.
                                    long mktVolZALVITRODouble = Convert.ToInt64(MktVolZALVITRO);
                                    long deltaZALVITRODiff = mktVolZALVITRODouble - splitItem.MktVolZALVITRO_First; //Calculate, Mktvol on current date - mktvol on split date
                                    splitItem.DeltaMktVolZALVITRO = deltaZALVITRODiff < 0 ? 0 : deltaZALVITRODiff;
                                }
                                else if (ExchangeSplitInst == Exchange.NSE.ToString().ToUpper())
                                {
                                    long mktVolNSEDouble = Convert.ToInt64(MktVolNSE);
                                    long deltaNSEDiff = mktVolNSEDouble - splitItem.MktVolNSE_First; //Calculate, Mktvol on current date - mktvol on split date
                                    splitItem.DeltaMktVolNSE = deltaNSEDiff < 0 ? 0 : deltaNSEDiff;
                                }
                                else
                                {
                                    // For any other exchange value both deltas are updated from
                                    // the passed ZALVITRO and NSE volumes.
                                    long mktVolZALVITRODouble = Convert.ToInt64(MktVolZALVITRO);
                                    long deltaZALVITRODiff = mktVolZALVITRODouble - splitItem.MktVolZALVITRO_First; //Calculate, Mktvol on current date - mktvol on split date
                                    splitItem.DeltaMktVolZALVITRO = deltaZALVITRODiff < 0 ? 0 : deltaZALVITRODiff;

                                    string nseScripCode = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(Convert.ToInt64(ScripCodeSplitInst)).Item1.ToString();

                                    long mktVolNSEDouble = Convert.ToInt64(MktVolNSE);
                                    long deltaNSEDiff = mktVolNSEDouble - splitItem.MktVolNSE_First; //Calculate, Mktvol on current date - mktvol on split date
                                    splitItem.DeltaMktVolNSE = deltaNSEDiff < 0 ? 0 : deltaNSEDiff;
                                }
                            }
                            // The flag uses the LTPs passed in, not per-row prices, so all live
                            // rows on one exchange are judged against the same prices and differ
                            // only by side and condition price. BuyOrSell is passed unchanged
                            // here, so its case must already match the Buy and Sell constants.
                            splitItem.SplitColor = SetCondnPriceColorBasedonLTP(ScripCodeSplitInst, splitItem.BuyOrSell, splitItem.ConditionPrice, LTPBSE, LTPNSE, ExchangeSplitInst);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Overload with no arguments: it fills the ZALVITRO LTP for every parent row from the equity
        /// ZALVITRO code and clears it when the price is absent or a placeholder.
        /// </summary>
        private void CalculateArithmeticOperationsOnScrip_ParentInst()
        {

            // A null list does nothing; this loop runs over the live list, not over a snapshot.
            if (ParentInstructionList != null)
            {
                foreach (var item in ParentInstructionList)
                {
                    string zalvitroLtp = string.Empty;
                    // The ZALVITRO equity code is looked up directly, so rows with no ZALVITRO listing get a
                    // blank ZALVITRO LTP.
                    long ScripCodeParentInst = CommonFunctions.GetScripCode(item.ScripID, Exchange.ZALVITRO, Segment.Equity);
                    // Codes missing from the broadcast store leave the LTP empty.
                    if (BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(ScripCodeParentInst)))
                    {
                        // The raw LastTradeRate_l is divided by 100, so 50025 becomes 500.25
                        // before formatting; placeholder results are blanked.
                        zalvitroLtp = string.Format(LastTrdRateFormatter, System.Convert.ToDecimal((System.Convert.ToDecimal(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(ScripCodeParentInst)].LastTradeRate_l)) / 100m));
                        if (zalvitroLtp == price0 || zalvitroLtp == pricesecl || zalvitroLtp == "-I")
                        {
                            zalvitroLtp = string.Empty;
                        }
                    }
                    // Assigned on every row, so an earlier ZALVITRO LTP is replaced with empty
                    // when no price is found; the NSE LTP and ParentColor are not touched here.
                    item.ParentLTPBSE = zalvitroLtp;
                }
            }
        }
        #endregion
    }
}
