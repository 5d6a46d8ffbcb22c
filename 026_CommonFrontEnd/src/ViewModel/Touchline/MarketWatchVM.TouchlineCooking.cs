/*
 * Fills ObjTouchlineDataCollection from one of three sources: the lines Default3Records returns
 * when there is no TabType, the saved lines of a user-defined watch file named by TabType, or a
 * reply string passed in as name and parsed by RecordHelper. Each source is first reduced to an
 * array of "scrip id,scrip code" lines. One shared loop then turns each line into a
 * MarketWatchModel and fills its asset, strike and expiry by segment. Only a reply leaves
 * mwBroadcastRecordHelper non-null, and only then are more columns copied from the reply's rows.
 * SearchTemplist is always refreshed at the end, even after an error.
 */
namespace CommonFrontEnd.ViewModel.Touchline
{
    using Common = global::CommonFrontEnd.Common;
    using Constants = global::CommonFrontEnd.Constants;
    using global::CommonFrontEnd.Model.Order;
    using global::CommonFrontEnd.Model;
    using static global::CommonFrontEnd.Common.Enumerations;
    using global::CommonFrontEnd.Common;
    using global::CommonFrontEnd.Processor.BOW;
    using global::RecordSplitter;
    using global::SubscribeList;
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.IO;
    using System.Linq;
    using System.Text;
    using System.Windows;
    using ScripDetails = global::BroadcastReceiver.ScripDetails;

    /// <summary>
    /// MarketWatch View Model
    /// </summary>
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        /// <summary>
        /// Added For Bind Function
        /// </summary>
        /// <param name="name"></param>
        public void CookTouchLineData(string name)
        {
            List<int> objLists = new List<int>();
            string[] records = null;
            // Starts as FO, but each kept row overwrites it from that row's own scrip code before
            // it is used.
            string segmentId = Constants.FO.ToString();
            // Declared outside the inner try so that its finally block can close the stream and
            // reader whichever way the read ends.
            FileStream fileStream = null;
            // Stays null on both file paths. Every later reply-only step tests it, so it also
            // records which source the lines came from.
            RecordHelper mwBroadcastRecordHelper = null;
            StreamReader reader = null;
            try
            {
                if (name == null)
                {
                    if (TabType == null)
                    {
                        // With no tab type there is no file to read, so the line array comes from
                        // Default3Records instead.
                        records = Default3Records(records);
                    }
                    else
                    {if (FileType == Model.MarketWatchModel.FileType.UserDefine.ToString())
                        {
                            // An empty tab name leaves records null. Nothing is added, but
                            // SearchTemplist is still rebuilt at the end.
                            if (TabType != string.Empty)
                            {
                                // The grid is cleared only on this path. On the other two paths,
                                // new rows are appended after any rows already in the collection.
                                ObjTouchlineDataCollection?.Clear();
                                string mwpath = Path.Combine(marketWatchDirectory.ToString(), TabType);
                                // A missing file leaves the collection just cleared above, so the
                                // tab shows empty rather than keeping its old rows.
                                if (File.Exists(mwpath + Constants.MarketWatchFileExtension))
                                {
                                    try
                                    {
                                        // FileShare.ReadWrite lets the file be read while another
                                        // handle still has it open for writing.
                                        fileStream = File.Open(mwpath + Constants.MarketWatchFileExtension, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                                        // Lines are decoded with Encoding.Default, so the file
                                        // must have been written in that same encoding.
                                        reader = new StreamReader(fileStream, Encoding.Default);
                                        List<string> temp = new List<string>();
                                        // Each line of the file becomes one entry of records, in
                                        // file order, and that order becomes the row order of the
                                        // grid.
                                        while (!reader.EndOfStream)
                                        {
                                            temp.Add(reader.ReadLine());
                                        }
                                        records = temp.ToArray();
                                    }
                                    catch (IOException io)
                                    {
                                        // On an IO failure, records stays null, so the tab stays
                                        // cleared and the user sees the file-in-use message.
                                        ExceptionUtility.LogError(io, -1, Values.Number_Zero);
                                        MessageBox.Show(Message.FILE_USED, Message.ERROR_MSGBOX_TITLE, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                                    }
                                    catch (Exception ex)
                                    {
                                        ExceptionUtility.LogError(ex, -1, Values.Number_Zero);
                                    }
                                    finally
                                    {
                                        // The reader is closed before the stream it wraps. The
                                        // null checks cover a File.Open that threw before either
                                        // object existed.
                                        if (reader != null) reader.Close();
                                        if (fileStream != null) fileStream.Close();
                                    }
                                }
                            }
                        }
                    }
                }
                else
                {
                    try
                    {
                        // RecordHelper splits the reply into rows of fields. The code below reads
                        // them as records[row][column] and through getField(row, column).
                        mwBroadcastRecordHelper = new RecordHelper(name);
                        List<string> objecttoken = new List<string>();
                        // The field at row 2, column 2 (call it n) sets where the detail rows
                        // start: row n + 4. For example, n = 3 puts the first detail row at row 7.
                        int mwdeferred = Convert.ToInt32(mwBroadcastRecordHelper.getField(Values.Number_Two, Values.Number_Two)) + 4;
                        // The last detail row is m + n + 3, where m is the field at row n + 3,
                        // column 2. So the loop below visits exactly m rows. With n = 3 and m = 2,
                        // rows 7 and 8 are read.
                        int mwrecordslen1 = Convert.ToInt32(mwBroadcastRecordHelper.getField(Convert.ToInt32(mwBroadcastRecordHelper.getField(Values.Number_Two, Values.Number_Two)) + 3, Values.Number_Two)) + Convert.ToInt32(mwBroadcastRecordHelper.getField(Values.Number_Two, Values.Number_Two)) + 3;
                        for (int rowcounter = Convert.ToInt32(mwBroadcastRecordHelper.getField(Values.Number_Two, Values.Number_Two)) + 4; rowcounter <= mwrecordslen1; rowcounter++)
                        {
                            StringBuilder objStringBuilder = new StringBuilder();
                            // Each detail row is reduced to "column 37,code", the same two-part
                            // shape as a watch-file line. The code is taken from column 4 for
                            // option-index contracts and from column 6 for all other contracts.
                            if (mwBroadcastRecordHelper.records[rowcounter][Values.Number_Two] == Values.ContractFutures)
                            {
                                objStringBuilder.Append(mwBroadcastRecordHelper.records[rowcounter][37].ToString() + Constants.DELIMITER_STRING_COMMA + mwBroadcastRecordHelper.records[rowcounter][Values.Number_Six]);
                            }
                            else if (mwBroadcastRecordHelper.records[rowcounter][Values.Number_Two] == Values.ContractOptIndex)
                            {
                                objStringBuilder.Append(mwBroadcastRecordHelper.records[rowcounter][37].ToString() + Constants.DELIMITER_STRING_COMMA + mwBroadcastRecordHelper.records[rowcounter][Values.Number_Four]);
                            }
                            else
                            {
                                objStringBuilder.Append(mwBroadcastRecordHelper.records[rowcounter][37].ToString() + Constants.DELIMITER_STRING_COMMA + mwBroadcastRecordHelper.records[rowcounter][Values.Number_Six]);
                            }
                            objecttoken.Add(objStringBuilder.ToString());
                        }
                        // One entry per detail row, in reply order. Index k of records therefore
                        // matches reply row n + 4 + k, which the loop below relies on.
                        records = objecttoken.ToArray();
                    }
                    catch (IOException io)
                    {
                        // Any failure in reply parsing leaves records null, so no rows are added
                        // on this path.
                        ExceptionUtility.LogError(io, -1, Values.Number_Zero);
                        MessageBox.Show(Message.FILE_USED, Message.ERROR_MSGBOX_TITLE, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    }
                    catch (Exception ex)
                    {
                        ExceptionUtility.LogError(ex, -1, Values.Number_Zero);
                    }
                    finally
                    {
                    }
                }
                // A null records array adds nothing; the method then only refreshes
                // SearchTemplist.
                if (records != null)
                {
                    // Both stay 0 for the lines of a watch file, which has no reply rows.
                    int deferred = 0, recordslen1 = 0;
                    if (mwBroadcastRecordHelper != null)
                    {
                        // This is the same start row n + 4 as above. Detail row k of the reply is
                        // read from records[deferred + k].
                        deferred = Convert.ToInt32(mwBroadcastRecordHelper.getField(Values.Number_Two, Values.Number_Two)) + 4;
                        // This equals m + n + 5, two rows past the last detail row. With n = 3 and
                        // m = 2 it is 10, so record k also reads row 10 + k for the fields set
                        // near the end.
                        recordslen1 = Convert.ToInt32(mwBroadcastRecordHelper.getField(Convert.ToInt32(mwBroadcastRecordHelper.getField(Values.Number_Two, Values.Number_Two)) + 3, Values.Number_Two)) + deferred + 1;
                    }
                    // count walks the line array and advances for skipped lines too. That keeps
                    // deferred + count lined up with the matching reply row.
                    int count = 0;
                    // count1 advances only for rows that are kept, so the Index values stay 0, 1,
                    // 2 and so on without gaps.
                    int count1 = 0;
                    while (count < records.GetLength(Values.Number_Zero))
                    {
                        // A line is expected to be "id,code" or a bare "id". Any other shape falls
                        // through to the skip branch below.
                        string[] nnf = records[count].Split(new char[] { ',' });
                        MarketWatchModel objTouchLine = new MarketWatchModel();
                        ScripDetails currentRowScripDtls = new ScripDetails();
                        // A non-numeric code makes Convert.ToInt32 throw. The outer catch then
                        // drops this line and every line after it, while rows already added
                        // remain.
                        if (nnf != null && nnf.Length == 2 && !string.IsNullOrEmpty(nnf[0]) && !string.IsNullOrEmpty(nnf[1]))
                        {
                            objTouchLine.Scriptcode0 = Convert.ToInt32(nnf[1]);
                        }
                        else if (nnf != null && nnf.Length == 1 && !string.IsNullOrEmpty(nnf[0]))
                        {
                            // Returning Scrip Code
                            objTouchLine.Scriptcode0 = Convert.ToInt32(CommonFunctions.GetScripCode(nnf[Values.Number_Zero], Exchange.ZALVITRO, Segment.Equity));
                        }
                        else if (nnf != null && nnf.Length >= 1 && nnf.Length <= 2 && string.IsNullOrEmpty(nnf[0]))
                        {
                            // Not Returning Scrip Code
                            objTouchLine.Scriptcode0 = 0;
                        }
                        else
                        {
                            // Lines with three or more parts, or with an id but an empty code, are
                            // skipped without adding a row.
                            count++;
                            continue;
                        }
                        // A non-zero scrip code that ValidScripOrNot rejects drops the line. Rows
                        // with code 0 (an empty id) are kept as blank rows.
                        if (objTouchLine.Scriptcode0 != 0 && !CommonFunctions.ValidScripOrNot(objTouchLine.Scriptcode0))
                        {
                            if (!string.IsNullOrEmpty(nnf[Values.Number_Zero]))
                            {
                                count++;
                                continue;
                            }
                        }
                        // Only a server reply has these rows; a watch file's line has none.
                        if (mwBroadcastRecordHelper != null)
                        {
                            // Every column copy below reads the reply row matching this line. Most
                            // copies first check that the row is long enough for that column.
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 48) objTouchLine.Exchange0 = mwBroadcastRecordHelper.records[deferred + count][48];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 49) objTouchLine.Market0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourtynine];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 4) objTouchLine.Token0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Four];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 14) objTouchLine.AvgTrdPr0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourteen];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 5) objTouchLine.Ntoken0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Five];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 6) objTouchLine.Btoken0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Six];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 44) objTouchLine.ZALVITROGrpL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourtyfour];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 43) objTouchLine.IsIn0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourtythree];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 38) objTouchLine.Ser0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Thirtyeight];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 59) objTouchLine.Coupon0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fiftynine];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 47) objTouchLine.DTExpL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourtyseven];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 53) objTouchLine.ExpiryDateL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fiftythree];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 40) objTouchLine.ExpDateInt0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourty];
                            // This branch is chosen only when column 2 holds the futures marker
                            // and column 3 holds the option-index marker. Then columns 72 to 74
                            // become LPP limits and ask volume. Otherwise columns 72 to 75 become
                            // the borrow and lend fields.
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 2 && mwBroadcastRecordHelper.records[deferred + count][2] == Values.ContractFutures && mwBroadcastRecordHelper.records[deferred + count].Length > 3 && mwBroadcastRecordHelper.records[deferred + count][Values.Number_Three] == Values.ContractOptIndex)
                            {
                                if (mwBroadcastRecordHelper.records[deferred + count].Length > 64) objTouchLine.LowerLPPRange0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Seventytwo];
                                if (mwBroadcastRecordHelper.records[deferred + count].Length > 63) objTouchLine.UpperLPPRange0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Seventythree];
                                if (mwBroadcastRecordHelper.records[deferred + count].Length > 62) objTouchLine.VolAsk0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Seventyfour];
                            }
                            else
                            {
                                if (mwBroadcastRecordHelper.records[deferred + count].Length > 72) objTouchLine.BorrowAmntInLacs0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Seventytwo];
                                if (mwBroadcastRecordHelper.records[deferred + count].Length > 73) objTouchLine.BorrowRate0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Seventythree];
                                if (mwBroadcastRecordHelper.records[deferred + count].Length > 74) objTouchLine.LendAmntInLacs0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Seventyfour];
                                if (mwBroadcastRecordHelper.records[deferred + count].Length > 75) objTouchLine.LendRate0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Seventyfive];
                            }
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 35) objTouchLine.ULTPL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Thirtyfive];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 33)
                            {
                                // Spread is column 19 minus column 16. It is set only when both values
                                // are present, are not the M marker and are not zero. For example,
                                // 101.50 and 100.00 give 1.5.
                                if (mwBroadcastRecordHelper.records[deferred + count].Length > 16 && mwBroadcastRecordHelper.records[deferred + count][Values.Number_Sixteen] != Values.FileType_M && (object)mwBroadcastRecordHelper.records[deferred + count][Values.Number_Sixteen] != null && mwBroadcastRecordHelper.records[deferred + count][Values.Number_Sixteen] != Constants.ValueAsZero
                                    && mwBroadcastRecordHelper.records[deferred + count].Length > 19 && mwBroadcastRecordHelper.records[deferred + count][19] != Values.FileType_M && (object)mwBroadcastRecordHelper.records[deferred + count][19] != null && mwBroadcastRecordHelper.records[deferred + count][19] != Constants.ValueAsZero)
                                    objTouchLine.Spread0 = (Convert.ToDouble(mwBroadcastRecordHelper.records[deferred + count][19]) - Convert.ToDouble(mwBroadcastRecordHelper.records[deferred + count][Values.Number_Sixteen])).ToString();
                            }
                            // From here on each field comes from its own fixed column, with no
                            // dependency on the contract branch above.
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 39) objTouchLine.InsTypL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Thirtynine];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 50) objTouchLine.MulPlrL0 = mwBroadcastRecordHelper.records[deferred + count][50];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 60) objTouchLine.NoOfDays0 = mwBroadcastRecordHelper.records[deferred + count][60];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 46) objTouchLine.MktLotL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourtysix];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 42) objTouchLine.OTypeL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourtytwo];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 52) objTouchLine.TUnitL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fiftytwo];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 44) objTouchLine.UseGroup0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourtyfour];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 45) objTouchLine.UseSymbol0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourtyfive];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 25) objTouchLine.LifetimeLow0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Twentyfive];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 26) objTouchLine.LifetimeHigh0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Twentysix];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 33) objTouchLine.SLBYIELD0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Thirtythree];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 86) objTouchLine.UAssetL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Eightysix];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 66) objTouchLine.SettlementType0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Sixtysix];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 68) objTouchLine.RepoTenor0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Sixtyeight];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 69) objTouchLine.SecurityType0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Sixtynine];
                            // RepoType0 is read from the same column 69 as SecurityType0, so both
                            // hold the same text.
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 69) objTouchLine.RepoType0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Sixtynine];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 30) objTouchLine.LowerCtLmt0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Thirty];
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 29) objTouchLine.UpperCtLmt0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Twentynine];
                        }

                        // Added a new column Index = count which contains the sequence of adding records.
                        objTouchLine.Index = count1;
                        count1++;
                        // Rows for blank lines get an empty ScriptId0, which matches their scrip
                        // code of 0.
                        if (!string.IsNullOrEmpty(nnf[0])) objTouchLine.ScriptId0 = nnf[0];
                        else
                            objTouchLine.ScriptId0 = string.Empty;
                        // The segment is derived from the scrip code, and it decides which of the
                        // lookups below run for this row.
                        segmentId = CommonFunctions.GetSegmentID(objTouchLine.Scriptcode0);

                        int ssl = CommonFunctions.GetDecimal(objTouchLine.Scriptcode0, Constants.SPL_CHAR_SCRIPID_PREFIX, segmentId);
                        // For the BO segment, a new BowProcessor sends a touchline request for
                        // this scrip with the argument 2. This is separate from the FO, CDX and
                        // COM chain below.
                        if (segmentId == Constants.BO.ToString())
                        {
                            BowProcessor bowProcessor = new BowProcessor();
                            bowProcessor.ProcessBOWBroadcastTouchlineRequest(objTouchLine.Scriptcode0, 2);
                        }
                        // The segment lookups run after the reply columns were copied. So the
                        // expiry date looked up here replaces the one taken from column 53.
                        if (segmentId == Constants.FO.ToString())
                        {
                            var instrType = CommonFunctions.GetInstrumentType(Convert.ToInt64(objTouchLine.Scriptcode0), 2);
                            objTouchLine.AssetL = CommonFunctions.GetAsset(objTouchLine.Scriptcode0, Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                            objTouchLine.StrikePriceL0 = CommonFunctions.GetStrikePrice(objTouchLine.Scriptcode0, Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                            // Futures of these three instrument types show no strike. Any other FO
                            // strike is scaled down by 10000 and then formatted.
                            if (new[] { "FUTIDX", "FUTIVX", "FUTSTK" }.Any(x => x == instrType))
                                objTouchLine.StrikePriceL0 = string.Empty;
                            else
                            {
                                // For example, a stored strike of 1500000 becomes 150 before
                                // NumberFormat is applied.
                                double varStrikePrice = Convert.ToDouble(objTouchLine.StrikePriceL0) / 10000;
                                objTouchLine.StrikePriceL0 = string.Format(Constants.NumberFormat, varStrikePrice);
                            }
                            objTouchLine.ExpiryDateL0 = CommonFunctions.GetExpiryDate(objTouchLine.Scriptcode0, Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                        }
                        else if (segmentId == Constants.CDX.ToString())
                        {
                            var instrType = CommonFunctions.GetInstrumentType(Convert.ToInt64(objTouchLine.Scriptcode0), 1);
                            objTouchLine.AssetL = CommonFunctions.GetAsset(objTouchLine.Scriptcode0, Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                            objTouchLine.StrikePriceL0 = CommonFunctions.GetStrikePrice(objTouchLine.Scriptcode0, Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                            // Here the OPTIDX and OPTIVX types get a blank strike. Other CDX
                            // strikes are divided by 100 and formatted without decimals.
                            if (new[] { "OPTIDX", "OPTIVX" }.Any(x => x == instrType))
                                objTouchLine.StrikePriceL0 = string.Empty;
                            else
                            {
                                // For example, 7500 becomes 75. Convert.ToDecimal throws on an
                                // empty strike, which sends control to the outer catch and ends
                                // the loop.
                                decimal varStrikePrice = Convert.ToDecimal(objTouchLine.StrikePriceL0) / 100;
                                objTouchLine.StrikePriceL0 = string.Format(Constants.NumberFormatWithNoDecimal, varStrikePrice);
                            }
                            objTouchLine.ExpiryDateL0 = CommonFunctions.GetExpiryDate(objTouchLine.Scriptcode0, Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                        }
                        else if (segmentId == Constants.COM.ToString())
                        {
                            var instrType = CommonFunctions.GetInstrumentType(Convert.ToInt64(objTouchLine.Scriptcode0), 1);
                            objTouchLine.AssetL = CommonFunctions.GetAsset(objTouchLine.Scriptcode0, Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                            objTouchLine.StrikePriceL0 = CommonFunctions.GetStrikePrice(objTouchLine.Scriptcode0, Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                            // Uses the same rule as CDX: OPTIDX and OPTIVX get no strike, and
                            // others are divided by 100, so 7500 shows as 75.
                            if (new[] { "OPTIDX", "OPTIVX" }.Any(x => x == instrType))
                                objTouchLine.StrikePriceL0 = string.Empty;
                            else
                            {
                                decimal varStrikePrice = Convert.ToDecimal(objTouchLine.StrikePriceL0) / 100;
                                objTouchLine.StrikePriceL0 = string.Format(Constants.NumberFormatWithNoDecimal, varStrikePrice);
                            }
                            objTouchLine.ExpiryDateL0 = CommonFunctions.GetExpiryDate(objTouchLine.Scriptcode0, Common.Enumerations.Order.Exchanges.ZALVITRO.ToString(), segmentId);
                        }
                        // A watch file's line carries no reply rows, so its row keeps the scrip alone.
                        if (mwBroadcastRecordHelper != null)
                        {
                            // For a reply, column 41, when present, replaces the strike computed
                            // above. The reply's own strike therefore wins over the lookup.
                            if (mwBroadcastRecordHelper.records[deferred + count].Length > 41) objTouchLine.StrikePriceL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Fourtyone];
                            // Columns 13 and 7 are read with no length check, so a detail row
                            // shorter than 14 fields throws and ends the loop through the outer
                            // catch.
                            objTouchLine.LastTradeTime0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Thirteen];
                            objTouchLine.TTQL0 = mwBroadcastRecordHelper.records[deferred + count][Values.Number_Seven];
                            // These six fields come from the second block of rows, starting at
                            // recordslen1. Record k uses row recordslen1 + k, columns 0 to 5.
                            objTouchLine.MWRFID0 = mwBroadcastRecordHelper.records[recordslen1 + count][Values.Number_Zero];
                            objTouchLine.MWRFExchange0 = mwBroadcastRecordHelper.records[recordslen1 + count][Values.Number_One];
                            objTouchLine.MWRFMarket0 = mwBroadcastRecordHelper.records[recordslen1 + count][Values.Number_Two];
                            objTouchLine.MWRFToken0 = mwBroadcastRecordHelper.records[recordslen1 + count][Values.Number_Three];
                            objTouchLine.MWRFRowState0 = mwBroadcastRecordHelper.records[recordslen1 + count][Values.Number_Four];
                            objTouchLine.MWRFYPos0 = mwBroadcastRecordHelper.records[recordslen1 + count][Values.Number_Five];
                        }
                        // A row is added only after every lookup for it has succeeded. A throw
                        // partway through leaves this row out of the collection.
                        ObjTouchlineDataCollection.Add(objTouchLine);
                        count++;
                    }
                }
            }

            catch (Exception ex)
            {
                // Any failure in the shared loop ends it early. Rows already added stay in the
                // collection.
                ExceptionUtility.LogError(ex, -1, Values.Number_Zero);
            }
            // This runs outside the try, so the search list always mirrors whatever the collection
            // holds at the end, including after a partial load.
            SearchTemplist = ObjTouchlineDataCollection.Cast<MarketWatchModel>().ToList();
        }
    }
}
