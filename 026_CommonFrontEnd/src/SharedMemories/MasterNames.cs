using CommonFrontEnd.Common;
using ScripSegmentName = CommonFrontEnd.Common.Enumerations.Order.ScripSegment;
using IndustrySegment = CommonFrontEnd.Common.Enumerations.Order.IndustrySegment;

namespace CommonFrontEnd.SharedMemories
{
    // The master records' fields as the order entry and scrip screens read them: names that stand
    // for a field the loaders fill under another name, and the few values no master file carries.

    public partial class DerivativeMasterBase
    {
        public long ScripCode => ContractTokenNum;
        public string ScripName => InstrumentName;
        public string ScripSegment => ScripSegmentName.Derivative.ToString();
        public string InstrumentTypeZALVITRO => InstrumentType;
        public string UnderlyingAssetName => UnderlyingAsset;
        public string Unknown => InstrumentType;
        public string INSTRUMENT => OptionType;
        public long UnderlyingPriceInINR => StrikePrice;
        /// <summary>The market the contract trades in; no master file carries it.</summary>
        public string BestHab { get; set; }
    }

    public partial class CurrencyMasterBase
    {
        public long ScripCode => ContractTokenNum;
        public int MarketLot => MinimumLotSize;
        public string ScripSegment => ScripSegmentName.Currency.ToString();
        public string IndustrySegment => CommonFrontEnd.SharedMemories.IndustrySegmentName.Currency;
        public string UnderlyingAssetName => UnderlyingAsset;
        public string Unknown => InstrumentType;
        public string INSTRUMENT => OptionType;
        public long UnderlyingPriceInINR => StrikePrice;
        /// <summary>The market the contract trades in; no master file carries it.</summary>
        public string BestHub { get; set; }
    }

    public partial class ZALVITROCommodityMasterBaseCO
    {
        public long ContractTokenNumber => ScripCode;
        public string InstrumentType => ProductType;
        public string UnderlyingAsset => Asset;
        public string UnderlyingAssetName => Asset;
        public string ScripSegment => ScripSegmentName.Commodity.ToString();
        public string IndustrySegment => CommonFrontEnd.SharedMemories.IndustrySegmentName.Commodity;
        public string Unknown => ProductType;
        public string INSTRUMENT => OptionType;
        public long UnderlyingPriceInINR => StrikePrice;
        /// <summary>The market the contract trades in; no master file carries it.</summary>
        public string BestHub { get; set; }
        /// <summary>The complex instrument type of the contract; no commodity master file carries it.</summary>
        public int ComplexInstrumentType { get; set; }
    }

    internal static class IndustrySegmentName
    {
        public static readonly string Currency = IndustrySegment.Currency.GetDescription();
        public static readonly string Commodity = IndustrySegment.Commodity.GetDescription();
    }

    public partial class NseEquityBase
    {
        public string CompanyName => ScripName;
        public string Symbol => ScripIdNse;
        public long TokenNumber => ScripCode;
    }

    public partial class ScripMasterBase
    {
        /// <summary>The scrip's group (A, B, ...).</summary>
        public string Category => GroupName;
        public int GSM => Filler2_GSM;
        public string ISIN => IsinCode;
        public string Scrip_Cd => ScripId;
        public string Short_Name => ScripId;
        public string ShortName => ScripId;
        public string Scrip_Name => ScripName;
        /// <summary>The scrip's token record: its code.</summary>
        public ScripMasterBase stTokenNum => this;
    }

    public partial class MCXMaster
    {
        public long ScripCode => MCToken;
        public long MarketLot => MCBoardLot;
        public long TickSize => MCPriceTick;
    }

    public partial class NCDEXMaster
    {
        public long ScripCode => NCDToken;
        public long MarketLot => NCDBoardLotQuantity;
        public long TickSize => NCDTickSize;
    }
}
