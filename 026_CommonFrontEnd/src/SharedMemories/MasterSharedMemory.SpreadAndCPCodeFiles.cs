/*
 * Fills shared in-memory masters at load time: currency and derivative spread contracts and
 * corporate actions come from SQLite queries over the application-authentication connection,
 * group-wise limits come from a query plus fixed groups, and participant codes come from
 * pipe-delimited text files. Each database loader opens the connection, walks a data reader row by
 * row, turns each trimmed non-empty column into a typed field, and closes the connection in a
 * finally block. Both spread loaders map scrip code to contract token in the broadcast side's
 * SpreadMapScrip, so they feed one shared map. Corporate-action loading uses the ZALVITRO text
 * master and the all-scrip master for group and scrip-id lookups and for name tagging, so scrips
 * missing from them get fallback text and no tag. Database errors are logged and swallowed, while
 * text-file row errors ask the user whether to end the process.
 */
namespace CommonFrontEnd.SharedMemories
{
    using System;
    using System.Collections.Concurrent;
    using System.Collections.Generic;
    using System.Data;
    using Finisar.SQLite;
    using System.Diagnostics;
    using System.IO;
    using System.Linq;
    using System.Reflection;
    using System.Windows;
    using BroadcastMaster;
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model.CorporateAction;
    using CommonFrontEnd.Model.Trade;
    using static CommonFrontEnd.Common.CommonFunctions;

    public static partial class MasterSharedMemory
    {
        #region Methods
        /// <summary>
        /// Loads currency spread master from database
        /// </summary>
        private static void LoadSpreadCurrency()
        {
            // The whole method runs inside one try, so a connect or open failure is logged like
            // any row error, and the finally still closes the connection.
            try
            {
                oDataAccessLayer.Connect((int)ConnectionType.ApplicationAuthentication);
                oDataAccessLayer.OpenConnection((int)ConnectionType.ApplicationAuthentication);

                string strSQLText = EQConstants.LoadMasterCurrency;

                SQLiteDataReader dataReader = oDataAccessLayer.ExecuteDataReader((int)ConnectionType.ApplicationAuthentication, strSQLText, CommandType.Text, null);

                while (dataReader.Read())
                {
                    CurrencyMaster objCurrencyMaster = new CurrencyMaster();
                    // Each column is read as trimmed text and converted only when it is non-empty,
                    // so a null or blank column leaves the field at its default. A value that
                    // fails conversion, such as an Eligibility longer than one character for
                    // Convert.ToChar, throws and ends the whole load through the outer catch,
                    // keeping the rows added before it.
                    string contractTokenNum = dataReader[EQConstants.ContractTokenNum]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(contractTokenNum))
                        objCurrencyMaster.ContractTokenNum = Convert.ToInt64(contractTokenNum);
                    string contractTokenNum_Leg1 = dataReader[EQConstants.ContractTokenNum_Leg1]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(contractTokenNum_Leg1))
                        objCurrencyMaster.ContractTokenNum_Leg1 = Convert.ToInt32(contractTokenNum_Leg1);
                    string contractTokenNum_Leg2 = dataReader[EQConstants.ContractTokenNum_Leg2]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(contractTokenNum_Leg2))
                        objCurrencyMaster.ContractTokenNum_Leg2 = Convert.ToInt32(contractTokenNum_Leg2);
                    string nTAScripCode = dataReader[EQConstants.NTAScripCode]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(nTAScripCode))
                        objCurrencyMaster.NTAScripCode = Convert.ToInt64(nTAScripCode);
                    string strategyID = dataReader[EQConstants.StrategyID]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strategyID))
                        objCurrencyMaster.StrategyID = Convert.ToInt32(strategyID);
                    string noofLegsinStrategy = dataReader[EQConstants.NoofLegsinStrategy]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(noofLegsinStrategy))
                        objCurrencyMaster.NoofLegsinStrategy = Convert.ToInt32(noofLegsinStrategy);
                    string eligibility = dataReader[EQConstants.Eligibility]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(eligibility))
                        objCurrencyMaster.Eligibility = Convert.ToChar(eligibility);
                    string ComplexInstrumentType = dataReader[EQConstants.ComplexInstrumentType]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(ComplexInstrumentType))
                        objCurrencyMaster.ComplexInstrumentType = Convert.ToInt32(ComplexInstrumentType);

                    // The first row for a token wins and later duplicates are dropped. Rows with a
                    // blank token all share key 0, so only the first such row is kept. Nothing
                    // clears the dictionary beforehand, so entries from an earlier call stay.
                    if (!objMasterCurrencySpreadDictBaseZALVITRO.ContainsKey(objCurrencyMaster.ContractTokenNum))
                    {
                        objMasterCurrencySpreadDictBaseZALVITRO.Add(objCurrencyMaster.ContractTokenNum, objCurrencyMaster);
                        // TryAdd keeps an existing mapping, so a scrip code present in both spread
                        // tables keeps whichever token was added first. Convert.ToInt32 throws
                        // OverflowException for a token above Int32.MaxValue, which ends the load
                        // here after the dictionary entry was already added.
                        BroadcastMasterMemory.SpreadMapScrip.TryAdd(objCurrencyMaster.NTAScripCode, Convert.ToInt32(objCurrencyMaster.ContractTokenNum));
                    }
                }

                // Rebuilds the dictionary from the pairs sorted by fewest legs first, with ties
                // broken by token. Tokens 300 (2 legs), 100 (3 legs) and 200 (2 legs) are inserted
                // in the order 200, 300, 100. The static field gets a new instance, so any
                // reference taken earlier still points at the old one.
                objMasterCurrencySpreadDictBaseZALVITRO = objMasterCurrencySpreadDictBaseZALVITRO.OrderBy(x => x.Value.NoofLegsinStrategy).ThenBy(y => y.Key).ToDictionary(z => z.Key, z => z.Value);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, MethodInfo.GetCurrentMethod().ToString());
            }
            finally
            {
                oDataAccessLayer.CloseConnection((int)ConnectionType.ApplicationAuthentication);
                // Runs on success and failure alike. After the connection is closed, all pooled
                // SQLite connections are dropped as well.
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// Loads zalvitro corporate action model
        /// </summary>
        private static void LoadCorpActZALVITRO()
        {
            // The open sits outside the try, and Connect is not called here as it is in the spread
            // loaders. An open failure therefore reaches the caller unlogged, and the finally
            // block does not run for it.
            oDataAccessLayer.OpenConnection((int)ConnectionType.ApplicationAuthentication);
            try
            {
                string strSQLText = EQConstants.GetCorporateActions;

                SQLiteDataReader dataReader = oDataAccessLayer.ExecuteDataReader((int)ConnectionType.ApplicationAuthentication, strSQLText, CommandType.Text, null);
                while (dataReader.Read())
                {
                    CorporateActionModel objCorporateActionModel = new CorporateActionModel();
                    string scripCode = dataReader[EQConstants.ScripCode]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(scripCode))
                        objCorporateActionModel.scripCode = Convert.ToInt64(scripCode);

                    // Book-closure dates are reformatted with DateFormat, while ex and record
                    // dates below use MISDateFormat. The raw trimmed strings stay in locals
                    // because the flag rules below test them and parse them again.
                    string bookClosureFrom = dataReader[EQConstants.BookClosureFrom]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(bookClosureFrom))
                        objCorporateActionModel.bookClosureFrom = Convert.ToDateTime(bookClosureFrom).ToString(XConstant.DateFormat);

                    string bookClosureTo = dataReader[EQConstants.BookClosureTo]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(bookClosureTo))
                        objCorporateActionModel.bookClosureTo = Convert.ToDateTime(bookClosureTo).ToString(XConstant.DateFormat);

                    string purposeOrEvent = dataReader[EQConstants.PurposeOrEvent]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(purposeOrEvent))
                        objCorporateActionModel.purposeOrEvent = purposeOrEvent;

                    string bcOrRdFlag = dataReader[EQConstants.BcOrRdFlag]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(bcOrRdFlag))
                        objCorporateActionModel.bcOrRdFlag = bcOrRdFlag;

                    // An ExDate value in the row sets bcrduniqueness to 1, and the XR rules below
                    // may change that.
                    string exDate = dataReader[EQConstants.ExDate]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(exDate))
                    {
                        objCorporateActionModel.exDate = Convert.ToDateTime(exDate).ToString(XConstant.MISDateFormat);
                        objCorporateActionModel.bcrduniqueness = 1;
                    }

                    // Flag rules compare the raw flag case-sensitively. For example, flag XR with
                    // a blank ExDate and a BookClosureFrom present gives exDate and recordDate
                    // both equal to the book-closure start in MIS format, with bcrduniqueness 2.
                    if (bcOrRdFlag.Equals("XR") && string.IsNullOrEmpty(exDate) && !string.IsNullOrEmpty(bookClosureFrom))
                    {
                        objCorporateActionModel.exDate = Convert.ToDateTime(bookClosureFrom).ToString(XConstant.MISDateFormat);
                        objCorporateActionModel.recordDate = Convert.ToDateTime(bookClosureFrom).ToString(XConstant.MISDateFormat);
                        objCorporateActionModel.bcrduniqueness = 2;
                    }

                    // XR with its own ExDate keeps that ex date but takes the record date from the
                    // book-closure start, and the 1 set above becomes 2.
                    if (bcOrRdFlag.Equals("XR") && !string.IsNullOrEmpty(exDate) && !string.IsNullOrEmpty(bookClosureFrom))
                    {
                        objCorporateActionModel.recordDate = Convert.ToDateTime(bookClosureFrom).ToString(XConstant.MISDateFormat);
                        objCorporateActionModel.bcrduniqueness = 2;
                    }

                    // BC with a blank ExDate uses the book-closure start as its ex date, marks 1
                    // and sets no record date. A row whose flag is neither XR nor BC and that has
                    // no ExDate keeps exDate unset.
                    if (bcOrRdFlag.Equals("BC") && string.IsNullOrEmpty(exDate) && !string.IsNullOrEmpty(bookClosureFrom))
                    {
                        objCorporateActionModel.exDate = Convert.ToDateTime(bookClosureFrom).ToString(XConstant.MISDateFormat);
                        objCorporateActionModel.bcrduniqueness = 1;
                    }

                    string scripName = dataReader[EQConstants.ScripName]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(scripName))
                        objCorporateActionModel.scripName = scripName;

                    string applicableFor = dataReader[EQConstants.ApplicableFor]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(applicableFor))
                        objCorporateActionModel.applicableFor = applicableFor;

                    string nDStartSetlNumber = dataReader[EQConstants.NDStartSetlNumber]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(nDStartSetlNumber))
                        objCorporateActionModel.NDStartSetlNumber = nDStartSetlNumber;

                    string nDEndSetlNumber = dataReader[EQConstants.NDEndSetlNumber]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(nDEndSetlNumber))
                        objCorporateActionModel.NDEndSetlNumber = nDEndSetlNumber;

                    string deliverySettlement = dataReader[EQConstants.DeliverySettlement]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(deliverySettlement))
                        objCorporateActionModel.deliverySettlement = deliverySettlement;

                    string ndStartDate = dataReader[EQConstants.NdStartDate]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(ndStartDate))
                        objCorporateActionModel.NdStartDate = Convert.ToDateTime(ndStartDate).ToString(XConstant.DateFormat);

                    string ndEndDate = dataReader[EQConstants.NDEndDate]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(ndEndDate))
                        objCorporateActionModel.ndEndDate = Convert.ToDateTime(ndEndDate).ToString(XConstant.DateFormat);

                    string ndOrNDAndExFlag = dataReader[EQConstants.NdOrNDAndExFlag]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(ndOrNDAndExFlag))
                        objCorporateActionModel.NdOrNDAndExFlag = ndOrNDAndExFlag;

                    // "No Group" is stored when the scrip has no group in the ZALVITRO equity master.
                    // The same text is also the fallback for a missing scrip id below.
                    string Group = GetGroupName(objCorporateActionModel.scripCode, Common.Enumerations.Exchange.ZALVITRO, Common.Enumerations.Segment.Equity);
                    if (!string.IsNullOrEmpty(Group))
                        objCorporateActionModel.Group = Group;
                    else
                        objCorporateActionModel.Group = "No Group";

                    string ScripId = GetScripId(objCorporateActionModel.scripCode, Common.Enumerations.Exchange.ZALVITRO, Common.Enumerations.Segment.Equity);

                    if (!string.IsNullOrEmpty(ScripId))
                        objCorporateActionModel.ScripID = ScripId;
                    else
                        objCorporateActionModel.ScripID = "No Group";

                    // The key combines scrip code and flag, so one scrip can hold one entry per
                    // flag. A repeated scrip-flag pair is skipped entirely, including the
                    // name-tagging step.
                    string tempString = string.Format(XConstant.ZALVITROCorpActKeyConst, objCorporateActionModel.scripCode, objCorporateActionModel.bcOrRdFlag);

                    if (!objCorpActZALVITRO.ContainsKey(tempString))
                    {
                        // The stored exDate string is parsed back and reformatted with DateFormat
                        // so it can be compared against CurrentDate. The three named results leave
                        // the switch and reach the add below.
                        switch (CompareDate(Convert.ToDateTime(objCorporateActionModel.exDate).ToString(XConstant.DateFormat), CurrentDate))
                        {
                            case (int)CompareDateResult.Congruent:
                                break;

                            case (int)CompareDateResult.Smaller:
                                break;

                            case (int)CompareDateResult.Bigger:
                                break;

                            default:
                                // For any other result the comparison runs again, and unless it
                                // returns 5, continue moves to the next reader row. That entry is
                                // then neither stored nor used to tag names.
                                if (CompareDate(Convert.ToDateTime(objCorporateActionModel.exDate).ToString(XConstant.DateFormat), CurrentDate) != 5)
                                    continue;
                                break;
                        }

                        objCorpActZALVITRO.Add(tempString, objCorporateActionModel);

                        #region Tab Change

                        // applicableFor is assigned only from a non-empty column. Rows that have
                        // it can get the end-action tag through the Nd and NdEx flags, and rows
                        // without it can get the ex-action tag through the Ex flag. Flag values
                        // are compared case-sensitively.
                        if (objCorporateActionModel.applicableFor != null)
                        {
                            if (objCorporateActionModel.NdOrNDAndExFlag.Equals("Nd") || objCorporateActionModel.NdOrNDAndExFlag.Equals("NdEx"))
                            {
                                if (objMastertxtDictBaseZALVITRO.ContainsKey(objCorporateActionModel.scripCode))
                                {
                                    // The current name is found by scanning the master's values
                                    // for the scrip code, and that name plus the indicator is
                                    // written back. Each qualifying entry for the same scrip
                                    // appends to whatever name is current at that point.
                                    var tempScripName = objMastertxtDictBaseZALVITRO.Values.Where(x => x.ScripCode == objCorporateActionModel.scripCode).Select(y => y.ScripName).FirstOrDefault();

                                    // Both the ZALVITRO text master and the all-scrip master are given
                                    // the same tagged name, so the two stay in step for this
                                    // scrip.
                                    objMastertxtDictBaseZALVITRO[objCorporateActionModel.scripCode].ScripName = tempScripName + XConstant.BSEndActionIndicator;

                                    if (objScripMasterDictAll.ContainsKey(objCorporateActionModel.scripCode))
                                        objScripMasterDictAll[objCorporateActionModel.scripCode].ScripName = tempScripName + XConstant.BSEndActionIndicator;
                                }
                            }
                        }
                        else
                        {
                            // Without applicableFor, only the Ex flag tags names, using the
                            // ex-action indicator in both masters in the same way as the branch
                            // above.
                            if (objCorporateActionModel.NdOrNDAndExFlag.Equals("Ex"))
                            {
                                if (objMastertxtDictBaseZALVITRO.ContainsKey(objCorporateActionModel.scripCode))
                                {
                                    var tempScripName = objMastertxtDictBaseZALVITRO.Values.Where(x => x.ScripCode == objCorporateActionModel.scripCode).Select(y => y.ScripName).FirstOrDefault();

                                    objMastertxtDictBaseZALVITRO[objCorporateActionModel.scripCode].ScripName = tempScripName + XConstant.BSExActionIndicator;

                                    if (objScripMasterDictAll.ContainsKey(objCorporateActionModel.scripCode))
                                        objScripMasterDictAll[objCorporateActionModel.scripCode].ScripName = tempScripName + XConstant.BSExActionIndicator;
                                }
                            }
                        }
                        #endregion
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -001, MethodInfo.GetCurrentMethod().ToString());
            }
            finally
            {
                oDataAccessLayer.CloseConnection((int)ConnectionType.ApplicationAuthentication);
            }

            // This runs after the finally, so even a load cut short by an exception is re-sorted
            // by scrip code, then flag, into a new dictionary instance.
            objCorpActZALVITRO = objCorpActZALVITRO.OrderBy(x => x.Value.scripCode).ThenBy(y => y.Value.bcOrRdFlag).ToDictionary(z => z.Key, z => z.Value);

        }

        /// <summary>
        /// Loads derivative spread master from database
        /// </summary>
        private static void LoadSpreadDerivative()
        {
            // Follows the same steps as the currency loader, using the derivative query and
            // dictionary and the same shared SpreadMapScrip.
            try
            {
                oDataAccessLayer.Connect((int)ConnectionType.ApplicationAuthentication);
                oDataAccessLayer.OpenConnection((int)ConnectionType.ApplicationAuthentication);

                string strSQLText = EQConstants.LoadMasterDerivative;

                SQLiteDataReader dataReader = oDataAccessLayer.ExecuteDataReader((int)ConnectionType.ApplicationAuthentication, strSQLText, CommandType.Text, null);

                while (dataReader.Read())
                {
                    DerivativeMaster objDerivativeMaster = new DerivativeMaster();
                    string contractTokenNum = dataReader[EQConstants.ContractTokenNum]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(contractTokenNum))
                        objDerivativeMaster.ContractTokenNum = Convert.ToInt64(contractTokenNum);

                    string contractTokenNum_Leg1 = dataReader[EQConstants.ContractTokenNum_Leg1]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(contractTokenNum_Leg1))
                        objDerivativeMaster.ContractTokenNum_Leg1 = Convert.ToInt32(contractTokenNum_Leg1);

                    string contractTokenNum_Leg2 = dataReader[EQConstants.ContractTokenNum_Leg2]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(contractTokenNum_Leg2))
                        objDerivativeMaster.ContractTokenNum_Leg2 = Convert.ToInt32(contractTokenNum_Leg2);

                    string nTAScripCode = dataReader[EQConstants.NTAScripCode]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(nTAScripCode))
                        objDerivativeMaster.NTAScripCode = Convert.ToInt64(nTAScripCode);

                    string strategyID = dataReader[EQConstants.StrategyID]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strategyID))
                        objDerivativeMaster.StrategyID = Convert.ToInt32(strategyID);

                    string noofLegsinStrategy = dataReader[EQConstants.NoofLegsinStrategy]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(noofLegsinStrategy))
                        objDerivativeMaster.NoofLegsinStrategy = Convert.ToInt32(noofLegsinStrategy);

                    string eligibility = dataReader[EQConstants.Eligibility]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(eligibility))
                        objDerivativeMaster.Eligibility = Convert.ToChar(eligibility);

                    string ComplexInstrumentType = dataReader[EQConstants.ComplexInstrumentType]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(ComplexInstrumentType))
                        objDerivativeMaster.ComplexInstrumentType = Convert.ToInt32(ComplexInstrumentType);

                    // The first row per token wins, and rows with a blank token collapse to key 0.
                    // Earlier entries are not cleared.
                    if (!objMasterDerivativeSpreadDictBaseZALVITRO.ContainsKey(objDerivativeMaster.ContractTokenNum))
                    {
                        objMasterDerivativeSpreadDictBaseZALVITRO.Add(objDerivativeMaster.ContractTokenNum, objDerivativeMaster);
                        // TryAdd keeps whichever token was mapped first for a scrip code, whether
                        // it came from this loader or the currency one. A token beyond Int32 range
                        // throws here and ends the load.
                        BroadcastMasterMemory.SpreadMapScrip.TryAdd(objDerivativeMaster.NTAScripCode, Convert.ToInt32(objDerivativeMaster.ContractTokenNum));
                    }
                }

                // Uses the same ordering as the currency map: leg count first, then token.
                objMasterDerivativeSpreadDictBaseZALVITRO = objMasterDerivativeSpreadDictBaseZALVITRO.OrderBy(x => x.Value.NoofLegsinStrategy).ThenBy(y => y.Key).ToDictionary(z => z.Key, z => z.Value);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, MethodInfo.GetCurrentMethod().ToString());
            }
            finally
            {
                oDataAccessLayer.CloseConnection((int)ConnectionType.ApplicationAuthentication);
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// Loads group wise limit data
        /// </summary>
        private static void LoadPinwiseGroupWiseLimits()
        {
            try
            {
                // The dictionary is replaced before the query runs, so each call starts empty. A
                // failed load keeps only the groups read before the failure and skips the fixed
                // groups added below.
                GroupWiseLimitDict = new ConcurrentDictionary<string, GroupWiseLimitsModel>();
                oDataAccessLayer.Connect((int)ConnectionType.ApplicationAuthentication);
                oDataAccessLayer.OpenConnection((int)ConnectionType.ApplicationAuthentication);

                string strSQLText = EQConstants.LoadGroupWiseLimits;

                SQLiteDataReader dataReader = oDataAccessLayer.ExecuteDataReader((int)ConnectionType.ApplicationAuthentication, strSQLText, CommandType.Text, null);

                while (dataReader.Read())
                {
                    GroupWiseLimitsModel groupWiseLimitsModel = new GroupWiseLimitsModel();
                    // The GroupName value is compared with string.Empty as an object. A DBNull
                    // value converts to an empty string here, which gives an empty group name.
                    if (dataReader[EQConstants.GroupName] != (object)string.Empty)
                        groupWiseLimitsModel.Group = dataReader[EQConstants.GroupName]?.ToString().Trim();

                    // Every group read from the table gets the same starting values: buy and sell
                    // values -1, available buy and sell -100000, and status Allowed. No limit
                    // amounts are read from the query.
                    groupWiseLimitsModel.BuyValue = -1;
                    groupWiseLimitsModel.SellValue = -1;
                    groupWiseLimitsModel.AvlBuy = -100000;
                    groupWiseLimitsModel.AvlSell = -100000;
                    groupWiseLimitsModel.Status = Status.Allowed.ToString();

                    // When group names repeat, TryAdd keeps the first row.
                    GroupWiseLimitDict.TryAdd(groupWiseLimitsModel.Group, groupWiseLimitsModel);
                }

                // After the read loop finishes, groups A, B, X and T are always present with the
                // same starting values, and a group already read from the table is left as it was.
                // For example, a table holding only A and Z ends with A, Z, B, X and T.
                if (!GroupWiseLimitDict.Keys.Contains("A"))
                {
                    GroupWiseLimitsModel groupWiseLimitsModel = new GroupWiseLimitsModel();
                    groupWiseLimitsModel.Group = "A";
                    groupWiseLimitsModel.BuyValue = -1;
                    groupWiseLimitsModel.SellValue = -1;
                    groupWiseLimitsModel.AvlBuy = -100000;
                    groupWiseLimitsModel.AvlSell = -100000;
                    groupWiseLimitsModel.Status = Status.Allowed.ToString();

                    GroupWiseLimitDict.TryAdd(groupWiseLimitsModel.Group, groupWiseLimitsModel);
                }

                if (!GroupWiseLimitDict.Keys.Contains("B"))
                {
                    GroupWiseLimitsModel groupWiseLimitsModel = new GroupWiseLimitsModel();
                    groupWiseLimitsModel.Group = "B";
                    groupWiseLimitsModel.BuyValue = -1;
                    groupWiseLimitsModel.SellValue = -1;
                    groupWiseLimitsModel.AvlBuy = -100000;
                    groupWiseLimitsModel.AvlSell = -100000;
                    groupWiseLimitsModel.Status = Status.Allowed.ToString();

                    GroupWiseLimitDict.TryAdd(groupWiseLimitsModel.Group, groupWiseLimitsModel);
                }

                if (!GroupWiseLimitDict.Keys.Contains("X"))
                {
                    GroupWiseLimitsModel groupWiseLimitsModel = new GroupWiseLimitsModel();
                    groupWiseLimitsModel.Group = "X";
                    groupWiseLimitsModel.BuyValue = -1;
                    groupWiseLimitsModel.SellValue = -1;
                    groupWiseLimitsModel.AvlBuy = -100000;
                    groupWiseLimitsModel.AvlSell = -100000;
                    groupWiseLimitsModel.Status = Status.Allowed.ToString();

                    GroupWiseLimitDict.TryAdd(groupWiseLimitsModel.Group, groupWiseLimitsModel);
                }

                if (!GroupWiseLimitDict.Keys.Contains("T"))
                {
                    GroupWiseLimitsModel groupWiseLimitsModel = new GroupWiseLimitsModel();
                    groupWiseLimitsModel.Group = "T";
                    groupWiseLimitsModel.BuyValue = -1;
                    groupWiseLimitsModel.SellValue = -1;
                    groupWiseLimitsModel.AvlBuy = -100000;
                    groupWiseLimitsModel.AvlSell = -100000;
                    groupWiseLimitsModel.Status = Status.Allowed.ToString();

                    GroupWiseLimitDict.TryAdd(groupWiseLimitsModel.Group, groupWiseLimitsModel);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, MethodInfo.GetCurrentMethod().ToString());
            }
            finally
            {
                oDataAccessLayer.CloseConnection((int)ConnectionType.ApplicationAuthentication);
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// Reads participant code of derivative segment
        /// </summary>
        private static void ReadCPCodeDerivativeTextFile()
        {
            int enumFrom = 0;
            // lineCount starts at 1 and rises only when a new participant is stored, so the number
            // shown on a row error is the count of stored participants plus one. For example, a
            // header, then P1, P1 again and a bad row shows 2, although the bad row is the fourth
            // line.
            int lineCount = 1;
            try
            {
                // The path comes from ProperCase with this key and 27. An empty result shows the
                // missing-path and restart messages and returns with nothing loaded.
                string CPCodeDerivativeTextPath = ProperCase("CP_CODE_DERIVATIVE_TEXT_PATH", 27);
                if (CPCodeDerivativeTextPath == string.Empty)
                {
                    MessageBox.Show(XMessage.CPCodeDerivativePathMIssing);
                    MessageBox.Show(XMessage.ApplicationRestart, XMessage.MW);
                    return;
                }

                // A null path passes the empty check above and stops here, so the method returns
                // without any message.
                if (!string.IsNullOrEmpty(CPCodeDerivativeTextPath))
                {
                    string[] Lines = File.ReadAllLines(CPCodeDerivativeTextPath);
                    string[] Fields = Lines[0].Split('|');

                    for (int row = 1; row < Lines.Count(); row++)
                    {
                        // Each row has its own try, so a bad row leads to a prompt to the user
                        // instead of only a log entry.
                        try // for particular record
                        {
                            CPCodeDerivative objCPCodeDerivative = new CPCodeDerivative();

                            string[] linefields = Lines[row].Split('|');

                            linefields = TrimIfStartsOrEnds(linefields);

                            // Fields are positional: id, name, status, delete flag and info date.
                            // A row with fewer than five fields, or with a status or flag that is
                            // not exactly one character, throws into the row catch.
                            objCPCodeDerivative.ParticipantId = linefields[0];
                            objCPCodeDerivative.ParticipantName = linefields[1];
                            objCPCodeDerivative.ParticipantStatus = Convert.ToChar(linefields[2]);
                            objCPCodeDerivative.DeleteFlag = Convert.ToChar(linefields[3]);
                            objCPCodeDerivative.InfoDate = linefields[4];

                            // The first row for a participant id is kept. Later rows with the same
                            // id are ignored and don't advance lineCount.
                            if (!objCPCodeDerivativeDict.ContainsKey(objCPCodeDerivative.ParticipantId))
                            {
                                objCPCodeDerivativeDict.Add(objCPCodeDerivative.ParticipantId, objCPCodeDerivative);
                                lineCount++;
                            }
                        }
                        catch (Exception)
                        {
                            // After the error message the user chooses: Yes kills the current
                            // process at once, while No returns, keeping the participants stored
                            // so far and leaving the remaining rows unread.
                            MessageBox.Show(XMessage.CPCodeDerivativeLoadingError + lineCount.ToString(), XMessage.MW);
                            if (MessageBox.Show(XMessage.ApplicationExit, XMessage.MW, MessageBoxButton.YesNo, MessageBoxImage.Exclamation) == MessageBoxResult.Yes)
                                Process.GetCurrentProcess().Kill();
                            else
                                return;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors outside the row loop, such as a file that cannot be read, are logged, and
                // the method returns normally.
                ExceptionUtility.LogError(ex, -1, MethodInfo.GetCurrentMethod().ToString());
            }
        }

        /// <summary>
        /// Reads participant code of currency segment
        /// </summary>
        private static void ReadCPCodeCurrencyTextFile()
        {
            int enumFrom = 0;
            // Uses the same counter rule as the derivative reader: the value rises only when a new
            // participant id is stored.
            int lineCount = 1;
            try
            {
                // Handles the path as the derivative reader does, with the currency key and
                // messages. An empty path shows two messages and returns, and a null path returns
                // silently below.
                string CPCodeCurrencyTextPath = ProperCase("CP_CODE_CURRENCY_TEXT_PATH", 27);
                if (CPCodeCurrencyTextPath == string.Empty)
                {
                    MessageBox.Show(XMessage.CPCodeCurrencyPathMIssing);
                    MessageBox.Show(XMessage.ApplicationRestart, XMessage.MW);
                    return;
                }

                if (!string.IsNullOrEmpty(CPCodeCurrencyTextPath))
                {
                    string[] Lines = File.ReadAllLines(CPCodeCurrencyTextPath);
                    string[] Fields = Lines[0].Split('|');

                    for (int row = 1; row < Lines.Count(); row++)
                    {
                        try
                        {
                            CPCodeCurrency objCPCodeCurrency = new CPCodeCurrency();

                            string[] linefields = Lines[row].Split('|');

                            linefields = TrimIfStartsOrEnds(linefields);

                            objCPCodeCurrency.ParticipantId = linefields[0];
                            objCPCodeCurrency.ParticipantName = linefields[1];
                            objCPCodeCurrency.ParticipantStatus = Convert.ToChar(linefields[2]);
                            objCPCodeCurrency.DeleteFlag = Convert.ToChar(linefields[3]);
                            objCPCodeCurrency.InfoDate = linefields[4];

                            // The first row for an id wins, and only new ids advance lineCount.
                            if (!objCPCodeCurrencyDict.ContainsKey(objCPCodeCurrency.ParticipantId))
                            {
                                objCPCodeCurrencyDict.Add(objCPCodeCurrency.ParticipantId, objCPCodeCurrency);
                                lineCount++;
                            }
                        }
                        catch (Exception)
                        {
                            // Yes ends the process at once, while No keeps the rows loaded so far
                            // and stops reading the file.
                            MessageBox.Show(XMessage.CPCodeCurrencyLoadingError + lineCount.ToString(), XMessage.MW);
                            if (MessageBox.Show(XMessage.ApplicationExit, XMessage.MW, MessageBoxButton.YesNo, MessageBoxImage.Exclamation) == MessageBoxResult.Yes)
                                Process.GetCurrentProcess().Kill();
                            else
                                return;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Failures outside the row loop are logged, and the method returns without any
                // prompt.
                ExceptionUtility.LogError(ex, -1, MethodInfo.GetCurrentMethod().ToString());
            }
        }
        #endregion Methods
    }
}
