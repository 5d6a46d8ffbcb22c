/*
 * Provides the small projections and predicates that OrderEntryVM's queries use over its scrip,
 * derivative, currency, commodity, client and position collections. Their signatures fit LINQ
 * selector, predicate and result-selector delegates. QueryLambdas holds no state of its own; its
 * members read a property, test one, return their argument, build a group, or read
 * CommonFunctions.ScripBlockLst and results of b.wn members. The four filter classes work like
 * hand-written closures: a caller sets their public fields first, then passes their methods as
 * predicates. The predicates compare against those fields at each call, so changing a field
 * changes every later evaluation.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using 슥;
using BroadcastReceiver;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;
using ClientMaster = CommonFrontEnd.SharedMemories.MasterSharedMemory.ClientMaster;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : BaseViewModel
    {
        private sealed partial class QueryLambdas
        {
            /// <summary>
            /// Projects an int-keyed dictionary entry to its ScripDetails value and drops the key;
            /// SelectScripDetails2 through 13 return exactly the same thing.
            /// </summary>
            internal ScripDetails SelectScripDetails1(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails2(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails3(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails4(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails5(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails6(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails7(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails8(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails9(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails10(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails11(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            /// <summary>
            /// True only when InstrumentType is exactly the character 'E'; the test is
            /// case-sensitive, so 'e' counts as non-equity. IsNotEquity1 is its exact complement,
            /// so together they split any sequence with no element lost or counted twice.
            /// </summary>
            internal bool IsEquity1(ScripMasterBase x) => x.InstrumentType == 'E';

            internal long GetScripCode1(ScripMasterBase i) => i.ScripCode;

            internal bool IsNotEquity1(ScripMasterBase x) => x.InstrumentType != 'E';

            internal long GetScripCode2(ScripMasterBase i) => i.ScripCode;

            /// <summary>
            /// Reads ScripCode from the entry's value rather than its key; GetEntryKey1 returns the
            /// key itself, and the two agree only if the dictionary was keyed by scrip code.
            /// </summary>
            internal long GetEntryScripCode(KeyValuePair<long, ScripMasterBase> i) => i.Value.ScripCode;

            internal long GetEntryKey1(KeyValuePair<long, ScripMasterBase> i) => i.Key;

            internal ScripMasterBase GetEntryValue1(KeyValuePair<long, ScripMasterBase> i) => i.Value;

            /// <summary>
            /// Overload of GetScripCode1 for NseEquityBase; the compiler picks the overload from
            /// the delegate's parameter type, not from the runtime type of the element.
            /// </summary>
            internal long GetScripCode1(NseEquityBase i) => i.ScripCode;

            /// <summary>
            /// Same equity split as IsEquity1 and IsNotEquity1, here paired with ScripId
            /// projections instead of scrip codes.
            /// </summary>
            internal bool IsEquity2(ScripMasterBase x) => x.InstrumentType == 'E';

            internal string GetScripId1(ScripMasterBase i) => i.ScripId;

            internal bool IsNotEquity2(ScripMasterBase x) => x.InstrumentType != 'E';

            internal string GetScripId2(ScripMasterBase i) => i.ScripId;

            internal string GetEntryScripId(KeyValuePair<long, ScripMasterBase> i) => i.Value.ScripId;

            internal long GetEntryKey2(KeyValuePair<long, ScripMasterBase> i) => i.Key;

            internal ScripMasterBase GetEntryValue2(KeyValuePair<long, ScripMasterBase> i) => i.Value;

            internal string GetScripId1(NseEquityBase i) => i.ScripId;

            /// <summary>
            /// Third copy of the equity split, paired with ScripName projections.
            /// </summary>
            internal bool IsEquity3(ScripMasterBase x) => x.InstrumentType == 'E';

            internal string GetScripName1(ScripMasterBase i) => i.ScripName;

            internal bool IsNotEquity3(ScripMasterBase x) => x.InstrumentType != 'E';

            internal string GetScripName2(ScripMasterBase i) => i.ScripName;

            internal string GetEntryScripName(KeyValuePair<long, ScripMasterBase> i) => i.Value.ScripName;

            internal long GetEntryKey3(KeyValuePair<long, ScripMasterBase> i) => i.Key;

            internal ScripMasterBase GetEntryValue3(KeyValuePair<long, ScripMasterBase> i) => i.Value;

            internal string GetScripName1(NseEquityBase i) => i.ScripName;

            internal string GetShortClientId1(ClientProfilingModel x) => x.ShortClientId;

            internal string GetShortClientId2(ClientProfilingModel i) => i.ShortClientId;

            /// <summary>
            /// Reads ShortClientId from the ClientMaster value and ignores the string key of the
            /// entry.
            /// </summary>
            internal string GetShortClientId1(KeyValuePair<string, ClientMaster> i) => i.Value.ShortClientId;

            internal string GetShortClientId2(KeyValuePair<string, ClientMaster> i) => i.Value.ShortClientId;

            /// <summary>
            /// b.wn.싧쌏() is called again for every entry tested, and its result is passed to
            /// Status.Equals, so the comparison follows the Equals of Status's runtime type;
            /// HasExpectedStatus2 performs the identical test.
            /// </summary>
            internal bool HasExpectedStatus1(KeyValuePair<long, BowClientProfilingModel> bowShortClients) => bowShortClients.Value.Status.Equals(b.wn.싧쌏());

            internal string GetLoginId1(KeyValuePair<long, BowClientProfilingModel> bowShortClients) => bowShortClients.Value.LoginId;

            /// <summary>
            /// TickSize comes back as double for ScripMasterBase but as int for derivative,
            /// currency and commodity masters and as long for NCDEXMaster, so code that combines
            /// them must handle each numeric type separately.
            /// </summary>
            internal int GetMarketLot1(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.MarketLot;

            internal double GetTickSize1(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.TickSize;

            internal long GetFaceValue1(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.FaceValue;

            internal int GetSettlementType1(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.SettlementType;

            /// <summary>
            /// GetGsmFlag1 and GetGsmFlag2 both read Filler2_GSM and return the same value.
            /// </summary>
            internal int GetGsmFlag1(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.Filler2_GSM;

            internal int GetGsmFlag2(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.Filler2_GSM;

            internal int GetMinimumLotSize(KeyValuePair<long, DerivativeMasterBase> scrip) => scrip.Value.MinimumLotSize;

            internal int GetTickSize(KeyValuePair<long, DerivativeMasterBase> scrip) => scrip.Value.TickSize;

            /// <summary>
            /// Currency lots come from QuantityMultiplier, typed long, while the derivative
            /// projections above read an int MinimumLotSize.
            /// </summary>
            internal long GetQuantityMultiplier(KeyValuePair<long, CurrencyMasterBase> scrip) => scrip.Value.QuantityMultiplier;

            internal int GetTickSize1(KeyValuePair<long, CurrencyMasterBase> scrip) => scrip.Value.TickSize;

            internal int GetMarketLot(KeyValuePair<long, ZALVITROCommodityMasterBaseCO> scrip) => scrip.Value.MarketLot;

            internal int GetTickSize(KeyValuePair<long, ZALVITROCommodityMasterBaseCO> scrip) => scrip.Value.TickSize;

            /// <summary>
            /// Repeats the GetMarketLot1 to GetGsmFlag2 projections with identical bodies.
            /// </summary>
            internal int GetMarketLot2(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.MarketLot;

            internal double GetTickSize2(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.TickSize;

            internal long GetFaceValue2(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.FaceValue;

            internal int GetSettlementType2(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.SettlementType;

            internal int GetGsmFlag3(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.Filler2_GSM;

            internal int GetGsmFlag4(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.Filler2_GSM;

            internal int GetMarketLot3(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.MarketLot;

            internal double GetTickSize3(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.TickSize;

            internal long GetFaceValue3(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.FaceValue;

            internal int GetSettlementType3(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.SettlementType;

            internal int GetMarketLot4(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.MarketLot;

            internal double GetTickSize4(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.TickSize;

            internal int GetMarketLot5(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.MarketLot;

            internal double GetTickSize5(KeyValuePair<long, ScripMasterBase> scrip) => scrip.Value.TickSize;

            /// <summary>
            /// Overload for CurrencyMasterBase that reads MinimumLotSize, unlike
            /// GetQuantityMultiplier, which reads a different property of the same type.
            /// </summary>
            internal int GetMinimumLotSize(KeyValuePair<long, CurrencyMasterBase> scrip) => scrip.Value.MinimumLotSize;

            internal int GetTickSize2(KeyValuePair<long, CurrencyMasterBase> scrip) => scrip.Value.TickSize;

            /// <summary>
            /// NCDEX lot and tick come from NCDDeliveryLotQuantity and NCDTickSize, both returned
            /// as long.
            /// </summary>
            internal long GetDeliveryLotQuantity(KeyValuePair<long, NCDEXMaster> scrip) => scrip.Value.NCDDeliveryLotQuantity;

            internal long GetTickSize(KeyValuePair<long, NCDEXMaster> scrip) => scrip.Value.NCDTickSize;

            /// <summary>
            /// MCX uses MCBoardLot as its lot and MCPriceTick as its tick, both long.
            /// </summary>
            internal long GetBoardLot(KeyValuePair<long, MCXMaster> scrip) => scrip.Value.MCBoardLot;

            internal long GetPriceTick(KeyValuePair<long, MCXMaster> scrip) => scrip.Value.MCPriceTick;

            internal ScripDetails SelectScripDetails12(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            internal ScripDetails SelectScripDetails13(KeyValuePair<int, ScripDetails> entry) => entry.Value;

            /// <summary>
            /// Casts the untyped value to NetPosition before reading ScripCode. An entry holding
            /// another type throws InvalidCastException, and a null value throws
            /// NullReferenceException, so the dictionary must hold only non-null NetPosition
            /// values.
            /// </summary>
            internal long GetPositionScripCode(KeyValuePair<string, object> entry) => ((NetPosition)entry.Value).ScripCode;

            /// <summary>
            /// Returns the value still typed as object with no cast, so values of any type pass
            /// through.
            /// </summary>
            internal object GetPositionValue(KeyValuePair<string, object> entry) => entry.Value;

            /// <summary>
            /// Calls ToList to enumerate the elements once and hands the new list to the Group
            /// constructor. For example, key 500 with three elements yields a list of count 3. An
            /// empty sequence gives an empty list, not null.
            /// </summary>
            internal Group<long, List<object>> CreateGroup(long key, IEnumerable<object> e) => new Group<long, List<object>>(key, e.ToList());

            /// <summary>
            /// The instrument name is read from a different property on each master type
            /// (ITPInstrumenName, SCInstrumentName, NCDInstrumentName, MCInstrumentName); overloads
            /// keep the call sites uniform.
            /// </summary>
            internal string GetInstrumentName(ITPMaster x) => x.ITPInstrumenName;

            internal string GetInstrumentName(SLBMaster x) => x.SCInstrumentName;

            /// <summary>
            /// InstrumentType is a string on DerivativeMasterBase, unlike the char on
            /// ScripMasterBase tested against 'E' above.
            /// </summary>
            internal string GetInstrumentType(DerivativeMasterBase x) => x.InstrumentType;

            internal string GetOptionType(DerivativeMasterBase x) => x.OptionType;

            internal string GetInstrumentType(CurrencyMasterBase x) => x.InstrumentType;

            internal string GetOptionType(CurrencyMasterBase x) => x.OptionType;

            internal string GetInstrumentName(NCDEXMaster x) => x.NCDInstrumentName;

            internal string GetOptionType(NCDEXMaster x) => x.NCDOptionType;

            internal string GetInstrumentName(MCXMaster x) => x.MCInstrumentName;

            internal string GetOptionType(MCXMaster x) => x.MCOptionType;

            /// <summary>
            /// GetUnderlyingAsset1 through 6 return the same property; they differ only in name.
            /// </summary>
            internal string GetUnderlyingAsset1(DerivativeMasterBase i) => i.UnderlyingAsset;

            internal string GetUnderlyingAsset2(DerivativeMasterBase i) => i.UnderlyingAsset;

            /// <summary>
            /// Identity projection: returns its argument unchanged, so a Select using it yields the
            /// same elements in the same order. The SelectDerivative, SelectCurrency and
            /// SelectCommodity members below all behave this way.
            /// </summary>
            internal DerivativeMasterBase SelectDerivative1(DerivativeMasterBase update) => update;

            internal string GetUnderlyingAsset3(DerivativeMasterBase i) => i.UnderlyingAsset;

            internal string GetUnderlyingAsset4(DerivativeMasterBase i) => i.UnderlyingAsset;

            internal DerivativeMasterBase SelectDerivative2(DerivativeMasterBase update) => update;

            internal string GetUnderlyingAsset5(DerivativeMasterBase i) => i.UnderlyingAsset;

            internal string GetUnderlyingAsset6(DerivativeMasterBase i) => i.UnderlyingAsset;

            internal DerivativeMasterBase SelectDerivative3(DerivativeMasterBase update) => update;

            internal string GetUnderlyingAsset1(CurrencyMasterBase i) => i.UnderlyingAsset;

            /// <summary>
            /// Substring test with string.Contains, which is ordinal and case-sensitive, so any
            /// InstrumentType containing the value passes, not only an equal one. A null
            /// InstrumentType throws NullReferenceException.
            /// </summary>
            internal bool IsMatchingInstrumentType1(CurrencyMasterBase x) => x.InstrumentType.Contains(b.wn.슴슾());

            internal string GetUnderlyingAsset2(CurrencyMasterBase i) => i.UnderlyingAsset;

            internal bool IsMatchingInstrumentType2(CurrencyMasterBase x) => x.InstrumentType.Contains(b.wn.슴슾());

            internal CurrencyMasterBase SelectCurrency1(CurrencyMasterBase update) => update;

            internal string GetUnderlyingAsset3(CurrencyMasterBase i) => i.UnderlyingAsset;

            internal CurrencyMasterBase SelectCurrency2(CurrencyMasterBase update) => update;

            internal string GetUnderlyingAsset4(CurrencyMasterBase i) => i.UnderlyingAsset;

            internal CurrencyMasterBase SelectCurrency3(CurrencyMasterBase update) => update;

            /// <summary>
            /// Commodity masters expose the underlying as Asset rather than UnderlyingAsset.
            /// </summary>
            internal string GetAsset1(ZALVITROCommodityMasterBaseCO i) => i.Asset;

            internal ZALVITROCommodityMasterBaseCO SelectCommodity1(ZALVITROCommodityMasterBaseCO update) => update;

            internal string GetAsset2(ZALVITROCommodityMasterBaseCO i) => i.Asset;

            internal ZALVITROCommodityMasterBaseCO SelectCommodity2(ZALVITROCommodityMasterBaseCO update) => update;

            /// <summary>
            /// ExpiryDate is a string here, so ordering by it is text order, which matches date
            /// order only when the stored format sorts that way.
            /// </summary>
            internal string GetExpiryDate1(DerivativeMasterBase i) => i.ExpiryDate;

            internal DerivativeMasterBase SelectDerivative4(DerivativeMasterBase update) => update;

            internal string GetExpiryDate2(DerivativeMasterBase i) => i.ExpiryDate;

            internal DerivativeMasterBase SelectDerivative5(DerivativeMasterBase update) => update;

            internal string GetExpiryDate3(DerivativeMasterBase i) => i.ExpiryDate;

            internal DerivativeMasterBase SelectDerivative6(DerivativeMasterBase update) => update;

            /// <summary>
            /// Returns the string unchanged; SelectText2 and SelectText3 are the same.
            /// </summary>
            internal string SelectText1(string text) => text;

            internal string GetExpiryDate1(CurrencyMasterBase i) => i.ExpiryDate;

            internal CurrencyMasterBase SelectCurrency4(CurrencyMasterBase update) => update;

            internal string GetExpiryDate2(CurrencyMasterBase i) => i.ExpiryDate;

            internal CurrencyMasterBase SelectCurrency5(CurrencyMasterBase update) => update;

            internal string GetExpiryDate3(CurrencyMasterBase i) => i.ExpiryDate;

            internal CurrencyMasterBase SelectCurrency6(CurrencyMasterBase update) => update;

            internal string SelectText2(string text) => text;

            /// <summary>
            /// On commodity masters ExpiryDate is a DateTime, so ordering by it is chronological,
            /// unlike the string expiry of derivative and currency masters.
            /// </summary>
            internal DateTime GetExpiryDate1(ZALVITROCommodityMasterBaseCO i) => i.ExpiryDate;

            internal ZALVITROCommodityMasterBaseCO SelectCommodity3(ZALVITROCommodityMasterBaseCO update) => update;

            internal DateTime GetExpiryDate2(ZALVITROCommodityMasterBaseCO i) => i.ExpiryDate;

            internal ZALVITROCommodityMasterBaseCO SelectCommodity4(ZALVITROCommodityMasterBaseCO update) => update;

            internal string SelectText3(string text) => text;

            /// <summary>
            /// StrikePrice is long on derivative and currency masters but int on commodity masters,
            /// as the overloads below show.
            /// </summary>
            internal long GetStrikePrice1(DerivativeMasterBase i) => i.StrikePrice;

            internal DerivativeMasterBase SelectDerivative7(DerivativeMasterBase update) => update;

            internal long GetStrikePrice2(DerivativeMasterBase i) => i.StrikePrice;

            internal DerivativeMasterBase SelectDerivative8(DerivativeMasterBase update) => update;

            internal long GetStrikePrice1(CurrencyMasterBase i) => i.StrikePrice;

            internal CurrencyMasterBase SelectCurrency7(CurrencyMasterBase update) => update;

            internal long GetStrikePrice2(CurrencyMasterBase i) => i.StrikePrice;

            internal CurrencyMasterBase SelectCurrency8(CurrencyMasterBase update) => update;

            internal int GetStrikePrice(ZALVITROCommodityMasterBaseCO i) => i.StrikePrice;

            internal ZALVITROCommodityMasterBaseCO SelectCommodity5(ZALVITROCommodityMasterBaseCO update) => update;

            internal DerivativeMasterBase SelectDerivative9(DerivativeMasterBase update) => update;

            internal DerivativeMasterBase SelectDerivative10(DerivativeMasterBase update) => update;

            internal DerivativeMasterBase SelectDerivative11(DerivativeMasterBase update) => update;

            internal CurrencyMasterBase SelectCurrency9(CurrencyMasterBase update) => update;

            internal CurrencyMasterBase SelectCurrency10(CurrencyMasterBase update) => update;

            internal CurrencyMasterBase SelectCurrency11(CurrencyMasterBase update) => update;

            internal ZALVITROCommodityMasterBaseCO SelectCommodity6(ZALVITROCommodityMasterBaseCO update) => update;

            internal ZALVITROCommodityMasterBaseCO SelectCommodity7(ZALVITROCommodityMasterBaseCO update) => update;

            /// <summary>
            /// ScripId overloads for derivative and currency masters; GetScripId1 and GetScripId2
            /// read the same property.
            /// </summary>
            internal string GetScripId1(DerivativeMasterBase i) => i.ScripId;

            internal string GetScripId2(DerivativeMasterBase i) => i.ScripId;

            internal string GetScripId1(CurrencyMasterBase i) => i.ScripId;

            internal string GetScripId2(CurrencyMasterBase i) => i.ScripId;

            /// <summary>
            /// Commodity masters are projected to InstrumentLongName where other masters use
            /// ScripId.
            /// </summary>
            internal string GetInstrumentLongName(ZALVITROCommodityMasterBaseCO i) => i.InstrumentLongName;

            /// <summary>
            /// Same test as HasExpectedStatus1, including a fresh call to b.wn.싧쌏() per entry.
            /// </summary>
            internal bool HasExpectedStatus2(KeyValuePair<long, BowClientProfilingModel> bowShortClients) => bowShortClients.Value.Status.Equals(b.wn.싧쌏());

            internal string GetLoginId2(KeyValuePair<long, BowClientProfilingModel> bowShortClients) => bowShortClients.Value.LoginId;

            /// <summary>
            /// Takes the short ID from the ClientMaster value; the string key of the entry is not
            /// consulted.
            /// </summary>
            internal string GetShortClientId3(KeyValuePair<string, ClientMaster> xNdShortClientsMaster) => xNdShortClientsMaster.Value.ShortClientId;

            internal string GetShortClientId4(KeyValuePair<string, ClientMaster> xNdShortClientsMaster) => xNdShortClientsMaster.Value.ShortClientId;

            /// <summary>
            /// Passes only equity scrips whose GroupName is absent from
            /// CommonFunctions.ScripBlockLst. &amp;&amp; short-circuits, so the list is consulted
            /// only for 'E' instruments. The list is read at each call, so changes to it affect
            /// queries evaluated afterwards.
            /// </summary>
            internal bool IsUnblockedEquity1(ScripMasterBase scripMaster) => scripMaster.InstrumentType == 'E' && !CommonFunctions.ScripBlockLst.Contains(scripMaster.GroupName);

            internal long GetScripCode3(ScripMasterBase scripMaster) => scripMaster.ScripCode;

            /// <summary>
            /// &amp;&amp; binds tighter than ||, giving two separate ranges, each with an inclusive
            /// lower and exclusive upper bound. Traced: 400000 and 699998 pass, 499999 and 699999
            /// fail, and 500000 falls between the ranges and fails.
            /// </summary>
            internal bool IsInSpecialRange1(ScripMasterBase scripMaster) => scripMaster.ScripCode >= 400000 && scripMaster.ScripCode < 499999 || scripMaster.ScripCode >= 600000 && scripMaster.ScripCode < 699999;

            internal long GetScripCode4(ScripMasterBase scripMaster) => scripMaster.ScripCode;

            /// <summary>
            /// Complement of IsUnblockedEquity1 on instrument type only; a scrip whose GroupName is
            /// in ScripBlockLst fails both tests and is dropped by both.
            /// </summary>
            internal bool IsUnblockedNonEquity1(ScripMasterBase scripMaster) => scripMaster.InstrumentType != 'E' && !CommonFunctions.ScripBlockLst.Contains(scripMaster.GroupName);

            internal long GetScripCode5(ScripMasterBase scripMaster) => scripMaster.ScripCode;

            /// <summary>
            /// Same two ranges and bounds as IsInSpecialRange1.
            /// </summary>
            internal bool IsInSpecialRange2(ScripMasterBase scripMaster) => scripMaster.ScripCode >= 400000 && scripMaster.ScripCode < 499999 || scripMaster.ScripCode >= 600000 && scripMaster.ScripCode < 699999;

            internal long GetScripCode6(ScripMasterBase scripMaster) => scripMaster.ScripCode;

            internal long GetScripCode7(ScripMasterBase scripMaster) => scripMaster.ScripCode;

            internal long GetScripCode2(NseEquityBase i) => i.ScripCode;

            /// <summary>
            /// Repeats the blocked-group equity split, here paired with ScripId projections.
            /// </summary>
            internal bool IsUnblockedEquity2(ScripMasterBase scripMaster) => scripMaster.InstrumentType == 'E' && !CommonFunctions.ScripBlockLst.Contains(scripMaster.GroupName);

            internal string GetScripId3(ScripMasterBase scripMaster) => scripMaster.ScripId;

            internal bool IsUnblockedNonEquity2(ScripMasterBase scripMaster) => scripMaster.InstrumentType != 'E' && !CommonFunctions.ScripBlockLst.Contains(scripMaster.GroupName);

            internal string GetScripId4(ScripMasterBase scripMaster) => scripMaster.ScripId;

            internal string GetScripId5(ScripMasterBase scripMaster) => scripMaster.ScripId;

            internal string GetScripId2(NseEquityBase i) => i.ScripId;

            /// <summary>
            /// Third copy of the blocked-group split, paired with ScripName projections.
            /// </summary>
            internal bool IsUnblockedEquity3(ScripMasterBase scripMaster) => scripMaster.InstrumentType == 'E' && !CommonFunctions.ScripBlockLst.Contains(scripMaster.GroupName);

            internal string GetScripName3(ScripMasterBase scripMaster) => scripMaster.ScripName;

            internal bool IsUnblockedNonEquity3(ScripMasterBase scripMaster) => scripMaster.InstrumentType != 'E' && !CommonFunctions.ScripBlockLst.Contains(scripMaster.GroupName);

            internal string GetScripName4(ScripMasterBase scripMaster) => scripMaster.ScripName;

            internal string GetScripName5(ScripMasterBase scripMaster) => scripMaster.ScripName;

            internal string GetScripName2(NseEquityBase i) => i.ScripName;

            internal DerivativeMasterBase SelectDerivative12(DerivativeMasterBase update) => update;

            internal DerivativeMasterBase SelectDerivative13(DerivativeMasterBase update) => update;

            internal DerivativeMasterBase SelectDerivative14(DerivativeMasterBase update) => update;

            /// <summary>
            /// Same substring test as IsMatchingInstrumentType1.
            /// </summary>
            internal bool IsMatchingInstrumentType3(CurrencyMasterBase x) => x.InstrumentType.Contains(b.wn.슴슾());

            internal CurrencyMasterBase SelectCurrency12(CurrencyMasterBase update) => update;

            internal CurrencyMasterBase SelectCurrency13(CurrencyMasterBase update) => update;

            internal CurrencyMasterBase SelectCurrency14(CurrencyMasterBase update) => update;

            internal ZALVITROCommodityMasterBaseCO SelectCommodity8(ZALVITROCommodityMasterBaseCO update) => update;

            internal ZALVITROCommodityMasterBaseCO SelectCommodity9(ZALVITROCommodityMasterBaseCO update) => update;
        }

        /// <summary>
        /// Predicates matching clients against a ScripWiseDetailPositionModel. Both fields must be
        /// assigned before any predicate runs, since each predicate dereferences one of them and
        /// throws NullReferenceException when it is null.
        /// </summary>
        private sealed class ScripWisePositionClientFilter
        {
            /// <summary>
            /// The position whose ClientID the client predicates compare against; it is read at
            /// each call, not copied.
            /// </summary>
            public ScripWiseDetailPositionModel position;

            public OrderEntryVM owner;

            public ScripWisePositionClientFilter()
            {
            }

            /// <summary>
            /// Matches a BOW client whose LoginId equals the position's ClientID.
            /// </summary>
            internal bool IsPositionClient(BowClientProfilingModel cli) => cli.LoginId == position.ClientID;

            /// <summary>
            /// Reads owner.BOWShortClientSelectedText at call time, so a query evaluated after the
            /// selection changes uses the new text.
            /// </summary>
            internal bool IsSelectedBowClient(BowClientProfilingModel cli) => cli.LoginId == owner.BOWShortClientSelectedText;

            /// <summary>
            /// Matches a ClientMaster by CompleteClientId, not ShortClientId, against the
            /// position's ClientID; the string key of the entry is ignored.
            /// </summary>
            internal bool IsPositionClient(KeyValuePair<string, ClientMaster> ce) => ce.Value.CompleteClientId == position.ClientID;
        }

        /// <summary>
        /// Same three predicates as ScripWisePositionClientFilter, but driven by a
        /// CWSWDetailPositionModel.
        /// </summary>
        private sealed class ClientScripPositionClientFilter
        {
            public CWSWDetailPositionModel position;

            public OrderEntryVM owner;

            public ClientScripPositionClientFilter()
            {
            }

            /// <summary>
            /// LoginId is compared with this position's ClientID, as in the scrip-wise filter.
            /// </summary>
            internal bool IsPositionClient(BowClientProfilingModel cli) => cli.LoginId == position.ClientID;

            internal bool IsSelectedBowClient(BowClientProfilingModel cli) => cli.LoginId == owner.BOWShortClientSelectedText;

            /// <summary>
            /// Uses the full CompleteClientId of each ClientMaster value.
            /// </summary>
            internal bool IsPositionClient(KeyValuePair<string, ClientMaster> ce) => ce.Value.CompleteClientId == position.ClientID;
        }

        /// <summary>
        /// Holds one scrip code for its entry predicates; set scripCode before they are evaluated.
        /// </summary>
        private sealed class ScripCodeFilter
        {
            public long scripCode;

            public ScripCodeFilter()
            {
            }

            /// <summary>
            /// The int key is widened to long for the comparison. A scripCode above int.MaxValue,
            /// such as 3000000000, therefore matches no entry instead of wrapping to a negative
            /// key.
            /// </summary>
            internal bool IsScripCode(KeyValuePair<int, ScripDetails> entry) => entry.Key == scripCode;

            /// <summary>
            /// Same test as IsScripCode.
            /// </summary>
            internal bool IsScripCodeEntry(KeyValuePair<int, ScripDetails> entry) => entry.Key == scripCode;
        }

        /// <summary>
        /// Holds a short client ID for matching both profiling models and master entries.
        /// </summary>
        private sealed class ShortClientFilter
        {
            public string shortClientId;

            public ShortClientFilter()
            {
            }

            /// <summary>
            /// String == is ordinal and case-sensitive, so "ab" does not match "AB". A null
            /// shortClientId matches only clients whose ShortClientId is also null.
            /// </summary>
            internal bool IsShortClient(ClientProfilingModel client) => client.ShortClientId == shortClientId;

            /// <summary>
            /// Overload that reads ShortClientId from the ClientMaster value of the entry.
            /// </summary>
            internal bool IsShortClient(KeyValuePair<string, ClientMaster> ce) => ce.Value.ShortClientId == shortClientId;
        }

        /// <summary>
        /// Same predicates and key widening as ScripCodeFilter, kept as a separate class with its
        /// own scripCode field.
        /// </summary>
        private sealed class SelectedScripCodeFilter
        {
            public long scripCode;

            public SelectedScripCodeFilter()
            {
            }

            /// <summary>
            /// Widens the int key to long before comparing with scripCode.
            /// </summary>
            internal bool IsScripCode(KeyValuePair<int, ScripDetails> entry) => entry.Key == scripCode;

            internal bool IsScripCodeEntry(KeyValuePair<int, ScripDetails> entry) => entry.Key == scripCode;
        }
    }
}
