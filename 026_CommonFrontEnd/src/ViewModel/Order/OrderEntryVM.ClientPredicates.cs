/*
 * Small predicates that test a client, profile, segment or master-table entry against the order
 * entry view model's current selection, plus a command handler that passes its argument to
 * OnWindowLoaded. Each predicate reads the selection members when it is invoked, not when a
 * delegate to it is created, so the result follows whatever ShortClientSelectedText,
 * clienttypeselected, ScripSelectedSegment, ScripSelectedCode, ScripCodeSelected or
 * BOWShortClientSelectedText hold at that moment. Client predicates use one of two matching rules:
 * either id field, or the short id alone. Keyed master predicates compare only the dictionary key
 * and never read the value. Many methods have identical bodies and differ only in name.
 */
using System.Collections.Generic;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using static CommonFrontEnd.SharedMemories.MasterSharedMemory;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
        /// <summary>
        /// Matches when the selected text equals either the short or the complete client id. For
        /// example, with ShortClientId "C1", CompleteClientId "C1-FULL" and a selection of
        /// "C1-FULL", the first test fails and the second succeeds, so the result is true. A null
        /// client argument throws NullReferenceException before either comparison.
        /// </summary>
        private bool IsSelectedClient1(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedClient2(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedClient3(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedClient4(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedClient5(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedClient6(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedClient7(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedClient8(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        /// <summary>
        /// Tests only the ShortClientId of the entry's value and ignores the dictionary key. A null
        /// Value throws NullReferenceException.
        /// </summary>
        private bool IsSelectedClientEntry1(KeyValuePair<string, ClientMaster> a) => a.Value.ShortClientId == ShortClientSelectedText;

        /// <summary>
        /// The parentheses make the client type check apply to both id alternatives. Without them,
        /// &amp;&amp; binds tighter than ||, so a short id match would pass whatever the client
        /// type.
        /// </summary>
        private bool IsSelectedClientOfType1(ClientMaster a) => (a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText) && a.ClientType == clienttypeselected;
        private bool IsSelectedClientOfType2(ClientMaster a) => (a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText) && a.ClientType == clienttypeselected;
        /// <summary>
        /// Has the short-id-only rule plus the type check, so a selection equal to the complete id
        /// returns false here even when the type matches.
        /// </summary>
        private bool IsSelectedShortClientOfType(ClientMaster a) => a.ShortClientId == ShortClientSelectedText && a.ClientType == clienttypeselected;
        private bool IsSelectedClientOfType3(ClientMaster a) => (a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText) && a.ClientType == clienttypeselected;
        private bool IsSelectedClient9(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient10(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient11(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient12(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient13(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient14(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        /// <summary>
        /// Accepts only the short id. With the selection "C1-FULL" from the earlier example this
        /// returns false, whereas IsSelectedClient1 returns true.
        /// </summary>
        private bool IsSelectedShortClient1(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;
        private bool IsSelectedShortClient2(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;
        private bool IsSelectedClientEntry2(KeyValuePair<string, ClientMaster> a) => a.Value.ShortClientId == ShortClientSelectedText;

        /// <summary>
        /// Takes a bare segment value rather than a master record and compares it with
        /// ScripSelectedSegment using the == operator of its types.
        /// </summary>
        private bool IsSelectedSegment1(string a) => a == ScripSelectedSegment;
        private bool IsSelectedSegment2(string a) => a == ScripSelectedSegment;

        /// <summary>
        /// Same short-id-only rule as IsSelectedShortClient1; the complete id is never consulted in
        /// this group.
        /// </summary>
        private bool IsSelectedShortClient3(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;
        private bool IsSelectedShortClient4(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;
        private bool IsSelectedShortClient5(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;
        private bool IsSelectedShortClient6(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;
        private bool IsSelectedShortClient7(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;
        private bool IsSelectedShortClient8(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;

        /// <summary>
        /// Compares only the key of a scrip master entry with ScripSelectedCode; the
        /// ScripMasterBase value is never read, so a null value does not throw here.
        /// </summary>
        private bool IsSelectedScrip1(KeyValuePair<long,ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip2(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip3(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip4(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip5(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip6(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        /// <summary>
        /// Derivative entries are matched against ScripCodeSelected, a different member from
        /// ScripSelectedCode used by the scrip predicates, so the two selections are independent
        /// and setting one does not affect these results.
        /// </summary>
        private bool IsSelectedDerivative1(KeyValuePair<long, DerivativeMasterBase> a) => a.Key == ScripCodeSelected;

        private bool IsSelectedDerivative2(KeyValuePair<long, DerivativeMasterBase> a) => a.Key == ScripCodeSelected;

        /// <summary>
        /// Currency entries are matched against ScripCodeSelected here, while
        /// IsSelectedCurrencyScrip1 and IsSelectedCurrencyScrip2 test the same entry type against
        /// ScripSelectedCode.
        /// </summary>
        private bool IsSelectedCurrency1(KeyValuePair<long,CurrencyMasterBase> a) => a.Key== ScripCodeSelected;

        private bool IsSelectedCurrency2(KeyValuePair<long,CurrencyMasterBase> a) => a.Key== ScripCodeSelected;

        /// <summary>
        /// Commodity entries follow the derivative rule: key only, compared with ScripCodeSelected.
        /// </summary>
        private bool IsSelectedCommodity1(KeyValuePair<long, ZALVITROCommodityMasterBaseCO> a) => a.Key == ScripCodeSelected;

        private bool IsSelectedCommodity2(KeyValuePair<long, ZALVITROCommodityMasterBaseCO> a) => a.Key == ScripCodeSelected;

        private bool IsSelectedScrip7(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip8(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip9(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip10(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip11(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip12(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip13(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip14(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip15(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip16(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip17(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip18(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip19(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedScrip20(KeyValuePair<long, ScripMasterBase> a) => a.Key == ScripSelectedCode;

        /// <summary>
        /// Same currency entry type as IsSelectedCurrency1, but compared with ScripSelectedCode, so
        /// the two pairs can disagree when those members hold different codes.
        /// </summary>
        private bool IsSelectedCurrencyScrip1(KeyValuePair<long, CurrencyMasterBase> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedCurrencyScrip2(KeyValuePair<long, CurrencyMasterBase> a) => a.Key == ScripSelectedCode;

        /// <summary>
        /// NCDEX entries are matched by key against ScripSelectedCode, like the equity scrip
        /// predicates.
        /// </summary>
        private bool IsSelectedNcdexScrip1(KeyValuePair<long, NCDEXMaster> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedNcdexScrip2(KeyValuePair<long, NCDEXMaster> a) => a.Key == ScripSelectedCode;

        /// <summary>
        /// MCX entries use the same key-only rule against ScripSelectedCode.
        /// </summary>
        private bool IsSelectedMcxScrip1(KeyValuePair<long, MCXMaster> a) => a.Key == ScripSelectedCode;

        private bool IsSelectedMcxScrip2(KeyValuePair<long, MCXMaster> a) => a.Key == ScripSelectedCode;

        /// <summary>
        /// Tests only the value's ShortClientId and ignores the key, as IsSelectedClientEntry1
        /// does.
        /// </summary>
        private bool IsSelectedClientEntry3(KeyValuePair<string, ClientMaster> a) => a.Value.ShortClientId == ShortClientSelectedText;

        /// <summary>
        /// Compares the profile's LoginId with BOWShortClientSelectedText, which is a separate
        /// member from ShortClientSelectedText, so changing the client selection does not change
        /// this result.
        /// </summary>
        private bool IsSelectedBowLogin1(BowClientProfilingModel a) => a.LoginId == BOWShortClientSelectedText;

        /// <summary>
        /// Applies the either-id rule of the ClientMaster predicates to a ClientProfilingModel,
        /// checking its ShortClientId and CompleteClientId against the same
        /// ShortClientSelectedText.
        /// </summary>
        private bool IsSelectedProfileClient1(ClientProfilingModel a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedProfileClient2(ClientProfilingModel a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedProfileClient3(ClientProfilingModel a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedProfileClient4(ClientProfilingModel a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedProfileClient5(ClientProfilingModel a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        private bool IsSelectedProfileClient6(ClientProfilingModel a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        /// <summary>
        /// Profile counterpart of the short-id-only rule; a selection equal to the profile's
        /// complete id does not match.
        /// </summary>
        private bool IsSelectedProfileShortClient1(ClientProfilingModel a) => a.ShortClientId == ShortClientSelectedText;

        private bool IsSelectedProfileShortClient2(ClientProfilingModel a) => a.ShortClientId == ShortClientSelectedText;

        private bool IsSelectedProfileShortClient3(ClientProfilingModel a) => a.ShortClientId == ShortClientSelectedText;

        /// <summary>
        /// Another either-id ClientMaster predicate with the same body as IsSelectedClient1.
        /// </summary>
        private bool IsSelectedClient15(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient16(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient17(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient18(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient19(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient20(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;
        private bool IsSelectedClient21(ClientMaster a) => a.ShortClientId == ShortClientSelectedText || a.CompleteClientId == ShortClientSelectedText;

        /// <summary>
        /// Short-id-only ClientMaster predicate, identical to IsSelectedShortClient1.
        /// </summary>
        private bool IsSelectedShortClient9(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;
        private bool IsSelectedShortClient10(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;
        private bool IsSelectedShortClient11(ClientMaster a) => a.ShortClientId == ShortClientSelectedText;

        /// <summary>
        /// Same LoginId test as IsSelectedBowLogin1, against BOWShortClientSelectedText.
        /// </summary>
        private bool IsSelectedBowLogin2(BowClientProfilingModel a) => a.LoginId == BOWShortClientSelectedText;

        private bool IsSelectedBowLogin3(BowClientProfilingModel a) => a.LoginId == BOWShortClientSelectedText;

        /// <summary>
        /// Passes the command parameter to OnWindowLoaded unchanged and adds no logic of its own,
        /// so any null handling is left to OnWindowLoaded.
        /// </summary>
        private void ExecuteCommand(object a) => this.OnWindowLoaded(a);
    }
}
