/*
 * Sorts market-watch rows for a grid by acting as a non-generic IComparer. Compare takes the
 * direction from the static sort mode and passes the stored column key to the object overload of
 * Data_Sorting. That overload casts both rows to MarketWatchModel and reads each row's numeric
 * scrip ID through reflection. For each column key it then pulls the compared value from one of
 * three places: the shared broadcast dictionary keyed by that ID, the shared scrip-master
 * dictionary, or a row property found by name. A few columns are parsed through the string
 * overload of Data_Sorting. Any exception during a comparison is logged and the pair is treated as
 * equal.
 */
namespace CommonFrontEnd.ViewModel.Touchline
{
    using System;
    using System.Collections;
    using System.Reflection;

    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.SharedMemories;

    /// <summary>
    /// An instance is built with a mode and a column key and handed to a sort routine. Each Compare
    /// call reads the mode at call time, not at construction, so the direction depends on the
    /// latest constructor call across all instances.
    /// </summary>
    public class ResultSort : IComparer
    {
        /// <summary>
        /// Because this field is static, every ResultSort shares one value, and the most recent
        /// constructor call sets the direction for all instances, including ones already handed to
        /// a sort. Compare reads it on each call: 0 makes every comparison return -1, 1 keeps the
        /// ascending result of Data_Sorting, and any other value reverses it.
        /// </summary>
        public static int _SortMode;
        /// <summary>
        /// This key is used in two ways. Its last character becomes the suffix for the property
        /// names read from each row; for example, a key ending in 2 reads properties whose names
        /// end in 2. Its full text picks the case in the switch of Data_Sorting.
        /// </summary>
        private string _SortColumn;

        /// <summary>
        /// Nothing is validated here. A null column only shows up later as a caught exception,
        /// which makes every pair compare equal. A column matching no switch case also gives 0 for
        /// every pair.
        /// </summary>
        public ResultSort(int SortMode, string Column)
        {
            _SortMode = SortMode;
            _SortColumn = Column;
        }

        /// <summary>
        /// Compares two text values after converting them according to DataType. Type 1 compares
        /// them as strings, type 2 parses them as decimals, and type 3 parses them as decimals
        /// after removing StringUtils.Comma; any other DataType returns 0. The object overload uses
        /// type 2 for FaceValue, MarketLot, TickSize and Yield. For example, 12.5 against 3 gives 1
        /// under type 2, but a negative value under type 1, because the text comparison sees the
        /// leading 1 before 3.
        /// </summary>
        public int Data_Sorting(string x, string y, int DataType)
        {
            // Stays 0 for any DataType other than 1, 2 or 3, so an unknown type makes the two
            // values equal.
            int result = 0;

            if (DataType == 1)
            {
                // Null inputs fall back to StringUtils.EmptyStr, so CompareTo is never called on
                // null. A null input and an input equal to StringUtils.EmptyStr therefore compare
                // equal.
                string a = StringUtils.EmptyStr;
                string b = StringUtils.EmptyStr;
                if (x != null)
                    a = x;
                if (y != null)
                    b = y;
                // String.CompareTo uses the current culture's comparison rules, not an ordinal
                // one, so the order of letters, case and punctuation can differ between machines
                // with different culture settings.
                result = a.CompareTo(b);
            }
            else if (DataType == 2)
            {
                decimal a = 0;
                decimal b = 0;
                // Null or StringUtils.EmptyStr counts as 0, so blank cells sort together with real
                // zeros. Any other text goes to Convert.ToDecimal, which uses the current culture
                // and throws FormatException or OverflowException on text it cannot parse. This
                // method does not catch that exception, so the caller's handler decides the
                // outcome.
                if (x == null || x == StringUtils.EmptyStr)
                    a = 0;
                else
                    a = Convert.ToDecimal(x);
                if (y == null || y == StringUtils.EmptyStr)
                    b = 0;
                else
                    b = Convert.ToDecimal(y);
                // decimal.CompareTo compares exact values, so 0.1 and 0.10 compare equal, and 12.5
                // against 3 gives 1.
                result = a.CompareTo(b);
            }
            else if (DataType == 3)
            {
                decimal a = 0;
                decimal b = 0;
                // Same blank rule as type 2. A null or blank value becomes 0 before the Replace
                // below is reached, so Replace is never called on null.
                if (x == null || x == StringUtils.EmptyStr)
                    a = 0;
                else
                {
                    // Every occurrence of StringUtils.Comma is removed before parsing, so
                    // digit-group separators written with that constant never reach
                    // Convert.ToDecimal. Any other non-numeric character still makes the
                    // conversion throw.
                    x = x.Replace(StringUtils.Comma, StringUtils.EmptyStr);
                    a = Convert.ToDecimal(x);
                }
                if (y == null || y == StringUtils.EmptyStr)
                    b = 0;
                else
                {
                    // The second value is cleaned the same way, so both sides are parsed under
                    // identical rules before the decimal comparison.
                    y = y.Replace(StringUtils.Comma, StringUtils.EmptyStr);
                    b = Convert.ToDecimal(y);
                }
                result = a.CompareTo(b);
            }

            return result;
        }

        /// <summary>
        /// Compares two market-watch rows for one column key and returns a negative, zero or
        /// positive value in ascending order; Compare applies the direction. It first splits off
        /// the key's last character as a property suffix, casts both rows and reads each row's
        /// numeric ID through reflection. The switch then picks where the compared value comes
        /// from. Values that are not found stay at their defaults, 0 or StringUtils.EmptyStr, so
        /// rows with missing data compare as if they held those defaults.
        /// </summary>
        public int Data_Sorting(object x, object y, string Col)
        {
            // Stays 0 when no case matches Col, so an unrecognised column leaves every pair equal
            // and the final order is whatever the sort routine produces for equal items.
            int result = 0;
            try
            {
                // These locals start at 0 or StringUtils.EmptyStr and each case sets them only
                // when data is found. A row with no data therefore falls back to these defaults
                // inside every case.
                double valueX = 0;
                double valueY = 0;
                // Only the OI case uses the long locals; every other numeric broadcast case goes
                // through the double pair.
                long longValX = 0;
                long longValY = 0;
                long longValZ = 0;
                string stringValueX = StringUtils.EmptyStr;
                string stringValueY = StringUtils.EmptyStr;
                string valueZ = StringUtils.EmptyStr;
                string Col1 = StringUtils.EmptyStr;

                // The last character of Col becomes valueZ, the suffix appended to the property
                // names below. For example, a key ending in 1 makes the ID lookup read the
                // property named StringUtils.NumericID followed by 1. An empty Col skips this and
                // leaves the suffix as StringUtils.EmptyStr. A null Col throws on Length and ends
                // in the catch with 0.
                if (Col.Length > 0)
                    valueZ = Col.Substring(Col.Length - 1, 1);

                if (Col.Length > 0)
                    Col1 = Col.Substring(0, Col.Length - 1);

                // Both rows must be MarketWatchModel or a subclass of it; anything else throws
                // InvalidCastException, which the catch turns into 0. A null row passes the cast
                // but throws at GetType below, with the same result.
                CommonFrontEnd.Model.MarketWatchModel objMarketWatchModelX = (CommonFrontEnd.Model.MarketWatchModel)x;
                CommonFrontEnd.Model.MarketWatchModel objMarketWatchModelY = (CommonFrontEnd.Model.MarketWatchModel)y;

                int numericIdX = 0;
                int numericIdY = 0;

                // GetType returns the runtime type, so the name lookups below also find properties
                // declared on a subclass of MarketWatchModel.
                Type objTypeX = objMarketWatchModelX.GetType();
                Type objTypeY = objMarketWatchModelY.GetType();

                // The numeric ID is read by name through reflection and converted through ToString
                // and Convert.ToInt32, so its text must parse as an Int32. If no property has that
                // name, GetProperty returns null and the GetValue call throws. A null property
                // value throws at ToString. Both paths end in the catch, so the pair compares
                // equal. This ID is the key into the shared dictionaries used by most cases below.
                PropertyInfo objPropertyX = objTypeX.GetProperty(StringUtils.NumericID + valueZ);
                PropertyInfo objPropertyY = objTypeY.GetProperty(StringUtils.NumericID + valueZ);
                numericIdX = Convert.ToInt32(objPropertyX.GetValue(objMarketWatchModelX).ToString());
                numericIdY = Convert.ToInt32(objPropertyY.GetValue(objMarketWatchModelY).ToString());

                // The whole Col text, including its last character, must equal a case label; the
                // suffix is not stripped for matching. Each case fills one pair of locals and
                // compares them. A key matching no case leaves result at 0.
                switch (Col)
                {
                    case StringUtils.BestBidDepth:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].OpenRate_l;


                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].OpenRate_l;

                 
                        result = valueX.CompareTo(valueY);
                        break;

                    case StringUtils.BestAskDepth:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].OpenRate_l;


                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].OpenRate_l;


                        result = valueX.CompareTo(valueY);

                        break;

                    case StringUtils.StrikePrice:
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(numericIdX))
                            stringValueX = MasterSharedMemory.objScripMasterDictAll[numericIdX].ExpiryDate;

                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(numericIdY))
                            stringValueY = MasterSharedMemory.objScripMasterDictAll[numericIdY].ExpiryDate;

                        result = stringValueX.CompareTo(stringValueY);

                        break;

                    // ExpiryDate comes from the shared scrip-master dictionary and is compared as
                    // text with culture-sensitive CompareTo. The order is therefore chronological
                    // only if the stored text format sorts that way. A scrip missing from the
                    // master keeps StringUtils.EmptyStr.
                    case StringUtils.Expiry:
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(numericIdX))
                            stringValueX = MasterSharedMemory.objScripMasterDictAll[numericIdX].ExpiryDate;

                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(numericIdY))
                            stringValueY = MasterSharedMemory.objScripMasterDictAll[numericIdY].ExpiryDate;

                        result = stringValueX.CompareTo(stringValueY);

                        break;
                    case StringUtils.Exchange:
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(numericIdX))
                            stringValueX = MasterSharedMemory.objScripMasterDictAll[numericIdX].ExpiryDate;

                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(numericIdY))
                            stringValueY = MasterSharedMemory.objScripMasterDictAll[numericIdY].ExpiryDate;

                        result = stringValueX.CompareTo(stringValueY);
                        break;

                    case StringUtils.Segment:
                        objPropertyX = objTypeX.GetProperty(StringUtils.SegmentFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.SegmentFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            valueX = Convert.ToDouble(objPropertyX.GetValue(objMarketWatchModelX).ToString());

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            valueY = Convert.ToDouble(objPropertyY.GetValue(objMarketWatchModelY).ToString());

                        result = valueX.CompareTo(valueY);

                        break;

                    case StringUtils.Series:
                        objPropertyX = objTypeX.GetProperty(StringUtils.SegmentFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.SegmentFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            valueX = Convert.ToDouble(objPropertyX.GetValue(objMarketWatchModelX).ToString());

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            valueY = Convert.ToDouble(objPropertyY.GetValue(objMarketWatchModelY).ToString());


                        result = valueX.CompareTo(valueY);

                        break;

                    case StringUtils.Symbol:
                        objPropertyX = objTypeX.GetProperty(StringUtils.SegmentFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.SegmentFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            valueX = Convert.ToDouble(objPropertyX.GetValue(objMarketWatchModelX).ToString());

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            valueY = Convert.ToDouble(objPropertyY.GetValue(objMarketWatchModelY).ToString());

                        result = valueX.CompareTo(valueY);

                        break;

                    case StringUtils.TurnOver:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].OpenRate_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].OpenRate_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // This pattern is used by most broadcast-backed cases. ContainsKey guards the
                    // indexer, so a scrip with no broadcast entry keeps 0 instead of throwing
                    // KeyNotFoundException, and it sorts as if its high rate were 0.
                    case StringUtils.HighRate:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].HighRate_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].HighRate_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // Same guarded lookup, reading the low rate. A missing entry compares as 0, so
                    // in ascending order it sits next to or before any real positive rate.
                    case StringUtils.LowRate:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].LowRate_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].LowRate_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // The quantity passes through Convert.ToInt32 before being stored as a double.
                    // A source value outside Int32 range makes Convert.ToInt32 throw
                    // OverflowException, which the catch turns into 0 for the whole pair.
                    case StringUtils.LastTradeQty:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = Convert.ToInt32(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].LastTradeQty_l);

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = Convert.ToInt32(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].LastTradeQty_l);

                        result = valueX.CompareTo(valueY);

                        break;

                    // The lower circuit limit comes from the same broadcast entry; a missing entry
                    // compares as 0.
                    case StringUtils.LowerCircuitLimit:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].LowerCktLmt_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].LowerCktLmt_l;

                        result = valueX.CompareTo(valueY);
                        break;

                    // The upper circuit limit follows the same guarded lookup and default of 0 as
                    // the lower limit above.
                    case StringUtils.UpperCircuitLimit:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].UpperCktLmt_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].UpperCktLmt_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // The number of trades is stored in the double pair, so the comparison is
                    // numeric: 9 trades sort before 10, unlike a text comparison.
                    case StringUtils.TotalTrade:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].NoOfTrades_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].NoOfTrades_l;
                        result = valueX.CompareTo(valueY);

                        break;

                    // Open interest is compared as long values. Int64.CompareTo returns a sign
                    // value that fits in an int, so the cast through longValZ keeps the sign the
                    // sort needs.
                    case StringUtils.OI:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            longValX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].OIValue;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            longValY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].OIValue;

                        longValZ = longValX.CompareTo(longValY);
                        result = (int)longValZ;

                        break;

                    // The total buy quantity uses the same guarded lookup; a scrip with no
                    // broadcast entry compares as 0.
                    case StringUtils.TotalBuyQuantity:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].TotBuyQty_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].TotBuyQty_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // Det[0] is the first entry of the scrip's depth array. If Det is null or
                    // empty, the read throws, and the catch returns 0 for the whole pair, not just
                    // for this side.
                    case StringUtils.BestSellQty1:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].Det[0].SellQty_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].Det[0].SellQty_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // Same first-depth-entry read as the sell quantity above, taking the buy
                    // quantity; the same null or empty Det behaviour applies.
                    case StringUtils.BestBuyQty1:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].Det[0].BuyQty_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].Det[0].BuyQty_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // The last trade rate is read from the broadcast entry; a scrip without an
                    // entry compares as 0.
                    case StringUtils.TotalLTP:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].LastTradeRate_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].LastTradeRate_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // The previous close price is read with the same guarded lookup and default of
                    // 0.
                    case StringUtils.PreviousClose:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].PrevClosePrice_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].PrevClosePrice_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // This case and the Volume case both read TradedVolume_l through
                    // Convert.ToInt32, so the two keys order rows the same way, and both share the
                    // Int32 overflow path into the catch.
                    case StringUtils.TotalTradedQty:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = Convert.ToInt32(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].TradedVolume_l);

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = Convert.ToInt32(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].TradedVolume_l);

                        result = valueX.CompareTo(valueY);

                        break;

                    // Same field and conversion as TotalTradedQty above.
                    case StringUtils.Volume:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = Convert.ToInt32(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].TradedVolume_l);

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = Convert.ToInt32(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].TradedVolume_l);

                        result = valueX.CompareTo(valueY);

                        break;

                    // The buy rate of the first depth entry. A missing broadcast entry leaves 0,
                    // and a null or empty Det throws into the catch.
                    case StringUtils.BestBuy1:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].Det[0].BuyRate_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].Det[0].BuyRate_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // The sell rate of the first depth entry, with the same defaults and failure
                    // behaviour as BestBuy1.
                    case StringUtils.BestSell1:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].Det[0].SellRate_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].Det[0].SellRate_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // The total sell quantity uses the same guarded lookup; a missing entry
                    // compares as 0.
                    case StringUtils.TotalSellQuantity:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].TotSellQty_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].TotSellQty_l;

                        result = valueX.CompareTo(valueY);

                        break;

                    // ChangeValue may be negative. Rows without broadcast data get 0, so in
                    // ascending order they fall between falling and rising scrips rather than at
                    // either end.
                    case StringUtils.NetChange:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                        {
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].ChangeValue;
                        }

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                        {
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].ChangeValue;
                        }

                        result = valueX.CompareTo(valueY);

                        break;
                    case StringUtils.BestBuyRate1:

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                        {
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].ChangeValue;
                        }

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                        {
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].ChangeValue;
                        }

                        result = valueX.CompareTo(valueY);

                        break;

                    case StringUtils.SCTYieldHigh:

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                        {
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].ChangeValue;
                        }

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                        {
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].ChangeValue;
                        }

                        result = valueX.CompareTo(valueY);

                        break;

                    // The value is read as text from the row property named
                    // StringUtils.NetChangeIndicatorFullName plus the suffix, then turned into a
                    // decimal. Unit indicators in the text are expanded to full magnitudes before
                    // the comparison.
                    case StringUtils.NetChangeIndicator:
                        objPropertyX = objTypeX.GetProperty(StringUtils.NetChangeIndicatorFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.NetChangeIndicatorFullName + valueZ);
                        string stringX = StringUtils.EmptyStr;
                        string stringY = StringUtils.EmptyStr;
                        // The assignment inside the condition captures the text as a side effect;
                        // the body then reads the property again and assigns the same text. A
                        // missing property or a null value leaves StringUtils.EmptyStr.
                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (stringX = (objPropertyX.GetValue(objMarketWatchModelX)).ToString()) != StringUtils.EmptyStr)
                            stringX = objPropertyX.GetValue(objMarketWatchModelX).ToString();
                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (stringY = (objPropertyY.GetValue(objMarketWatchModelY)).ToString()) != StringUtils.EmptyStr)
                            stringY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        // These stay 0 when the text is null or empty, so rows with no indicator
                        // value sort as zero.
                        decimal valX = 0;
                        decimal valY = 0;

                        if (!string.IsNullOrEmpty(stringX))
                        {
                            // Text containing StringUtils.RupeeIndicatorC has its trailing C
                            // characters removed and is multiplied by 10,000,000; text containing
                            // StringUtils.RupeeIndicatorL has its trailing L characters removed
                            // and is multiplied by 100,000. For example, if each text contains its
                            // indicator, 1.5 followed by C becomes 15,000,000 and 20 followed by L
                            // becomes 2,000,000, so the first sorts higher even though 20 is more
                            // than 1.5. The C test runs first, so text matching both indicators
                            // takes the C branch.
                            if (stringX.Contains(StringUtils.RupeeIndicatorC))
                            {
                                // Trim runs first so trailing whitespace does not stop TrimEnd
                                // from reaching the letter. Any character TrimEnd does not remove
                                // is passed on to Convert.ToDecimal, which then throws, and the
                                // catch returns 0.
                                stringX = stringX.Trim();
                                stringX = stringX.TrimEnd('C');
                                valX = Convert.ToDecimal(stringX) * 10000000;
                            }
                            else if (stringX.Contains(StringUtils.RupeeIndicatorL))
                            {
                                stringX = stringX.Trim();
                                stringX = stringX.TrimEnd('L');
                                valX = Convert.ToDecimal(stringX) * 100000;
                            }
                            else
                            {
                                // Text with neither indicator is parsed as a plain decimal using
                                // the current culture.
                                valX = Convert.ToDecimal(stringX);
                            }
                        }

                        // The second row's text goes through the same indicator expansion, so both
                        // sides are on the same scale before comparing.
                        if (!string.IsNullOrEmpty(stringY))
                        {
                            if (stringY.Contains(StringUtils.RupeeIndicatorC))
                            {
                                stringY = stringY.Trim();
                                stringY = stringY.TrimEnd('C');
                                valY = Convert.ToDecimal(stringY) * 10000000;
                            }
                            else if (stringY.Contains(StringUtils.RupeeIndicatorL))
                            {
                                stringY = stringY.Trim();
                                stringY = stringY.TrimEnd('L');
                                valY = Convert.ToDecimal(stringY) * 100000;
                            }
                            else
                            {
                                valY = Convert.ToDecimal(stringY);
                            }
                        }

                        // The comparison runs on the expanded decimals, so a value with the C
                        // indicator always outranks a plain value below 10,000,000 times its
                        // number.
                        result = valX.CompareTo(valY);
                        break;

                    // Reads the same NetChangeIndicatorFullName property and applies the same
                    // indicator scaling as the NetChangeIndicator case, so both keys produce the
                    // same order.
                    case StringUtils.PercentageChange:
                        objPropertyX = objTypeX.GetProperty(StringUtils.NetChangeIndicatorFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.NetChangeIndicatorFullName + valueZ);
                        string stringXpct = StringUtils.EmptyStr;
                        string stringYpct = StringUtils.EmptyStr;
                        // Same capture-in-condition read as above: a missing property or a null
                        // value leaves StringUtils.EmptyStr, which then counts as 0.
                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (stringXpct = (objPropertyX.GetValue(objMarketWatchModelX)).ToString()) != StringUtils.EmptyStr)
                            stringXpct = objPropertyX.GetValue(objMarketWatchModelX).ToString();
                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (stringYpct = (objPropertyY.GetValue(objMarketWatchModelY)).ToString()) != StringUtils.EmptyStr)
                            stringYpct = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        decimal pctX = 0;
                        decimal pctY = 0;

                        if (!string.IsNullOrEmpty(stringXpct))
                        {
                            // Same expansion rules: C multiplies by 10,000,000 and L by 100,000,
                            // with C checked first.
                            if (stringXpct.Contains(StringUtils.RupeeIndicatorC))
                            {
                                stringXpct = stringXpct.Trim();
                                stringXpct = stringXpct.TrimEnd('C');
                                pctX = Convert.ToDecimal(stringXpct) * 10000000;
                            }
                            else if (stringXpct.Contains(StringUtils.RupeeIndicatorL))
                            {
                                stringXpct = stringXpct.Trim();
                                stringXpct = stringXpct.TrimEnd('L');
                                pctX = Convert.ToDecimal(stringXpct) * 100000;
                            }
                            else
                            {
                                pctX = Convert.ToDecimal(stringXpct);
                            }
                        }

                        // The second row is expanded the same way, so both percentages are on one
                        // scale.
                        if (!string.IsNullOrEmpty(stringYpct))
                        {
                            if (stringYpct.Contains(StringUtils.RupeeIndicatorC))
                            {
                                stringYpct = stringYpct.Trim();
                                stringYpct = stringYpct.TrimEnd('C');
                                pctY = Convert.ToDecimal(stringYpct) * 10000000;
                            }
                            else if (stringYpct.Contains(StringUtils.RupeeIndicatorL))
                            {
                                stringYpct = stringYpct.Trim();
                                stringYpct = stringYpct.TrimEnd('L');
                                pctY = Convert.ToDecimal(stringYpct) * 100000;
                            }
                            else
                            {
                                pctY = Convert.ToDecimal(stringYpct);
                            }
                        }

                        result = pctX.CompareTo(pctY);
                        break;

                    // ChangePercentage from the broadcast entry goes through Convert.ToDecimal,
                    // which accepts numeric values or numeric text. Text it cannot parse throws,
                    // and the catch returns 0. A missing entry keeps 0.
                    case StringUtils.ChangePer:
                        decimal changePerX = 0;
                        decimal changePerY = 0;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                        {
                            changePerX = Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].ChangePercentage);
                        }

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                        {
                            changePerY = Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].ChangePercentage);
                        }

                        result = changePerX.CompareTo(changePerY);

                        break;

                    // Reads the same ChangePercentage field as ChangePer, so these keys order rows
                    // the same way.
                    case StringUtils.PerChange:
                        decimal perChangeX = 0;
                        decimal perChangeY = 0;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                        {
                            perChangeX = Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].ChangePercentage);
                        }

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                        {
                            perChangeY = Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].ChangePercentage);
                        }

                        result = perChangeX.CompareTo(perChangeY);


                        break;

                    // A third key on the same ChangePercentage field, with identical defaults and
                    // conversion.
                    case StringUtils.PercentChange:
                        decimal percentChangeX = 0;
                        decimal percentChangeY = 0;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                        {
                            percentChangeX = Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].ChangePercentage);
                        }

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                        {
                            percentChangeY = Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].ChangePercentage);
                        }

                        result = percentChangeX.CompareTo(percentChangeY);

                        break;

                    // Reuses the IDs already read before the switch, so no further lookup is
                    // needed. They compare as integers, so 500 sorts before 1200, which a text
                    // comparison would reverse.
                    case StringUtils.NumericID:
                        result = numericIdX.CompareTo(numericIdY);
                        break;

                    // Pattern for the text columns read by reflection. The property name is the
                    // FullName constant plus the suffix. A missing property, a null value or text
                    // equal to StringUtils.EmptyStr leaves the default, and then a
                    // culture-sensitive string comparison runs. Digit strings therefore sort by
                    // character, so 1000 comes before 999.
                    case StringUtils.ScripCode:
                        objPropertyX = objTypeX.GetProperty(StringUtils.ScripCodeFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.ScripCodeFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = stringValueX.CompareTo(stringValueY);
                        break;

                    // Same reflection read and text comparison, using the property built from
                    // StringUtils.ScripIdFullName plus the suffix.
                    case StringUtils.ScripId:
                        objPropertyX = objTypeX.GetProperty(StringUtils.ScripIdFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.ScripIdFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = stringValueX.CompareTo(stringValueY);
                        break;

                    // Scrip names are compared as text under current-culture rules, so case and
                    // accent handling follow the machine's culture.
                    case StringUtils.ScripName:
                        objPropertyX = objTypeX.GetProperty(StringUtils.ScripNameFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.ScripNameFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = stringValueX.CompareTo(stringValueY);
                        break;

                    // Same text pattern for the instrument type property; blank or missing values
                    // keep StringUtils.EmptyStr.
                    case StringUtils.InstrumentType:
                        objPropertyX = objTypeX.GetProperty(StringUtils.InstrumentTypeFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.InstrumentTypeFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = stringValueX.CompareTo(stringValueY);
                        break;

                    // The weighted average rate from the broadcast entry is compared numerically;
                    // a missing entry compares as 0.
                    case StringUtils.AverageTradePrice:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].WtAvgRate_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].WtAvgRate_l;

                        result = valueX.CompareTo(valueY);
                        break;

                    // Reads the same TradedVolume_l field as TotalTradedQty and Volume but assigns
                    // it without Convert.ToInt32, so this key has no Int32 overflow path.
                    case StringUtils.TradedVolume:
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdX))
                            valueX = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdX].TradedVolume_l;

                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(numericIdY))
                            valueY = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[numericIdY].TradedVolume_l;

                        result = valueX.CompareTo(valueY);
                        break;

                    // The group is read by reflection and compared as text; a missing property
                    // keeps StringUtils.EmptyStr.
                    case StringUtils.Group:
                        objPropertyX = objTypeX.GetProperty(StringUtils.GroupFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.GroupFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = stringValueX.CompareTo(stringValueY);
                        break;

                    // The option type is read by reflection and compared as text; rows without the
                    // property compare equal to blank ones.
                    case StringUtils.OptionType:
                        objPropertyX = objTypeX.GetProperty(StringUtils.OptionTypeFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.OptionTypeFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = stringValueX.CompareTo(stringValueY);
                        break;

                    // The underlying asset follows the same reflection and text comparison.
                    case StringUtils.UnderlyingAsset:
                        objPropertyX = objTypeX.GetProperty(StringUtils.UnderlyingAssetFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.UnderlyingAssetFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = stringValueX.CompareTo(stringValueY);
                        break;

                    // Read as text like the columns above, then handed to the string overload with
                    // DataType 2, so values compare as decimals. A blank value counts as 0, and
                    // text that cannot be parsed throws into this method's catch, giving 0.
                    case StringUtils.FaceValue:
                        objPropertyX = objTypeX.GetProperty(StringUtils.FaceValueFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.FaceValueFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = Data_Sorting(stringValueX, stringValueY, 2);
                        break;

                    // The market lot is compared as a decimal through DataType 2, so a lot of 50
                    // sorts before 100, unlike a text comparison.
                    case StringUtils.MarketLot:
                        objPropertyX = objTypeX.GetProperty(StringUtils.MarketLotFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.MarketLotFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = Data_Sorting(stringValueX, stringValueY, 2);
                        break;

                    // The ISIN is compared as plain text with culture-sensitive rules.
                    case StringUtils.ISIN:
                        objPropertyX = objTypeX.GetProperty(StringUtils.ISINFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.ISINFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = stringValueX.CompareTo(stringValueY);
                        break;

                    // The tick size is compared as a decimal through DataType 2; for example, 0.05
                    // sorts before 0.5.
                    case StringUtils.TickSize:
                        objPropertyX = objTypeX.GetProperty(StringUtils.TickSizeFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.TickSizeFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = Data_Sorting(stringValueX, stringValueY, 2);
                        break;

                    // The yield is compared as a decimal through DataType 2, with blank values
                    // counting as 0.
                    case StringUtils.Yield:
                        objPropertyX = objTypeX.GetProperty(StringUtils.YieldFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.YieldFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = Data_Sorting(stringValueX, stringValueY, 2);
                        break;

                    // Times are compared as text, so the order follows the characters produced by
                    // the property's ToString. It is chronological only when that format has
                    // fixed-width fields ordered from the largest unit to the smallest.
                    case StringUtils.LastUpdatedTime:
                        objPropertyX = objTypeX.GetProperty(StringUtils.LastUpdatedTimeFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.LastUpdatedTimeFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        if (stringValueX != null && stringValueY != null)
                            result = stringValueX.CompareTo(stringValueY);
                        break;

                    // Same text-based time comparison as LastUpdatedTime, reading the last trade
                    // time property.
                    case StringUtils.LastTradeTime:
                        objPropertyX = objTypeX.GetProperty(StringUtils.LastTradeTimeFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.LastTradeTimeFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        if (stringValueX != null && stringValueY != null)
                            result = stringValueX.CompareTo(stringValueY);
                        break;

                    // The status is read by reflection and compared as text.
                    case StringUtils.Status:
                        objPropertyX = objTypeX.GetProperty(StringUtils.StatusFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.StatusFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            stringValueX = objPropertyX.GetValue(objMarketWatchModelX).ToString();

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            stringValueY = objPropertyY.GetValue(objMarketWatchModelY).ToString();

                        result = stringValueX.CompareTo(stringValueY);
                        break;

                    case StringUtils.Spread:
                        objPropertyX = objTypeX.GetProperty(StringUtils.SpreadFullName + valueZ);
                        objPropertyY = objTypeY.GetProperty(StringUtils.SpreadFullName + valueZ);

                        if (objPropertyX != null && objPropertyX.GetValue(objMarketWatchModelX) != null && (objPropertyX.GetValue(objMarketWatchModelX)).ToString() != StringUtils.EmptyStr)
                            valueX = Convert.ToDouble(objPropertyX.GetValue(objMarketWatchModelX).ToString());

                        if (objPropertyY != null && objPropertyY.GetValue(objMarketWatchModelY) != null && (objPropertyY.GetValue(objMarketWatchModelY)).ToString() != StringUtils.EmptyStr)
                            valueY = Convert.ToDouble(objPropertyY.GetValue(objMarketWatchModelY).ToString());

                        result = valueX.CompareTo(valueY);
                        break;

                    case StringUtils.Formula0:
                        if (objMarketWatchModelX.Formula0 != StringUtils.EmptyStr)
                            valueX = Convert.ToDouble(objMarketWatchModelX.Formula0);

                        if (objMarketWatchModelY.Formula0 != StringUtils.EmptyStr)
                            valueY = Convert.ToDouble(objMarketWatchModelY.Formula0);

                        result = valueX.CompareTo(valueY);
                        break;

                    // Same direct read and numeric parse as Formula0.
                    case StringUtils.Formula1:
                        if (objMarketWatchModelX.Formula1 != StringUtils.EmptyStr)
                            valueX = Convert.ToDouble(objMarketWatchModelX.Formula1);

                        if (objMarketWatchModelY.Formula1 != StringUtils.EmptyStr)
                            valueY = Convert.ToDouble(objMarketWatchModelY.Formula1);

                        result = valueX.CompareTo(valueY);

                        break;

                    // Same direct read and numeric parse, on the third formula column.
                    case StringUtils.Formula2:
                        if (objMarketWatchModelX.Formula2 != StringUtils.EmptyStr)
                            valueX = Convert.ToDouble(objMarketWatchModelX.Formula2);

                        if (objMarketWatchModelY.Formula2 != StringUtils.EmptyStr)
                            valueY = Convert.ToDouble(objMarketWatchModelY.Formula2);

                        result = valueX.CompareTo(valueY);

                        break;

                    // Same pattern for Formula3.
                    case StringUtils.Formula3:
                        if (objMarketWatchModelX.Formula3 != StringUtils.EmptyStr)
                            valueX = Convert.ToDouble(objMarketWatchModelX.Formula3);

                        if (objMarketWatchModelY.Formula3 != StringUtils.EmptyStr)
                            valueY = Convert.ToDouble(objMarketWatchModelY.Formula3);

                        result = valueX.CompareTo(valueY);

                        break;

                    // Same pattern for Formula4; a blank value on either side counts as 0.
                    case StringUtils.Formula4:
                        if (objMarketWatchModelX.Formula4 != StringUtils.EmptyStr)
                            valueX = Convert.ToDouble(objMarketWatchModelX.Formula4);

                        if (objMarketWatchModelY.Formula4 != StringUtils.EmptyStr)
                            valueY = Convert.ToDouble(objMarketWatchModelY.Formula4);

                        result = valueX.CompareTo(valueY);

                        break;
                }
            }
            catch (Exception ex)
            {
                // Any failure in any case is logged and the pair reported as equal: a bad cast, a
                // missing property, unparseable text, an overflow or a missing depth entry. One
                // bad row does not stop the sort, but its final position is then whatever the sort
                // routine gives equal items.
                ExceptionUtility.LogError(ex, -1, StringUtils.EmptyStr);
                return 0;
            }
            return result;
        }

        /// <summary>
        /// IComparer entry point called by the sort routine. Mode 0 returns -1 for every pair
        /// without looking at the rows. Mode 1 returns the ascending result of Data_Sorting. Any
        /// other mode multiplies that result by -1 for descending order. For example, with mode 2
        /// and a left row holding the larger value, Data_Sorting gives 1 and Compare returns -1,
        /// placing that row first.
        /// </summary>
        public int Compare(object x, object y)
        {
            if (_SortMode == 0)
                return -1;
            else
            {
                // Data_Sorting returns 0 after an exception, and 0 times either sign is still 0,
                // so a failed comparison stays equal in both directions.
                return ((_SortMode == 1) ? 1 : -1) * Data_Sorting(x, y, _SortColumn);
            }
        }
    }
}
