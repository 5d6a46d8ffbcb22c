/*
 * Writes the terminal's session logs into dated folders under the working directory, and keeps a
 * small block-deal file between runs. InstLogging picks a sequence number and decides whether to
 * roll over to a new file. WriteLogFilesForInst then appends binary records (a two-byte flag, a
 * timestamp and the raw message) to the current numbered file; the two methods share static
 * writer, size and sequence fields. WriteLogFiles appends delimited text lines for trades, market
 * messages and order events, each through its own static writer that is opened on first use and
 * then kept open. WriteBlockDealTradeFile saves today's block-deal scrip codes, and
 * ReadBlockDealTradeFile reloads them only when the stored date matches today.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Text;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
	{
		#region Inst Logging
		/// <summary>
		/// Chooses the file for the next binary record, then hands the message to
		/// WriteLogFilesForInst. On the first call of a run it scans today's folder for this user's
		/// files and takes the highest sequence number. Because it also zeroes the size, that same
		/// call moves on to the next number, so each run starts a new file. Example: with files 001
		/// and 002 present the sequence becomes 2 and this run writes 003; with no files it writes
		/// 001.
		/// </summary>
		public static void InstLogging(byte[] initializeBytes, string firstbyte)
		{
			// Only the date part is kept, so the folder name stays the same for the whole day.
			var folderdate = CommonFrontEnd.Common.CommonFunctions.GetDate();
			folderdate = folderdate.Date;

			DirectoryInfo InstFolder;
			string datefolderformame = b.wn.싎쌃() +
									   folderdate.ToString(b.wn.슻쌒());

			// The path is the working directory combined with a fixed name, then the dated folder
			// name and a second date-formatted segment. WriteLogFilesForInst rebuilds the
			// identical path, so both places must change together.
			InstFolder = new DirectoryInfo(
							 Path.Combine(Environment.CurrentDirectory, b.wn.싇싆()) +
							 datefolderformame + b.wn.쌢십() +
							 CommonFrontEnd.Common.CommonFunctions.GetDate().ToString(b.wn.슻싩())
							 + b.wn.쌢십());


			// The directory is created before GetFiles, which throws on a missing directory.
			if (!Directory.Exists(InstFolder.ToString()))
			{
				Directory.CreateDirectory(InstFolder.ToString());
			}

			// A sequence of 0 means no file has been chosen yet in this run.
			if (instsequencenumber == 0)
			{

				var Files1 = new FileInfo[1000];

				// Institution terminals name files by institution and dealer id, other terminals
				// by member and trader id, zero-padded to 5 and 3 digits. The search pattern must
				// match the names WriteLogFilesForInst builds.
				if (SessionData.GETInstance.IsInstTerminal)
				{
					Files1 = InstFolder.GetFiles(b.wn.싇싻() + SessionData.GETInstance.InstId.ToString().PadLeft(5, '0') + b.wn.쌢슮() + SessionData.GETInstance.DealerId.ToString().PadLeft(3, '0') + b.wn.싇쌡());
				}
				else
					Files1 = InstFolder.GetFiles(b.wn.싇싶() + SessionData.GETInstance.MemberId.ToString().PadLeft(5, '0') + b.wn.쌢슮() + SessionData.GETInstance.TraderId.ToString().PadLeft(3, '0') + b.wn.싇쌡());

				string lastfileName = b.wn.슱();
				if (Files1.Count() > 0)
				{
					lastfileName = Files1[0].Name;
					if (Files1.Count() > 1)
					{
						foreach (var item in Files1)
						{
							// The three characters from index 17 hold a file's sequence number.
							// The loop keeps the name with the largest one, so the order GetFiles
							// returns does not matter.
							if (Convert.ToInt64(lastfileName.Substring(17).Remove(3)) < Convert.ToInt64(item.Name.Substring(17).Remove(3)))
							{ lastfileName = item.Name; }
						}
					}
					string a = lastfileName.Substring(17);
					a = a.Remove(3);
					// Example: a name whose characters 17 to 19 are "007" gives 7.
					instsequencenumber = Convert.ToInt32(a);
				}

				// A zero size forces the rollover branch below, so the highest existing file is
				// never reopened and overwritten.
				Currentfilesize = 0;
			}

			// An open file under MaxFilesize keeps being appended to; a full file or a fresh run
			// moves to the next sequence number. The flag tells the writer whether to open a new
			// file.
			if (Currentfilesize > 0)
			{
				if (Currentfilesize < MaxFilesize)
				{
					instsequenceflag = false;
					WriteLogFilesForInst(b.wn.싎싿(), initializeBytes, firstbyte);

				}
				else
				{
					// Rollover: byte counting restarts for the next file. Example: when file 003
					// is full, the next record goes to 004.
					Currentfilesize = 0;
					instsequencenumber = instsequencenumber + 1;
					instsequenceflag = true;
					WriteLogFilesForInst(b.wn.싎싿(), initializeBytes, firstbyte);
				}
			}
			else
			{
				// A zero size, as after the first scan, also starts the next sequence number.
				instsequencenumber = instsequencenumber + 1;
				instsequenceflag = true;
				WriteLogFilesForInst(b.wn.싎싿(), initializeBytes, firstbyte);
			}

		}

		/// <summary>
		/// Writes one binary record: an Int16 flag, the current time, then the message bytes,
		/// raising Currentfilesize by 2, 9 and the message length. With the flag set it closes any
		/// open writer and opens the file for the current sequence number. Otherwise it appends to
		/// the open writer, or reopens the file and seeks to Currentfilesize when none is open.
		/// Exceptions go to ExceptionUtility.LogError and are not rethrown.
		/// </summary>
		public static void WriteLogFilesForInst(string Type, byte[] message, string firstbyte)
        {

            DirectoryInfo InstFolder = null;
            string instpath = String.Empty;
			string inst = String.Empty;
			Int16 firstbytevalue = 0;

			var folderdate = CommonFrontEnd.Common.CommonFunctions.GetDate();
			folderdate = folderdate.Date;

			string datefolderformame = b.wn.싎쌃() +
									   folderdate.ToString(b.wn.슻쌒());

			try
            {
                string folderName = Type;
                switch (folderName)
                {
                    // Only one Type value is handled; any other Type writes nothing.
                    case var @case when @case == b.wn.싎싿():
                        {
							if (instsequenceflag)
							{
								if (SessionData.GETInstance.IsInstTerminal)
									inst = String.Format(b.wn.싇슫(), SessionData.GETInstance.InstId.ToString().PadLeft(5, '0'), SessionData.GETInstance.DealerId.ToString().PadLeft(3, '0'), instsequencenumber.ToString().PadLeft(3, '0'));
								else
									inst = String.Format(b.wn.싇슯(), SessionData.GETInstance.MemberId.ToString().PadLeft(5, '0'), SessionData.GETInstance.TraderId.ToString().PadLeft(3, '0'), instsequencenumber.ToString().PadLeft(3, '0'));

								InstFolder = new DirectoryInfo(
									Path.Combine(Environment.CurrentDirectory, b.wn.싇싆()) +
									datefolderformame + b.wn.쌢십() +
									CommonFrontEnd.Common.CommonFunctions.GetDate().ToString(b.wn.슻싩())
									+ b.wn.쌢십());
								// Same folder as in InstLogging; the file name is appended to it
								// as a plain string.
								instpath = InstFolder.ToString() + inst;
								// The previous file is closed before switching, so its handle is
								// released and its buffered bytes are written out.
								if (bWriterinst != null)
                            	{	                                   
                                    bWriterinst.Close();
                                    bWriterinst = null;
                                }
								 bWriterinst = new BinaryWriter(File.Open(instpath, FileMode.OpenOrCreate,
                                        FileAccess.ReadWrite));
                                // The flag is 1 when firstbyte equals the first compared value,
                                // otherwise 0, because firstbytevalue is still 0 when neither
                                // value matches.
                                firstbytevalue = Convert.ToInt16(firstbyte == b.wn.싎슨() ? 1 : firstbyte == b.wn.싁쌉() ? 0 : firstbytevalue);
                                bWriterinst.Write(firstbytevalue);
                                // Currentfilesize counts the bytes written to the current file: an
                                // Int16 takes 2 bytes and the code counts 9 for the timestamp.
                                // Example: a 100-byte message adds 111.
                                Currentfilesize = Currentfilesize + 2;
                                bWriterinst.Write(CommonFrontEnd.ViewModel.MainWindowVM.GetCurrentTime());
                                Currentfilesize = Currentfilesize + 9;
                                bWriterinst.Write(message, 0, message.Length);
                                Currentfilesize = Currentfilesize + message.Length;
                                // Flushing after every record keeps each record complete on disk
                                // if the program stops.
                                bWriterinst.Flush();

							}
							else
							{
								// Normal path: the writer from an earlier record is still open and
								// is simply appended to.
								if (bWriterinst != null)
								{
									firstbytevalue = Convert.ToInt16(firstbyte == b.wn.싎슨() ? 1 : firstbyte == b.wn.싁쌉() ? 0 : firstbytevalue);
									bWriterinst.Write(firstbytevalue);
									Currentfilesize = Currentfilesize + 2;
									bWriterinst.Write(CommonFrontEnd.ViewModel.MainWindowVM.GetCurrentTime());
									Currentfilesize = Currentfilesize + 9;
									bWriterinst.Write(message, 0, message.Length);
									Currentfilesize = Currentfilesize + message.Length;
									bWriterinst.Flush();
								}
								else
								{
									if (SessionData.GETInstance.IsInstTerminal)
										inst = String.Format(b.wn.싇슫(), SessionData.GETInstance.InstId.ToString().PadLeft(5, '0'), SessionData.GETInstance.DealerId.ToString().PadLeft(3, '0'), instsequencenumber.ToString().PadLeft(3, '0'));
									else
										inst = String.Format(b.wn.싇슯(), SessionData.GETInstance.MemberId.ToString().PadLeft(5, '0'), SessionData.GETInstance.TraderId.ToString().PadLeft(3, '0'), instsequencenumber.ToString().PadLeft(3, '0'));


									// No writer is open, so the current sequence file is reopened
									// under the same name.
									InstFolder = new DirectoryInfo(
									Path.Combine(Environment.CurrentDirectory, b.wn.싇싆()) +
									datefolderformame + b.wn.쌢십() +
									CommonFrontEnd.Common.CommonFunctions.GetDate().ToString(b.wn.슻싩())
									+ b.wn.쌢십());
									instpath = InstFolder.ToString() + inst;
									bWriterinst = new BinaryWriter(File.Open(instpath, FileMode.OpenOrCreate,
											FileAccess.ReadWrite));
									// Seeking to the counted size continues after the records
									// already written instead of overwriting them from the start.
									// Example: after two records totalling 222 bytes, the next one
									// starts at offset 222.
									bWriterinst.Seek(
										Convert.ToInt32(Currentfilesize), SeekOrigin.Begin);
									firstbytevalue = Convert.ToInt16(firstbyte == b.wn.싎슨() ? 1 : firstbyte == b.wn.싁쌉() ? 0 : firstbytevalue);
									bWriterinst.Write(firstbytevalue);
									Currentfilesize = Currentfilesize + 2;
									bWriterinst.Write(CommonFrontEnd.ViewModel.MainWindowVM.GetCurrentTime());
									Currentfilesize = Currentfilesize + 9;
									bWriterinst.Write(message, 0, message.Length);
									Currentfilesize = Currentfilesize + message.Length;
									bWriterinst.Flush();
								}
							}
						}
                        break;
                }
            }
            catch (System.Exception ex)
            {
                // Errors are logged and swallowed, so the caller keeps running.
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }
        #endregion

        #region mrkt msg loggg

        /// <summary>
        /// Appends one text line to one of three daily logs chosen by Type: trades (split over two
        /// files), market messages and order events. Each log has its own static writer, created on
        /// the first call of the run and reused afterwards. Fields are joined by separator strings,
        /// and some are cut or padded to fixed widths. Only the argument used by the chosen case is
        /// read. An unmatched Type does nothing, and any exception is logged and not rethrown.
        /// </summary>
        public static void WriteLogFiles(string Type, TradeUMS oTradeUMS, CommonMessagingWindowModel cmodel, OrderModel oOrderModel)
        {
            DirectoryInfo TradeFolder = null;
            DirectoryInfo TradeDateFolder = null;
            String TradeFileName = String.Empty;
            String TradeFilepath = String.Empty;
            var folderdate = CommonFrontEnd.Common.CommonFunctions.GetDate();
            folderdate = folderdate.Date;

            string datefolderformame = b.wn.싎쌃() +
                                       folderdate.ToString(b.wn.슻쌒());
            try
            {
                string folderName = Type;
                switch (folderName)
                {
                    case var @case when @case == b.wn.싰슬():
                        {
                            // Trades whose segment matches one of two values and whose order type
                            // matches a third go to the trade-date file; all other trades go to
                            // the all-trade file.
                            if ((oTradeUMS.Segment == b.wn.슶쌞() || oTradeUMS.Segment == b.wn.쌛싎()) && oTradeUMS.OrderType == b.wn.싎싧())
                            {
                                TradeFileName = String.Format(b.wn.싇쌉(), CommonFrontEnd.Common.CommonFunctions.GetDate().ToString(b.wn.슻싩()), SessionData.GETInstance.TraderId.ToString().PadLeft(3, '0'));
                                TradeDateFolder = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.싇싍()) + datefolderformame + b.wn.쌢십()));
                                var directoryName = Path.GetDirectoryName(TradeDateFolder.ToString());
                                if (!Directory.Exists(directoryName))
                                {
                                    Directory.CreateDirectory(directoryName);   
                                }
                                TradeFilepath = TradeDateFolder.ToString() + TradeFileName;
								// The first write of a run deletes an existing file, so the file
								// holds only this run's trades. Later calls reuse the open writer
								// and keep appending.
								if (tradeDateFileWriter == null)
									if (File.Exists(TradeFilepath))
										File.Delete(Path.GetFullPath(TradeFilepath));

								if (tradeDateFileWriter == null) tradeDateFileWriter = new StreamWriter(TradeFilepath, true, CommonFrontEnd.Common.CommonFunctions.PipeFormatEncoder());
                                string scripID;
                                // ScripID is cut or padded to exactly 11 characters to keep the
                                // column width fixed; for example "ABC" becomes "ABC" followed by
                                // eight spaces.
                                if (oTradeUMS.ScripID.Length > 11)
                                {
                                    scripID = oTradeUMS.ScripID.Substring(0, 11);
                                }
                                else
                                {
                                    scripID = oTradeUMS.ScripID.PadRight(11, ' ');
                                }

                                string ScripGroup;
                                // The group is fixed at 2 characters the same way.
                                if (oTradeUMS.ScripGroup.Length > 2)
                                {
                                    ScripGroup = oTradeUMS.ScripGroup.Substring(0, 2);
                                }
                                else
                                {
                                    ScripGroup = oTradeUMS.ScripGroup.PadRight(2, ' ');
                                }

                                string isinNo;
                                // One specific ISIN value is replaced by a fixed text in this file
                                // only; the all-trade line writes ISIN unchanged.
                                if (oTradeUMS.ISIN == b.wn.슻쌊())
                                {
                                    isinNo = b.wn.싇싸();
                                }
                                else
                                {
                                    isinNo = oTradeUMS.ISIN;
                                }

                                // SettlNo[2] is the third element, so SettlNo needs at least three
                                // entries; otherwise the indexer throws into the catch below and
                                // no line is written.
                                String value =
                                    oTradeUMS.ScripCode.ToString() + b.wn.신슷() + scripID + b.wn.신슷() + oTradeUMS.TradeID.ToString() +
                                    b.wn.신슷() + oTradeUMS.Rate.ToString() + b.wn.신슷() + oTradeUMS.LastQty.ToString() +
                                    b.wn.싇쌝() + oTradeUMS.TimeOnly + b.wn.신슷() + oTradeUMS.Year +
                                    b.wn.쌢십() + oTradeUMS.Month.ToString(b.wn.싴싄()) + b.wn.쌢십() + oTradeUMS.Day.ToString(b.wn.싴싄()) + b.wn.신슷() + oTradeUMS.Client + b.wn.신슷() + oTradeUMS.BSFlag +
                                    b.wn.신슷() + oTradeUMS.OrderType + b.wn.신슷() + oTradeUMS.OrderID.ToString() + b.wn.신슷() + oTradeUMS.ClientType + b.wn.신슷() + isinNo + b.wn.신슷() + ScripGroup + b.wn.신슷() + oTradeUMS.SettlNo[2].ToString() + b.wn.쌛슲();
                                 tradeDateFileWriter.WriteLine(value);
								 tradeDateFileWriter.Flush();
                            }
                            else
                            {
                                //New logging for allTrade
                                TradeFileName = String.Format(b.wn.싇쌇(), CommonFrontEnd.Common.CommonFunctions.GetDate().ToString(b.wn.슻싩()), SessionData.GETInstance.TraderId.ToString().PadLeft(3, '0'));
                                TradeFolder = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.싇슿()) + datefolderformame + b.wn.쌢십()));
                                var directoryName = Path.GetDirectoryName(TradeFolder.ToString());
                                if (!Directory.Exists(directoryName))
                                {
                                    Directory.CreateDirectory(directoryName);   
                                }
                                TradeFilepath = TradeFolder.ToString() + TradeFileName;
								if (allTradeFileWriter == null)
									if (File.Exists(TradeFilepath))
										File.Delete(Path.GetFullPath(TradeFilepath));

								if (allTradeFileWriter == null) allTradeFileWriter = new StreamWriter(TradeFilepath, true, CommonFrontEnd.Common.CommonFunctions.PipeFormatEncoder());

                                var scripID = string.Empty;
                                // Only the two matching segments get the fixed 11-character
                                // ScripID; other segments keep the full ID.
                                if (oTradeUMS.Segment == b.wn.슶쌞() || oTradeUMS.Segment == b.wn.쌛싎())
                                {
                                    if (oTradeUMS.ScripID.Length > 11)
                                    {
                                        scripID = oTradeUMS.ScripID.Substring(0, 11);
                                    }
                                    else
                                    {
                                        scripID = oTradeUMS.ScripID.PadRight(11, ' ');
                                    }
                                }
                                else
                                {
                                    scripID = oTradeUMS.ScripID;
                                }

                                // LeavesQty is overwritten before writing: from OppMemberId when
                                // Onlinetrade is set, otherwise from the pending quantity of the
                                // matching order in MemoryManager.OrderDictionary, keyed by scrip
                                // code and order id. If no order matches, the value already on
                                // oTradeUMS is written.
                                if (UtilityTradeDetails.Onlinetrade)
                                {
                                    // Convert.ToUInt32 throws on a negative value, and the catch
                                    // then drops this line.
                                    oTradeUMS.LeavesQty = Convert.ToUInt32(oTradeUMS.OppMemberId);
                                }
                                else
                                {
                                    if (MemoryManager.OrderDictionary != null && MemoryManager.OrderDictionary.Count > 0)
                                    {
                                        string OrderMsgKey = string.Format(b.wn.슻쌚(), oTradeUMS.ScripCode, oTradeUMS.OrderID);
                                        if (MemoryManager.OrderDictionary != null && MemoryManager.OrderDictionary.Any())
                                        {
                                            if (MemoryManager.OrderDictionary.ContainsKey(OrderMsgKey))
                                            {
                                                oTradeUMS.LeavesQty = Convert.ToUInt32(MemoryManager.OrderDictionary[OrderMsgKey].PendingQuantity);
                                            }
                                        }
                                    }
                                }
                                string ScripGroup;
                                if (oTradeUMS.ScripGroup.Length > 2)
                                {
                                    ScripGroup = oTradeUMS.ScripGroup.Substring(0, 2);
                                }
                                else
                                {
                                    ScripGroup = oTradeUMS.ScripGroup.PadRight(2, ' ');
                                }

                                #region tradelog
                                
                                // Differs from the trade-date line by the added LeavesQty column
                                // and the unmodified ISIN.
                                String value =
                                        oTradeUMS.ScripCode.ToString() + b.wn.신슷() + scripID + b.wn.신슷() + oTradeUMS.TradeID.ToString() + b.wn.신슷() +
                                        oTradeUMS.Rate.ToString() + b.wn.신슷() + oTradeUMS.LastQty.ToString() + b.wn.신슷() + oTradeUMS.LeavesQty.ToString() +
                                        b.wn.싇쌎() + oTradeUMS.TimeOnly + b.wn.신슷() + oTradeUMS.Year +
                                        b.wn.쌢십() + oTradeUMS.Month.ToString(b.wn.싴싄()) + b.wn.쌢십() + oTradeUMS.Day.ToString(b.wn.싴싄()) + b.wn.신슷() + oTradeUMS.Client + b.wn.신슷() + oTradeUMS.BSFlag + b.wn.신슷() +
                                        oTradeUMS.OrderType + b.wn.신슷() + oTradeUMS.OrderID.ToString() + b.wn.신슷() + oTradeUMS.ClientType + b.wn.신슷() + oTradeUMS.ISIN + b.wn.신슷() + ScripGroup + b.wn.신슷() +
                                        oTradeUMS.SettlNo[2].ToString() + b.wn.쌛슲();
                                #endregion tradelog

                                allTradeFileWriter.WriteLine(value);
								allTradeFileWriter.Flush();
                            }
                        }
                        break;
                    case var case2 when case2 == b.wn.싰승():
                        String value1 = String.Empty;

                        // The writer and file name are set up once per run. The name uses the
                        // institution or member id, the dealer or trader id and two date formats.
                        if (marketMessageFileWriter == null)
                        {
                            if (SessionData.GETInstance.IsInstTerminal)
                            {
                                TradeFileName = String.Format(b.wn.싇싷(), SessionData.GETInstance.InstId, SessionData.GETInstance.DealerId.ToString().PadLeft(3, '0'), folderdate.Date.ToString(b.wn.슻싂()), folderdate.Date.ToString(b.wn.슻쌒()));
                            }
                            else
                                TradeFileName = String.Format(b.wn.싇싷(), SessionData.GETInstance.MemberId, SessionData.GETInstance.TraderId.ToString().PadLeft(3, '0'), folderdate.Date.ToString(b.wn.슻싂()), folderdate.Date.ToString(b.wn.슻쌒()));
                            TradeFolder = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.싇승()) + datefolderformame + b.wn.쌢십()));
                            var directoryName = Path.GetDirectoryName(TradeFolder.ToString());
                            if (!Directory.Exists(directoryName))
                            {
                                Directory.CreateDirectory(directoryName);
                            }
                            TradeFilepath = TradeFolder.ToString() + TradeFileName;
                            // The header line is written only when the file is new, so a restart
                            // during the same day appends without a second header. tradeFileHeaderWritten records that
                            // this happened and stays true for the rest of the run.
                            if (!File.Exists(TradeFilepath))
                            {
                                marketMessageFileWriter = new StreamWriter(TradeFilepath, true);
								marketMessageFileWriter.WriteLine(b.wn.싇쌂());
                               tradeFileHeaderWritten = true;
                            }
                            else
                            {
                                marketMessageFileWriter = new StreamWriter(TradeFilepath, true, Encoding.UTF8);
                            }

                        }


                        string Marketcategory = String.Empty;

                        // Message types 9051 and 2111 are never logged; break leaves the switch
                        // after the writer has already been opened.
                        if (cmodel.MessageType == 9051 || cmodel.MessageType == 2111)
                        {
                            break;
                        }

                        // Type 1131 writes a separator only when the file already existed at
                        // startup, because tradeFileHeaderWritten is set only when this run
                        // created the file. WriteLine(NewLine) emits two line breaks.
                        if (cmodel.MessageType == 1131)
                        {
                            if (!tradeFileHeaderWritten)
                            {
                                marketMessageFileWriter.WriteLine(marketMessageFileWriter.NewLine);
                            }
                        }                                                      
                                                                   
                        // For type 1922, when both category fields equal the same compared value,
                        // the collated category is replaced before logging. This also changes the
                        // caller's cmodel.
                        if (cmodel.MessageType == 1922 && cmodel.Category == b.wn.슱싦() && cmodel.CollatedCat == b.wn.슱싦())
                        {
                            cmodel.CollatedCat = b.wn.싁싷();
                        }

                            // One Category value is logged as a substitute text; any other value
                            // is logged unchanged.
                            if (cmodel.Category == b.wn.슻쌊())
                                Marketcategory = b.wn.슱();
                            else
                                Marketcategory = cmodel.Category;
                            // Messages whose text is null or empty produce no line.
                            if (!string.IsNullOrEmpty(cmodel.Message))
                            {
                                value1 = cmodel.Time + b.wn.신쌍() + cmodel.MessageType.ToString() + b.wn.신쌍() + cmodel.ActivityName + b.wn.신쌍() + cmodel.CollatedCat + b.wn.신쌍() + Marketcategory + b.wn.신쌍() + cmodel.Message;
                                 marketMessageFileWriter.WriteLine(value1);
                                 marketMessageFileWriter.Flush();
                            }                            
                        break;
                    case var case3 when case3 == b.wn.슨슸():
                        string inputString1 = string.Empty;
                        string inputString2 = string.Empty;
                        string inputString3 = string.Empty;
						string TriggerPrice = string.Empty;

						// Opened once per run, like the market-message writer. The file name adds
						// today's date in a third format plus member and trader id, and a new file
						// starts with a header line.
						if (orderEventFileWriter == null)
                        {
                            TradeFileName = String.Format(b.wn.싇싞(), folderdate.Date.ToString(b.wn.슻싂()),
                            folderdate.Date.ToString(b.wn.슻쌒()), SessionData.GETInstance.TodaysDateTime.ToString(b.wn.슻식()),
                            SessionData.GETInstance.MemberId, SessionData.GETInstance.TraderId.ToString().PadLeft(3, '0'));

                            TradeFolder = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.싇싵()) + datefolderformame + b.wn.쌢십()));
                            var directoryName = Path.GetDirectoryName(TradeFolder.ToString());
                            if (!Directory.Exists(directoryName))
                            {
                                Directory.CreateDirectory(directoryName);   
                            }
                            TradeFilepath = TradeFolder.ToString() + TradeFileName;
                            if (!File.Exists(TradeFilepath))
                            {
                                orderEventFileWriter = new StreamWriter(TradeFilepath, true);
								orderEventFileWriter.WriteLine(b.wn.싇싲());
                            }
                            else
                            {
                                orderEventFileWriter = new StreamWriter(TradeFilepath, true, Encoding.UTF8);
                            }
                        }

                        // Scrips with a strategy id other than -1 outside segment 4 use the first
                        // trigger rule; all others use the second.
                        if (MasterSharedMemory.objScripMasterDictAll[oOrderModel.ScripCode].statergyID != -1 
                            && MasterSharedMemory.objScripMasterDictAll[oOrderModel.ScripCode].segmentNo != 4)
                        {
							// && binds tighter than ||, so the first order type always logs its
							// trigger price. The second logs it only when it is neither 0 nor
							// int.MinValue; otherwise a fixed text is logged.
							if (oOrderModel.OrderType == b.wn.싎슱() || (oOrderModel.OrderType == b.wn.싎싊()) && (oOrderModel.TriggerPrice != 0 && oOrderModel.TriggerPrice != int.MinValue))
								TriggerPrice = oOrderModel.TriggerPrice.ToString();
							else
								TriggerPrice = b.wn.쌢쌕();
						}
						else
						{
							// Here the trigger is logged for the first order type or a matching
							// NewOrderType; otherwise TriggerPrice stays empty and the column is
							// blank.
							if (oOrderModel.OrderType == b.wn.싎슱() || oOrderModel.NewOrderType == b.wn.슻싊())
								TriggerPrice = oOrderModel.TriggerPrice.ToString();
						}

						// Retention EOD, EOS and IOC each map to a fixed text; any other value
						// leaves the column empty.
						if (oOrderModel.OrderRetentionStatus == CommonFrontEnd.Common.Enumerations.Order.RetType.EOD.ToString())
							inputString2 = b.wn.싊슰();
						else if (oOrderModel.OrderRetentionStatus == CommonFrontEnd.Common.Enumerations.Order.RetType.EOS.ToString())
							inputString2 = b.wn.싊싑();
						else if (oOrderModel.OrderRetentionStatus == CommonFrontEnd.Common.Enumerations.Order.RetType.IOC.ToString())
							inputString2 = b.wn.슺싩();


						// One internal status replaces the action column with a fixed text;
						// otherwise the order's own action is logged. Both branches take Reason as
						// the last free-text field.
						if (oOrderModel.InternalOrderStatus == b.wn.싇싄())
                        {
                                inputString3 = b.wn.싎슨();
                                inputString1 = oOrderModel.Reason;
                        }
                        else
                        {
                                inputString3 = oOrderModel.OrderAction;
                                inputString1 = oOrderModel.Reason;
                        }
                                                
                        // The right side reads inputString1 (the reason) before it is replaced by
                        // the whole line, so the reason sits just before ParticipantCode.
                        inputString1 = oOrderModel.BuySellIndicator + b.wn.신쌍() + oOrderModel.Symbol + b.wn.신쌍() + oOrderModel.OriginalQty.ToString() + b.wn.신쌍() + oOrderModel.RevealQty.ToString() + b.wn.신쌍() + oOrderModel.Price.ToString() + b.wn.신쌍() + TriggerPrice + b.wn.신쌍() + oOrderModel.Time + b.wn.신쌍() + oOrderModel.OrderNumber + b.wn.신쌍() + oOrderModel.OrderType + b.wn.신쌍() + oOrderModel.ClientId + b.wn.신쌍() + oOrderModel.ClientType + b.wn.신쌍() + inputString2 + b.wn.신쌍() + inputString3 + b.wn.신쌍() + inputString1 + b.wn.신쌍() + oOrderModel.ParticipantCode;

                         orderEventFileWriter.WriteLine(inputString1);
						 orderEventFileWriter.Flush();
                        break;
                    default:
                        {
                        }
                        break;
                }
            }
            catch (System.Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }

        }

		#endregion

		#region Block Deal New Impliementation

		/// <summary>
		/// Returns the stored close price for an index code divided by 100; for example, 12345
		/// gives 123.45. A missing code gives 0, and zero or negative stored values come back
		/// undivided.
		/// </summary>
		public static double FindClosePriceFromINI(int IndexCode)
		{
			double close = 0;
			if (MasterSharedMemory.iniClosePriceDict.ContainsKey(IndexCode))
			{
				close = Convert.ToDouble(MasterSharedMemory.iniClosePriceDict[Convert.ToInt32(IndexCode)]);
				if (close > 0)
					close /= 100;
			}
			return close;
		}


        #region Block Deal Trade

		/// <summary>
		/// Restores today's block-deal scrip codes from the file WriteBlockDealTradeFile writes.
		/// The first line holds text, an '=' and a date. When the part after '=' differs from
		/// today's date in the same format, the file is deleted and nothing is loaded, so codes
		/// from an earlier day are not reused. Each later line is parsed as an integer and passed
		/// to CommonFunctions.UpdateBlockDealScrip.
		/// </summary>
		public static void ReadBlockDealTradeFile()
		{
			try
			{
				var indatetime = "";
				String itefilename = String.Empty;
				itefilename = b.wn.싇쌏();
				var itemsArr = new List<string>();

				if (File.Exists(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.슻싢(), itefilename))))
				{
					indatetime = SessionData.GETInstance.TodaysDateTime.ToString(b.wn.슻쌂());
					itemsArr = File.ReadAllLines(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.슻싢(), itefilename)).ToString()).ToList();

					if (itemsArr.Count > 0)
					{
						// A first line without '=' makes index 1 throw, and the catch logs it
						// without loading anything.
						var bdDatetime = itemsArr[0].Split('=')[1];
						if (indatetime != bdDatetime)
						{
							File.Delete(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.슻싢(), itefilename)));
							return;
						}

						for (int i = 1; i < itemsArr.Count; i++)
						{
							// A non-numeric line throws and stops loading the remaining lines;
							// codes already passed stay applied.
							var scripArr = Convert.ToInt32(itemsArr[i]);
							CommonFunctions.UpdateBlockDealScrip(scripArr);
						}
					}
					else
					{
						// An empty file carries no date and is removed.
						File.Delete(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.슻싢(), itefilename)));
					}
				}
			}
			catch (System.Exception ex)
			{
				ExceptionUtility.LogError(ex, -1, b.wn.슱());
			}
		}
		/// <summary>
		/// Saves the keys of BlockDealScrip with today's date so a restart on the same day can
		/// reload them. When there are no scrips nothing is written and an old file is left in
		/// place. Otherwise the file is deleted and rewritten in full, then the writer is closed
		/// and cleared so the next call starts fresh.
		/// </summary>
		public static void WriteBlockDealTradeFile()
		{
			try
			{
				if (BlockDealScrip == null || BlockDealScrip.Count == 0) return;

				string datetoday = string.Empty;
				datetoday = SessionData.GETInstance.TodaysDateTime.ToString(b.wn.슻쌂());
				String itefilename = String.Empty;
				itefilename = b.wn.싇쌏();

				// Deleting first makes the append-mode writer below produce a new file instead of
				// adding to the old list.
				if (File.Exists(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.슻싢(), itefilename))))
					File.Delete(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.슻싢(), itefilename)));
				if (BlockDealTradeWriter == null)
					BlockDealTradeWriter = new StreamWriter(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.슻싢(), itefilename)), true);

				if (BlockDealTradeWriter != null)
				{

					// ReadBlockDealTradeFile splits this header line on '=' and compares it with
					// today's date, so both methods must use the same date format.
					BlockDealTradeWriter.WriteLine(b.wn.싇싥() + datetoday);
					var scripCode = 0;
					foreach (KeyValuePair<int, string> keyVal in BlockDealScrip)
					{
						scripCode = keyVal.Key;
						// Only the key is saved; the string values are not written.
						BlockDealTradeWriter.WriteLine(scripCode);
					}
					BlockDealTradeWriter.Flush();
					BlockDealTradeWriter.Close();
					BlockDealTradeWriter = null;
				}

			}
			catch (System.Exception ex)
			{
				ExceptionUtility.LogError(ex, -1, b.wn.슱());
			}
		}

		#endregion

		#endregion
	}
}
