/*
 * Adds scrips to the touchline market watch from a record message, and saves and reloads which
 * market watch tabs open at startup. AddNewScrip parses a message with RecordHelper and fills one
 * MarketWatchModel through reflection, using one property per leg. It then passes the model to
 * UpdateScripinWatch and registers the scrip code in SubscribeScripMemory. The startup tab's name
 * and type are written to and read from the Startup section of the INI file at
 * MainWindowVM.TwsINIPath, and up to 15 saved tabs are read from the market watch section. Each
 * tab is routed by its upper-cased type to CheckNLoadUserDefaultProfile, CheckNLoadIndicesProfile,
 * CheckNLoadPredefinedProfile or CheckNLoadMarketMoversProfile. All fields here are static, so
 * every instance of the view model shares them, including the two 255-character INI read buffers.
 */
using CommonFrontEnd.View.Touchline;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using MultiLegMW;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using Finisar.SQLite;
using System.IO;
using System.Text;
using System.Threading;
using System.Windows;
using System.Windows.Threading;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.Global;
using CommonFrontEnd.Processor.BOW;
using System.Linq;
using RecordSplitter;
using System.Reflection;
using SubscribeList;
using BroadcastHelper;
using System.Windows.Controls;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        public static bool IsMktColumnSort = false;
        /// <summary>
        /// Constructed during static initialization, so the DispatcherTimer binds to the Dispatcher
        /// of whichever thread first touches MarketWatchVM, and its ticks run on that thread.
        /// </summary>
        public static DispatcherTimer MktMoverTimer = new DispatcherTimer();
        public static bool MktMoverFirstTime = false;
        static List<string> RetValTempList = new List<string>();
        public static SQLiteDataReader oSQLiteDataReader = null;
        public static SQLiteDataReader obSQLiteDataReader = null;
        static CommonFrontEnd.Common.TouchlineConstants touchlineConstants = new CommonFrontEnd.Common.TouchlineConstants();
        public static bool ReadDefault = false;
        /// <summary>
        /// Name of the current tab. MarketWatchCheck reads it to pick the profile to load, and
        /// DeleteTabItems_Click(object) puts it in its confirmation text.
        /// </summary>
        public static string TabName = Constants.CommonAppImgConstants.EmptyString;
        /// <summary>
        /// Starts as null, so MarketWatchCheck must not run before a type is assigned, because its
        /// ToUpper call would throw on null.
        /// </summary>
        public static string TabType = null;
        /// <summary>
        /// Chooses which combo box Reset_ComboBox sets back to its first item. A value that matches
        /// no FileTypeConstants case leaves every combo unchanged.
        /// </summary>
        public static string FileType = string.Empty;
        static List<int> NSEScrpcode = new List<int>();
        public static string ColumnProfileName = string.Empty;
        /// <summary>
        /// Created unsignaled. As an AutoResetEvent, each Set lets one waiting thread through and
        /// then resets itself.
        /// </summary>
        public static AutoResetEvent FileNameOrderAutoReset = new AutoResetEvent(false);
        static bool TouchLineTempLock = true;
        /// <summary>
        /// AddNewScrip sets this to true after a scrip is added, and nothing in this part clears
        /// it.
        /// </summary>
        public static bool isWatchChanged = false;
        public static bool hasMarketWatchChanged = false;

        public static string searchColumnName = CommonAppImgConstants.NAstring;
        private static string _title = Constants.CommonAppImgConstants.LastTenWatch;
        /// <summary>
        /// AddNewScrip resets this to null each time it fills in a leg with a nonzero scrip code.
        /// </summary>
        private static int? _selectedindex = null;
        static bool isnewwatch = false;
        /// <summary>
        /// Captured once when the type is initialized, so it holds the context of that first
        /// thread, or null if that thread has no SynchronizationContext.
        /// </summary>
        private static SynchronizationContext uiContext = SynchronizationContext.Current;
        /// <summary>
        /// Resolved to an absolute path from Environment.CurrentDirectory at type initialization,
        /// so a later change of the working directory does not move it.
        /// </summary>
        private static DirectoryInfo profileDirectory = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CommonAppImgConstants.ProfileFolderName)));
        /// <summary>
        /// A WPF Window created during static initialization, which needs an STA thread.
        /// AddNewScrip hides it and clears ScripInsertUC_VM.TouchLineInsert only when it is the
        /// active window.
        /// </summary>
        private static Window ScripInsertWindow = new Window();

        /// <summary>
        /// Touchline Corousel ObjectCollection
        /// </summary>
        /// <param name="pstrMessage"></param>
        public void AddNewScrip(string pstrMessage, int legcount)
        {
            // Leg i takes its fields from record i + 1 of the message and writes them to
            // properties named by a MW_ constant with i appended, so MW_ScripCode + 1 is the
            // second leg's code. All legs go into one model, which UpdateScripinWatch adds once
            // after the loop. A zero scrip code on any leg instead adds an empty row and returns
            // at once.
            try
            {
                // One model collects every leg. The legs differ only by the numeric suffix on the
                // property names looked up through info.
                MarketWatchModel objMarketWatchModel = new MarketWatchModel();
                Type info = objMarketWatchModel.GetType();
                PropertyInfo prop;
                int ScripCode = 0;
                int nseScripCount = 0;
                RecordHelper objRecordHelper = new RecordHelper(pstrMessage);
                long lScripCode = 0;
                for (int i = 0; i < legcount; i++)
                {
                    // The scrip code is the text before the first '^' of field 57. For an NSE
                    // record whose field 6 is not the EQ caption, field 6 is used instead.
                    String slscrip = objRecordHelper.records[i + 1][57].Split('^')[0];
                    if (objRecordHelper.records[i + 1][2] == ScripCaptions.CaptionNSE && objRecordHelper.records[i + 1][6] != CaptionBOW.Cap_EQ)
                    {
                        slscrip = objRecordHelper.records[i + 1][6];
                    }
                    // Parsed through double and truncated to long, so text such as "500325.0"
                    // gives 500325. Non-numeric text throws and ends in the catch block.
                    lScripCode = (long)Convert.ToDouble(slscrip);
                    // A zero code appends an empty row at the end of the collection and stops. The
                    // remaining legs, the decimal lookup and the subscription are all skipped.
                    if (lScripCode == 0)
                    {
                        MarketWatchModel objWatchModel = new MarketWatchModel();
                        objWatchModel.Index = ObjTouchlineDataCollection.Count;
                        UpdateScripinWatch((object)objWatchModel, CommonAppImgConstants.TouchlineConstantUpdateScripAdd);
                        // Even on this early return, the insert window is hidden only when it is
                        // the active window.
                        if (ScripInsertWindow != null && ScripInsertWindow.IsActive)
                        {
                            ScripInsertWindow.Hide();
                            ScripInsertUC_VM.TouchLineInsert = false;
                        }
                        return;
                    }
                    else
                    {
                        // Counts the existing rows whose leg-0 code (Scriptcode0) maps to segment
                        // 7, then adds one if the new code is also segment 7.
                        if (ObjTouchlineDataCollection.Count > 0)
                        {
                            for (int i1 = 0; i1 < ObjTouchlineDataCollection.Count; i1++)
                            {
                                long TScripcode = ObjTouchlineDataCollection[i1].Scriptcode0;
                                int TSeg = CommonFunctions.GetSegmentFromScripCode(TScripcode);
                                if (TSeg == 7)
                                {
                                    nseScripCount = nseScripCount + 1;
                                }
                            }
                        }
                        int DUTSeg = CommonFunctions.GetSegmentFromScripCode(lScripCode);
                        if (DUTSeg == 7)
                        {
                            nseScripCount = nseScripCount + 1;
                        }
                        // With 100 such rows already present, a segment-7 scrip makes the count
                        // 101. The method then returns before any property is set, so nothing is
                        // added.
                        if (nseScripCount > 100)
                        {
                            MessageBox.Show(Constants.CommonAppImgConstants.DutMaxScrip_Cap, Constants.CommonAppImgConstants.DutMaxScrip_Cap1, MessageBoxButton.OK, MessageBoxImage.Information);
                            return;
                        }
                        //MultiLeg
                        ScripCode = Convert.ToInt32(lScripCode);
                        // The Convert.ToInt32 just above throws OverflowException for a code
                        // beyond the int range, and that ends in the catch block.
                        _selectedindex = null;
                        // GetProperty returns null when no property has the given name. Here the
                        // result is used without a check, so the model must declare MW_ScripCode
                        // and MW_TradeSymbol with every leg suffix in use, or SetValue throws.
                        prop = info.GetProperty(CommonAppImgConstants.MW_ScripCode + i);
                        prop.SetValue(objMarketWatchModel, Convert.ToInt32(ScripCode));
                        prop = info.GetProperty(CommonAppImgConstants.MW_TradeSymbol + i);
                        prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][37]);
                        // Each optional field below is copied only when the record is long enough
                        // to hold its index. For field 48 the record needs at least 49 entries. A
                        // property name the model does not declare gives null from GetProperty,
                        // and that field is skipped.
                        if (objRecordHelper.records[i + 1].Length > 48)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Lotsize + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][48]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 49)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Band + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][49]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 4)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Scripname + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][4]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 14)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_ExpiryDate + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][14]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 5)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Scripname2 + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][5]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 6)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Scripname1 + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][6]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 44)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Seriesname3 + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][44]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 43)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Seriesname2 + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][43]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 38)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Lotsize1 + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][38]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 59)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_5Paisetext + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][59]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 47)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Seriesname + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][47]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 53)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_MonthText + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][53]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 40)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_CallOrPutTypeTouchLine + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][40]);
                        }

                        // The price layout depends on leg 0's record (records[1]), not on the
                        // current leg. If the first leg is an NSE equity, every leg maps fields
                        // 74, 72 and 73 to last bid price, best ask price and best bid quantity.
                        // Otherwise fields 72 to 75 go to buy price, buy quantity, sell price and
                        // sell quantity.
                        if (objRecordHelper.records[1].Length > 2 && objRecordHelper.records[1][2] == ScripCaptions.CaptionNSE && objRecordHelper.records[1].Length > 3 && objRecordHelper.records[1][3] == Constants.CaptionBOW.Cap_EQ)
                        {
                            if (objRecordHelper.records[i + 1].Length > 74)
                            {
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_LastBidPrice + i);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][74]);
                            }
                            if (objRecordHelper.records[i + 1].Length > 72)
                            {
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_BestAskPrice1 + i);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][72]);
                            }
                            if (objRecordHelper.records[i + 1].Length > 73)
                            {
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_BestBidQty1 + i);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][73]);
                            }
                        }
                        else
                        {
                            if (objRecordHelper.records[i + 1].Length > 72)
                            {
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_BuyPrice + i);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][72]);
                            }
                            if (objRecordHelper.records[i + 1].Length > 73)
                            {
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_BuyQty + i);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][73]);
                            }
                            if (objRecordHelper.records[i + 1].Length > 74)
                            {
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_SellPrice + i);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][74]);
                            }
                            if (objRecordHelper.records[i + 1].Length > 75)
                            {
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_SellQty + i);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][75]);
                            }
                        }

                        // The fields from here on are copied the same way for every leg, whichever
                        // price layout was chosen above.
                        if (objRecordHelper.records[i + 1].Length > 35)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_SmallLotLimit + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][35]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 39)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Equity_FnO_StatusText + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][39]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 50)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_TradingStatus + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][50]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 60)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_BlockDeal + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][60]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 46)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_ORDERFLow + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][46]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 42)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Orderflow + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][42]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 52)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_MonthText1 + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][52]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 44)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_TypePcColor + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][44]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 45)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_PCColor + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][45]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 25)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_VolumeInlakhs + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][25]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 26)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_TradedValueInlakhs + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][26]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 86)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_UPPERCKTLIMIT + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][86]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 66)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_BBtext + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][66]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 68)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_UPPERCIRCUITCHECK + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][68]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 69)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_VWAP + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][69]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 69)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_LOWERCIRCUITCHECK + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][69]);
                        }//MultiLEg
                        // The trailing rows start at the value of getField(0, 2) plus 2, so a
                        // value of 2 starts at record 4. Each row holds six fields per leg, so leg
                        // 1 reads fields 6 to 11. Every row writes the same properties, so only
                        // the last row's values remain. The inner bound is the LegCount member,
                        // not the legcount argument, and this block repeats on each pass of the
                        // leg loop.
                        int ArrayStrtCnt = Convert.ToInt32(objRecordHelper.getField(0, 2)) + 2;
                        for (int iCnt = ArrayStrtCnt; iCnt < objRecordHelper.lRecords.Length; iCnt++)
                        {
                            for (int jCnt = 0; jCnt < LegCount; jCnt++)
                            {
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_LastTradeQty + jCnt);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[iCnt][jCnt * 6]);
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_PendingQtyTBT + jCnt);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[iCnt][jCnt * 6 + 1]);
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_PendingPriceTBT + jCnt);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[iCnt][jCnt * 6 + 2]);
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_LastTradePriceTBT + jCnt);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[iCnt][jCnt * 6 + 3]);
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_AccBuyOpen + jCnt);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[iCnt][jCnt * 6 + 4]);
                                if (info != null)
                                    prop = info.GetProperty(CommonAppImgConstants.MW_SellQtyTBT + jCnt);
                                if (prop != null)
                                    prop.SetValue(objMarketWatchModel, objRecordHelper.records[iCnt][jCnt * 6 + 5]);
                            }

                        }
                        //MultiLEg
                        objMarketWatchModel.Index = ObjTouchlineDataCollection.Count;
                        // The Index assigned just above equals the collection's current count, so
                        // the new row takes the next position at the end.
                        if (objRecordHelper.records[i + 1].Length > 41)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_Cumulative + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][41]);
                        }
                        // The strike handling looks only at leg 0's scrip code, once, in the
                        // first pass through the leg loop, after that leg's fields are set.
                        if (i == 0 && CommonFunctions.GetSegmentID(objMarketWatchModel.Scriptcode0) == SegmentIdConstant.FONO)
                        {
                            string[] instrumentsToCheck = { CaptionBOW.Cap_OC, CaptionBOW.Cap_OP, CaptionBOW.Cap_IO };
                            string instrumentType = CommonFunctions.GetInstrumentType((long)objMarketWatchModel.Scriptcode0, 2);
                            // Instrument types OC, OP and IO, compared ignoring case, show no
                            // strike. GetInstrumentType is called with 2 here and with 1 in the
                            // CDS branch.
                            if (instrumentsToCheck.Any(instrumentToCheck => string.Equals(instrumentType, instrumentToCheck, StringComparison.OrdinalIgnoreCase)))
                            {
                                objMarketWatchModel.StrikePriceL0 = string.Empty;
                            }
                            else
                            {
                                double strikePrice = Convert.ToDouble(objMarketWatchModel.StrikePriceL0) / 10000d;
                                objMarketWatchModel.StrikePriceL0 = string.Format(CommonConstants.StrikePriceFormat, strikePrice);
                            }
                        }
                        else if (i == 0 && CommonFunctions.GetSegmentID(objMarketWatchModel.Scriptcode0) == SegmentIdConstant.CDS)
                        {
                            string[] instrument = { CaptionBOW.Cap_OI, CaptionBOW.Cap_IC };
                            string instrumenttype = CommonFunctions.GetInstrumentType((long)objMarketWatchModel.Scriptcode0, 1);
                            // In the CDS segment, OI and IC types show no strike.
                            if (instrument.Any(instrumentToCheck => string.Equals(instrumenttype, instrumentToCheck, StringComparison.OrdinalIgnoreCase)))
                            {
                                objMarketWatchModel.StrikePriceL0 = string.Empty;
                            }
                            else
                            {
                                // CDS strikes are scaled by 100 and kept as decimal, so "7525"
                                // becomes 75.25 before formatting with StrikePriceFormat2.
                                decimal strikePrice = Convert.ToDecimal(objMarketWatchModel.StrikePriceL0) / 100m;
                                objMarketWatchModel.StrikePriceL0 = string.Format(CommonConstants.StrikePriceFormat2, strikePrice);
                            }
                        }
                        else if (CommonFunctions.GetSegmentID(objMarketWatchModel.Scriptcode0) == CaptionBOW.NSESegment)
                        {
                            // This branch can run on any pass, not only the first, when neither
                            // strike branch applies and the leg-0 code is in the NSE segment. It
                            // requests touchline broadcasts for lScripCode, the current leg's
                            // code.
                            BowProcessor objProcessor = new BowProcessor();
                            objProcessor.ProcessBOWBroadcastTouchlineRequest(lScripCode, BroadCastDataType.EXCHANGE_DATA);
                        }
                        if (objRecordHelper.records[i + 1].Length > 53)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_MonthText + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][53]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 30)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_IndexNameText + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][30]);
                        }
                        if (objRecordHelper.records[i + 1].Length > 29)
                        {
                            if (info != null)
                                prop = info.GetProperty(CommonAppImgConstants.MW_PRoductText + i);
                            if (prop != null)
                                prop.SetValue(objMarketWatchModel, objRecordHelper.records[i + 1][29]);
                        }
                    }
                }
                // Added once after all legs, so a single row carries every leg.
                UpdateScripinWatch(objMarketWatchModel, CommonAppImgConstants.TouchlineConstantUpdateScripAdd);
                // ScripCode holds the code of the last leg processed, so the decimal places and
                // the subscription below follow that leg. With legcount 0 the loop never runs, so
                // an unfilled model is added and code 0 is used.
                int SegmentFromScripCode = CommonFunctions.GetSegmentFromScripCode(ScripCode);
                // Segments 1, 2 and 3 read their precision from the ZALVITRO equity, derivative and
                // currency tables. Any other segment falls back to 2 decimal places.
                if (SegmentFromScripCode == 1)
                    DecimalPnt = CommonFunctions.GetDecimal(ScripCode, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Equity);
                else if (SegmentFromScripCode == 2)
                    DecimalPnt = CommonFunctions.GetDecimal(ScripCode, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Derivative);
                else if (SegmentFromScripCode == 3)
                    DecimalPnt = CommonFunctions.GetDecimal(ScripCode, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Currency);
                else
                    DecimalPnt = 2;

                // Adds the scrip to the shared subscription map with UpdateFlag_s set to 1, but
                // only if its code is not already a key. An existing entry is left as it is.
                SubscribeScrip objsubscribeScrip = new SubscribeScrip();
                objsubscribeScrip.ScripCode_l = ScripCode;
                objsubscribeScrip.UpdateFlag_s = 1;
                if (SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(ScripCode))
                {
                }
                else
                    SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(ScripCode, objsubscribeScrip);
                isWatchChanged = true;
                if (ScripInsertWindow != null && ScripInsertWindow.IsActive)
                {
                    ScripInsertWindow.Hide();
                    ScripInsertUC_VM.TouchLineInsert = false;
                }
                // Rebuilds SearchTemplist as a new list copied from the collection, so searches
                // include the new row. Later changes to the collection are not seen until it is
                // rebuilt again.
                SearchTemplist = ObjTouchlineDataCollection.Cast<MarketWatchModel>().ToList();
            }
            catch (Exception ex)
            {
                // Any exception in parsing, conversion or reflection ends up here. A row that
                // UpdateScripinWatch added before the failure stays in the watch.
                ExceptionUtility.LogError(ex, -1, Constants.CommonAppImgConstants.NAstring);
                MessageBox.Show(Constants.CommonAppImgConstants.UserAlreadyExistsMsg_Cap, Constants.CommonAppImgConstants.UserAlreadyExists_Cap, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
        }
        /// <summary>
        /// Appends the five predefined watch names and selects the first one. Nothing here clears
        /// PreDefinedCombo, so each call appends the five names again after any already present.
        /// </summary>
        private static void GetPreDefinedProfile()
        {
            PreDefinedCombo.Add(CommonAppImgConstants.MARKETWATCH);
            PreDefinedCombo.Add(CommonAppImgConstants.SPOT_INDICES);
            PreDefinedCombo.Add(CommonAppImgConstants.MARKETWATCH1);
            PreDefinedCombo.Add(CommonAppImgConstants.MARKETWATCH2);
            PreDefinedCombo.Add(CommonAppImgConstants.MARKETWATCH3);
            PreDefinedComboSelectedItem = PreDefinedCombo[0];
        }
        private static void DefaultScripProfile()
        {
            LoadDefaultScripProfile();
        }
        /// <summary>
        /// Returns false on every call. tab must be a TabItem, because the as cast yields null
        /// otherwise and reading Name then throws NullReferenceException.
        /// </summary>
        public static bool DeleteTabItems_Click(object tab, int value)
        {
            var tabItem = tab as TabItem;
            string Tabname = tabItem.Name;
            return false;
        }
        /// <summary>
        /// Puts the combo that matches FileType back on its first entry, and the market mover case
        /// resets both the movers and group combos. Each of these combos must hold at least one
        /// item, or indexing [0] throws.
        /// </summary>
        public static void Reset_ComboBox()
        {
            if (FileType == FileTypeConstants.MarketsConstant)
            {
                MarketsComboSelectedItem = MarketsCombo[0];
            }
            else if (FileType == FileTypeConstants.PreConstant)
            {
                PreDefinedComboSelectedItem = PreDefinedCombo[0];
            }
            else if (FileType == FileTypeConstants.Profile)
            {
                ScripProfComboSelectedItem = ScripProfilingCombo[0];
            }
            else if (FileType == FileTypeConstants.MarketMover)
            {
                MarketMoversSelectedItem = MarketMoversCombo[0];
                GroupSelectedItem = GroupCombo[0];
            }
        }
        /// <summary>
        /// Asks for confirmation before deleting the tab named by the static TabName. It returns
        /// false on every path, whichever answer is given, and returns before any prompt when
        /// nothing is selected. control must be a TabControl, or the as cast gives null and reading
        /// SelectedItem throws.
        /// </summary>
        public bool DeleteTabItems_Click(object control)
        {
            var tabControl = control as TabControl;
            string title = TabName.ToString();
            string Name = string.Empty;
            if (tabControl.SelectedItem == null)
            {
                return false;
            }
            else
            {
                Name = ((System.Windows.FrameworkElement)tabControl.SelectedItem).Name;
                if (tabControl.Items.Count > 0)
                {
                    MessageBoxResult res = System.Windows.MessageBox.Show(Constants.CommonAppImgConstants.Touchline_deleteMarketwatchCap1 + title + Constants.CommonAppImgConstants.Touchline_deleteMarketwatchCap2, Constants.CommonAppImgConstants.ExitOrderEntryWindowCap, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (res == MessageBoxResult.Yes)
                    {
                    }
                    else
                        return false;
                }
                else
                {
                    System.Windows.MessageBox.Show(Constants.CommonAppImgConstants.Touchline_deleteMarketwatchCap, Constants.CommonAppImgConstants.Touchline_deleteMarketwatchCap4, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return false;
                }
                return false;
            }
        }

        /// <summary>
        /// Maps WATCHLIST1 to MARKETWATCH, WATCHLIST2 to BID_ASK_LINE and WATCHLIST3 to FUTURES;
        /// other names pass through unchanged. The result is selected only if MarketsCombo contains
        /// it, so null, empty or unknown names leave the selection as it was.
        /// </summary>
        internal static void ResetMarketsComboCombo(string name)
        {
            if (name == CommonAppImgConstants.WATCHLIST1)
            {
                name = CommonAppImgConstants.MARKETWATCH;
            }
            else if (name == CommonAppImgConstants.WATCHLIST2)
            {
                name = CommonAppImgConstants.BID_ASK_LINE;
            }
            else if (name == CommonAppImgConstants.WATCHLIST3)
            {
                name = CommonAppImgConstants.FUTURES;
            }

            if (!string.IsNullOrEmpty(name))
            {
                if (MarketsCombo.Contains(name))
                {
                    MarketsComboSelectedItem = name;
                }
            }
        }

        /// <summary>
        /// Loads the MARKETWATCH tab with the markets file type through CheckNLoadIndicesProfile.
        /// ReadMarketWatchinINI falls back to this when no market watch total is stored.
        /// </summary>
        public void DefaultMarketWatch()
        {
            string MarketWatchNameInput = CommonAppImgConstants.MARKETWATCH;
            string MarketWatchTypeInput = FileTypeConstants.MarketsConstant;
            CheckNLoadIndicesProfile(MarketWatchNameInput, MarketWatchTypeInput);
        }
        /// <summary>
        /// Stores the selected tab's name and type as two keys under the Startup section, and
        /// LoadSelectedMarketWatch reads the same two keys back.
        /// </summary>
        public static void SaveSelectedMarketWatch()
        {
            TitleBarHelperClass.WritePrivateProfileString(CommonAppImgConstants.Startup, CommonAppImgConstants.StartupName, UserDetails.SelectedTab, MainWindowVM.TwsINIPath.ToString());
            TitleBarHelperClass.WritePrivateProfileString(CommonAppImgConstants.Startup, CommonAppImgConstants.StartupType, UserDetails.SelectedTabType, MainWindowVM.TwsINIPath.ToString());

        }
        public static void SaveMarketWatchinINI()
        {
        }
        /// <summary>
        /// These shared 255-character buffers are used by both LoadSelectedMarketWatch and
        /// ReadMarketWatchinINI. Every read overwrites them, so each value is copied out with
        /// ToString right after its read.
        /// </summary>
        static StringBuilder RetValTempN = new StringBuilder(255);
        static StringBuilder RetValTempT = new StringBuilder(255);
        public void LoadSelectedMarketWatch()
        {
            // A missing key yields NAstring as the default value.
            TitleBarHelperClass.GetPrivateProfileString(CommonAppImgConstants.Startup, CommonAppImgConstants.StartupName, CommonAppImgConstants.NAstring, RetValTempN, 255, MainWindowVM.TwsINIPath.ToString());
            TitleBarHelperClass.GetPrivateProfileString(CommonAppImgConstants.Startup, CommonAppImgConstants.StartupType, CommonAppImgConstants.NAstring, RetValTempT, 255, MainWindowVM.TwsINIPath.ToString());

            string tabname1 = RetValTempN.ToString();
            string tabType1 = RetValTempT.ToString();
            if (tabname1 != null && tabType1 != null)
            {
                // The stored type is upper-cased before matching, and the first matching
                // FileTypeConstants value picks the loader. A type that matches none loads
                // nothing.
                if (tabType1.ToUpper() == FileTypeConstants.PRO)
                {
                    CheckNLoadUserDefaultProfile(tabname1, tabType1);
                }
                else if (tabType1.ToUpper() == FileTypeConstants.IndicesFile)
                {
                    CheckNLoadIndicesProfile(tabname1, tabType1);
                }
                else if (tabType1.ToUpper() == FileTypeConstants.PreConstant)
                {
                    CheckNLoadPredefinedProfile(tabname1, tabType1);
                }
                else if (tabType1.ToUpper() == FileTypeConstants.MarketsConstant)
                {
                    char[] delimiterGroup = { '-' };
                    // The split happens at the first '-' only, so "Movers-Group A-B" gives
                    // "Movers" and "Group A-B". A value with no '-' yields a single element, and
                    // the tab is then not loaded.
                    string[] strVal = tabname1.Split(delimiterGroup, 2);
                    // A markets name without '-' ends the whole method here, whereas
                    // ReadMarketWatchinINI only skips that slot.
                    if (strVal.Length < 2)
                        return;
                    string MarketMoverName = strVal[0];
                    string GroupName = strVal[1].Replace(CommonAppImgConstants.NoSpareValue, CommonAppImgConstants.NAstring);
                    CheckNLoadMarketMoversProfile(MarketMoverName, GroupName, tabType1);
                }
            }
        }
        /// <summary>
        /// Reads 15 numbered slots into RetValStrMWNTemp and RetValStrMWTEmp, then loads each slot
        /// in order. The lists are appended to but read at indexes 0 to 14, so they must be empty
        /// on entry for the slots just read to be the ones loaded.
        /// </summary>
        public void ReadMarketWatchinINI()
        {
            for (int i = 0; i < 15; i++)
            {
                // Slot i reads the keys formed by appending i to the StartupName and StartupType
                // constants, with NAstring as the default for a missing key.
                TitleBarHelperClass.GetPrivateProfileString(CommonAppImgConstants.MW_MarketWatch, CommonAppImgConstants.StartupName + i, CommonAppImgConstants.NAstring, RetValTempN, 255, MainWindowVM.TwsINIPath.ToString());
                TitleBarHelperClass.GetPrivateProfileString(CommonAppImgConstants.MW_MarketWatch, CommonAppImgConstants.StartupType + i, CommonAppImgConstants.NAstring, RetValTempT, 255, MainWindowVM.TwsINIPath.ToString());

                RetValStrMWNTemp.Add(RetValTempN.ToString());
                RetValStrMWTEmp.Add(RetValTempT.ToString());
            }
            // Only the presence of the total setting is checked, not its value. When it exists,
            // all 15 slots are tried and unmatched types are skipped. When it is missing, only the
            // default watch is loaded.
            if (MainWindowVM.parser.GetSetting(CommonAppImgConstants.MW_MarketWatch, CommonAppImgConstants.MW_TotalMarketWatch) != null)
            {
                for (int i = 0; i < 15; i++)
                {
                    string tabNames = RetValStrMWNTemp[i];
                    string tabTypes = RetValStrMWTEmp[i];
                    if (tabNames != null && tabTypes != null)
                    {
                        if (tabTypes.ToUpper() == FileTypeConstants.PRO)
                        {
                            CheckNLoadUserDefaultProfile(tabNames, tabTypes);
                        }
                        else if (tabTypes.ToUpper() == FileTypeConstants.IndicesFile)
                        {
                            CheckNLoadIndicesProfile(tabNames, tabTypes);
                        }
                        else if (tabTypes.ToUpper() == FileTypeConstants.PreConstant)
                        {
                            CheckNLoadPredefinedProfile(tabNames, tabTypes);
                        }
                        else if (tabTypes.ToUpper() == FileTypeConstants.MarketsConstant)
                        {
                            string MarketMoverName = "", GroupName = "";
                            char[] delimiterGroup = { '-' };
                            string[] strVal = tabNames.Split(delimiterGroup, 2);
                            // A markets slot without '-' is skipped with continue, and the
                            // remaining slots still load.
                            if (strVal.Length < 2)
                                continue;
                            MarketMoverName = strVal[0];
                            GroupName = strVal[1].Replace(CommonAppImgConstants.NoSpareValue, CommonAppImgConstants.NAstring);
                            CheckNLoadMarketMoversProfile(MarketMoverName, GroupName, tabTypes);
                        }
                    }
                }
            }
            else
            {
                DefaultMarketWatch();
            }
        }
        /// <summary>
        /// Loads the profile named by the static TabName and TabType, so TabType must be set
        /// beforehand.
        /// </summary>
        public void MarketWatchCheck()
        {
            if (TabType.ToUpper() == FileTypeConstants.PRO)
            {
                CheckNLoadUserDefaultProfile(TabName, TabType);
            }
            else if (TabType.ToUpper() == FileTypeConstants.IndicesFile)
            {
                CheckNLoadIndicesProfile(TabName, TabType);
            }
            else if (TabType.ToUpper() == FileTypeConstants.PreConstant)
            {
                CheckNLoadPredefinedProfile(TabName, TabType);
            }
            else if (TabType.ToUpper() == FileTypeConstants.MarketsConstant)
            {
                char[] delimiterGroup = { '-' };
                // Unlike the INI loaders, this branch has no length check. A TabName without '-'
                // leaves strVal with one element, and strVal[1] throws IndexOutOfRangeException.
                string[] strVal = TabName.Split(delimiterGroup, 2);
                // Trim removes any of these characters from both ends of the group part, so
                // "Movers-Group A" gives the group "A".
                char[] charsToTrim = { '-', 'G', 'r', 'o', 'u', 'p', ' ' };
                string MarketMoverName = strVal[0];
                string GroupName = strVal[1].Trim(charsToTrim);
                CheckNLoadMarketMoversProfile(MarketMoverName, GroupName, TabType);
            }
        }
        public void UnsubscribeForNseScrip()
        {
            // A null ObjTouchlineDataCollection sends no request.
            if (ObjTouchlineDataCollection != null)
            {
                // The remove request carries no scrip code, so it is sent once, at the first row
                // whose leg-0 code is in the NSE segment, and the loop then stops. With no such
                // row, nothing is sent.
                for (int i = 0; i < ObjTouchlineDataCollection.Count; i++)
                {
                    long MWSCode = ObjTouchlineDataCollection[i].Scriptcode0;
                    string SegmentId = CommonFunctions.GetSegmentID(MWSCode);
                    if (SegmentId == CaptionBOW.NSESegment)
                    {
                        BowProcessor objProcessor = new BowProcessor();
                        objProcessor.ProcessBOWBroadcastRemoveTouchlineRequest(BroadCastDataType.EXCHANGE_DATA);
                        break;
                    }
                }
            }

        }
        /// <summary>
        /// Only empties ObjTouchlineDataCollection when it exists, and sends no subscribe or
        /// unsubscribe request itself.
        /// </summary>
        public void CheckNSEScripForSubscribe()
        {
            if (ObjTouchlineDataCollection != null)
            {
                ObjTouchlineDataCollection.Clear();
            }

        }
    }
}
