using System.Collections.Concurrent;
using BroadcastReceiver;
using CommonFrontEnd.SharedMemories;

namespace 슥
{
    internal class CMemory : SIngletonClass
    {
    }

    /// <summary>The broadcast scrip details as the order entry reads them.</summary>
    internal static class TouchlineMemory
    {
        public static ConcurrentDictionary<int, ScripDetails> TouchlineMemoryDict => BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict;
    }

    /// <summary>
    /// The scrip groups the order entry lists its equity and debt scrips from. Their codes are
    /// hidden like the other texts of this folder; each reads as a placeholder made from its name.
    /// </summary>
    internal static class LstGroup
    {
        public static readonly string 슶 = "LstGroup슶";
        public static readonly string 슾 = "LstGroup슾";
        public static readonly string 슱 = "LstGroup슱";
        public static readonly string 슶슶 = "LstGroup슶슶";
        public static readonly string 슾슾 = "LstGroup슾슾";
        public static readonly string 슶슴 = "LstGroup슶슴";
        public static readonly string 슾슴 = "LstGroup슾슴";
    }

    /// <summary>The texts the order entry's market order checks compare with.</summary>
    internal class LangMgr
    {
        private static LangMgr _instance;
        public static LangMgr GetInstance => _instance ?? (_instance = new LangMgr());

        /// <summary>The order type of a market order.</summary>
        public string objOrderType() => CommonFrontEnd.Common.Enumerations.OrderTypeList.G.ToString();
        public string objScrEquity() => CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString();
        public string objScrDebt() => CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString();
        public string objScrEGR() => CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString();
        public string objScrDerivative() => CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString();
        public string objScrCurrency() => CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString();
        public string objScrCommodity() => CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString();
        public string objBuyMktPro() => CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.B.ToString();
        public string objSellMktPro() => CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.S.ToString();
        /// <summary>The category a validation reports a blocking error under.</summary>
        public string objBusinessError() => CommonFrontEnd.Common.CPDisplayMessage.GetStringValue();
        /// <summary>The category a validation reports a warning to be confirmed under.</summary>
        public string objQVErr() => CommonFrontEnd.Common.CPSubWin.GetStringValue();
        /// <summary>The screen the CP code and surveillance checks report for.</summary>
        public string objCPIsCompulsory() => "Order Entry";
        public string objInstNotAvailable() => "Institution";
        public string objEntitlementCode() => "Order";
    }

    /// <summary>The scrip data requests the order entry sends before it sets its tab order.</summary>
    internal static class ScripDataRequestHandler
    {
        /// <summary>Requests the selected scrip's market picture (best five) for the order entry.</summary>
        public static void Send_18703_19700_Request() => CommonFrontEnd.ViewModel.BestFiveVM.MemberQueryBF();
    }
}

namespace CommonFrontEnd.ViewModel.OrderEntryViewModel
{
    // The login session read under the name the order entry sets its last side through.
    internal class OrderValidations : SharedMemories.SIngletonClass
    {
    }
}
