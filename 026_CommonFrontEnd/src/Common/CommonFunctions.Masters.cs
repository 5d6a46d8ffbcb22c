/*
 * Maps a scrip code to its attributes by asking the all-scrips master first and then the
 * derivative, currency or commodity masters, where a dictionary that is still null counts as not
 * holding the code. The four segment numbers 1 to 4 come from the order of segmentNames:
 * GetSegmentFromScripCode yields them, GetSegmentName takes them minus one, and GetSegment turns a
 * name back into one. Most overloads that take an exchange or segment, as enums or text, ignore
 * those arguments and pass only the code on. The price helpers read the broadcast ScripDetails of
 * the code and format them with the scrip's precision.
 */
using BroadcastReceiver;
using BroadcastMaster;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;
using System.Linq;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Look-ups of a scrip in the masters loaded at start (MasterSharedMemory) and in the
    /// broadcast memory. A scrip that no master holds gives an empty text or 0.
    /// </summary>
    public static partial class CommonFunctions
    {
        public const string EQUITY = "EQUITY";
        public const string DERIVATIVE = "DERIVATIVE";
        public const string CURRENCY = "CURRENCY";
        public const string COMMODITY = "COMMODITY";
        /// <summary>
        /// The position of each name plus one is the segment number used across this class, so
        /// reordering this array changes what GetSegment, GetSegmentName and GetSegmentID return.
        /// </summary>
        private static readonly string[] segmentNames = { EQUITY, DERIVATIVE, CURRENCY, COMMODITY };

        /// <summary>
        /// Returns null both when the all-scrips master is not loaded and when it lacks the code,
        /// so callers can fall through to the segment masters.
        /// </summary>
        private static ScripMasterAll MasterRow(long scripCode)
        {
            ScripMasterAll row;
            return MasterSharedMemory.objScripMasterDictAll != null && MasterSharedMemory.objScripMasterDictAll.TryGetValue(scripCode, out row) ? row : null;
        }

        /// <summary>
        /// A null master is treated as not holding the code, so look-ups made before a master is
        /// loaded fall to their defaults.
        /// </summary>
        private static bool Holds<T>(Dictionary<long, T> master, long scripCode)
        {
            return master != null && master.ContainsKey(scripCode);
        }

        /// <summary>
        /// The scrip's segment: 1 equity, 2 derivative, 3 currency, 4 commodity.
        /// </summary>
        public static int GetSegmentFromScripCode(long scripCode)
        {
            // Checked in the order derivative, currency, commodity, each with its spread master; a
            // code found in none falls to 1, so 1 also covers codes that no master holds.
            if (Holds(MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO, scripCode) || Holds(MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO, scripCode)) return 2;
            if (Holds(MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO, scripCode) || Holds(MasterSharedMemory.objMasterCurrencySpreadDictBaseZALVITRO, scripCode)) return 3;
            if (Holds(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO, scripCode) || Holds(MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO, scripCode)) return 4;
            return 1;
        }

        public static string GetSegmentName(int segmentIndex)
        {
            // Takes a zero-based index; for example segment number 3 arrives as 2 and gives
            // CURRENCY, while -1 or 4 give an empty text.
            return segmentIndex >= 0 && segmentIndex < segmentNames.Length ? segmentNames[segmentIndex] : string.Empty;
        }

        /// <summary>
        /// The scrip's segment name (EQUITY, DERIVATIVE, CURRENCY or COMMODITY).
        /// </summary>
        public static string GetSegmentID(long scripCode)
        {
            return GetSegmentName(GetSegmentFromScripCode(scripCode) - 1);
        }

        /// <summary>
        /// The number of a segment name, as GetSegmentFromScripCode gives it; 0 for another name.
        /// </summary>
        public static int GetSegment(string segment)
        {
            // The name is upper-cased and null becomes empty; Array.IndexOf gives -1 for no match,
            // so the +1 maps unknown names to 0. For example "currency" is found at index 2 and
            // gives 3.
            return Array.IndexOf(segmentNames, (segment ?? string.Empty).ToUpperInvariant()) + 1;
        }

        /// <summary>
        /// The one-letter flag of a segment (E, D, C or M).
        /// </summary>
        public static string SegmentFlag(string segment)
        {
            // The default branch takes both equity (1) and an unknown name (0), so any name
            // outside the other three gives "E".
            switch (GetSegment(segment))
            {
                case 2: return "D";
                case 3: return "C";
                case 4: return "M";
                default: return "E";
            }
        }

        public static bool ValidScripOrNot(long scripCode)
        {
            // A code counts as known when the all-scrips master holds it or any derivative,
            // currency or commodity master does, which shows up as a segment other than 1.
            return MasterRow(scripCode) != null || GetSegmentFromScripCode(scripCode) != 1;
        }

        /// <summary>
        /// The exchange and segment arguments are not used. The all-scrips master is asked first,
        /// then derivative, then currency; the commodity masters are not consulted here.
        /// </summary>
        public static string GetScripId(long scripCode, string exchange = null, string segment = null)
        {
            ScripMasterAll row = MasterRow(scripCode);
            if (row != null) return row.ScripId;
            DerivativeMasterBase der;
            if (MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO != null && MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.TryGetValue(scripCode, out der)) return der.ScripId;
            CurrencyMasterBase cur;
            if (MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO != null && MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.TryGetValue(scripCode, out cur)) return cur.ScripId;
            return string.Empty;
        }

        public static string GetScripId(long scripCode, Enumerations.Exchange exchange, Enumerations.Segment segment)
        {
            return GetScripId(scripCode, exchange.ToString(), segment.ToString());
        }

        public static long GetScripCodeFromScripID(string scripId)
        {
            long scripCode;
            // The id is trimmed before the look-up; a null id, a missing map or an unknown id all
            // give 0.
            return scripId != null && MasterSharedMemory.objScripMasterDictMap != null && MasterSharedMemory.objScripMasterDictMap.TryGetValue(scripId.Trim(), out scripCode) ? scripCode : 0;
        }

        public static long GetScripCode(string scripId, Enumerations.Exchange exchange, Enumerations.Segment segment)
        {
            return GetScripCodeFromScripID(scripId);
        }

        public static string GetScripName(long scripCode, string exchange = null, string segment = null)
        {
            // Falls back to the scrip id when the all-scrips master has no row, which can itself
            // be an empty text.
            return MasterRow(scripCode)?.ScripName ?? GetScripId(scripCode);
        }

        public static string GetScripName(long scripCode, Enumerations.Exchange exchange, Enumerations.Segment segment)
        {
            return GetScripName(scripCode);
        }

        public static int GetDecimal(long scripCode, string exchange = null, string segment = null)
        {
            ScripMasterAll row = MasterRow(scripCode);
            if (row != null) return row.Precision;
            DerivativeMasterBase der;
            if (MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO != null && MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.TryGetValue(scripCode, out der)) return der.Precision;
            CurrencyMasterBase cur;
            if (MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO != null && MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.TryGetValue(scripCode, out cur)) return cur.Precision;
            // When no master holds the code, a precision of 2 is assumed.
            return 2;
        }

        public static int GetDecimal(long scripCode, Enumerations.Exchange exchange, Enumerations.Segment segment)
        {
            return GetDecimal(scripCode);
        }

        public static string GetMarketLot(long scripCode)
        {
            ScripMasterAll row = MasterRow(scripCode);
            if (row != null) return row.MarketLot.ToString();
            DerivativeMasterBase der;
            if (MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO != null && MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.TryGetValue(scripCode, out der)) return der.MinimumLotSize.ToString();
            // A derivative's lot is its MinimumLotSize; a code in neither master gives "1".
            return "1";
        }

        public static double GetTradableLotValue(long scripCode)
        {
            ScripMasterAll row = MasterRow(scripCode);
            // A stored 0 is read as unset and replaced by 1, so the result is never 0.
            return row == null || row.TradableLotValue == 0 ? 1 : row.TradableLotValue;
        }

        public static long GetQuantityMultiplier(long scripCode, int moduleId = 0, string segment = null)
        {
            ScripMasterAll row = MasterRow(scripCode);
            // As with the lot value, a missing row or a multiplier of 0 gives 1.
            return row == null || row.QuantityMultiplier == 0 ? 1 : row.QuantityMultiplier;
        }

        public static double GetTickSize(long scripCode)
        {
            return MasterRow(scripCode)?.TickSize ?? 0;
        }

        public static string GetGroupName(long scripCode, string exchange = null, string segment = null)
        {
            return MasterRow(scripCode)?.GroupName ?? string.Empty;
        }

        public static string GetGroupName(long scripCode, Enumerations.Exchange exchange, Enumerations.Segment segment)
        {
            return GetGroupName(scripCode);
        }

        public static string GetGroupNamebyScripCode(long scripCode, Enumerations.Exchange exchange)
        {
            return GetGroupName(scripCode);
        }

        public static string GetInstrumentType(long scripCode, int segment)
        {
            // The derivative master is used only when the caller passes segment 2, while the
            // currency master is asked for any segment.
            if (segment == 2 && Holds(MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO, scripCode)) return MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripCode].InstrumentType;
            if (Holds(MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO, scripCode)) return MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[scripCode].InstrumentType;
            ScripMasterAll row = MasterRow(scripCode);
            // A '\0' instrument type in the all-scrips row is read as no type and gives an empty
            // text.
            return row == null || row.InstrumentType == '\0' ? string.Empty : row.InstrumentType.ToString();
        }

        public static string GetISIN(long scripCode, string exchange, string segment)
        {
            ScripMasterBase master;
            // The ZALVITRO text master is asked before the NSE one, so a code in both gets the
            // ZALVITRO ISIN.
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null && MasterSharedMemory.objMastertxtDictBaseZALVITRO.TryGetValue(scripCode, out master)) return master.IsinCode;
            if (MasterSharedMemory.objMastertxtDictBaseNSE != null && MasterSharedMemory.objMastertxtDictBaseNSE.TryGetValue(scripCode, out master)) return master.IsinCode;
            return string.Empty;
        }

        public static string GetExchangeFromScripcode(long scripCode)
        {
            // "NSE" only when the NSE text master holds the code and the ZALVITRO one does not;
            // every other case, unknown codes included, gives "ZALVITRO".
            return Holds(MasterSharedMemory.objMastertxtDictBaseNSE, scripCode) && !Holds(MasterSharedMemory.objMastertxtDictBaseZALVITRO, scripCode) ? "NSE" : "ZALVITRO";
        }

        /// <summary>
        /// The current settlement ("type/number", as the settlement master gives it and the trade
        /// processors split it), which the memory manager keeps in the session.
        /// </summary>
        public static string GetSettlementNo(long scripCode)
        {
            // The scrip code is not used: every scrip gets the same session value.
            return SIngletonClass.GETInstance.SettlementNo;
        }

        public static string GetStrikePrice(long scripCode, string exchange, string segment)
        {
            if (Holds(MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO, scripCode)) return MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripCode].StrikePrice.ToString();
            if (Holds(MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO, scripCode)) return MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[scripCode].StrikePrice.ToString();
            return string.Empty;
        }

        public static string GetExpiryDate(long scripCode, string exchange, string segment)
        {
            if (Holds(MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO, scripCode)) return MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripCode].DisplayExpiryDate;
            if (Holds(MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO, scripCode)) return MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[scripCode].DisplayExpiryDate;
            // After the derivative and currency masters, the all-scrips row's expiry is used, else
            // an empty text.
            return MasterRow(scripCode)?.ExpiryDate ?? string.Empty;
        }

        public static string GetAsset(long scripCode, string exchange, string segment)
        {
            if (Holds(MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO, scripCode)) return MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripCode].UnderlyingAsset;
            if (Holds(MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO, scripCode)) return MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[scripCode].UnderlyingAsset;
            return string.Empty;
        }

        /// <summary>
        /// The last traded price of the scrip from the broadcast (as text with its precision), or
        /// an empty text before any broadcast came.
        /// </summary>
        public static string GetLTPBCast(int scripCode, string instrumentType = null)
        {
            ScripDetails details;
            // A last trade rate of 0 is read as no trade yet and gives an empty text, the same as
            // a code with no broadcast entry.
            if (!BroadcastMasterMemory.objScripDetailsConDict.TryGetValue(scripCode, out details) || details.LastTradeRate_l == 0)
                return string.Empty;
            return DisplayInDecimalFormat(details.LastTradeRate_l, GetDecimal(scripCode));
        }

        /// <summary>
        /// The last traded rate of the scrip from the broadcast, else its close rate, scaled as broadcast.
        /// </summary>
        public static long GetPrice(long scripCode)
        {
            ScripDetails details;
            // The broadcast dictionary is keyed by int, so the code is narrowed before the
            // look-up. A scrip with no broadcast gives 0, and a scrip not yet traded gives its
            // close rate.
            if (!BroadcastMasterMemory.objScripDetailsConDict.TryGetValue((int)scripCode, out details)) return 0;
            return details.LastTradeRate_l != 0 ? details.LastTradeRate_l : details.CloseRate_l;
        }

        public static string DisplayBatchLTPClosePrice(long scripCode, int precision)
        {
            // The precision comes from the caller, not from the scrip's master row.
            return DisplayInDecimalFormat(GetPrice(scripCode), precision);
        }

        public static string PricePrecisionFormattingUsingScripcode(string value, long scripCode)
        {
            double number;
            // The text is parsed with the current culture; text that does not parse is returned
            // unchanged rather than formatted.
            return double.TryParse(value, out number) ? Format(number, GetDecimal(scripCode)) : value;
        }
    }
}
