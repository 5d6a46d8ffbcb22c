using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM
    {
        /// <summary>
        /// The criteria of a contract look-up (instrument type, option type, underlying, expiry,
        /// strike in hundredths, complex instrument type) and its three predicates: 슥 the
        /// complex-instrument contract (options for commodities), 싟 the option, 신 the future.
        /// </summary>
        private sealed class mz
        {
            public string 싟싮쌒;
            public string 싟싮식;
            public string 싟싮싗;
            public string 싟싮싮;
            public string 싟싮쌛;
            public int 싟싮싂;

            private bool Expiry(string expiry, string displayExpiry) => 싟싮싮 == expiry || 싟싮싮 == displayExpiry;

            internal bool 슥(DerivativeMasterBase x) => x.ComplexInstrumentType == 싟싮싂 && x.UnderlyingAsset == 싟싮싗 && Expiry(x.ExpiryDate, x.DisplayExpiryDate) && x.StrikePrice.ToString() == 싟싮쌛;
            internal bool 싟(DerivativeMasterBase x) => x.InstrumentType == 싟싮쌒 && x.OptionType == 싟싮식 && x.UnderlyingAsset == 싟싮싗 && Expiry(x.ExpiryDate, x.DisplayExpiryDate) && x.StrikePrice.ToString() == 싟싮쌛;
            internal bool 신(DerivativeMasterBase x) => x.InstrumentType == 싟싮쌒 && x.UnderlyingAsset == 싟싮싗 && Expiry(x.ExpiryDate, x.DisplayExpiryDate);

            internal bool 슥(CurrencyMasterBase x) => x.ComplexInstrumentType == 싟싮싂 && x.UnderlyingAsset == 싟싮싗 && Expiry(x.ExpiryDate, x.DisplayExpiryDate) && x.StrikePrice.ToString() == 싟싮쌛;
            internal bool 싟(CurrencyMasterBase x) => x.InstrumentType == 싟싮쌒 && x.OptionType == 싟싮식 && x.UnderlyingAsset == 싟싮싗 && Expiry(x.ExpiryDate, x.DisplayExpiryDate) && x.StrikePrice.ToString() == 싟싮쌛;
            internal bool 신(CurrencyMasterBase x) => x.InstrumentType == 싟싮쌒 && x.UnderlyingAsset == 싟싮싗 && Expiry(x.ExpiryDate, x.DisplayExpiryDate);

            internal bool 슥(ZALVITROCommodityMasterBaseCO x) => x.ProductType == 싟싮쌒 && x.OptionType == 싟싮식 && x.Asset == 싟싮싗 && Expiry(x.Expiry, x.DisplayExpiry) && x.StrikePrice.ToString() == 싟싮쌛;
            internal bool 싟(ZALVITROCommodityMasterBaseCO x) => x.ProductType == 싟싮쌒 && x.Asset == 싟싮싗 && Expiry(x.Expiry, x.DisplayExpiry);
        }
    }
}
