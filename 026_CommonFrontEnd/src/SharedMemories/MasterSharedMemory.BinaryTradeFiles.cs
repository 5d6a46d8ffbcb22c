/*
 * Saves and restores the member's trading data as fixed-layout binary files in a data folder under
 * the working directory. GenerateBinaryFile writes one entitlement file. It starts with a header
 * of expiry, grace period, creation date, version and the three record counts, then has trader,
 * client and scrip records, with each group of flags packed into one integer. WritrTradeInBinary
 * writes the in-memory trade book for one segment to a file per member and day, and
 * WriteAdminTradesInBinary calls it for each connected segment. ReadAdminTradeBinaryFile reads
 * such a file back field by field in the same order, enriches each trade through TradeData,
 * appends new trades to the book and writes the highest sequence number of each trader partition
 * to a second file. The writer and the reader both fill the static objPartitionInfoDict and clear
 * it before they return, so their calls must not overlap.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Model.Admin;
using CommonFrontEnd.Model.Trade;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using static CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.SharedMemories
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using DataManager = MarketWatch.Shared.SessionData;
    public static partial class MasterSharedMemory
    {
        /// <summary>
        /// Writes the header and then every trader, client and scrip entitlement from the three
        /// static dictionaries into one file, replacing any earlier file. Each text field is
        /// NUL-padded to a fixed width so that fields sit at known offsets. PadRight only widens a
        /// string, so each value must already fit its width. Errors are logged and not rethrown,
        /// and whatever was written before a failure stays on disk.
        /// </summary>
        public static void GenerateBinaryFile()
        {
            BinaryWriter binWriter = null;

            try
            {
                if (!Directory.Exists(Directory.GetCurrentDirectory() + @"\data"))
                {
                    Directory.CreateDirectory(Directory.GetCurrentDirectory() + @"\data");
                }

                // FileMode.Create truncates an existing file, so each call rebuilds the file from
                // scratch instead of appending to it.
                binWriter = new BinaryWriter(File.Open(Directory.GetCurrentDirectory() + @"\data\MEMBEREntlMySharedmemory.bin", FileMode.Create, FileAccess.ReadWrite));

                // FileExpiryDate must be in yyyy-MM-dd form. Any other text throws FormatException
                // into the general catch, and the file just created is left empty.
                DateTime dt = DateTime.ParseExact(FileExpiryDate, "yyyy-MM-dd", CultureInfo.InvariantCulture);

                // Only a date is parsed, so the time is midnight. The hh specifier uses a 12-hour
                // clock, so the time part prints as 120000 and the milliseconds as 000. The result
                // is six date digits, NUL, 120000, NUL, 000: 17 characters in all, which
                // PadRight(8) leaves as they are.
                string expDate = dt.ToString("ddMMyy") + "\0" + dt.ToString("hhmmss") + "\0" + dt.ToString("fff");
                binWriter.Write(expDate.PadRight(8, '\0').ToCharArray());
                binWriter.Write(GracePeriod);
                binWriter.Write(CreationDate.PadRight(8, '\0').ToCharArray());
                binWriter.Write(Version.ToString().PadRight(20, '\0').ToCharArray());
                // The three counts come before any record, so a reader knows how many trader,
                // client and scrip records follow, in that order.
                binWriter.Write(objTraderEntitlementDictBase.Count());
                binWriter.Write(objClientEntitlementDictBase.Count());
                binWriter.Write(objScripEntitlementDictBase.Count());
                
                // Traders are written sorted by TraderIdSort, so their order in the file does not
                // depend on the dictionary's order.
                foreach (TraderEntitlementModel trader in objTraderEntitlementDictBase.Values.OrderBy(x => x.TraderIdSort))
                {
                    char[] temp1 = trader.Branch.PadRight(30, '\0').ToCharArray();
                    binWriter.Write(temp1);
                    temp1 = trader.TraderGroup.PadRight(30, '\0').ToCharArray();
                    binWriter.Write(temp1);
                    binWriter.Write(trader.TraderIdSort);

                    // Folds the ClientView and OrderRights pair into one digit, equal to
                    // ClientView times three plus OrderRights plus one. For example, ClientView
                    // "1" with OrderRights "0" gives 4, which is written as "004". A pair outside
                    // the nine listed leaves the builder empty, and PadLeft then writes "000", the
                    // same code as ClientView "0" with OrderRights "-1".
                    StringBuilder viewOrderValue = new StringBuilder();

                    if (trader.ClientView == "0" && trader.OrderRights == "-1")
                    {
                        viewOrderValue.Append(0);
                    }
                    else if (trader.ClientView == "0" && trader.OrderRights == "0")
                    {
                        viewOrderValue.Append(1);
                    }
                    else if (trader.ClientView == "0" && trader.OrderRights == "1")
                    {
                        viewOrderValue.Append(2);
                    }
                    else if (trader.ClientView == "1" && trader.OrderRights == "-1")
                    {
                        viewOrderValue.Append(3);
                    }
                    else if (trader.ClientView == "1" && trader.OrderRights == "0")
                    {
                        viewOrderValue.Append(4);
                    }
                    else if (trader.ClientView == "1" && trader.OrderRights == "1")
                    {
                        viewOrderValue.Append(5);
                    }
                    else if (trader.ClientView == "2" && trader.OrderRights == "-1")
                    {
                        viewOrderValue.Append(6);
                    }
                    else if (trader.ClientView == "2" && trader.OrderRights == "0")
                    {
                        viewOrderValue.Append(7);
                    }
                    else if (trader.ClientView == "2" && trader.OrderRights == "1")
                    {
                        viewOrderValue.Append(8);
                    }

                    binWriter.Write(viewOrderValue.ToString().PadLeft(3, '0').ToCharArray());
                    
                    // T and A are written as is. Any other value, including empty or null, is
                    // written as N.
                    if (trader.ClientViewAT == "T")
                        binWriter.Write('T');
                    else if (trader.ClientViewAT == "A")
                        binWriter.Write('A');
                    else
                        binWriter.Write('N');

                    // Builds a 16-character binary string in which each of the eight flags takes
                    // two adjacent characters: "10" when set and "01" when clear. FourLAllow sits
                    // at the low end, in characters 14 and 15, and NotApplicable at the high end,
                    // in characters 0 and 1. Every slot is assigned below, so the string always
                    // parses. With every flag set the string is 1010101010101010, which is 43690,
                    // and with every flag clear it is 0101010101010101, which is 21845.
                    char[] boolValue = new char[16];

                    if (trader.FourLAllow)
                    {
                        boolValue[15] = '0'; boolValue[14] = '1';
                    }
                    else
                    {
                        boolValue[15] = '1'; boolValue[14] = '0';
                    }

                    if (trader.SixLAllow)
                    {
                        boolValue[13] = '0'; boolValue[12] = '1';
                    }
                    else
                    {
                        boolValue[13] = '1'; boolValue[12] = '0';
                    }

                    // For this pair the set pattern is chosen when filler equals "0". Any other
                    // value, null included, gives the clear pattern.
                    if (trader.filler == "0")
                    {
                        boolValue[11] = '0'; boolValue[10] = '1';
                    }
                    else
                    {
                        boolValue[11] = '1'; boolValue[10] = '0';
                    }

                    if (trader.AuctionAllow)
                    {
                        boolValue[9] = '0'; boolValue[8] = '1';
                    }
                    else
                    {
                        boolValue[9] = '1'; boolValue[8] = '0';
                    }

                    if (trader.BlockDealAllow)
                    {
                        boolValue[7] = '0'; boolValue[6] = '1';
                    }
                    else
                    {
                        boolValue[7] = '1'; boolValue[6] = '0';
                    }

                    if (trader.ODDlotAllow)
                    {
                        boolValue[5] = '0'; boolValue[4] = '1';
                    }
                    else
                    {
                        boolValue[5] = '1'; boolValue[4] = '0';
                    }

                    if (trader.InstTradingAllow)
                    {
                        boolValue[3] = '0'; boolValue[2] = '1';
                    }
                    else
                    {
                        boolValue[3] = '1'; boolValue[2] = '0';
                    }

                    if (trader.NotApplicable)
                    {
                        boolValue[1] = '0'; boolValue[0] = '1';
                    }
                    else
                    {
                        boolValue[1] = '1'; boolValue[0] = '0';
                    }

                    // Convert.ToInt32 with base 2 reads character 0 as the most significant bit,
                    // so FourLAllow ends up in bits 0 and 1: set gives 2 and clear gives 1.
                    int temp = Convert.ToInt32(new string(boolValue), 2);

                    binWriter.Write(temp);
                }

                // Clients are written sorted by ClientID with the default string comparer. Each
                // record holds the ID, first name, last name and client type at fixed widths, then
                // a one-character status, then mobile, e-mail and mapped traders, then the integer
                // 1.
                foreach (ClientEntitlementModel client in objClientEntitlementDictBase.Values.OrderBy(x => x.ClientID))
                {
                    char[] temp1 = client.ClientID.PadRight(12, '\0').ToCharArray();
                    binWriter.Write(temp1);
                    temp1 = client.FNAme.PadRight(21, '\0').ToCharArray();
                    binWriter.Write(temp1);
                    temp1 = client.LName.PadRight(20, '\0').ToCharArray();
                    binWriter.Write(temp1);
                    temp1 = client.Clienttype.PadRight(8, '\0').ToCharArray();
                    binWriter.Write(temp1);

                    // Status text maps to the characters '1' to '5'. The match is exact and
                    // case-sensitive, so any other text, null included, is written as a NUL
                    // character.
                    switch (client.Status)
                    {
                        case "Active":
                            {
                                binWriter.Write('1');
                                break;
                            }
                        case "InActive":
                            {
                                binWriter.Write('2');
                                break;
                            }
                        case "Close Only":
                            {
                                binWriter.Write('3');
                                break;
                            }
                        case "Suspend":
                            {
                                binWriter.Write('4');
                                break;
                            }
                        case "Delete":
                            {
                                binWriter.Write('5');
                                break;
                            }
                        default:
                            binWriter.Write((char)0x00);
                            break;
                    }

                    // A null mobile, e-mail or mapped-traders value is replaced with "#NA" on the
                    // model itself, so the change stays in objClientEntitlementDictBase after the
                    // file is written.
                    if (client.Mobile == null) 
                        client.Mobile = "#NA";
                    temp1 = client.Mobile?.PadRight(15, '\0').ToCharArray();
                    binWriter.Write(temp1);

                    if (client.EmailAdress == null) 
                        client.EmailAdress = "#NA";
                    temp1 = client.EmailAdress?.PadRight(51, '\0').ToCharArray();
                    binWriter.Write(temp1);

                    if (client.Mappedtraders == null) 
                        client.Mappedtraders = "#NA";
                    temp1 = client.Mappedtraders?.PadRight(500, '\0').ToCharArray();
                    binWriter.Write(temp1);

                    // Every client record ends with the fixed integer 1, which nothing in the
                    // model feeds.
                    binWriter.Write(1);
                }

                //Scrip entitlements
                foreach (ScripEntitlementModel scrp in objScripEntitlementDictBase.Values)
                {
                    // Scrip entitlements are written unsorted, in dictionary enumeration order.
                    // level and name must not be null, because PadRight is called on them
                    // directly.
                    char[] temp1 = scrp.level.PadRight(10, '\0').ToCharArray();
                    binWriter.Write(temp1);
                    temp1 = scrp.name.PadRight(30, '\0').ToCharArray();
                    binWriter.Write(temp1);

                    // Convert.ToInt32 turns the flag into 1 or 0, which is written as a four-byte
                    // integer.
                    if (scrp.isMemberLevelApply)
                    {
                        binWriter.Write(Convert.ToInt32(true));
                    }
                    else
                    {
                        binWriter.Write(Convert.ToInt32(false));
                    }

                    //BlockedScripList
                    StringBuilder bulkscripBuilder = new StringBuilder();
                    // Joins the blocked scrips with Constants.CHAR_SINGLE_COMMA between items and
                    // none after the last. When the list is null, k < null is false, so the loop
                    // is skipped and the field is written as 8000 NUL characters.
                    for (int k = 0; k < scrp.BlockedScripList?.Count; k++)
                    {
                        if (k != scrp.BlockedScripList.Count - 1)
                            bulkscripBuilder.Append(scrp.BlockedScripList[k] + Constants.CHAR_SINGLE_COMMA);
                        else
                            bulkscripBuilder.Append(scrp.BlockedScripList[k]);
                    }
                    binWriter.Write(bulkscripBuilder.ToString().PadRight(8000, '\0').ToCharArray());

                    //block subgroup
                    StringBuilder group = new StringBuilder();
                    // Joins the subgroups in the same way, and a null list again gives an all-NUL
                    // field. The joined text must fit in 55 characters.
                    for (int k = 0; k < scrp.groupBlock?.Count; k++)
                    {
                        if (k != scrp.groupBlock.Count - 1)
                            group.Append(scrp.groupBlock[k] + Constants.CHAR_SINGLE_COMMA);
                        else
                            group.Append(scrp.groupBlock[k]);
                    }
                    binWriter.Write(group.ToString().PadRight(55, '\0').ToCharArray());

                    //allow scrip list
                    StringBuilder liquiditySubGrouparr = new StringBuilder();
                    // Joins the allowed scrips in the same way into a 200-character field.
                    for (int k = 0; k < scrp.allowScrips?.Count; k++)
                    {
                        if (k != scrp.allowScrips.Count - 1)
                            liquiditySubGrouparr.Append(scrp.allowScrips[k] + Constants.CHAR_SINGLE_COMMA);
                        else
                            liquiditySubGrouparr.Append(scrp.allowScrips[k]);
                    }
                    binWriter.Write(liquiditySubGrouparr.ToString().PadRight(200, '\0').ToCharArray());

                    // Packs the scrip flags into a 30-character binary string. The thirteen GSM,
                    // SMS, ASM_LT1, ASM_LT2 and IRP flags take two characters each, "10" when
                    // blocked and "01" when not, and fill characters 4 to 29 with GSM0Block at the
                    // low end. The last four flags take one character each.
                    char[] scrpGroupBool = new char[30];

                    if (scrp.GSM0Block)
                    {
                        scrpGroupBool[29] = '0'; scrpGroupBool[28] = '1';
                    }
                    else
                    {
                        scrpGroupBool[29] = '1'; scrpGroupBool[28] = '0';
                    }

                    if (scrp.GSM1Block)
                    {
                        scrpGroupBool[27] = '0'; scrpGroupBool[26] = '1';
                    }
                    else
                    {
                        scrpGroupBool[27] = '1'; scrpGroupBool[26] = '0';
                    }

                    if (scrp.GSM2Block)
                    {
                        scrpGroupBool[25] = '0'; scrpGroupBool[24] = '1';
                    }
                    else
                    {
                        scrpGroupBool[25] = '1'; scrpGroupBool[24] = '0';
                    }

                    if (scrp.GSM3Block)
                    {
                        scrpGroupBool[23] = '0'; scrpGroupBool[22] = '1';
                    }
                    else
                    {
                        scrpGroupBool[23] = '1'; scrpGroupBool[22] = '0';
                    }

                    if (scrp.GSM4Block)
                    {
                        scrpGroupBool[21] = '0'; scrpGroupBool[20] = '1';
                    }
                    else
                    {
                        scrpGroupBool[21] = '1'; scrpGroupBool[20] = '0';
                    }

                    if (scrp.GSM5Block)
                    {
                        scrpGroupBool[19] = '0'; scrpGroupBool[18] = '1';
                    }
                    else
                    {
                        scrpGroupBool[19] = '1'; scrpGroupBool[18] = '0';
                    }

                    if (scrp.GSM6Block)
                    {
                        scrpGroupBool[17] = '0'; scrpGroupBool[16] = '1';
                    }
                    else
                    {
                        scrpGroupBool[17] = '1'; scrpGroupBool[16] = '0';
                    }

                    if (scrp.SMS1Block)
                    {
                        scrpGroupBool[15] = '0'; scrpGroupBool[14] = '1';
                    }
                    else
                    {
                        scrpGroupBool[15] = '1'; scrpGroupBool[14] = '0';
                    }

                    if (scrp.ASM_LT1Block)
                    {
                        scrpGroupBool[13] = '0'; scrpGroupBool[12] = '1';
                    }
                    else
                    {
                        scrpGroupBool[13] = '1'; scrpGroupBool[12] = '0';
                    }
                    if (scrp.ASM_LT2Block)
                    {
                        scrpGroupBool[11] = '0'; scrpGroupBool[10] = '1';
                    }
                    else
                    {
                        scrpGroupBool[11] = '1'; scrpGroupBool[10] = '0';
                    }
                    if (scrp.IRP0Block)
                    {
                        scrpGroupBool[9] = '0'; scrpGroupBool[8] = '1';
                    }
                    else
                    {
                        scrpGroupBool[9] = '1'; scrpGroupBool[8] = '0';
                    }

                    if (scrp.IRP1Block)
                    {
                        scrpGroupBool[7] = '0'; scrpGroupBool[6] = '1';
                    }
                    else
                    {
                        scrpGroupBool[7] = '1'; scrpGroupBool[6] = '0';
                    }

                    if (scrp.IRP2Block)
                    {
                        scrpGroupBool[5] = '0'; scrpGroupBool[4] = '1';
                    }
                    else
                    {
                        scrpGroupBool[5] = '1'; scrpGroupBool[4] = '0';
                    }

                    // These four flags take a single character each, '1' when blocked, so
                    // ASM_ST1Block, ASM_ST2Block, ASM_LT3Block and ASM_LT4Block become bits 26 to
                    // 29 of the integer.
                    if (scrp.ASM_ST1Block) scrpGroupBool[3] = '1'; else scrpGroupBool[3] = '0';
                    if (scrp.ASM_ST2Block) scrpGroupBool[2] = '1'; else scrpGroupBool[2] = '0';
                    if (scrp.ASM_LT3Block) scrpGroupBool[1] = '1'; else scrpGroupBool[1] = '0';
                    if (scrp.ASM_LT4Block) scrpGroupBool[0] = '1'; else scrpGroupBool[0] = '0';


                    // Thirty bits always fit a positive Int32. With every flag clear, the thirteen
                    // pairs give 01 repeated thirteen times and the top four bits are 0, so the
                    // value is 22369621.
                    int scripGroupTemp = Convert.ToInt32(new string(scrpGroupBool), 2);

                    binWriter.Write(scripGroupTemp);
                }

                // The writer is closed here and again in finally. Closing twice does no harm, and
                // the call in finally covers the paths where an exception skips this line.
                binWriter.Close();
            }
            catch (IOException io)
            {
                ExceptionUtility.LogError(io);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                binWriter?.Close();
            }
        }

        /// <summary>
        /// Writes the trades of one segment from MemoryManager.TradeMemoryConDict into a file named
        /// from MemberId, the day's date and EQ, FX or CO. The file starts with a four-byte record
        /// count, written as 0 first and corrected once the records are known, followed by one
        /// fixed-layout record per trade. ReadAdminTradeBinaryFile reads the fields back in this
        /// exact order and with these exact types, so a change to either method must be matched in
        /// the other.
        /// </summary>
        public static void WritrTradeInBinary(short segment)
        {
            BinaryWriter binWriter = null;
            string filename = string.Empty;

            try
            {
                string dirpath = Directory.GetCurrentDirectory() + @"\data\";
                bool exists = Directory.Exists(Directory.GetCurrentDirectory() + @"\data\");

                if (!exists)
                    Directory.CreateDirectory(Directory.GetCurrentDirectory() + @"\data\");

                // The date part uses Constants.CONST_FILE_NAME_FORMAT, so there is one file per
                // member, day and segment, and a later call on the same day overwrites it.
                string date = DataManager.GETInstance.MemberId.ToString() + "_" + DataManager.GETInstance.TodaysDateTime.ToString(Constants.CONST_FILE_NAME_FORMAT);
                short adSegment = 0;

                // Each Segment value is paired with its AdminSegments counterpart, so trades
                // tagged with either id go into the file. A value that matches no case leaves
                // filename empty. File.Open then throws, and the catch only clears the partition
                // dictionary and logs the error.
                switch (segment)
                {
                    case (short)Segment.EQUITY:
                        filename = dirpath + date + "_EQ.bin";
                        adSegment = (short)AdminSegments.EQUITY;
                        break;

                    case (short)Segment.CURRENCY:
                        filename = dirpath + date + "_FX.bin";
                        adSegment = (short)AdminSegments.CURRENCY;
                        break;

                    case (short)Segment.COMMODITY:
                        filename = dirpath + date + "_CO.bin";
                        adSegment = (short)AdminSegments.COMMODITY;
                        break;
                }

                // With an empty trade book no file is created, and any file from an earlier call
                // stays as it is.
                if (MemoryManager.TradeMemoryConDict.Count != 0)
                {
                    binWriter = new BinaryWriter(File.Open(filename, FileMode.Create, FileAccess.ReadWrite));

                    if (binWriter != null)
                    {
                        int dummyCount = 0;
                        string key = string.Empty;
                        // Placeholder count, overwritten at offset 0 after the loop.
                        binWriter.Write(dummyCount);

                        // Reads the book by index from 0 to Count-1. This relies on the keys being
                        // exactly those integers, which ReadAdminTradeBinaryFile keeps by adding
                        // each trade at key Count.
                        for (int i = 0; i < MemoryManager.TradeMemoryConDict.Count; i++)
                        {
                            TradeUMS trade = (TradeUMS)MemoryManager.TradeMemoryConDict[i];
                            if (trade.SegmentId == segment || trade.SegmentId == adSegment)
                            {
                                // The order and type of these writes define the record layout.
                                // DateTime, CPCode, Client and the three SettlNo strings are
                                // NUL-padded to 20, 20, 12, 5, 5 and 9 characters, and null is
                                // written as all NULs. SettlNo must be an array of at least three
                                // entries.
                                binWriter.Write(trade.TradeSettlNo);
                                binWriter.Write(trade.TraderId);
                                binWriter.Write(trade.ScripCode);
                                binWriter.Write(trade.TradeID);
                                binWriter.Write(trade.Rate);
                                binWriter.Write(trade.LastQty);
                                binWriter.Write(trade.OppMemberId);
                                binWriter.Write(trade.OppTraderId);
                                binWriter.Write(trade.DateTime == null ? string.Empty.PadRight(20, '\0').ToCharArray() : trade.DateTime.PadRight(20, '\0').ToCharArray());
                                binWriter.Write(trade.CPCode == null ? string.Empty.PadRight(20, '\0').ToCharArray() : trade.CPCode.PadRight(20, '\0').ToCharArray());
                                binWriter.Write(trade.Client == null ? string.Empty.PadRight(12, '\0').ToCharArray() : trade.Client.PadRight(12, '\0').ToCharArray());
                                // OrderType and BSFlag are written as raw character arrays and
                                // read back as one character each, so each must hold exactly one
                                // character.
                                binWriter.Write(trade.OrderType.ToCharArray());
                                binWriter.Write(trade.BSFlag?.ToCharArray());
                                binWriter.Write(trade.TransactionId);
                                binWriter.Write(trade.TransactionTag);
                                binWriter.Write(trade.Custodian);
                                binWriter.Write(trade.CAClass);
                                binWriter.Write(trade.SenderLocationID);
                                binWriter.Write(trade.Yield);
                                binWriter.Write(trade.UnderlyingDirtyPrice);
                                binWriter.Write(trade.PartitionID);
                                binWriter.Write(trade.SettlNo[0] == null ? string.Empty.PadRight(5, '\0').ToCharArray() : trade.SettlNo[0].PadRight(5, '\0').ToCharArray());
                                binWriter.Write(trade.SettlNo[1] == null ? string.Empty.PadRight(5, '\0').ToCharArray() : trade.SettlNo[1].PadRight(5, '\0').ToCharArray());
                                binWriter.Write(trade.SettlNo[2] == null ? string.Empty.PadRight(9, '\0').ToCharArray() : trade.SettlNo[2].PadRight(9, '\0').ToCharArray());
                                binWriter.Write(trade.SequenceNo);
                                binWriter.Write(trade.internalSequenceNum);

                                // Builds the partition key as MemberId times 100000 plus TraderId,
                                // then Constants.CHAR_DASH and PartitionID. For example, MemberId
                                // 123 with TraderId 45 gives the number part 12300045. The
                                // dictionary keeps the highest SequenceNo seen for each key.
                                key = (DataManager.GETInstance.MemberId * 100000 + trade.TraderId).ToString() + Constants.CHAR_DASH + trade.PartitionID.ToString();

                                PartitionInfo info = new PartitionInfo();
                                info.Trader_Partition = key;
                                info.SequenceNO = trade.SequenceNo;

                                if (objPartitionInfoDict.ContainsKey(key))
                                {
                                    if (objPartitionInfoDict[key].SequenceNO < trade.SequenceNo)
                                    {
                                        objPartitionInfoDict[key].SequenceNO = trade.SequenceNo;
                                        objPartitionInfoDict[key].Trader_Partition = key;
                                    }
                                }
                                else
                                {
                                    objPartitionInfoDict.Add(key, info);
                                }

                                dummyCount++;
                                // Flushing after each record pushes it to the file before the next
                                // trade is read.
                                binWriter.Flush();
                            }

                            else if (trade.SegmentId == 0)
                            {
                                // A trade outside this segment whose SegmentId is 0 abandons the
                                // whole write. The partial file is deleted, the partition data is
                                // dropped and the method returns without a file.
                                binWriter.Close();

                                if (File.Exists(filename))
                                    File.Delete(filename);

                                objPartitionInfoDict.Clear();
                                return;
                            }
                        }

                        // Seeks back over the placeholder and writes the real number of records in
                        // its place.
                        binWriter.Seek(0, SeekOrigin.Begin);
                        binWriter.Write(dummyCount);
                        binWriter.Close();

                        // Checks the file against the sequence numbers: the highest SequenceNo of
                        // each trader partition is summed, and the sum must equal the number of
                        // records written. For example, partitions with highest numbers 3 and 2
                        // sum to 5, so five records keep the file and four delete it. If either
                        // the sum or the count is 0, the file is kept.
                        long added = 0;

                        foreach (KeyValuePair<string, PartitionInfo> pair in objPartitionInfoDict)
                        {
                            added += pair.Value.SequenceNO;
                        }

                        objPartitionInfoDict.Clear();

                        if (added != 0 && dummyCount != 0)
                        {
                            if (added != dummyCount)
                            {
                                File.Delete(filename);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // On any error, a file that was already opened is deleted, so a failed write
                // leaves no partial file for the reader. The partition data is discarded in every
                // case.
                if (binWriter != null)
                {
                    binWriter.Flush();
                    binWriter.Close();
                    File.Delete(filename);
                }

                objPartitionInfoDict.Clear();

                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Writes the trade book once for each connected segment, in the order equity, currency,
        /// commodity. Each call creates or skips its own file.
        /// </summary>
        public static void WriteAdminTradesInBinary()
        {
            if (DataManager.GETInstance.IsEqConnected)
            {
                WritrTradeInBinary((int)Segment.EQUITY);
            }

            if (DataManager.GETInstance.IsCurrConnected)
            {
                WritrTradeInBinary((int)Segment.CURRENCY);
            }

            if (DataManager.GETInstance.IsCOMConnected)
            {
                WritrTradeInBinary((int)Segment.COMMODITY);
            }
        }

        /// <summary>
        /// Fills the display fields of a trade from objScripMasterDictAll, found by ScripCode. The
        /// integer Rate is divided by 10 to the power of the scrip's Precision: Rate 123450 with
        /// Precision 2 becomes 1234.50, and with Precision 4 becomes 12.3450, shown with four
        /// decimals. segment must parse as a ScripSegment, because it is turned into SegmentId.
        /// </summary>
        private static void TradeData(ref TradeUMS tradeData, string fo_EQ, string segment)
        {
            if (objScripMasterDictAll.ContainsKey(tradeData.ScripCode))
            {
                ScripMasterAll smallbroadcast = new ScripMasterAll();
                smallbroadcast = objScripMasterDictAll[tradeData.ScripCode];
                tradeData.Segment = segment;
                tradeData.Market = Convert.ToUInt16(smallbroadcast.segmentNo);
                tradeData.ScripName = smallbroadcast.ScripName;
                tradeData.ScripGroup = smallbroadcast.GroupName;
                tradeData.ScripID = smallbroadcast.ScripId;
                tradeData.ISIN = CommonFunctions.GetISIN(tradeData.ScripCode, fo_EQ, segment);
                tradeData.DecimalLocator = smallbroadcast.Precision;
                tradeData.RateInRupees = Convert.ToDecimal(tradeData.Rate / Math.Pow(10, tradeData.DecimalLocator));
                if (tradeData.DecimalLocator == 4)
                {
                    // The C format uses the current culture's currency symbol. C4 forces four
                    // decimals, while plain C uses the culture's default number of digits.
                    tradeData.RateInRupeesString = string.Format("{0:C4}", tradeData.RateInRupees);
                }
                else
                {
                    tradeData.RateInRupeesString = string.Format("{0:C}", tradeData.RateInRupees);
                }
                tradeData.QuantityMultiplier = smallbroadcast.QuantityMultiplier;
                tradeData.SegmentId = (int)Enum.Parse(typeof(ScripSegment), segment);
            }
            else
            {
                // For a scrip missing from the master, two decimals are assumed, and SegmentId and
                // the other scrip fields keep whatever they held.
                tradeData.RateInRupees = Convert.ToDecimal(tradeData.Rate / Math.Pow(10, 2));
                tradeData.RateInRupeesString = string.Format("{0:C}", tradeData.RateInRupees);
            }
        }

        /// <summary>
        /// Loads the trade file of one segment, as written by WritrTradeInBinary, and appends its
        /// trades to the in-memory book. It then writes the highest SequenceNo of each trader
        /// partition to a companion file whose name contains _Partition_. A Segment text that
        /// matches none of the three constants leaves filename empty, so File.Exists is false and
        /// the method returns at once.
        /// </summary>
        public static void ReadAdminTradeBinaryFile(string Segment)
        {
            string filename = string.Empty;
            string _filename = string.Empty;
            string dirpath = Directory.GetCurrentDirectory() + @"\data\";

            switch (Segment)
            {
                case Constants.CONST_SEGMENT_EQ:
                    {
                        filename = dirpath + DataManager.GETInstance.MemberId.ToString() + "_" + DataManager.GETInstance.TodaysDateTime.ToString(Constants.CONST_FILE_NAME_FORMAT) + "_EQ.bin";
                        _filename = DataManager.GETInstance.MemberId.ToString() + "_Partition_" + DataManager.GETInstance.TodaysDateTime.ToString(Constants.CONST_FILE_NAME_FORMAT) + "_EQ.bin";
                        break;
                    }

                case Constants.CONST_SEGMENT_CUR:
                    {
                        filename = dirpath + DataManager.GETInstance.MemberId.ToString() + "_" + DataManager.GETInstance.TodaysDateTime.ToString(Constants.CONST_FILE_NAME_FORMAT) + "_FX.bin";
                        _filename = DataManager.GETInstance.MemberId.ToString() + "_Partition_" + DataManager.GETInstance.TodaysDateTime.ToString(Constants.CONST_FILE_NAME_FORMAT) + "_FX.bin";
                        break;
                    }

                case Constants.CONST_SEGMENT_COM:
                    {
                        filename = dirpath + DataManager.GETInstance.MemberId.ToString() + "_" + DataManager.GETInstance.TodaysDateTime.ToString(Constants.CONST_FILE_NAME_FORMAT) + "_CO.bin";
                        _filename = DataManager.GETInstance.MemberId.ToString() + "_Partition_" + DataManager.GETInstance.TodaysDateTime.ToString(Constants.CONST_FILE_NAME_FORMAT) + "_CO.bin";
                        break;
                    }
            }

            FileStream fileStream = null;
            BinaryReader binReader = null;
            BinaryWriter binWriter = null;
            string key = string.Empty;

            try
            {
                if (File.Exists(filename))
                {
                    // FileShare.ReadWrite lets the file open even while another handle has it open
                    // for writing.
                    fileStream = new FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                }
                else
                {
                    return;
                }

                binReader = new BinaryReader(fileStream);

                if (binReader != null)
                {
                    TradeUMS trade_UMS = null;
                    // i starts at the current book size and count1 adds the header count, so the
                    // loop runs exactly the header count times. For example, with 10 trades in
                    // memory and 4 in the file, i goes from 10 to 13. A file shorter than its
                    // count throws at end of stream, and the trades read so far stay in the book.
                    int i = MemoryManager.TradeMemoryConDict.Count;
                    int count1 = binReader.ReadInt32() + MemoryManager.TradeMemoryConDict.Count;

                    while (i < count1)
                    {
                        trade_UMS = new TradeUMS();
                        // Each read mirrors one write in WritrTradeInBinary, in the same order and
                        // at the same width. Text fields are cut at the first NUL to drop the
                        // padding, so AB followed by 18 NULs comes back as "AB".
                        trade_UMS.TradeSettlNo = binReader.ReadUInt16();
                        trade_UMS.TraderId = binReader.ReadInt32();
                        trade_UMS.ScripCode = binReader.ReadInt64();
                        trade_UMS.TradeID = binReader.ReadUInt32();
                        trade_UMS.Rate = binReader.ReadInt64();
                        trade_UMS.LastPx = trade_UMS.Rate;
                        trade_UMS.LastQty = binReader.ReadInt32();
                        trade_UMS.OppMemberId = binReader.ReadInt32();
                        trade_UMS.OppTraderId = binReader.ReadInt32();
                        trade_UMS.OppTraderIds = trade_UMS.OppTraderId.ToString();
                        trade_UMS.DateTime = new string(binReader.ReadChars(20));
                        trade_UMS.DateTime = trade_UMS.DateTime.Split('\0')[0];
                        trade_UMS.CPCode = new string(binReader.ReadChars(20));
                        trade_UMS.CPCode = trade_UMS.CPCode.Split('\0')[0];
                        trade_UMS.Client = new string(binReader.ReadChars(12));
                        trade_UMS.Client = trade_UMS.Client.Split('\0')[0];
                        trade_UMS.OrderType = binReader.ReadChar().ToString();
                        trade_UMS.BSFlag = new string(binReader.ReadChars(1));
                        trade_UMS.TransactionId = binReader.ReadUInt64();
                        trade_UMS.OrderID = trade_UMS.TransactionId;
                        trade_UMS.TransactionTag = binReader.ReadUInt32();
                        trade_UMS.Custodian = binReader.ReadUInt32();
                        trade_UMS.CAClass = binReader.ReadUInt16();
                        trade_UMS.SenderLocationID = binReader.ReadInt64();
                        trade_UMS.Yield = binReader.ReadInt64();
                        trade_UMS.UnderlyingDirtyPrice = binReader.ReadInt64();
                        trade_UMS.PartitionID = binReader.ReadUInt16();
                        trade_UMS.SettlNo = new string[3];
                        trade_UMS.SettlNo[0] = new string(binReader.ReadChars(5));
                        trade_UMS.SettlNo[0] = trade_UMS.SettlNo[0].Split('\0')[0];
                        trade_UMS.SettlNo[1] = new string(binReader.ReadChars(5));
                        trade_UMS.SettlNo[1] = trade_UMS.SettlNo[1].Split('\0')[0];
                        trade_UMS.SettlNo[2] = new string(binReader.ReadChars(9));
                        trade_UMS.SettlNo[2] = trade_UMS.SettlNo[2].Split('\0')[0];
                        trade_UMS.SequenceNo = binReader.ReadInt64();
                        trade_UMS.internalSequenceNum = binReader.ReadInt64();
                        // ScripID is first looked up as equity, and TradeData replaces it when the
                        // scrip is in the master.
                        trade_UMS.ScripID = CommonFunctions.GetScripId(trade_UMS.ScripCode, Constants.CONST_SEGMENT_EQ);

                        if (trade_UMS != null)
                        {
                            string scrpID = string.Format("{0}{1}", trade_UMS.ScripCode, trade_UMS.TransactionId);

                            // The scrip's own segment id is passed in as segment. TradeData parses
                            // it into SegmentId, which decides below whether DateTime is split.
                            string objSegID = CommonFunctions.GetSegmentID(trade_UMS.ScripCode);

                            TradeData(ref trade_UMS, Constants.CONST_SEGMENT_EQ, objSegID);

                            if (trade_UMS.SettlNo == null)
                            {
                                trade_UMS.SettlNo[0] = string.Empty;
                                trade_UMS.SettlNo[1] = string.Empty;
                                trade_UMS.SettlNo[2] = string.Empty;
                            }

                            // For F and EQ trades, DateTime must hold at least four
                            // colon-separated parts. The first becomes DateOnly and the next three
                            // form TimeOnly, so "D:10:15:30" gives DateOnly "D" and TimeOnly
                            // "10:15:30". Fewer parts throw and end the load in the catch.
                            if (new[] { (int)ScripSegment.F, (int)ScripSegment.EQ }.Any(x => x == trade_UMS.SegmentId))
                            {
                                string[] time_arr = trade_UMS.DateTime.Split(new char[] { ':' });
                                trade_UMS.DateOnly = time_arr[0];
                                trade_UMS.TimeOnly = string.Format("{0}:{1}:{2}", time_arr[1], time_arr[2], time_arr[3]);
                            }

                            // Enum.GetName returns null when CAClass matches no ClientTypes value.
                            trade_UMS.ClientType = Enum.GetName(typeof(ClientTypes), trade_UMS.CAClass);
                            trade_UMS.MemberID = Convert.ToInt16(DataManager.GETInstance.MemberId);
                        }

                        // The duplicate key is ScripCode_TradeID_BSFlag, so both sides of a trade
                        // are kept. A duplicate is skipped, and a kept trade is keyed by the book
                        // size, so the keys stay 0..Count-1.
                        string key1 = string.Format("{0}_{1}_{2}", trade_UMS.ScripCode, trade_UMS.TradeID, trade_UMS.BSFlag);

                        bool isTradeDuplicate = MemoryManager.OnlineTradesKeySet.Contains(key1);

                        if (!isTradeDuplicate)
                        {
                            MemoryManager.OnlineTradesKeySet.Add(key1);
                            MemoryManager.TradeCount++;
                            MemoryManager.TradeMemoryConDict.TryAdd(MemoryManager.TradeMemoryConDict.Count, trade_UMS);
                            MemoryManager.InvokeAD2TR(trade_UMS);
                        }

                        // Partition tracking also runs for duplicates, so the companion file
                        // reflects every record in the file, not only the newly added trades.
                        key = (DataManager.GETInstance.MemberId * 100000 + trade_UMS.TraderId).ToString() + Constants.CHAR_DASH + trade_UMS.PartitionID.ToString();

                        PartitionInfo info = new PartitionInfo();
                        info.Trader_Partition = key;
                        info.SequenceNO = trade_UMS.SequenceNo;

                        if (objPartitionInfoDict.ContainsKey(key))
                        {
                            if (objPartitionInfoDict[key].SequenceNO < trade_UMS.SequenceNo)
                            {
                                objPartitionInfoDict[key].SequenceNO = trade_UMS.SequenceNo;
                                objPartitionInfoDict[key].Trader_Partition = key;
                            }
                        }
                        else
                        {
                            objPartitionInfoDict.Add(key, info);
                        }

                        i++; 
                    }

                    // Sets TradeCount back to the book size, which also accounts for the
                    // duplicates skipped above.
                    MemoryManager.TradeCount = MemoryManager.TradeMemoryConDict.Count;
                    MemoryManager.SetTradeCount(MemoryManager.TradeCount);

                    if (File.Exists(_filename))
                        File.Delete(_filename);

                    // FileMode.Create truncates, so the companion file holds only this load's
                    // partitions, in dictionary enumeration order. Each entry is the key
                    // NUL-padded to 20 characters, followed by its highest SequenceNo.
                    binWriter = new BinaryWriter(File.Open(dirpath + _filename, FileMode.Create, FileAccess.ReadWrite));

                    if (binWriter != null)
                    {
                        foreach (KeyValuePair<string, PartitionInfo> pair in objPartitionInfoDict)
                        {
                            binWriter.Write(pair.Value.Trader_Partition == null ? string.Empty.PadRight(20, '\0').ToCharArray() : pair.Value.Trader_Partition.PadRight(20, '\0').ToCharArray());
                            binWriter.Write(pair.Value.SequenceNO);
                        }

                        binWriter.Flush();
                        binWriter.Close();

                        objPartitionInfoDict.Clear();
                    }
                }
            }
            catch (Exception ex)
            {
                // On failure no partition file is written for this load. The partition data is
                // dropped so the next writer or reader starts empty, and trades already added stay
                // in the book.
                objPartitionInfoDict.Clear();
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                // Closing the reader also closes fileStream. The extra Close below covers the path
                // where the reader was never created, and closing an already closed stream does
                // nothing.
                if (binReader != null)
                {
                    binReader.Close();
                }

                fileStream?.Close();
            }
        }
    }
}
