/*
 * Builds multi-leg market-watch touchline rows, and a list of block-deal market movers, from
 * in-memory scrip data. CookTouchLineData works in two phases. First it gathers text rows, each a
 * pipe-separated list of "code,value" legs, from a user-defined watch-list file, from
 * GetNoScriptRecords, or by grouping leg records read through RecordSplitter.RecordHelper. Then it
 * turns each row into one MarketWatchModel, setting its numbered per-leg properties by reflection
 * from those records, adds it to ObjTouchlineDataCollection and copies the collection into
 * SearchTemplist. CookTouchLineDataforBlockDeal is static: it filters the codes in
 * MainWindowVM.BlockDealScrip by segment and group and adds one MktMoverBase per new code to
 * MasterSharedMemory.objMktMoverDict.
 */
using BroadcastMaster;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows;
using static CommonFrontEnd.Common.CommonFunctions;
using ScripDetails = BroadcastReceiver.ScripDetails;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        /// <summary>
        /// Fills ObjTouchlineDataCollection with one MarketWatchModel per row of legs. When name is
        /// given, it is handed to RecordHelper as the record source; when it is null, the rows come
        /// from TabType and FileType instead. legCount sets how many leg records are joined into
        /// one row. Errors are logged and swallowed. SearchTemplist is refreshed from the
        /// collection even after a failure, because that assignment sits outside the try.
        /// </summary>
        public void CookTouchLineData(string name, int legCount, string[] legNames)
        {
            List<int> ScripList = new List<int>();
            string[] RecordlimiterByComma = null;
            // GetSegmentID overwrites this for every leg before any comparison, so the segment
            // branches never see this starting value.
            string segmentId = CommonFrontEnd.Common.Constants.SegmentFOBSE.ToString();
            FileStream objStream = null;
            RecordSplitter.RecordHelper objWatchListRecords = null;
            StreamReader reader = null;
            try
            {
                // With no record name, the rows come either from GetNoScriptRecords or from a
                // user-defined text file named after the tab.
                if (name == null)
                {
                    if (TabType == null)
                    {
                        // Taken only when TabType is null; whatever GetNoScriptRecords returns
                        // becomes the row list for the second phase.
                        RecordlimiterByComma = GetNoScriptRecords(RecordlimiterByComma);
                    }
                    else
                    {
                        // The file is read only for user-defined watch lists with a non-empty tab
                        // name. Any other FileType leaves RecordlimiterByComma null, so the second
                        // phase builds no rows.
                        if (FileType == MarketWatchModel.FileType.UserDefine.ToString() && TabType != string.Empty)
                        {
                            // Only this branch clears the collection before loading; the
                            // record-name branch below appends to whatever the collection already
                            // holds.
                            if (ObjTouchlineDataCollection != null)
                                ObjTouchlineDataCollection.Clear();
                            // The path is marketWatchDirectory joined with TabType, with ".txt"
                            // added. A missing file leaves the row list null, and the collection
                            // stays empty after the clear above.
                            string filePath = Path.Combine(marketWatchDirectory.ToString(), TabType);
                            if (File.Exists(filePath + ".txt"))
                            {
                                try
                                {
                                    // Opened read-only with FileShare.ReadWrite, so the read can
                                    // go ahead while another handle has the file open for writing.
                                    objStream = File.Open(filePath + ".txt", FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                                    reader = new StreamReader(objStream, Encoding.Default);
                                    List<string> inputlist = new List<string>();
                                    // Each text line becomes one row and is split on '|' and ','
                                    // exactly like the rows built in the record-name branch.
                                    while (!reader.EndOfStream)
                                    {
                                        inputlist.Add(reader.ReadLine());
                                    }
                                    RecordlimiterByComma = inputlist.ToArray();
                                }
                                catch (IOException ex)
                                {
                                    ExceptionUtility.LogError(ex, -1, CommonFrontEnd.Common.CommonFunctions.GetCurrentMethod());
                                    // An IOException, such as a sharing violation, also shows a
                                    // retry-later warning. Any other error is only logged. In both
                                    // cases the row list stays null.
                                    MessageBox.Show(CommonFrontEnd.Common.Constants.tryAfterSometimeMessage, CommonFrontEnd.Common.Constants.WarningMessage, MessageBoxButton.OK, MessageBoxImage.Exclamation);

                                }
                                catch (Exception ex)
                                {
                                    ExceptionUtility.LogError(ex, -1, CommonFrontEnd.Common.CommonFunctions.GetCurrentMethod());
                                }
                                finally
                                {
                                    // Closing the reader also closes its underlying stream, so the
                                    // second Close on objStream has no further effect.
                                    if (reader != null)
                                        reader.Close();
                                    if (objStream != null)
                                        objStream.Close();
                                }
                            }
                        }
                    }
                }
                else
                {
                    try
                    {
                        // RecordHelper is built from name. Its records array and getField are the
                        // only inputs both to the grouping below and to the field copying in the
                        // second phase.
                        objWatchListRecords = new RecordSplitter.RecordHelper(name);
                        List<string> list = new List<string>();
                        // previousOffset is the index of the first leg record: the value returned
                        // by getField(2, 2) plus 4. For example, if that value is 6, the legs
                        // start at record 10.
                        int previousOffset = Convert.ToInt32(objWatchListRecords.getField(2, 2)) + 4;
                        // nextOffset is previousOffset plus the value from getField(previousOffset
                        // - 1, 2) plus 1. With previousOffset 10 and a value of 6, nextOffset is
                        // 17. The grouping then reads leg records 10 to 15, because the inner loop
                        // stops at nextOffset - 1.
                        int nextOffset = Convert.ToInt32(objWatchListRecords.getField(previousOffset - 1, 2)) + previousOffset + 1;
                        // j is declared outside both loops so that it carries on from where the
                        // previous row stopped; each outer pass picks up the next unread leg
                        // record.
                        int j = previousOffset;
                        // The outer loop runs nextOffset - previousOffset times, which is more
                        // than the number of rows. Once j reaches nextOffset - 1, the remaining
                        // passes build empty lines, and those are dropped below.
                        for (int i = previousOffset; i < nextOffset; i++)
                        {
                            StringBuilder line = new StringBuilder();
                            // Joins leg records into one row until legCount legs are taken or the
                            // leg records run out. The last row can therefore hold fewer than
                            // legCount legs.
                            while (j < nextOffset - 1)
                            {
                                // Each leg is written as field 37, a comma, and then field 6. The
                                // only exception is a record whose field 2 is PS, which uses field
                                // 4 in place of field 6; CA and every other kind use field 6.
                                if (objWatchListRecords.records[j][2] == MarketWatchModel.SpreadType.CA.ToString())
                                {
                                    line.Append(objWatchListRecords.records[j][37] +
                                        CommonFrontEnd.Common.Constants.comma + objWatchListRecords.records[j][6]);

                                }
                                else if (objWatchListRecords.records[j][2] == MarketWatchModel.SpreadType.PS.ToString())
                                {
                                    line.Append(objWatchListRecords.records[j][37] +
                                       CommonFrontEnd.Common.Constants.comma + objWatchListRecords.records[j][4]);
                                }
                                else
                                {
                                    line.Append(objWatchListRecords.records[j][37] +
                                          CommonFrontEnd.Common.Constants.comma + objWatchListRecords.records[j][6]);

                                }

                                // j is advanced before the check, so j - previousOffset counts the
                                // legs taken so far across all rows. With legCount 2 and
                                // previousOffset 10, the breaks come at j = 12, 14 and 16. This
                                // gives rows from records 10–11, 12–13 and 14–15.
                                j++;
                                // Breaking before the separator keeps a row from ending in "|". A
                                // legCount of 0 throws DivideByZeroException here; the general
                                // catch below logs it and no rows are built.
                                if ((j - previousOffset) % legCount == 0)
                                    break;
                                // The pipe separates legs within a row, and it matches the
                                // Split('|') in the second phase.
                                line.Append("|");
                            }
                            // Skips the empty lines produced by outer passes that begin after
                            // every leg record has been used.
                            if (line.Length != 0)
                                list.Add(line.ToString());
                        }
                        // Assigned only after the whole grouping succeeds. Any exception above
                        // leaves RecordlimiterByComma null, and the second phase is then skipped.
                        RecordlimiterByComma = list.ToArray();
                    }
                    catch (IOException ex)
                    {
                        // As in the file branch, an IOException adds a retry-later warning, and
                        // every other failure is only logged.
                        ExceptionUtility.LogError(ex, -1, CommonFrontEnd.Common.CommonFunctions.GetCurrentMethod());
                        MessageBox.Show(CommonFrontEnd.Common.Constants.tryAfterSometimeMessage, CommonFrontEnd.Common.Constants.WarningMessage, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    }
                    catch (Exception ex)
                    {
                        ExceptionUtility.LogError(ex, -1, CommonFrontEnd.Common.CommonFunctions.GetCurrentMethod());
                    }
                    finally
                    {
                    }
                }
                // Second phase: builds one MarketWatchModel per row, with its leg properties
                // filled from the leg records and from that row's quote record.
                if (RecordlimiterByComma != null)
                {
                    // The grouping step's offsets are scoped to its try block, so they are
                    // recomputed here with the same formulas; only the operands of nextOffset are
                    // reordered.
                    int previousOffset = Convert.ToInt32(objWatchListRecords.getField(2, 2)) + 4;
                    int nextOffset = previousOffset + Convert.ToInt32(objWatchListRecords.getField(previousOffset - 1, 2)) + 1;

                    string[] RecordSplitterArrayByPipe;
                    // count numbers the legs across all rows and indexes the leg records for every
                    // leg field. i indexes the row and is used for the quote record.
                    for (int i = 0, count = 0; i < RecordlimiterByComma.Length; i++)
                    {
                        // A fresh model is made for each row. Legs skipped by the checks below
                        // leave their numbered properties at the model's defaults.
                        SubscribeList.SubscribeScrip objSubscribeScrip = new SubscribeList.SubscribeScrip();
                        MarketWatchModel objMarketwatchModel = new MarketWatchModel();
                        ScripDetails objScripDetails = new ScripDetails();
                        // objType is the model's runtime type. The name-plus-j lookups below use
                        // it to find properties such as Scriptcode1 or LTP2 by leg position.
                        Type objType = objMarketwatchModel.GetType();
                        PropertyInfo objPropertyInfo;

                        // An empty row string still yields one empty leg. The empty-code case
                        // below sets that leg to 0, and it then takes its record's fields.
                        RecordSplitterArrayByPipe = RecordlimiterByComma[i].Split('|');

                        for (int j = 0; j < RecordSplitterArrayByPipe.GetLength(0); j++)
                        {
                            // Traces: "A,1" gives two parts and sets the code to 1, while "A"
                            // gives one part and is resolved by symbol. ",5" has an empty first
                            // part and sets 0. "A," and "A,1,2" fall through to the skip.
                            string[] RecordSplitterArrayByComma = RecordSplitterArrayByPipe[j].Split(',');
                            // "code,value" sets Scriptcode<j> from the second part. A bare code is
                            // resolved as a ZALVITRO equity symbol. An empty code sets the leg to 0, so
                            // the leg keeps its place in the row. Anything else, such as three
                            // parts, skips the leg.
                            if (RecordSplitterArrayByComma != null && RecordSplitterArrayByComma.Length == 2 && !string.IsNullOrEmpty(RecordSplitterArrayByComma[0]) && !string.IsNullOrEmpty(RecordSplitterArrayByComma[1]))
                            {
                                // j must stay within the numbered Scriptcode properties the model
                                // defines, because GetProperty returns null past them and SetValue
                                // is then called on null. Convert.ToInt32 throws on non-numeric
                                // text. Either failure reaches the outer catch.
                                objPropertyInfo = objType.GetProperty("Scriptcode" + j.ToString());
                                objPropertyInfo.SetValue(objMarketwatchModel, Convert.ToInt32(RecordSplitterArrayByComma[1]), null);
                            }
                            else if (RecordSplitterArrayByComma != null && RecordSplitterArrayByComma.Length == 1 && !string.IsNullOrEmpty(RecordSplitterArrayByComma[0]))
                            {
                                objPropertyInfo = objType.GetProperty("Scriptcode" + j.ToString());
                                // GetScripCode resolves the bare symbol to a code within the
                                // ZALVITRO exchange's equity segment.
                                objPropertyInfo.SetValue(objMarketwatchModel, Convert.ToInt32(GetScripCode(RecordSplitterArrayByComma[0], CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Equity)), null);

                            }
                            else
                            {
                                if (RecordSplitterArrayByComma != null && RecordSplitterArrayByComma.Length >= 1 && RecordSplitterArrayByComma.Length <= 2 && string.IsNullOrEmpty(RecordSplitterArrayByComma[0]))
                                {
                                    objPropertyInfo = objType.GetProperty("Scriptcode" + j.ToString());
                                    // Zero marks an empty slot. The validity check below needs a
                                    // non-empty code part, so an empty leg still takes its
                                    // record's fields.
                                    objPropertyInfo.SetValue(objMarketwatchModel, 0, null);
                                }
                                else
                                {
                                    // The skipped leg is still counted so that count stays aligned
                                    // with the leg records, and the next leg reads its own record.
                                    count++;
                                    continue;
                                }
                            }

                            // A non-zero Scriptcode0 that ValidScripOrNot rejects drops this leg.
                            // The check always reads Scriptcode0, whichever leg j is being filled.
                            if (objMarketwatchModel.Scriptcode0 != 0 && !ValidScripOrNot(objMarketwatchModel.Scriptcode0) && !string.IsNullOrEmpty(RecordSplitterArrayByComma[0]))
                            {
                                count++;
                                continue;
                            }
                            // From here on, each field is copied only when the leg record is long
                            // enough to hold its index. Short records therefore leave those
                            // properties at their defaults.
                            if (objWatchListRecords.records[previousOffset + count].Length > 48)
                            {
                                // GetProperty returns null when the model has no property with
                                // that suffix, so the SetValue is skipped for leg numbers the
                                // model does not define.
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("IsScripSuspended" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][48], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 49)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("IsForceClasureEnabled" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][49], null);
                            }
                            // ExCode takes field 4, the same field that supplied the second part
                            // of a PS leg in the grouping step.
                            if (objWatchListRecords.records[previousOffset + count].Length > 4)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("ExCode" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][4], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 14)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("SegmentName" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][14], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 5)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("ExchangeName" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][5], null);
                            }
                            // ScripName takes field 6, the same field that supplied the second
                            // part of CA and other legs in the grouping step.
                            if (objWatchListRecords.records[previousOffset + count].Length > 6)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("ScripName" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][6], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 44)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("HigherDispRange" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][44], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 43)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("LowerDispRange" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][43], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 38)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("IsTradable" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][38], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 59)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("IsWeeklyOptions" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][59], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 47)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("IsBonusShare" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][47], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 53)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("ListedOrBand" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][53], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 40)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("IsPhysical" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][40], null);
                            }
                            // A record is treated as this spread kind only when field 2 is CA and
                            // field 3 is PS. In that case fields 72 to 74 are read as lot size,
                            // tick size and multiplier, each guarded by its own length check.
                            if (objWatchListRecords.records[previousOffset + count].Length > 2 && objWatchListRecords.records[previousOffset + count][2] == MarketWatchModel.SpreadType.CA.ToString() && objWatchListRecords.records[previousOffset + count].Length > 3 && objWatchListRecords.records[previousOffset + count][3] == MarketWatchModel.SpreadType.PS.ToString())
                            {
                                if (objWatchListRecords.records[previousOffset + count].Length > 72)
                                {
                                    if (objType != null)
                                        objPropertyInfo = objType.GetProperty("LotSize" + j.ToString());
                                    if (objPropertyInfo != null)
                                        objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][72], null);
                                }
                                if (objWatchListRecords.records[previousOffset + count].Length > 73)
                                {
                                    if (objType != null)
                                        objPropertyInfo = objType.GetProperty("TickSize" + j.ToString());
                                    if (objPropertyInfo != null)
                                        objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][73], null);
                                }
                                if (objWatchListRecords.records[previousOffset + count].Length > 74)
                                {
                                    if (objType != null)
                                        objPropertyInfo = objType.GetProperty("Multiplier" + j.ToString());
                                    if (objPropertyInfo != null)
                                        objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][74], null);
                                }

                            }
                            else
                            {
                                // Any record that is not both CA and PS reads fields 72 to 75 as
                                // price-tick denominator, numerator, conversion ratio and
                                // recalculation time. The same positions therefore mean different
                                // things depending on the spread kind.
                                if (objWatchListRecords.records[previousOffset + count].Length > 72)
                                {
                                    if (objType != null)
                                        objPropertyInfo = objType.GetProperty("PriceTickDenominator" + j.ToString());
                                    if (objPropertyInfo != null)
                                        objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][72], null);
                                }
                                if (objWatchListRecords.records[previousOffset + count].Length > 73)
                                {
                                    if (objType != null)
                                        objPropertyInfo = objType.GetProperty("PriceTickNumerator" + j.ToString());
                                    if (objPropertyInfo != null)
                                        objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][73], null);
                                }
                                if (objWatchListRecords.records[previousOffset + count].Length > 74)
                                {
                                    if (objType != null)
                                        objPropertyInfo = objType.GetProperty("PriceConversionRatio" + j.ToString());
                                    if (objPropertyInfo != null)
                                        objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][74], null);
                                }
                                if (objWatchListRecords.records[previousOffset + count].Length > 75)
                                {
                                    if (objType != null)
                                        objPropertyInfo = objType.GetProperty("TimeToRecalculate" + j.ToString());
                                    if (objPropertyInfo != null)
                                        objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][75], null);
                                }
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 35)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("LTP" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][35], null);
                            }
                            // UpperCircuitLimit here and RFS further down both read field 33.
                            if (objWatchListRecords.records[previousOffset + count].Length > 33)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("UpperCircuitLimit" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][33], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 39)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("PreOpenVolume" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][39], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 50)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("IsINAV" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][50], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 60)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("NoMarketData" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][60], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 46)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("IsDelisted" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][46], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 42)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("RBI" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][42], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 52)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("TESTCode" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][52], null);
                            }
                            // This sets the IsScripSuspended value a second time, again from
                            // field 48, as in the assignment above.
                            if (objWatchListRecords.records[previousOffset + count].Length > 48)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("IsScripSuspended" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][48], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 45)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("IsTrade2Trade" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][45], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 25)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("NoDelivery" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][25], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 26)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("NoReporting" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][26], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 33)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("RFS" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][33], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 66)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("ScalingFactor" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][66], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 67)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("AssetType" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][67], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 68)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("PriceDivisor" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][68], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count].Length > 69)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("QuoteMultiplier" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][69], null);
                            }
                            // OptionType reads field 69, the same field that QuoteMultiplier reads
                            // just above.
                            if (objWatchListRecords.records[previousOffset + count].Length > 69)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("OptionType" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count][69], null);
                            }
                            // Index stores the leg's position in the leg records before count
                            // moves on. The last leg that gets this far sets the row's final
                            // Index.
                            objMarketwatchModel.Index = count;
                            // After this increment, the current leg's record sits at
                            // previousOffset + count - 1, which is why the reads further down
                            // subtract 1.
                            count++;
                            // ScripIdL for this leg gets the code part exactly as written in the
                            // row, or an empty string for an empty leg.
                            if (!string.IsNullOrEmpty(RecordSplitterArrayByComma[0]))
                            {
                                objPropertyInfo = objType.GetProperty("ScripIdL" + j.ToString());
                                objPropertyInfo.SetValue(objMarketwatchModel, RecordSplitterArrayByComma[0], null);

                            }
                            else
                            {
                                objPropertyInfo = objType.GetProperty("ScripIdL" + j.ToString());
                                objPropertyInfo.SetValue(objMarketwatchModel, string.Empty, null);

                            }
                            // The segment and the derived asset, strike and expiry fields all come
                            // from Scriptcode0, whatever j is. Every leg pass therefore recomputes
                            // the same first-leg values.
                            segmentId = GetSegmentID(objMarketwatchModel.Scriptcode0);
                            int decimalPoints = CommonFunctions.GetDecimal(objMarketwatchModel.Scriptcode0, Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                            // For the MFSegmentBOW segment, a touchline request is sent through a
                            // new BowProcessor on each leg pass.
                            if (segmentId == CommonFrontEnd.Common.Constants.MFSegmentBOW)
                            {
                                BowProcessor bowProcessor = new BowProcessor();
                                bowProcessor.ProcessBOWBroadcastTouchlineRequest(objMarketwatchModel.Scriptcode0, 2);

                            }
                            // The three segment branches set AssetL, StrikePriceL0 and
                            // ExpiryDateL0. Segments other than these three leave those fields
                            // unset.
                            if (segmentId == CommonFrontEnd.Common.Constants.SegmentFOBSE.ToString())
                            {
                                string instrumentType = CommonFunctions.GetInstrumentType(objMarketwatchModel.Scriptcode0, 2);
                                string[] FOSecurityTypeList = { CommonFrontEnd.Common.Constants.FutureIndex, CommonFrontEnd.Common.Constants.FutureStock, Constants.FutureCommodity };

                                objMarketwatchModel.AssetL = GetAsset(objMarketwatchModel.Scriptcode0, CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                                objMarketwatchModel.StrikePriceL0 = GetStrikePrice(objMarketwatchModel.Scriptcode0, CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                                // The three future instrument types have no strike, so their
                                // strike is blanked. Every other instrument type gets a formatted
                                // strike.
                                if (FOSecurityTypeList.Any(x => x == instrumentType))
                                {
                                    objMarketwatchModel.StrikePriceL0 = string.Empty;
                                }
                                else
                                {
                                    // The raw strike is divided by 10000 before formatting. For
                                    // example, 1500000 becomes 150 and is then formatted with
                                    // StrikeOnly.
                                    double strikePrice = Convert.ToDouble(objMarketwatchModel.StrikePriceL0) / 10000d;

                                    objMarketwatchModel.StrikePriceL0 = string.Format(CommonFrontEnd.Common.Constants.StrikeOnly, strikePrice);


                                }
                                objMarketwatchModel.ExpiryDateL0 = GetExpiryDate(objMarketwatchModel.Scriptcode0, CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);

                            }
                            else if (segmentId == CommonFrontEnd.Common.Constants.CurrencySegment.ToString())
                            {
                                // The currency branch passes 1 to GetInstrumentType rather than 2.
                                // It blanks the strike for both the currency future and currency
                                // option types.
                                string instrumentType = CommonFunctions.GetInstrumentType(objMarketwatchModel.Scriptcode0, 1);
                                string[] FOSecurityTypeList = { CommonFrontEnd.Common.Constants.FutureCurrency, CommonFrontEnd.Common.Constants.OptionCurrency };

                                objMarketwatchModel.AssetL = GetAsset(objMarketwatchModel.Scriptcode0, CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                                objMarketwatchModel.StrikePriceL0 = GetStrikePrice(objMarketwatchModel.Scriptcode0, CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                                if (FOSecurityTypeList.Any(x => x == instrumentType))
                                {
                                    objMarketwatchModel.StrikePriceL0 = string.Empty;
                                }
                                else
                                {
                                    // Here the strike is divided by 100 instead: 7550 becomes 75.5
                                    // and is formatted with StrikeFourDecimal.
                                    decimal strikePrice = Convert.ToDecimal(objMarketwatchModel.StrikePriceL0) / 100m;

                                    objMarketwatchModel.StrikePriceL0 = string.Format(CommonFrontEnd.Common.Constants.StrikeFourDecimal, strikePrice);


                                }
                                objMarketwatchModel.ExpiryDateL0 = GetExpiryDate(objMarketwatchModel.Scriptcode0, CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);

                            }
                            else if (segmentId == CommonFrontEnd.Common.Constants.CommoditySegment.ToString())
                            {
                                // The commodity branch uses the same currency type list and the
                                // same divisor of 100 as the currency branch.
                                string instrumentType = CommonFunctions.GetInstrumentType(objMarketwatchModel.Scriptcode0, 1);
                                string[] FOSecurityTypeList = { CommonFrontEnd.Common.Constants.FutureCurrency, CommonFrontEnd.Common.Constants.OptionCurrency };

                                objMarketwatchModel.AssetL = GetAsset(objMarketwatchModel.Scriptcode0, CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                                objMarketwatchModel.StrikePriceL0 = GetStrikePrice(objMarketwatchModel.Scriptcode0, CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                                if (FOSecurityTypeList.Any(x => x == instrumentType))
                                {
                                    objMarketwatchModel.StrikePriceL0 = string.Empty;
                                }
                                else
                                {
                                    decimal strikePrice = Convert.ToDecimal(objMarketwatchModel.StrikePriceL0) / 100m;

                                    objMarketwatchModel.StrikePriceL0 = string.Format(CommonFrontEnd.Common.Constants.StrikeFourDecimal, strikePrice);


                                }
                                // Each of the three segment branches ends by filling ExpiryDateL0
                                // from the first leg's code.
                                objMarketwatchModel.ExpiryDateL0 = GetExpiryDate(objMarketwatchModel.Scriptcode0, CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);

                            }
                            // HighLimit, QtyL and PriceL come from the same leg record as the
                            // fields above; count has already moved on, hence the - 1.
                            if (objWatchListRecords.records[previousOffset + count - 1].Length > 41)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("HighLimit" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count - 1][41], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count - 1].Length > 13)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("QtyL" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count - 1][13], null);
                            }
                            if (objWatchListRecords.records[previousOffset + count - 1].Length > 7)
                            {
                                if (objType != null)
                                    objPropertyInfo = objType.GetProperty("PriceL" + j.ToString());
                                if (objPropertyInfo != null)
                                    objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[previousOffset + count - 1][7], null);
                            }
                            //for changing properties values
                            if (objType != null)
                                objPropertyInfo = objType.GetProperty("Buyqty" + j.ToString());
                            // Depth fields come from the row's quote record at nextOffset + i, six
                            // fields per leg. With nextOffset 17, row 1 reads record 18. With j =
                            // 1, the buy quantity, price and orders are fields 6, 7 and 8, and the
                            // sell side is fields 9, 10 and 11. These reads have no length check,
                            // so an index past the record's end throws into the outer catch.
                            if (objPropertyInfo != null)
                                objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[nextOffset + i][6 * j], null);
                            if (objType != null)
                                objPropertyInfo = objType.GetProperty("Buyprice" + j.ToString());
                            if (objPropertyInfo != null)
                                objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[nextOffset + i][6 * j + 1], null);
                            if (objType != null)
                                objPropertyInfo = objType.GetProperty("Buyorder" + j.ToString());
                            if (objPropertyInfo != null)
                                objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[nextOffset + i][6 * j + 2], null);
                            if (objType != null)
                                objPropertyInfo = objType.GetProperty("Sellqty" + j.ToString());
                            if (objPropertyInfo != null)
                                objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[nextOffset + i][6 * j + 3], null);
                            if (objType != null)
                                objPropertyInfo = objType.GetProperty("Sellprice" + j.ToString());
                            if (objPropertyInfo != null)
                                objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[nextOffset + i][6 * j + 4], null);
                            if (objType != null)
                                objPropertyInfo = objType.GetProperty("Sellorder" + j.ToString());
                            if (objPropertyInfo != null)
                                objPropertyInfo.SetValue(objMarketwatchModel, objWatchListRecords.records[nextOffset + i][6 * j + 5], null);
                        }
                        // The row is added after all its legs, even when every leg was skipped;
                        // such a row appears with default values.
                        ObjTouchlineDataCollection.Add(objMarketwatchModel);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure stops the remaining rows. Rows already added stay in the collection,
                // and the row in progress is not added.
                ExceptionUtility.LogError(ex, -1, CommonFrontEnd.Common.CommonFunctions.GetCurrentMethod());
            }
            // Runs outside the try, so SearchTemplist matches the collection even after a logged
            // error.
            SearchTemplist = ObjTouchlineDataCollection.Cast<MarketWatchModel>().ToList();

        }

        /// <summary>
        /// Adds block-deal scrips to MasterSharedMemory.objMktMoverDict, filtered by
        /// tmpMktMoverGrp. "All" takes every group except XT; any other value must equal a group
        /// name followed by "*". Entries already present in the dictionary are left unchanged.
        /// </summary>
        public static void CookTouchLineDataforBlockDeal(string tmpMktMoverGrp)
        {
            // A null or empty BlockDealScrip leaves objMktMoverDict untouched.
            if (MainWindowVM.BlockDealScrip != null)
            {
                if (MainWindowVM.BlockDealScrip.Count > 0)
                {
                    int segmentNo = 0;
                    int exchCode = 0;

                    foreach (KeyValuePair<int, string> x in MainWindowVM.BlockDealScrip)
                    {
                        exchCode = x.Key;

                        // A code that is missing from objScripMasterDictAll is skipped before the
                        // indexer runs. No catch exists in this method.
                        if (!MasterSharedMemory.objScripMasterDictAll.ContainsKey(exchCode))
                            continue;
                        segmentNo = MasterSharedMemory.objScripMasterDictAll[exchCode].segmentNo;

                        // Only the equity, all-index, ETF and MutualFundSegment segments go on;
                        // any other segment reaches the else branch and is skipped.
                        if (segmentNo == (int)Constants.Segment.Equity || segmentNo == (int)Constants.Segment.AllIndex || segmentNo == (int)Constants.Segment.ETF || segmentNo == Constants.MutualFundSegment)
                        {
                            if (MasterSharedMemory.objScripMasterDictAll != null && MasterSharedMemory.objScripMasterDictAll.Count > 0 && MasterSharedMemory.objScripMasterDictAll.ContainsKey(exchCode))
                            {
                                // Traces: with "A*", a scrip in group A passes and a scrip in
                                // group B is skipped, while "All" skips XT scrips. With "XT*", an
                                // XT scrip passes and also escapes the range and call-auction
                                // exclusions, which run only for non-XT groups.
                                if (tmpMktMoverGrp != "All" && tmpMktMoverGrp != MasterSharedMemory.objScripMasterDictAll[exchCode].GroupName + "*")
                                {
                                    continue;
                                }
                                else if (tmpMktMoverGrp == "All" && MasterSharedMemory.objScripMasterDictAll[exchCode].GroupName == "XT")
                                {
                                    continue;
                                }
                                else if (MasterSharedMemory.objScripMasterDictAll[exchCode].GroupName != "XT")
                                {
                                    // Scrip codes from 600000 up to 699999 are left out. Every
                                    // code that reaches this lookup must also be a key of
                                    // objMastertxtDictBaseZALVITRO, because the indexer is used
                                    // without a ContainsKey check.
                                    if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[exchCode].ScripCode >= 600000 && MasterSharedMemory.objMastertxtDictBaseZALVITRO[exchCode].ScripCode < 700000)
                                    {
                                        continue;
                                    }
                                    //exclude CA Scrips
                                    if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[exchCode].CallAuctionIndicator == "Y")
                                    {
                                        continue;
                                    }
                                }

                                // One mover entry is built for each accepted code, carrying the
                                // master's ScripId and group name.
                                MktMoverBase objMktCapitalisation = new MktMoverBase();
                                objMktCapitalisation.ScripCode = exchCode;
                                objMktCapitalisation.ScripId = MasterSharedMemory.objScripMasterDictAll[exchCode].ScripId;
                                objMktCapitalisation.ScripGroup = MasterSharedMemory.objScripMasterDictAll[exchCode].GroupName;

                                // Price and volume fields are filled only when broadcast details
                                // exist for the code; otherwise the entry keeps MktMoverBase's
                                // defaults.
                                if (BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(exchCode))
                                {
                                    objMktCapitalisation.PrevClosePrice = BroadcastMasterMemory.objScripDetailsConDict[exchCode].PrevClosePrice_l;
                                    // PerChange is the percentage move from the previous close,
                                    // rounded to two places. It uses LastTradeRate when that is
                                    // positive and IndicativeEqPrice otherwise. For example, a
                                    // previous close of 200 and a price of 210 give (10 * 100) /
                                    // 200 = 5. A zero previous close gives 0, so it is never used
                                    // as a divisor.
                                    if (objMktCapitalisation.PrevClosePrice == 0)
                                        objMktCapitalisation.PerChange = 0.0;
                                    else if (objMktCapitalisation.PrevClosePrice > 0 && objMktCapitalisation.LastTradeRate > 0)
                                        objMktCapitalisation.PerChange = Math.Round((double)((objMktCapitalisation.LastTradeRate - objMktCapitalisation.PrevClosePrice) * 100) / objMktCapitalisation.PrevClosePrice, 2);
                                    else if (objMktCapitalisation.PrevClosePrice > 0 && objMktCapitalisation.IndicativeEqPrice > 0)
                                        objMktCapitalisation.PerChange = Math.Round((double)((objMktCapitalisation.IndicativeEqPrice - objMktCapitalisation.PrevClosePrice) * 100) / objMktCapitalisation.PrevClosePrice, 2);
                                    else
                                        objMktCapitalisation.PerChange = 0.0;

                                    objMktCapitalisation.TradedVolume = BroadcastMasterMemory.objScripDetailsConDict[exchCode].TradedVolume_l;
                                    objMktCapitalisation.Unit = BroadcastMasterMemory.objScripDetailsConDict[exchCode].Unit_c.ToString();

                                    // Unit scales TradedValue: "C" multiplies it by 10,000,000 and
                                    // "L" by 100,000. Any other unit leaves it unchanged.
                                    if (objMktCapitalisation.Unit == "C")
                                        objMktCapitalisation.TradedValue = objMktCapitalisation.TradedValue * 10000000;
                                    else if (objMktCapitalisation.Unit == "L")
                                        objMktCapitalisation.TradedValue = objMktCapitalisation.TradedValue * 100000;
                                }

                                // The first entry for a code wins; a code already in
                                // objMktMoverDict is skipped rather than replaced.
                                if (!MasterSharedMemory.objMktMoverDict.ContainsKey(objMktCapitalisation.ScripCode))
                                    MasterSharedMemory.objMktMoverDict.Add(objMktCapitalisation.ScripCode, objMktCapitalisation);
                                else
                                    continue;
                            }
                        }
                        else
                        {
                            continue;
                        }
                    }
                }
            }
        }
    }
}
