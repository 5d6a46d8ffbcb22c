/*
 * Turns a member position-limit reply (EMemLevelPosUMS) into user alerts, one detail entry at a
 * time. Each entry is matched against the in-memory master for its segment to get a scrip or asset
 * name and, for derivative, currency and commodity entries, a CALL or PUT label. AlertType,
 * Filler4, ProdType, ClientId and the logged-in trader id then choose which FrontEndKeys templates
 * are filled in. The finished text is flattened into the RAM message CSV log and then shown in a
 * modal message box or, for one member-level case, a custom dialog. The static iFlag carries state
 * from the message step to the dialog step and also across calls.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;
using System;
using System.Linq;
using System.Text;
using System.Windows;

/// <summary>
/// CommonFrontEnd.Processor.Order.PositionLimitNotification
/// </summary>
namespace CommonFrontEnd.Processor.Order
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using GETApplicationInformation = MarketWatch.Shared.SessionData;
    /// <summary>
    /// CommonFrontEnd.Processor.Order.PositionLimitNotification (IOrderUMSProcessor)
    /// </summary>
    public class PositionLimitNotification : IOrderUMSProcessor
    {
        #region Global Declarations

        /// <summary>
        /// Static, so it is shared by every instance and kept between calls. It is set to 1 when an
        /// alert type 5 entry carries the all-zero client id. It is cleared only after the custom
        /// position-limit dialog is shown, so a value left by an earlier entry or notice can still
        /// steer a later one.
        /// </summary>
        public static int iFlag;
        /// <summary>
        /// Static gate for the custom dialog: a pending iFlag switches the display to the custom
        /// dialog only while this is 0. If it is non-zero, iFlag stays set and the plain message
        /// boxes are used.
        /// </summary>
        public static int ShowFlag = 0;
        /// <summary>
        /// Set to 1 by alert types 1, 3, 4 and 9 and to 2 by type 5. It keeps whatever the last
        /// such entry wrote.
        /// </summary>
        private int _iLogCounter = 0;

        #endregion Global Declarations

        #region IOrderUMSProcessor Members

        /// <summary>
        /// CommonFrontEnd.Processor.Order.PositionLimitNotification.ProcessOrderResponseUMS(EorderBaseReply)
        /// </summary>
        /// <param name="oOrderReply"></param>
        public void ProcessOrderResponseUMS(EorderBaseReply oOrderReply)
        {
            // Any failure inside ends the loop at the failing entry. Examples are a non-numeric
            // Hour, a null ClientId or a text too short for the prefix removal. The remaining
            // entries of the same notice are then neither logged nor shown.
            try
            {
                if (oOrderReply != null)
                {
                    EMemLevelPosUMS objEMemberPositionUMS = new EMemLevelPosUMS();
                    // The as cast yields null for any other reply type, so such replies fail the
                    // check below and are ignored without error.
                    objEMemberPositionUMS = oOrderReply as EMemLevelPosUMS;
                    // A null or empty detail list also does nothing. At least one entry is needed
                    // before any log line or message box is produced.
                    if (objEMemberPositionUMS != null && objEMemberPositionUMS.lstMemLevelPosDetailUMSGrp != null && objEMemberPositionUMS.lstMemLevelPosDetailUMSGrp.Count > 0)
                    {
                        EMemLevelPosDetailUMSGrp objEMemberPositionDetailUMSGrp = new EMemLevelPosDetailUMSGrp();
                        // These builders and strings are created once per notice. The builders
                        // and the option text are cleared at the start of each entry.
                        StringBuilder sbEquity = new StringBuilder();
                        // The service label, the purchase/sale wording and the RAM limit text are
                        // not reset per entry. An entry whose SegType, Filler12 or ProdType
                        // matches none of their cases reuses the previous entry's value, or empty
                        // text for the first entry.
                        string sSericesType = string.Empty;
                        string sDisplayMessageType = string.Empty;
                        StringBuilder sbOptionMsg = new StringBuilder();
                        string sOption = string.Empty;
                        string sRAMMessage = string.Empty;
                        StringBuilder sbL1MW = new StringBuilder();

                        objEMemberPositionDetailUMSGrp = new EMemLevelPosDetailUMSGrp();
                        for (int iCounter = 0; iCounter < objEMemberPositionUMS.lstMemLevelPosDetailUMSGrp.Count; iCounter++)
                        {
                            objEMemberPositionDetailUMSGrp = (EMemLevelPosDetailUMSGrp)objEMemberPositionUMS.lstMemLevelPosDetailUMSGrp[iCounter];
                            sbEquity.Clear();
                            sbOptionMsg.Clear();
                            sbL1MW.Clear();
                            sOption = string.Empty;
                            // Hour and Minute are parsed as integers and written back through the
                            // EN_US format, so every template below receives the reformatted text.
                            // A value Convert.ToInt32 cannot parse throws FormatException, which
                            // the catch turns into the end of the notice.
                            objEMemberPositionDetailUMSGrp.Hour = string.Format(FrontEndKeys.EN_US, Convert.ToInt32(objEMemberPositionDetailUMSGrp.Hour));
                            objEMemberPositionDetailUMSGrp.Minute = string.Format(FrontEndKeys.EN_US, Convert.ToInt32(objEMemberPositionDetailUMSGrp.Minute));

                            // Each segment branch scans its own master dictionary with Where.
                            // FirstOrDefault returns null when nothing matches, and appending null
                            // leaves sbEquity empty. The message then carries a blank name instead
                            // of failing.
                            if (objEMemberPositionDetailUMSGrp.SegType == 1)
                            {
                                // Cash entries are matched by converting the master's
                                // MarketSegmentID to an integer and comparing it with ScripCode;
                                // the ScripId becomes the name.
                                sbEquity.Append(MasterSharedMemory.objMastertxtDictBaseZALVITRO.Where(x => Convert.ToInt32(x.Value.MarketSegmentID) == objEMemberPositionDetailUMSGrp.ScripCode).Select(x => x.Value.ScripId).FirstOrDefault());
                            }
                            else if (objEMemberPositionDetailUMSGrp.SegType == 2)
                            {
                                // The derivative master is scanned twice with the same ProductID
                                // filter: once for the underlying asset name and once for the
                                // option type.
                                sbEquity.Append(MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Where(dictionaryEntry => dictionaryEntry.Value.ProductID == objEMemberPositionDetailUMSGrp.ScripCode).Select(x => x.Value.UnderlyingAsset).FirstOrDefault());
                                var sValue = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Where(dictionaryEntry => dictionaryEntry.Value.ProductID == objEMemberPositionDetailUMSGrp.ScripCode).Select(x => x.Value.OptionType).FirstOrDefault();
                                // Any option type other than CE or CA is treated as PUT, including
                                // a missing product. sOption stays empty for segments 1 and 7.
                                if (sValue == FrontEndKeys.CE || sValue == FrontEndKeys.CA) sOption = FrontEndKeys.CALL;
                                else sOption = FrontEndKeys.PUT;
                            }
                            else if (objEMemberPositionDetailUMSGrp.SegType == 3 || objEMemberPositionDetailUMSGrp.SegType == 4 || objEMemberPositionDetailUMSGrp.SegType == 5)
                            {
                                sbEquity.Append(MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Where(dictionaryEntry => dictionaryEntry.Value.ProductID == objEMemberPositionDetailUMSGrp.ScripCode).Select(x => x.Value.UnderlyingAsset).FirstOrDefault());
                                var sValue = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Where(dictionaryEntry => dictionaryEntry.Value.ProductID == objEMemberPositionDetailUMSGrp.ScripCode).Select(x => x.Value.OptionType).FirstOrDefault();
                                if (sValue == FrontEndKeys.CE || sValue == FrontEndKeys.CA) sOption = FrontEndKeys.CALL;
                                else sOption = FrontEndKeys.PUT;
                            }
                            else if (objEMemberPositionDetailUMSGrp.SegType == 6)
                            {
                                // Commodity entries use AssetSymbol as the name rather than an
                                // underlying asset.
                                sbEquity.Append(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Where(dictionaryEntry => dictionaryEntry.Value.ProductID == objEMemberPositionDetailUMSGrp.ScripCode).Select(x => x.Value.AssetSymbol).FirstOrDefault());
                                var sValue = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Where(dictionaryEntry => dictionaryEntry.Value.ProductID == objEMemberPositionDetailUMSGrp.ScripCode).Select(x => x.Value.OptionType).FirstOrDefault();
                                if (sValue == FrontEndKeys.CE || sValue == FrontEndKeys.CA) sOption = FrontEndKeys.CALL;
                                else sOption = FrontEndKeys.PUT;
                            }
                            else if (objEMemberPositionDetailUMSGrp.SegType == 7)
                            {
                                // SegType 7 matches its master on ScripCode directly and, like
                                // cash, sets no CALL or PUT label.
                                sbEquity.Append(MasterSharedMemory.objEGRMasterDictBaseZALVITRO.Where(x => x.Value.ScripCode == objEMemberPositionDetailUMSGrp.ScripCode).Select(x => x.Value.ScripId).FirstOrDefault());
                            }

                            // Maps SegType 1 to 7 to the service label passed to most templates.
                            // The default case assigns nothing.
                            switch (objEMemberPositionDetailUMSGrp.SegType)
                            {
                                case 1:
                                    sSericesType = FrontEndKeys.EQT;
                                    break;
                                case 2:
                                    sSericesType = FrontEndKeys.FNO;
                                    break;
                                case 3:
                                    sSericesType = FrontEndKeys.CUR;
                                    break;
                                case 4:
                                    sSericesType = FrontEndKeys.CDX;
                                    break;
                                case 5:
                                    sSericesType = FrontEndKeys.IRD;
                                    break;
                                case 6:
                                    sSericesType = FrontEndKeys.COM;
                                    break;
                                case 7:
                                    sSericesType = FrontEndKeys.EGR;
                                    break;
                                default:
                                    break;
                            }

                            // Only trader id 0 or 200 gets buy and sell average text, and only for
                            // alert type 5. For any other trader sbOptionMsg stays empty, so the
                            // templates that take it receive empty text in that slot.
                            if (GETApplicationInformation.GETInstance.TraderId == 0 || GETApplicationInformation.GETInstance.TraderId == 200)
                            {
                                if ((objEMemberPositionDetailUMSGrp.AlertType == 5))
                                {
                                    if (objEMemberPositionDetailUMSGrp.ScripCode < 200 && objEMemberPositionDetailUMSGrp.SegType == 2)
                                    {
                                        // For a derivative with ScripCode below 200, Filler7 is
                                        // split into Filler7 / 100 and Filler7 % 100 and formatted
                                        // through BUY_AVG_FORMAT. The result is parsed back with
                                        // Convert.ToDecimal. For an integer Filler7 of 12345 the
                                        // parts are 123 and 45. Parsing follows the current
                                        // culture and throws if the formatted text is not a
                                        // number.
                                        string sBuyAvg = string.Format(FrontEndKeys.BUY_AVG_FORMAT, (objEMemberPositionDetailUMSGrp.Filler7 / 100), (objEMemberPositionDetailUMSGrp.Filler7 % 100));
                                        sbOptionMsg.Append(string.Format(FrontEndKeys.OPTION_BBA_MESSAGE, Convert.ToDecimal(sBuyAvg)));
                                        // The sell average is built the same way from Filler8.
                                        // AppendLine closes the average text with a line break,
                                        // which the log step later turns into a space.
                                        sBuyAvg = string.Format(FrontEndKeys.SELL_AVG_FORMAT, (objEMemberPositionDetailUMSGrp.Filler8 / 100), (objEMemberPositionDetailUMSGrp.Filler8 % 100));
                                        sbOptionMsg.AppendLine(string.Format(FrontEndKeys.OPTION_BSA_MESSAGE, Convert.ToDecimal(sBuyAvg)));
                                    }
                                    else if ((objEMemberPositionDetailUMSGrp.ScripCode >= 200 && objEMemberPositionDetailUMSGrp.SegType == 2) || objEMemberPositionDetailUMSGrp.SegType == 3)
                                    {
                                        // Derivatives with ScripCode 200 or more, and SegType 3
                                        // entries, show Filler7 and Filler8 unchanged, without the
                                        // hundredths split.
                                        sbOptionMsg.Append(string.Format(FrontEndKeys.BUYAVGMSG, objEMemberPositionDetailUMSGrp.Filler7));
                                        sbOptionMsg.AppendLine(string.Format(FrontEndKeys.SELLAVGMSG, objEMemberPositionDetailUMSGrp.Filler8));
                                    }
                                    else if(objEMemberPositionDetailUMSGrp.ScripCode >= 200 && objEMemberPositionDetailUMSGrp.SegType == 3 || objEMemberPositionDetailUMSGrp.SegType >= 6)
                                    {
                                        sbOptionMsg.Append(string.Format(FrontEndKeys.BUYAVGMSG, objEMemberPositionDetailUMSGrp.Filler7));
                                        sbOptionMsg.AppendLine(string.Format(FrontEndKeys.SELLAVGMSG, objEMemberPositionDetailUMSGrp.Filler8));
                                    }
                                }
                            }

                            // Filler12 selects purchase or sale wording. The two tests are
                            // independent, so when neither matches, the wording from the previous
                            // entry remains.
                            if (objEMemberPositionDetailUMSGrp.Filler12 == FrontEndKeys.BUY_CROSS)
                                sDisplayMessageType = FrontEndKeys.PURCHASEMSG;
                            if (objEMemberPositionDetailUMSGrp.Filler12 == FrontEndKeys.SELL_OPEN)
                                sDisplayMessageType = FrontEndKeys.SALEMSG;

                            // ProdType 1, 2 or 3 chooses which limit the type 5 message names. Any
                            // other ProdType keeps the previous entry's text.
                            if (objEMemberPositionDetailUMSGrp.AlertType == 5)
                            {
                                if (objEMemberPositionDetailUMSGrp.ProdType == 1)
                                    sRAMMessage = FrontEndKeys.NET_POSITION_LIMIT;
                                else if (objEMemberPositionDetailUMSGrp.ProdType == 2)
                                    sRAMMessage = FrontEndKeys.NET_QTY_LIMIT;
                                else if (objEMemberPositionDetailUMSGrp.ProdType == 3)
                                    sRAMMessage = FrontEndKeys.VOLUME_LIMIT;
                            }

                            // The alert-type blocks are separate ifs, but each entry has one
                            // AlertType, so only one of them adds text. For type 1, Filler4 1
                            // builds a three-part exceed message and Filler4 2 a one-line alert.
                            // Any other Filler4 leaves sbL1MW empty, and that empty text still
                            // goes through the prefix and display steps.
                            if (objEMemberPositionDetailUMSGrp.AlertType == 1)
                            {
                                this._iLogCounter = 1;
                                if (objEMemberPositionDetailUMSGrp.Filler4 == 1)
                                {
                                    // Segments 1, 2 and 6 upward use templates that also take the
                                    // service label. Segments 3, 4 and 5 use templates with only
                                    // the name and option text.
                                    if (objEMemberPositionDetailUMSGrp.SegType < 3 || objEMemberPositionDetailUMSGrp.SegType >= 6)
                                    {
                                        sbL1MW.Append(string.Format(FrontEndKeys.POSITION_LIMIT_BSECO, sbEquity, sOption, sSericesType));
                                        sbL1MW.AppendLine(string.Format(FrontEndKeys.POSITION_LIMIT_ZALVITRO_EXCEED_MESSAGE, sbEquity, sOption));
                                        sbL1MW.Append(FrontEndKeys.CONTACT_EXCHANGE);
                                    }
                                    else
                                    {
                                        sbL1MW.Append(string.Format(FrontEndKeys.POSITION_LIMIT_EXCEED_MESSAGE, sbEquity, sOption));
                                        sbL1MW.AppendLine(string.Format(FrontEndKeys.POSITION_LIMIT_ZALVITRO_EXCEED_MESSAGE, sbEquity, sOption));
                                        sbL1MW.Append(FrontEndKeys.CONTACT_EXCHANGE);
                                    }
                                }

                                if (objEMemberPositionDetailUMSGrp.Filler4 == 2)
                                {
                                    if (objEMemberPositionDetailUMSGrp.SegType < 3 || objEMemberPositionDetailUMSGrp.SegType >= 6)
                                        sbL1MW.Append(string.Format(FrontEndKeys.POSITION_LIMIT_ALERT_BSECO, sbEquity, sOption, sSericesType));
                                    else
                                        sbL1MW.Append(string.Format(FrontEndKeys.POSITION_LIMIT_ALERT_MW, sbEquity, sOption));
                                }
                            }

                            // Type 9 uses the rectify templates. Filler4 1 adds the exchange-limit
                            // line and contact text, and Filler4 2 gives the shorter member
                            // variant.
                            if (objEMemberPositionDetailUMSGrp.AlertType == 9)
                            {
                                this._iLogCounter = 1;
                                if (objEMemberPositionDetailUMSGrp.Filler4 == 1)
                                {
                                    sbL1MW.Append(string.Format(FrontEndKeys.POSITION_LIMIT_RECTIFY_MESSAGE, sbEquity, sOption, sSericesType));
                                    sbL1MW.AppendLine(string.Format(FrontEndKeys.POSITION_LIMIT_ZALVITRO_EXCEED_MESSAGE, sbEquity, sOption));
                                    sbL1MW.Append(FrontEndKeys.CONTACT_EXCHANGE);
                                }

                                if (objEMemberPositionDetailUMSGrp.Filler4 == 2)
                                {
                                    sbL1MW.Append(string.Format(FrontEndKeys.POSITION_LIMIT_RECTIFY_MESSAGE_MEMBER, sbEquity, sOption, sSericesType));
                                }
                            }
                            // Types 3 and 4 are member-level: their templates use chMemberId and
                            // the service label instead of a scrip name. The Filler4 values tested
                            // are 3 and 4 for type 3, but 1 and 2 for type 4.
                            if (objEMemberPositionDetailUMSGrp.AlertType == 3)
                            {
                                this._iLogCounter = 1;
                                if (objEMemberPositionDetailUMSGrp.Filler4 == 3)
                                {
                                    sbL1MW.Append(string.Format(FrontEndKeys.POSITION_LIMIT_ALERT_MEMBERLEVEL, objEMemberPositionDetailUMSGrp.chMemberId, sSericesType));
                                    sbL1MW.AppendLine(string.Format(FrontEndKeys.POSITION_LIMIT_MEMBERLEVEL_EXCEED_MESSAGE, sSericesType));
                                    sbL1MW.Append(FrontEndKeys.CONTACT_EXCHANGE_MEMBERLEVEL);
                                }

                                if (objEMemberPositionDetailUMSGrp.Filler4 == 4)
                                {
                                    sbL1MW.Append(string.Format(FrontEndKeys.POSITION_ALERT_MESSAGE_MEMBERLEVEL, objEMemberPositionDetailUMSGrp.chMemberId, sSericesType));
                                    sbL1MW.Append(FrontEndKeys.TRADING_ON_HOLD);
                                }
                            }

                            if (objEMemberPositionDetailUMSGrp.AlertType == 4)
                            {
                                this._iLogCounter = 1;
                                if (objEMemberPositionDetailUMSGrp.Filler4 == 1)
                                {
                                    sbL1MW.Append(string.Format(FrontEndKeys.L1_MW_POSITION_LIMIT_MSGTYPE4, objEMemberPositionDetailUMSGrp.chMemberId, sSericesType));
                                    sbL1MW.AppendLine(string.Format(FrontEndKeys.POSITION_LIMIT_MEMBERLEVEL_EXCEED_MESSAGE, sSericesType));
                                    sbL1MW.Append(FrontEndKeys.TRADING_ON_HOLD_MSGTYPE4);
                                }

                                if (objEMemberPositionDetailUMSGrp.Filler4 == 2)
                                {
                                    sbL1MW.Append(string.Format(FrontEndKeys.L1_POSITION_ALERT_MSGTYPE4_MESSAGE, objEMemberPositionDetailUMSGrp.chMemberId, sSericesType));
                                    sbL1MW.Append(FrontEndKeys.TRADING_ON_HOLD);
                                }
                            }

                            if (objEMemberPositionDetailUMSGrp.AlertType == 5)
                            {
                                // The percentage is divided by 100 for display, so a Percentage of
                                // 8550 appears as 85.5 in every type 5 template.
                                this._iLogCounter = 2;
                                decimal value = objEMemberPositionDetailUMSGrp.Percentage;
                                // ClientId is trimmed and upper-cased before comparison, and a
                                // null ClientId throws and ends the notice. Entries with the
                                // all-zero id get the member-level text without a client and set
                                // iFlag, which sends them to the custom dialog below. Both SegType
                                // branches format the same template with the same arguments.
                                if (objEMemberPositionDetailUMSGrp.ClientId.Trim().ToUpper() == "0000000000")
                                {
                                    if (objEMemberPositionDetailUMSGrp.SegType < 3)
                                    {
                                        sbL1MW.Append(string.Format(FrontEndKeys.L1_MW_REACH_MSG_WTHOUT_CLI,
                                                                objEMemberPositionDetailUMSGrp.chMemberId, (value / 100), objEMemberPositionDetailUMSGrp.Hour, objEMemberPositionDetailUMSGrp.Minute, sSericesType));
                                    }
                                    else
                                    {
                                        sbL1MW.Append(string.Format(FrontEndKeys.L1_MW_REACH_MSG_WTHOUT_CLI,
                                                                 objEMemberPositionDetailUMSGrp.chMemberId, (value / 100), objEMemberPositionDetailUMSGrp.Hour, objEMemberPositionDetailUMSGrp.Minute, sSericesType));
                                    }
                                    iFlag = 1;
                                }
                                else if (objEMemberPositionDetailUMSGrp.ClientId.Trim().ToUpper() == "0000000000" && (objEMemberPositionDetailUMSGrp.SegType == 6 || objEMemberPositionDetailUMSGrp.SegType == 7))
                                {
                                    sbL1MW.Append(string.Format(FrontEndKeys.L1_MW_REACH_MSG_WTHOUT_CLI,
                                                                 objEMemberPositionDetailUMSGrp.chMemberId, (value / 100), objEMemberPositionDetailUMSGrp.Hour, objEMemberPositionDetailUMSGrp.Minute, sSericesType));
                                }
                                else if (sOption == FrontEndKeys.PUT || objEMemberPositionDetailUMSGrp.SegType == 3 || objEMemberPositionDetailUMSGrp.SegType == 1)
                                {
                                    if (objEMemberPositionDetailUMSGrp.SegType < 3)
                                    {
                                        // Segments below 3 use the template that also carries the
                                        // service label. The rest use CDSLIMIT_MESSAGE, which
                                        // takes the option text but no service label.
                                        sbL1MW.Append(string.Format(FrontEndKeys.EQTLIMIT_MESSAGE,
                                            objEMemberPositionDetailUMSGrp.chMemberId, sDisplayMessageType, (value / 100), objEMemberPositionDetailUMSGrp.Hour, objEMemberPositionDetailUMSGrp.Minute, sRAMMessage, sbEquity, sOption, sSericesType, sbOptionMsg));
                                    }
                                    else
                                        sbL1MW.Append(string.Format(FrontEndKeys.CDSLIMIT_MESSAGE, objEMemberPositionDetailUMSGrp.chMemberId, sDisplayMessageType, (value / 100), objEMemberPositionDetailUMSGrp.Hour, objEMemberPositionDetailUMSGrp.Minute,
                                            sRAMMessage, sbEquity, sOption, sbOptionMsg));
                                }
                                else if (sOption == FrontEndKeys.CALL)
                                {
                                    if (objEMemberPositionDetailUMSGrp.SegType < 3)
                                        sbL1MW.Append(string.Format(FrontEndKeys.FNOLIMIT_MESSAGE,
                                            objEMemberPositionDetailUMSGrp.chMemberId, sDisplayMessageType, (value / 100), objEMemberPositionDetailUMSGrp.Hour, objEMemberPositionDetailUMSGrp.Minute,
                                        sRAMMessage, sbEquity, sSericesType, sbOptionMsg));
                                    else
                                        sbL1MW.Append(string.Format(FrontEndKeys.IRDLIMIT_MESSAGE,
                                        objEMemberPositionDetailUMSGrp.chMemberId, sDisplayMessageType, (value / 100), objEMemberPositionDetailUMSGrp.Hour, objEMemberPositionDetailUMSGrp.Minute,
                                        sRAMMessage, sbEquity, sSericesType, sbOptionMsg));
                                }
                            }
                            // A segment prefix is inserted even when the text is empty. SegType 6
                            // and 7 get their own prefixes, SegType 3 to 5 and anything above 7
                            // get COMMON_ALERT, and SegType 1 and 2 get none. For SegType 3 and
                            // above the log check below therefore always finds text.
                            if (objEMemberPositionDetailUMSGrp.SegType == 6)
                            {
                                sbL1MW.Insert(0, FrontEndKeys.COMMON_ALERT_BSECO);
                            }
                            else if (objEMemberPositionDetailUMSGrp.SegType == 7)
                            {
                                sbL1MW.Insert(0, FrontEndKeys.COMMON_ALERT_EGROUP);
                            }
                            else if (objEMemberPositionDetailUMSGrp.SegType >= 3)
                            {
                                sbL1MW.Insert(0, FrontEndKeys.COMMON_ALERT);
                            }


                            if (!string.IsNullOrEmpty(sbL1MW.ToString()))
                            {
                                // sbTemp refers to the same builder, not a copy, so these
                                // replacements also change the text shown afterwards. Line breaks
                                // and commas become spaces, keeping each logged alert on one line
                                // and in one comma-separated field.
                                StringBuilder sbTemp = sbL1MW;
                                sbTemp.Replace('\n', ' ');
                                sbTemp.Replace('\r', ' ');
                                sbTemp.Replace(',', ' ');
                                CommonFrontEnd.Common.Logging.WriteLog(sbTemp.ToString(), FrontEndKeys.FOR_RAM_MSG, FrontEndKeys.RAM_MSG_CSV);
                            }

                            // For SegType 3 and above, the first four characters are dropped
                            // before display; SegType 7 reaches the second branch. Segments 1 and
                            // 2 had no prefix and keep their full text. A text shorter than four
                            // characters makes Remove throw.
                            if (objEMemberPositionDetailUMSGrp.SegType == 6)
                            {
                                sbL1MW.Remove(0, 4);
                            }
                            else if (objEMemberPositionDetailUMSGrp.SegType >= 3)
                            {
                                sbL1MW.Remove(0, 4);
                            }

                            // Alert types 1 and 5 always show a window, even with empty text.
                            // Other types show one only when there is text.
                            if (objEMemberPositionDetailUMSGrp.AlertType == 1 || objEMemberPositionDetailUMSGrp.AlertType == 5)
                            {
                                string sTemp = string.Empty;
                                // iFlag is cleared only after the dialog call returns. The return
                                // then leaves the whole method, so entries after this one in the
                                // same notice are not logged or shown.
                                if (iFlag == 1 && ShowFlag == 0)
                                {
                                    sTemp = FrontEndKeys.NUMBER_OFFER_LIMIT;
                                    CustomMessageBoxVM.GetInstance.ShowDialog(FrontEndKeys.POSITION_LIMIT, sTemp, sbL1MW.ToString(), FrontEndKeys.DISCLAIMER_NEW);
                                    iFlag = 0;
                                    return;
                                }

                                // The message box title follows the segment, and a SegType outside
                                // 1 to 7 shows nothing. MessageBox.Show is modal, so processing of
                                // the next entry waits until the user closes the box.
                                if (objEMemberPositionDetailUMSGrp.SegType == 1)
                                {
                                    MessageBox.Show(sbL1MW.ToString(), FrontEndKeys.CASH_POSITION_LIMIT, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                }
                                else if (objEMemberPositionDetailUMSGrp.SegType == 2)
                                {
                                    MessageBox.Show(sbL1MW.ToString(), FrontEndKeys.FNO_POSITION_LIMIT, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                }
                                else if (objEMemberPositionDetailUMSGrp.SegType == 3 || objEMemberPositionDetailUMSGrp.SegType == 4 || objEMemberPositionDetailUMSGrp.SegType == 5)
                                {
                                    MessageBox.Show(sbL1MW.ToString(), FrontEndKeys.CDS_POSITION_LIMIT, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                }
                                else if (objEMemberPositionDetailUMSGrp.SegType == 6)
                                {
                                    MessageBox.Show(sbL1MW.ToString(), FrontEndKeys.COM_POSITION_LIMIT, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                }
                                else if (objEMemberPositionDetailUMSGrp.SegType == 7)
                                {
                                    MessageBox.Show(sbL1MW.ToString(), FrontEndKeys.EGR_POSITION_LIMIT, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                }
                            }
                            else
                            {
                                // The member-level types 3, 4 and 9 use one common title. An entry
                                // whose Filler4 produced no text shows no box.
                                if (!string.IsNullOrEmpty(sbL1MW.ToString()))
                                    MessageBox.Show(sbL1MW.ToString(), FrontEndKeys.MEMBER_POSITION_LIMIT, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                            }

                        }
                    }
                }
            }
            catch (Exception exe)
            {
                // The exception is logged with -1 and the POSITION_LIMIT key, and the method
                // returns without rethrowing.
                ExceptionUtility.LogError(exe, -1, FrontEndKeys.POSITION_LIMIT);
            }
        }

        #endregion IOrderUMSProcessor Members
    }
}
