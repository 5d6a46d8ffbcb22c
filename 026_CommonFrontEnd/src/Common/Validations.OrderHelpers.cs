using System.Linq;
using CommonFrontEnd.Global;
using CommonFrontEnd.SharedMemories;
using ScripSegment = CommonFrontEnd.Common.Enumerations.Order.ScripSegment;

namespace CommonFrontEnd.Common
{
    public abstract partial class Validations
    {
        /// <summary>The message category of a refused value.</summary>
        private static class ErrorMessage
        {
            public static string GetStringValue() => "Error message";
        }

        /// <summary>The price a market order cannot be submitted at: there is none.</summary>
        private const long NOVALUE_INT = int.MinValue;

        /// <summary>The number of an order's segment: 0 equity, 1 derivatives, 2 currency, 3 commodity (the order of Limit.ExchangeList).</summary>
        private static int GetSegment(string segment)
        {
            if (segment == ScripSegment.Derivative.ToString()) return 1;
            if (segment == ScripSegment.Currency.ToString()) return 2;
            if (segment == ScripSegment.Commodity.ToString()) return 3;
            return 0;
        }

        /// <summary>
        /// The complex instrument type of a scrip: the spread masters' type for a spread or
        /// strategy contract of the segment, 1 (a single instrument) for any other.
        /// </summary>
        private static int GetComplexInstrumentType(long scripCode, int segment)
        {
            if (segment == 1 && MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO != null && MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO.ContainsKey(scripCode))
                return MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO[scripCode].ComplexInstrumentType;
            if (segment == 2 && MasterSharedMemory.objMasterCurrencySpreadDictBaseZALVITRO != null && MasterSharedMemory.objMasterCurrencySpreadDictBaseZALVITRO.ContainsKey(scripCode))
                return MasterSharedMemory.objMasterCurrencySpreadDictBaseZALVITRO[scripCode].ComplexInstrumentType;
            if (segment == 3 && MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO != null && MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO.ContainsKey(scripCode))
                return 2;
            return 1;
        }

        /// <summary>
        /// The rate a market order of the side would be submitted at (the best opposite rate, else
        /// the last traded one), or NOVALUE_INT when the scrip has none yet. The third argument
        /// (an amendment) does not change the rate.
        /// </summary>
        private static long GetPriceToSubmitMarket(long scripCode, string buySellIndicator, bool isModify)
        {
            long price = CommonFunctions.GetPrice(scripCode, buySellIndicator);
            return price > 0 ? price : NOVALUE_INT;
        }

        /// <summary>
        /// Fills the legs of a spread contract: leg 0 the spread itself, legs 1 and 2 its near and
        /// far contracts from the spread master of the segment, with their scrip ids and the rates
        /// a market order would meet (the near leg on the order's side, the far leg on the other).
        /// </summary>
        private static void GetSpreadLegDetails(long scripCode, int segment, string buySellIndicator, string orderAction, ref SpreadLegInfo[] legs)
        {
            long leg1 = 0, leg2 = 0;
            if (segment == 1 && MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO != null && MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO.ContainsKey(scripCode))
            {
                leg1 = MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO[scripCode].ContractTokenNum_Leg1;
                leg2 = MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO[scripCode].ContractTokenNum_Leg2;
            }
            else if (segment == 2 && MasterSharedMemory.objMasterCurrencySpreadDictBaseZALVITRO != null && MasterSharedMemory.objMasterCurrencySpreadDictBaseZALVITRO.ContainsKey(scripCode))
            {
                leg1 = MasterSharedMemory.objMasterCurrencySpreadDictBaseZALVITRO[scripCode].ContractTokenNum_Leg1;
                leg2 = MasterSharedMemory.objMasterCurrencySpreadDictBaseZALVITRO[scripCode].ContractTokenNum_Leg2;
            }
            else if (segment == 3 && MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO != null && MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO.ContainsKey(scripCode))
            {
                leg1 = MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO[scripCode].ContractTokenNumLeg1;
                leg2 = MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO[scripCode].ContractTokenNumLeg2;
            }
            string otherSide = CommonFunctions.BuySellFullName(buySellIndicator) == "Buy" ? "S" : "B";
            SetLeg(legs[0], scripCode, buySellIndicator);
            SetLeg(legs[1], leg1, buySellIndicator);
            SetLeg(legs[2], leg2, otherSide);
        }

        private static void SetLeg(SpreadLegInfo leg, long scripCode, string buySellIndicator)
        {
            leg.ScripCodeLeg = scripCode;
            leg.BuySellIndicator = buySellIndicator;
            if (scripCode <= 0)
                return;
            if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(scripCode))
                leg.ScripIdLeg = MasterSharedMemory.objScripMasterDictAll[scripCode].ScripId;
            leg.PrevPricePaisa = leg.CurrPricePaisa;
            leg.CurrPricePaisa = CommonFunctions.GetPrice(scripCode, buySellIndicator);
        }

        /// <summary>
        /// Looks the client up in the alternate channel's client master: 0 when it is not there,
        /// 2 when its status is not the active one, 3 when it is blocked, 1 when it may trade.
        /// </summary>
        private static int CheckBow_ClientMaster(string client)
        {
            var clients = MasterSharedMemory.objBOWClientMasterDictBase;
            var entry = clients?.Values.FirstOrDefault(c => c.FullLoginId == client || c.CompleteClientId == client || c.ClientID == client);
            if (entry == null)
                return 0;
            string active = UtilityOrderDetails.GETInstance.IsactiveClientStatusCode;
            if (!string.IsNullOrEmpty(active) && entry.StatusCode != active)
                return 2;
            if (entry.IsBlocked)
                return 3;
            return 1;
        }
    }
}
