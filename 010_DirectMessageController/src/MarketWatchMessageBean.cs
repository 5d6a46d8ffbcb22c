/*
 * Turns one market picture broadcast into pipe-delimited market watch text records. FillMessage
 * copies values from the broadcast structure into private fields and publishes the broadcast's
 * decimal locator through the shared Global.DecimalLocator. GetMessage and GetMessage_LPP then
 * read those fields and that shared value to build their output, so FillMessage has to run first,
 * and no other fill may change Global.DecimalLocator in between. Raw integer prices are scaled
 * when the text is built: by 10000 for market 4, by 10 to the power of the locator for source 1
 * with market 3, and by 100 otherwise. Each method logs its failures through
 * Global.WriteToLogFile, and the two builders then return null.
 */
using System;
using System.Net.Sockets;
using System.Text;

namespace DirectMessageController
{
    /// <summary>
    /// This class builds the market watch message from a market picture broadcast.
    /// </summary>
    public class MarketWatchMessageBean : IMessageSender
    {

        #region Variables

        /* Variables used in the MarketWatch Message */
        private String LogTime = "";
        /// <summary>
        /// Source and Market together choose the price scaling in every method. Market 4 is tested
        /// first, then source 1 with market 3, and all other pairs take the last branch, so a
        /// source 1 record with market 4 is still scaled by 10000.
        /// </summary>
        private int Source = 0;
        private int Market = 0;
        /// <summary>
        /// Token is copied from the broadcast's CommonCode and is written as the fifth field of
        /// both records.
        /// </summary>
        private Int64 Token = 0;
        /// <summary>
        /// NseToken is reset to 0 on every fill. GetMessage writes that 0, while GetMessage_LPP
        /// writes an empty field at the same position.
        /// </summary>
        private Int64 NseToken = 0;
        /// <summary>
        /// ZalvitroToken is copied from the broadcast's InstrumentCode and appears in both records
        /// right after the NseToken position.
        /// </summary>
        private Int64 ZalvitroToken = 0;
        /// <summary>
        /// LastTradePrice is stored as text that is already scaled, unlike the other prices, which
        /// stay raw integers. GetMessage parses it back to rebuild the net change. It starts as
        /// null, and a source 1, market 3 fill whose locator is outside 1 to 4 leaves the value
        /// from the previous fill in place.
        /// </summary>
        private String LastTradePrice;
        /// <summary>
        /// No code in this class assigns NetChangeIndicator, so GetMessage writes its default NUL
        /// character in the indicator field.
        /// </summary>
        private Char NetChangeIndicator;
        private Int32 NetChange = 0;
        private Int32 NetChangePercentage = 0;
        private Int64 LastTradeQuantity = 0;
        private Int64 BuyQuantity = 0;
        /// <summary>
        /// TotalBuyQuantity and TotalSellQuantity come from the broadcast-wide totals. BuyQuantity
        /// and SellQuantity come only from the first entry of each price-point array.
        /// </summary>
        private Int64 TotalBuyQuantity = 0;
        private Int64 SellQuantity = 0;
        private Int64 TotalSellQuantity = 0;
        /// <summary>
        /// ValueTradedToday is written after a divisor chosen by TradingUnit is applied.
        /// VolumeTradedToday is written raw, and it also gates the net change, which both builders
        /// force to 0 when the volume is zero or negative.
        /// </summary>
        private Int64 ValueTradedToday = 0;
        private Int64 VolumeTradedToday = 0;
        /// <summary>
        /// The trade count is unsigned and is appended raw in every branch.
        /// </summary>
        private UInt64 NumberOfTradesToday = 0;
        /// <summary>
        /// LastTradeTime is built as text during the fill, so the builders write it unchanged.
        /// </summary>
        private String LastTradeTime = "";
        /// <summary>
        /// AverageTradePrice and the other int prices below hold raw integers from the broadcast.
        /// They become decimals only when a builder divides them by the scale for the current
        /// market.
        /// </summary>
        private int AverageTradePrice = 0;
        private int BuyPrice = 0;
        private int SellPrice = 0;
        private int ClosePrice = 0;
        private int OpenPrice = 0;
        private int HighPrice = 0;
        private int LowPrice = 0;
        /// <summary>
        /// YearlyLow, YearlyHigh, BuyExchange, SellExchange, AbsoluteLTPDiff and UnderlyingLTP are
        /// not assigned anywhere in this class. The builders therefore write them from their
        /// initial value of 0, scaled like the other prices in the branches that scale them.
        /// </summary>
        private int YearlyLow = 0;
        private int YearlyHigh = 0;
        private int UpperCircuit = 0;
        private int LowerCircuit = 0;
        private int BuyExchange = 0;
        private int SellExchange = 0;
        private int AbsoluteLTPDiff = 0;
        /// <summary>
        /// OpenInterest is copied from OpenInterestQty and is written without scaling in every
        /// market branch.
        /// </summary>
        private Int64 OpenInterest = 0;
        private int UnderlyingLTP = 0;
        /// <summary>
        /// Apart from TradingUnit, the fields from LastUpdatedTime down to FutureLTP are not filled
        /// by FillMessage. GetMessage writes them with their declared defaults (empty strings, 0 or
        /// a NUL character), and GetMessage_LPP writes empty fields at their positions instead.
        /// </summary>
        private String LastUpdatedTime = "";
        private String Symbol = "";
        private String Series = "";
        private String InstrumentType = "";
        private String ExpiryDate = "";
        private int StrikePrice = 0;
        private String OptionType = "";
        private String ISINNumber = "";
        private Char ZALVITROGroup;
        private String ZALVITROSymbol = "";
        private int BoardLot = 0;
        private int DaysToExpiry = 0;
        private String ExchangeName = "";
        private String MarketName = "";
        private int Multiplier = 0;
        private int PQFactor = 0;
        /// <summary>
        /// TradingUnit comes from the broadcast's TradeValueFlag and picks the divisor for
        /// ValueTradedToday: 'c' or 'C' keeps the value as it is, 'l' or 'L' divides it by 100, and
        /// any other character divides it by 10,000,000.
        /// </summary>
        private Char TradingUnit;
        private String ExpiryDateDisplay = "";
        private int OpenInterest2 = 0;
        private int OpenInterestHigh = 0;
        private int OpenInterestLow = 0;
        private int SecurityKey_MW_EMT_Token = 0;
        private int SLBYeild = 0;
        private int FutureLTP = 0;
        private int VolLTP = 0;
        /// <summary>
        /// VolBid and VolAsk are taken from the broadcast's upper and lower limit execution prices.
        /// Only GetMessage_LPP writes them, divided by 100, with VolAsk first.
        /// </summary>
        private Int64 VolBid = 0;
        private Int64 VolAsk = 0;
        /// <summary>
        /// ImpVol is copied from ImpliedVolatility on each fill. GetMessage_LPP rescales this field
        /// in place rather than a local copy.
        /// </summary>
        private Double ImpVol = 0;
        /// <summary>
        /// MessageIdentifier is 61 and no code in the class changes it. It opens both records and
        /// is the field readers can use to tell these lines apart from other message types.
        /// </summary>
        private int MessageIdentifier = 61;
        #endregion

        /// <summary>
        /// Every field starts at its declared default. A caller must run FillMessage before either
        /// builder for the output to carry any broadcast data.
        /// </summary>
        public MarketWatchMessageBean()
        {
        }

        /// <summary>
        /// This method will fill all the variables in the MarketWatchMessage
        /// from the message.
        /// </summary>
        /// <param name="pobjMessage">Market picture broadcast structure containing the MarketWatch data</param>
        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            // The whole fill runs inside one try block. A failure partway through leaves the
            // fields set so far updated and the remaining fields holding the previous fill's
            // values. The error is only logged, and the method returns normally.
            try
            {
                // The cast needs pobjMessage to be a DirectMarketPictureBCastBase.SubStructure.
                // Any other type fails the cast, and the catch logs it before any field changes.
                DirectMarketPictureBCastBase.SubStructure l_objMarketPictureBCast = (DirectMarketPictureBCastBase.SubStructure)pobjMessage;

                // LogTime is taken from the broadcast's ReservedField8 and becomes the second
                // field of both records.
                LogTime = l_objMarketPictureBCast.ReservedField8;

                // Source and Market are stored first because both the price scaling below and the
                // builders branch on them.
                Source = l_objMarketPictureBCast.Source;
                Market = l_objMarketPictureBCast.Market;
                Token = l_objMarketPictureBCast.CommonCode;
                // NseToken is cleared here rather than read from the broadcast, so it never
                // carries a value from an earlier fill.
                NseToken = 0;
                ZalvitroToken = l_objMarketPictureBCast.InstrumentCode;
                // Volume is stored before the price logic because GetMessage uses it to zero out
                // the net change.
                VolumeTradedToday = l_objMarketPictureBCast.Volume;

                // Publishing the locator here is what lets both builders format source 1, market 3
                // prices. Global.DecimalLocator is shared, so a fill of another bean between this
                // fill and the build changes how this bean's prices are scaled.
                Global.DecimalLocator = l_objMarketPictureBCast.DecimalLocator;

                // Market 4 prices carry four implied decimals, and the default decimal ToString
                // keeps only the digits needed: an LTP of 1234500 becomes "123.45".
                if (Market == 4)
                {
                    LastTradePrice = ((decimal)l_objMarketPictureBCast.LTP / (decimal)(10000)).ToString();
                }
                else if (Source == 1 && Market == 3)
                {
                    // The locator gives both the number of implied decimals and the number of
                    // digits shown: with locator 2, an LTP of 12345 becomes "123.45". These custom
                    // formats put no digit before the point, so a value below 1 is written as
                    // ".50" and zero as ".00".
                    if (l_objMarketPictureBCast.DecimalLocator == 1)
                        LastTradePrice = ((decimal)l_objMarketPictureBCast.LTP / (decimal)(10)).ToString(".0");
                    else if (l_objMarketPictureBCast.DecimalLocator == 2)
                        LastTradePrice = ((decimal)l_objMarketPictureBCast.LTP / (decimal)(100)).ToString(".00");
                    else if (l_objMarketPictureBCast.DecimalLocator == 3)
                        LastTradePrice = ((decimal)l_objMarketPictureBCast.LTP / (decimal)(1000)).ToString(".000");
                    else if (l_objMarketPictureBCast.DecimalLocator == 4)
                        LastTradePrice = ((decimal)l_objMarketPictureBCast.LTP / (decimal)(10000)).ToString(".0000");
                }
                else
                {
                    // All other source and market pairs use two implied decimals, so 12345 becomes
                    // "123.45" and 12300 becomes "123".
                    LastTradePrice = ((decimal)l_objMarketPictureBCast.LTP / (decimal)(100)).ToString();
                }

                // The last trade quantity is copied raw and later written straight after the net
                // change fields in GetMessage.
                LastTradeQuantity = l_objMarketPictureBCast.LastTradeQty;
                // Hour, minute and second are cast to int and joined with colons, without zero
                // padding, so 9, 5 and 7 give "9:5:7".
                LastTradeTime = (int)l_objMarketPictureBCast.LTP_Hour + ":" + (int)l_objMarketPictureBCast.LTP_Miniute + ":" + (int)l_objMarketPictureBCast.LTP_Second;
                // The weighted average stays a raw integer here. The builders scale it like the
                // other prices.
                AverageTradePrice = l_objMarketPictureBCast.WeightedAverage;
                
                // Only the first price point is read. When the array is null, BuyQuantity and
                // BuyPrice keep whatever the previous fill left. An empty array throws, and the
                // catch then leaves every later field unfilled for this message.
                if (l_objMarketPictureBCast.BuyPricePoints != null)
                {
                    BuyQuantity = l_objMarketPictureBCast.BuyPricePoints[0].TotalBidQty;
                    BuyPrice = l_objMarketPictureBCast.BuyPricePoints[0].BestBidRate;
                }
                
                // The total bid quantity is read from the broadcast itself, so it is set even when
                // the price-point array is null.
                TotalBuyQuantity = l_objMarketPictureBCast.TotalBidQty;
                
                // The sell side reads the TotalBidQty and BestBidRate members of the first sell
                // point, with the same null and empty-array behaviour as the buy side.
                if (l_objMarketPictureBCast.SellPricePoints != null)
                {
                    SellQuantity = l_objMarketPictureBCast.SellPricePoints[0].TotalBidQty;
                    SellPrice = l_objMarketPictureBCast.SellPricePoints[0].BestBidRate;
                }

                // The total offer quantity, like the total bid quantity, is taken from the
                // broadcast rather than from a price point.
                TotalSellQuantity = l_objMarketPictureBCast.TotalOfferQty;
                // ClosePrice stays raw because GetMessage subtracts it from the re-scaled last
                // trade price and divides by it for the percentage. The same raw value is also
                // written as the close price.
                ClosePrice = l_objMarketPictureBCast.PreviousCloseRate;
                OpenPrice = l_objMarketPictureBCast.OpenRate;
                HighPrice = l_objMarketPictureBCast.HighRate;
                LowPrice = l_objMarketPictureBCast.LowRate;
                // The traded value stays raw here. The builders divide it according to
                // TradingUnit.
                ValueTradedToday = l_objMarketPictureBCast.Value;
                NumberOfTradesToday = l_objMarketPictureBCast.NoofTrades;
                // The circuit limits are raw prices, scaled at output time like the other prices.
                UpperCircuit = l_objMarketPictureBCast.UpperCircuitLimit;
                LowerCircuit = l_objMarketPictureBCast.LowerCircuitLimit;
                OpenInterest = l_objMarketPictureBCast.OpenInterestQty;
                // The flag is stored as a single character. Its case does not matter to the
                // builders, because they test both upper and lower case.
                TradingUnit = l_objMarketPictureBCast.TradeValueFlag;
                // VolBid takes the upper limit execution price and VolAsk the lower one. Both stay
                // raw until GetMessage_LPP divides them by 100.
                VolBid = l_objMarketPictureBCast.UpperLimitExecutionPrice;
                VolAsk = l_objMarketPictureBCast.LowerLimitExecutionPrice;
                // ImpVol receives a fresh value on each successful fill, which resets any
                // rescaling done by an earlier GetMessage_LPP call.
                ImpVol = l_objMarketPictureBCast.ImpliedVolatility;
            }
            catch (Exception exc)
            {
                // Only the exception message is logged. The caller gets no return value or
                // exception to tell it that the fill failed.
                Global.WriteToLogFile("Error while FillMarketWatchMessage : " + exc.Message);
            }
        }

        /// <summary>
        /// This method will return a delimiter appended string of all
        /// the member in this object.
        /// </summary>
        /// <returns>String - Delimiter appended message</returns>
        public String GetMessage()
        {
            try
            {
                // Fields are appended in a fixed order separated by '|'. Each market branch below
                // appends the same number of separators, so a reader can split the line and rely
                // on field positions whatever the market.
                StringBuilder l_strBuilder = new StringBuilder();
                // The record opens with the identifier, log time, source, market, token, NseToken,
                // ZalvitroToken, traded volume, last trade price and the indicator character, in
                // that order.
                l_strBuilder.Append(MessageIdentifier);
                l_strBuilder.Append("|");
                l_strBuilder.Append(LogTime);
                l_strBuilder.Append("|");
                l_strBuilder.Append(Source);
                l_strBuilder.Append("|");
                l_strBuilder.Append(Market);
                l_strBuilder.Append("|");
                l_strBuilder.Append(Token);
                l_strBuilder.Append("|");
                l_strBuilder.Append(NseToken);
                l_strBuilder.Append("|");
                l_strBuilder.Append(ZalvitroToken);
                l_strBuilder.Append("|");
                l_strBuilder.Append(VolumeTradedToday);
                l_strBuilder.Append("|");
                l_strBuilder.Append(LastTradePrice);
                l_strBuilder.Append("|");
                l_strBuilder.Append(NetChangeIndicator);
                l_strBuilder.Append("|");

                // The net change is rebuilt from the text price: it is multiplied back to raw
                // units, and the raw ClosePrice is subtracted. Outside market 4 and source
                // 1/market 3, a price of "123" and a close of 12000 give 12300 - 12000 = 300.
                int v_NetChange = 0;

                // The (Int32) cast drops any fraction left after the double arithmetic, so the
                // change is a whole number of raw units.
                if (Market == 4)
                    v_NetChange = (Int32)(((Convert.ToDouble(LastTradePrice) * 10000 - ClosePrice)));
                else if (Source == 1 && Market == 3)
                    v_NetChange = (Int32)(((Convert.ToDouble(LastTradePrice) * Math.Pow(10, Global.DecimalLocator) - ClosePrice)));
                else
                    v_NetChange = (Int32)(((Convert.ToDouble(LastTradePrice) * 100 - ClosePrice)));
                
                // With no volume traded, the change is zero, so the percentage is also zero (or
                // "0" when ClosePrice is 0), whatever the prices hold.
                if (VolumeTradedToday <= 0)
                {
                    v_NetChange = 0;
                }

                if (Market == 4)
                {
                    // Market 4 writes the change with four implied decimals and the percentage
                    // with four fixed digits. A zero ClosePrice writes "0" instead of dividing by
                    // it.
                    l_strBuilder.Append((decimal)v_NetChange / (decimal)10000);
                    l_strBuilder.Append("|");
                    // The percentage multiplies the raw change by 100 before dividing by the raw
                    // close, so both terms stay in the same units: 300 * 100 / 12000 = 2.5,
                    // written as "2.5000" here.
                    if (ClosePrice != 0)
                        l_strBuilder.Append(((decimal)(v_NetChange * 100) / (decimal)ClosePrice).ToString("0.0000"));
                    else
                        l_strBuilder.Append("0");
                }
                else if (Source == 1 && Market == 3)
                {
                    // A locator outside 1 to 4 appends nothing here, but the separator after it is
                    // still written. The change field is then empty while the percentage is still
                    // filled in.
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)v_NetChange / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)v_NetChange / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)v_NetChange / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)v_NetChange / (decimal)10000).ToString(".0000"));

                    // The percentage in this branch uses two fixed digits and the same zero-close
                    // rule as the market 4 branch.
                    l_strBuilder.Append("|");
                    if (ClosePrice != 0)
                        l_strBuilder.Append(((decimal)(v_NetChange * 100) / (decimal)ClosePrice).ToString("0.00"));
                    else
                        l_strBuilder.Append("0");
                }
                else
                {
                    // Other markets divide the change by 100, so a change of 300 is written as "3"
                    // and a change of 345 as "3.45". The percentage that follows has two fixed
                    // digits, so the example above gives "2.50".
                    l_strBuilder.Append((decimal)v_NetChange / (decimal)(100));
                    l_strBuilder.Append("|");
                    if (ClosePrice != 0)
                        l_strBuilder.Append(((decimal)(v_NetChange * 100) / (decimal)ClosePrice).ToString("0.00"));
                    else
                        l_strBuilder.Append("0");
                }
                
                // After the two net change fields come the last trade quantity and the unpadded
                // time, and then the price block, whose scale again depends on the market.
                l_strBuilder.Append("|");
                l_strBuilder.Append(LastTradeQuantity);
                l_strBuilder.Append("|");
                l_strBuilder.Append(LastTradeTime);
                l_strBuilder.Append("|");
                // In this branch every price is divided by 10000. Quantities, the trade count, the
                // exchanges, AbsoluteLTPDiff and open interest are written raw.
                if (Market == 4)
                {
                    l_strBuilder.Append((decimal)AverageTradePrice / (decimal)(10000));
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(BuyQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)BuyPrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(TotalBuyQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(SellQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)SellPrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(TotalSellQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)ClosePrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)OpenPrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)HighPrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)LowPrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)YearlyLow / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)YearlyHigh / (decimal)10000);
                    l_strBuilder.Append("|");
                    // v_LTP holds the scaled traded value, not a price. For example, a
                    // ValueTradedToday of 250000000 with a TradingUnit other than c or l is
                    // written as 25.
                    Decimal v_LTP = 0;
                    if (TradingUnit == 'c' || TradingUnit == 'C')
                        v_LTP = (decimal)ValueTradedToday;
                    else if (TradingUnit == 'l' || TradingUnit == 'L')
                        v_LTP = (decimal)ValueTradedToday / (decimal)100;
                    else
                        v_LTP = ((decimal)ValueTradedToday / (decimal)10000000);
                    l_strBuilder.Append(v_LTP.ToString());
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(NumberOfTradesToday);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)UpperCircuit / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)LowerCircuit / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(BuyExchange);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(SellExchange);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(AbsoluteLTPDiff);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(OpenInterest);
                    l_strBuilder.Append("|");
                    // UnderlyingLTP is the last field of the price block in every branch, so the
                    // shared trailing section that follows always starts at the same position.
                    l_strBuilder.Append((decimal)UnderlyingLTP / (decimal)10000);
                }
                else if (Source == 1 && Market == 3)
                {
                    // Every price in this branch repeats the locator switch. A locator outside 1
                    // to 4 leaves all these price fields empty, while the quantities, counts and
                    // the traded value are still written.
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)AverageTradePrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)AverageTradePrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)AverageTradePrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)AverageTradePrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    l_strBuilder.Append(BuyQuantity);
                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)BuyPrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)BuyPrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)BuyPrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)BuyPrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    l_strBuilder.Append(TotalBuyQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(SellQuantity);
                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)SellPrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)SellPrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)SellPrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)SellPrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    l_strBuilder.Append(TotalSellQuantity);
                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)ClosePrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)ClosePrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)ClosePrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)ClosePrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)OpenPrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)OpenPrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)OpenPrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)OpenPrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)HighPrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)HighPrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)HighPrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)HighPrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)LowPrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)LowPrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)LowPrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)LowPrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)YearlyLow / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)YearlyLow / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)YearlyLow / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)YearlyLow / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)YearlyHigh / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)YearlyHigh / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)YearlyHigh / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)YearlyHigh / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    // The traded value follows the same TradingUnit rule as in the market 4 branch
                    // and ignores the decimal locator.
                    Decimal v_LTP = 0;
                    if (TradingUnit == 'c' || TradingUnit == 'C')
                        v_LTP = (decimal)ValueTradedToday;
                    else if (TradingUnit == 'l' || TradingUnit == 'L')
                        v_LTP = (decimal)ValueTradedToday / (decimal)100;
                    else
                        v_LTP = ((decimal)ValueTradedToday / (decimal)10000000);
                    l_strBuilder.Append(v_LTP.ToString());
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(NumberOfTradesToday);
                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)UpperCircuit / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)UpperCircuit / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)UpperCircuit / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)UpperCircuit / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)LowerCircuit / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)LowerCircuit / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)LowerCircuit / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)LowerCircuit / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    l_strBuilder.Append(BuyExchange);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(SellExchange);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(AbsoluteLTPDiff);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(OpenInterest);
                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)UnderlyingLTP / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)UnderlyingLTP / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)UnderlyingLTP / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)UnderlyingLTP / (decimal)10000).ToString(".0000"));
                }
                else
                {
                    // Other markets divide prices by 100. OpenInterest is cast to decimal in this
                    // branch, which writes the same digits as the raw value does in the other
                    // branches.
                    l_strBuilder.Append((decimal)AverageTradePrice / (decimal)(100));
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(BuyQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)BuyPrice / (decimal)100);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(TotalBuyQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(SellQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)SellPrice / (decimal)100);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(TotalSellQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)ClosePrice / (decimal)100);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)OpenPrice / (decimal)100);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)HighPrice / (decimal)100);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)LowPrice / (decimal)100);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)YearlyLow / (decimal)100);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)YearlyHigh / (decimal)100);
                    l_strBuilder.Append("|");
                    Decimal v_LTP = 0;
                    if (TradingUnit == 'c' || TradingUnit == 'C')
                        v_LTP = (decimal)ValueTradedToday;
                    else if(TradingUnit == 'l' || TradingUnit == 'L')
                        v_LTP = (decimal)ValueTradedToday / (decimal)100;
                    else
                        v_LTP = ((decimal)ValueTradedToday / (decimal)10000000);
                    l_strBuilder.Append(v_LTP.ToString());
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(NumberOfTradesToday);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)UpperCircuit / (decimal)100);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)LowerCircuit / (decimal)100);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(BuyExchange);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(SellExchange);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(AbsoluteLTPDiff);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)OpenInterest);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)UnderlyingLTP / (decimal)100);
                }

                // The trailing section writes the descriptive fields as they are, with no
                // market-dependent scaling.
                l_strBuilder.Append("|");
                l_strBuilder.Append(LastUpdatedTime);
                l_strBuilder.Append("|");
                l_strBuilder.Append(Symbol);
                l_strBuilder.Append("|");
                l_strBuilder.Append(Series);
                l_strBuilder.Append("|");
                l_strBuilder.Append(InstrumentType);
                l_strBuilder.Append("|");
                l_strBuilder.Append(ExpiryDate);
                l_strBuilder.Append("|");
                l_strBuilder.Append(StrikePrice);
                l_strBuilder.Append("|");
                l_strBuilder.Append(OptionType);
                l_strBuilder.Append("|");
                l_strBuilder.Append(ISINNumber);
                l_strBuilder.Append("|");
                // ZALVITROGroup is a default char, so the field carries a NUL character, not an empty
                // string.
                l_strBuilder.Append(ZALVITROGroup);
                l_strBuilder.Append("|");
                l_strBuilder.Append(ZALVITROSymbol);
                l_strBuilder.Append("|");
                l_strBuilder.Append(BoardLot);
                l_strBuilder.Append("|");
                l_strBuilder.Append(DaysToExpiry);
                l_strBuilder.Append("|");
                l_strBuilder.Append(ExchangeName);
                l_strBuilder.Append("|");
                l_strBuilder.Append(MarketName);
                l_strBuilder.Append("|");
                l_strBuilder.Append(Multiplier);
                l_strBuilder.Append("|");
                l_strBuilder.Append(PQFactor);
                l_strBuilder.Append("|");
                // TradingUnit is written as the character taken from the broadcast, the same one
                // that chose the divisor for the traded value above.
                l_strBuilder.Append(TradingUnit);
                l_strBuilder.Append("|");
                l_strBuilder.Append(ExpiryDateDisplay);
                l_strBuilder.Append("|");
                l_strBuilder.Append(OpenInterest2);
                l_strBuilder.Append("|");
                l_strBuilder.Append(OpenInterestHigh);
                l_strBuilder.Append("|");
                l_strBuilder.Append(OpenInterestLow);
                l_strBuilder.Append("|");
                l_strBuilder.Append(SecurityKey_MW_EMT_Token);
                l_strBuilder.Append("|");
                l_strBuilder.Append(SLBYeild);
                l_strBuilder.Append("|");
                // Four separators follow FutureLTP, so the record ends with empty fields and a
                // closing '|'.
                l_strBuilder.Append(FutureLTP);
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                return l_strBuilder.ToString();
            }
            catch (Exception e)
            {
                // On any failure the method logs the message and returns null, so callers have to
                // check for null before using the text.
                Global.WriteToLogFile("Error while GetMarketWatchMessage : " + e.Message);
                return null;
            }
        }

        /// <summary>
        /// Builds a sparser record. It has the same identifier, log time, source, market, token and
        /// ZalvitroToken as GetMessage, leaves most other positions empty, writes a price block
        /// only for market 4 and for source 1 with market 3, and ends with VolAsk, VolBid and
        /// ImpVol. It reads the same fields and the same Global.DecimalLocator as GetMessage, so it
        /// also needs FillMessage to have run first.
        /// </summary>
        public String GetMessage_LPP()
        {
            try
            {
                StringBuilder l_strBuilder = new StringBuilder();
                l_strBuilder.Append(MessageIdentifier);
                l_strBuilder.Append("|");
                l_strBuilder.Append(LogTime);
                l_strBuilder.Append("|");
                l_strBuilder.Append(Source);
                l_strBuilder.Append("|");
                l_strBuilder.Append(Market);
                l_strBuilder.Append("|");
                l_strBuilder.Append(Token);
                l_strBuilder.Append("|");
                // The NseToken position is written as an empty field instead of the 0 that
                // GetMessage writes.
                l_strBuilder.Append("|" /*NSETOKEN*/);
                l_strBuilder.Append(ZalvitroToken);
                l_strBuilder.Append("|");
                // These six separators leave six empty fields after ZalvitroToken. This record
                // does not write the volume, last trade price or last trade data.
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");

                // This value is computed much as in GetMessage, but this method never
                // writes it. Only the separators below depend on the market.
                int v_NetChange = 0;

                if (Market == 4)
                    v_NetChange = (Int32)(((Convert.ToDouble(LastTradePrice) * 10000 - ClosePrice)));
                else
                    v_NetChange = (Int32)(((Convert.ToDouble(LastTradePrice) * 100 - ClosePrice)));

                if (VolumeTradedToday <= 0)
                {
                    v_NetChange = 0;
                }

                // Whichever way the ClosePrice test goes, one separator is written. Market 4 and
                // every pair other than source 1/market 3 therefore add three separators here, and
                // source 1/market 3 adds none.
                if (Market == 4)
                {
                    l_strBuilder.Append("|");
                    l_strBuilder.Append("|");
                    if (ClosePrice != 0)
                        l_strBuilder.Append("|");
                    else
                        l_strBuilder.Append("|");
                }
                else if (Source != 1 || Market != 3)
                {
                    l_strBuilder.Append("|");
                    l_strBuilder.Append("|");
                    if (ClosePrice != 0)
                        l_strBuilder.Append("|");
                    else
                        l_strBuilder.Append("|");
                }
                // These five separators are written for every market before the price block
                // starts.
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");

                // The market 4 price block matches GetMessage's, dividing prices by 10000 and
                // scaling the traded value by TradingUnit.
                if (Market == 4)
                {
                    l_strBuilder.Append((decimal)AverageTradePrice / (decimal)(10000));
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(BuyQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)BuyPrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(TotalBuyQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(SellQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)SellPrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(TotalSellQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)ClosePrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)OpenPrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)HighPrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)LowPrice / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)YearlyLow / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)YearlyHigh / (decimal)10000);
                    l_strBuilder.Append("|");
                    Decimal v_LTP = 0;
                    if (TradingUnit == 'c' || TradingUnit == 'C')
                        v_LTP = (decimal)ValueTradedToday;
                    else if (TradingUnit == 'l' || TradingUnit == 'L')
                        v_LTP = (decimal)ValueTradedToday / (decimal)100;
                    else
                        v_LTP = ((decimal)ValueTradedToday / (decimal)10000000);
                    l_strBuilder.Append(v_LTP.ToString());
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(NumberOfTradesToday);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)UpperCircuit / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)LowerCircuit / (decimal)10000);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(BuyExchange);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(SellExchange);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(AbsoluteLTPDiff);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(OpenInterest);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append((decimal)UnderlyingLTP / (decimal)10000);
                }
                else if (Source == 1 && Market == 3)
                {
                    // This block uses the same locator-driven formatting as GetMessage, including
                    // the empty field for each price when the locator is outside 1 to 4.
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)AverageTradePrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)AverageTradePrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)AverageTradePrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)AverageTradePrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    l_strBuilder.Append(BuyQuantity);
                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)BuyPrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)BuyPrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)BuyPrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)BuyPrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    l_strBuilder.Append(TotalBuyQuantity);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(SellQuantity);
                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)SellPrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)SellPrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)SellPrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)SellPrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    l_strBuilder.Append(TotalSellQuantity);
                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)ClosePrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)ClosePrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)ClosePrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)ClosePrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)OpenPrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)OpenPrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)OpenPrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)OpenPrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)HighPrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)HighPrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)HighPrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)HighPrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)LowPrice / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)LowPrice / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)LowPrice / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)LowPrice / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)YearlyLow / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)YearlyLow / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)YearlyLow / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)YearlyLow / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)YearlyHigh / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)YearlyHigh / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)YearlyHigh / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)YearlyHigh / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    Decimal v_LTP = 0;
                    if (TradingUnit == 'c' || TradingUnit == 'C')
                        v_LTP = (decimal)ValueTradedToday;
                    else if (TradingUnit == 'l' || TradingUnit == 'L')
                        v_LTP = (decimal)ValueTradedToday / (decimal)100;
                    else
                        v_LTP = ((decimal)ValueTradedToday / (decimal)10000000);
                    l_strBuilder.Append(v_LTP.ToString());
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(NumberOfTradesToday);
                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)UpperCircuit / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)UpperCircuit / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)UpperCircuit / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)UpperCircuit / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)LowerCircuit / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)LowerCircuit / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)LowerCircuit / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)LowerCircuit / (decimal)10000).ToString(".0000"));

                    l_strBuilder.Append("|");
                    l_strBuilder.Append(BuyExchange);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(SellExchange);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(AbsoluteLTPDiff);
                    l_strBuilder.Append("|");
                    l_strBuilder.Append(OpenInterest);
                    l_strBuilder.Append("|");
                    if (Global.DecimalLocator == 1)
                        l_strBuilder.Append(((decimal)UnderlyingLTP / (decimal)10).ToString(".0"));
                    else if (Global.DecimalLocator == 2)
                        l_strBuilder.Append(((decimal)UnderlyingLTP / (decimal)100).ToString(".00"));
                    else if (Global.DecimalLocator == 3)
                        l_strBuilder.Append(((decimal)UnderlyingLTP / (decimal)1000).ToString(".000"));
                    else if (Global.DecimalLocator == 4)
                        l_strBuilder.Append(((decimal)UnderlyingLTP / (decimal)10000).ToString(".0000"));
                }
                else
                {
                    // Markets other than 4 and source 1/market 3 get no prices in this record,
                    // only these three separators.
                    l_strBuilder.Append("|");
                    l_strBuilder.Append("|");
                    l_strBuilder.Append("|");
                }

                // A run of 48 separators leaves the descriptive positions empty before the
                // volatility fields.
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");
                l_strBuilder.Append("|");

                // VolAsk is written first, divided by 100 with two fixed decimals and no digit
                // before the point below 1, so 1250 gives "12.50" and 50 gives ".50". A negative
                // value leaves the field empty but keeps its separator.
                if (VolAsk >= 0)
                {
                    l_strBuilder.Append(((decimal)VolAsk / (decimal)100).ToString(".00"));/*VolAsk*/
                }
                l_strBuilder.Append("|");

                // VolBid follows the same rule, including the empty field when the value is
                // negative.
                if (VolBid >=0)
                {
                    l_strBuilder.Append(((decimal)VolBid / (decimal)100).ToString(".00"));/*VolBid*/
                }
                l_strBuilder.Append("|");
                // ImpVol is written only when it is positive, scaled by 100 with two digits, so
                // 0.1834 gives "18.34". A zero or negative value leaves the field empty.
                if (ImpVol > 0)
                {
                    // The multiplication changes the field itself. A second call to this method
                    // before another FillMessage scales ImpVol by 100 again and writes a value 100
                    // times larger.
                    ImpVol *= 100;
                    l_strBuilder.Append(ImpVol.ToString("0.00"));/*ImpVol*/
                }
                l_strBuilder.Append("|");

                // The record ends with a closing '|' after ImpVol's position.
                return l_strBuilder.ToString();
            }
            catch (Exception e)
            {
                // Failures are logged with the same text that GetMessage uses, so the log does not
                // show which builder failed, and the method returns null.
                Global.WriteToLogFile("Error while GetMarketWatchMessage : " + e.Message);
                return null;
            }
        }
    }
}
