/*
 * Keeps one shared, stateless instance and a large set of static delegate fields shaped as
 * predicates, key selectors, projections and callbacks over client-profiling records, client
 * masters, scrip, derivative, currency and commodity masters, and broadcast scrip details. The
 * instance methods at the end are the small bodies such delegates can point to: status checks,
 * login-id and short-client-id projections, a tick-size getter, scrip-detail projections, and
 * three object-taking callbacks. Two of those callbacks read the WPF window list and write the
 * result into the outer class's static orderEntryWindow, which is the only state this code shares.
 * They must run on the UI thread, so they are shaped as SendOrPostCallback targets for posting
 * through a dispatcher context.
 */
using b;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using 슥;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows;
using System.Windows.Threading;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : BaseViewModel
    {
        [Serializable]
        private sealed partial class QueryLambdas
        {
            /// <summary>
            /// Has the void(object) shape of HideNormalOrderEntryCallback and both
            /// FindOrderEntryWindow callbacks. This declaration gives it no initializer, so it is
            /// null until a delegate is stored in it.
            /// </summary>
            public static Action<object> 싟싯싩;

            /// <summary>
            /// Predicate over profiling entries keyed by long. It has the same signature as
            /// HasExpectedStatus3 and HasExpectedStatus4.
            /// </summary>
            public static Func<KeyValuePair<long, BowClientProfilingModel>, bool> 싟싯싘;

            /// <summary>
            /// Projection from the same entries to a string, with the signature of GetLoginId3 and
            /// GetLoginId4.
            /// </summary>
            public static Func<KeyValuePair<long, BowClientProfilingModel>, string> 싟싯슺;

            /// <summary>
            /// Typed as SendOrPostCallback rather than Action&lt;object&gt;. A method group
            /// converts to either type, but the two delegate types cannot be assigned to each
            /// other, so callers that post through a SynchronizationContext need a field of this
            /// exact type.
            /// </summary>
            public static SendOrPostCallback 싟싯쌁;

            /// <summary>
            /// A second SendOrPostCallback slot. Each of the two window-lookup callbacks has a
            /// shape that fits it.
            /// </summary>
            public static SendOrPostCallback 싟싯싊;

            /// <summary>
            /// Same predicate and projection shapes as the pair above, held in separate fields, so
            /// each can be stored and checked for null on its own.
            /// </summary>
            public static Func<KeyValuePair<long, BowClientProfilingModel>, bool> 싟싯심;

            public static Func<KeyValuePair<long, BowClientProfilingModel>, string> 싟싯싽;

            /// <summary>
            /// String projections over ClientProfilingModel. They have the shape of
            /// GetShortClientId3 and GetShortClientId4.
            /// </summary>
            public static Func<ClientProfilingModel, string> 싟싯슮;

            public static Func<ClientProfilingModel, string> 싟싯쌕;

            /// <summary>
            /// String projections over shared-memory client masters keyed by string. They match
            /// GetShortClientId5 and GetShortClientId6.
            /// </summary>
            public static Func<KeyValuePair<string, MasterSharedMemory.ClientMaster>, string> 싟싯슨;

            public static Func<KeyValuePair<string, MasterSharedMemory.ClientMaster>, string> 싟싯쌃;

            /// <summary>
            /// Double projection over equity entries keyed by long. It has the signature of
            /// GetTickSize.
            /// </summary>
            public static Func<KeyValuePair<long, NseEquityBase>, double> 싟싯쌆;

            /// <summary>
            /// This run of fourteen fields all has the same shape, mapping an int-keyed entry to
            /// its ScripDetails. Any of the SelectScripDetails methods fits any of them.
            /// </summary>
            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯싏;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯싙;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯쌞;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯싆;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯싪;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯쌗;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯싇;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯슳;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯싕;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯싅;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯슬;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯싱;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯싳;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯슦;

            /// <summary>
            /// Created once when the type is initialized and never replaced, because the field is
            /// readonly. The instance methods below read no instance fields, so this one object can
            /// be the target of every delegate built from them. All other fields are static, so
            /// serializing this object carries none of their values.
            /// </summary>
            public static readonly QueryLambdas Instance = new QueryLambdas();

            /// <summary>
            /// Pairs a bool predicate with a long selector over ScripMasterBase. The pair has the
            /// shape of a Where followed by a Select on a scrip master sequence.
            /// </summary>
            public static Func<ScripMasterBase, bool> 싟싯싺;

            public static Func<ScripMasterBase, long> 싟싯싋;

            public static Func<ScripMasterBase, bool> 싟싯싨;

            public static Func<ScripMasterBase, long> 싟싯싻;

            /// <summary>
            /// Selectors over long-keyed scrip master entries. Two return a long and one returns
            /// the ScripMasterBase value itself.
            /// </summary>
            public static Func<KeyValuePair<long, ScripMasterBase>, long> 싟싯쌡;

            public static Func<KeyValuePair<long, ScripMasterBase>, long> 싟싯싶;

            public static Func<KeyValuePair<long, ScripMasterBase>, ScripMasterBase> 싟싯슫;

            /// <summary>
            /// Long projection straight from NseEquityBase, without a dictionary entry around it.
            /// </summary>
            public static Func<NseEquityBase, long> 싟싯슯;

            /// <summary>
            /// Predicate and string selector pairs over ScripMasterBase. They are followed by entry
            /// selectors and a string projection from NseEquityBase, repeated in the groups that
            /// follow.
            /// </summary>
            public static Func<ScripMasterBase, bool> 싟싯쌉;

            public static Func<ScripMasterBase, string> 싟싯싍;

            public static Func<ScripMasterBase, bool> 싟싯싸;

            public static Func<ScripMasterBase, string> 싟싯쌝;

            public static Func<KeyValuePair<long, ScripMasterBase>, string> 싟싯쌇;

            public static Func<KeyValuePair<long, ScripMasterBase>, long> 싟싯슿;

            public static Func<KeyValuePair<long, ScripMasterBase>, ScripMasterBase> 싟싯쌎;

            public static Func<NseEquityBase, string> 싟싯싷;

            public static Func<ScripMasterBase, bool> 싟싯승;

            public static Func<ScripMasterBase, string> 싟싯쌂;

            public static Func<ScripMasterBase, bool> 싟싯싞;

            public static Func<ScripMasterBase, string> 싟싯싵;

            public static Func<KeyValuePair<long, ScripMasterBase>, string> 싟싯싲;

            public static Func<KeyValuePair<long, ScripMasterBase>, long> 싟싯싄;

            public static Func<KeyValuePair<long, ScripMasterBase>, ScripMasterBase> 싟싯쌏;

            public static Func<NseEquityBase, string> 싟싯싥;

            /// <summary>
            /// Further copies of the client and short-client-id shapes declared near the top. They
            /// are kept in separate fields, so assigning one leaves the others null.
            /// </summary>
            public static Func<ClientProfilingModel, string> 싟싯쌐;

            public static Func<ClientProfilingModel, string> 싟싯슾;

            public static Func<KeyValuePair<string, MasterSharedMemory.ClientMaster>, string> 싟싯쌣;

            public static Func<KeyValuePair<string, MasterSharedMemory.ClientMaster>, string> 싟싯싔;

            public static Func<KeyValuePair<long, BowClientProfilingModel>, bool> 싟싯슼;

            public static Func<KeyValuePair<long, BowClientProfilingModel>, string> 싟싯슷;

            /// <summary>
            /// Int, double and long selectors over long-keyed scrip master entries. This run and
            /// the one from 163 have shapes usable as ordering or projection keys.
            /// </summary>
            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯쌊;

            public static Func<KeyValuePair<long, ScripMasterBase>, double> 싟싯쌌;

            public static Func<KeyValuePair<long, ScripMasterBase>, long> 싟싯쌍;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯싼;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯스;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯슸;

            /// <summary>
            /// Int and long selectors over derivative, currency and commodity master entries. Each
            /// one reads a value of the listed type from a dictionary entry keyed by long.
            /// </summary>
            public static Func<KeyValuePair<long, DerivativeMasterBase>, int> 싟싯쌟;

            public static Func<KeyValuePair<long, DerivativeMasterBase>, int> 싟싯싌;

            public static Func<KeyValuePair<long, CurrencyMasterBase>, long> 싟싯싫;

            public static Func<KeyValuePair<long, CurrencyMasterBase>, int> 싟싯십;

            public static Func<KeyValuePair<long, ZALVITROCommodityMasterBaseCO>, int> 싟싯싹;

            public static Func<KeyValuePair<long, ZALVITROCommodityMasterBaseCO>, int> 싟싯쌑;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯슰;

            public static Func<KeyValuePair<long, ScripMasterBase>, double> 싟싯싑;

            public static Func<KeyValuePair<long, ScripMasterBase>, long> 싟싯싓;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯싒;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯싢;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯쌖;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯쌓;

            public static Func<KeyValuePair<long, ScripMasterBase>, double> 싟싯습;

            public static Func<KeyValuePair<long, ScripMasterBase>, long> 싟싯싾;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯슲;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯쌙;

            public static Func<KeyValuePair<long, ScripMasterBase>, double> 싟싯싚;

            public static Func<KeyValuePair<long, ScripMasterBase>, int> 싟싯쌠;

            public static Func<KeyValuePair<long, ScripMasterBase>, double> 싟싯싖;

            public static Func<KeyValuePair<long, CurrencyMasterBase>, int> 싟싯쌅;

            public static Func<KeyValuePair<long, CurrencyMasterBase>, int> 싟싯싀;

            /// <summary>
            /// Long selectors over NCDEX and MCX master entries, two for each type.
            /// </summary>
            public static Func<KeyValuePair<long, NCDEXMaster>, long> 싟싯싛;

            public static Func<KeyValuePair<long, NCDEXMaster>, long> 싟싯쌀;

            public static Func<KeyValuePair<long, MCXMaster>, long> 싟싯슽;

            public static Func<KeyValuePair<long, MCXMaster>, long> 싟싯쌘;

            /// <summary>
            /// Two more fields of the ScripDetails entry shape, outside the first run.
            /// </summary>
            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯슩;

            public static Func<KeyValuePair<int, BroadcastReceiver.ScripDetails>, BroadcastReceiver.ScripDetails> 싟싯쌔;

            /// <summary>
            /// Its long output and the object output of 싟싯싐 match the key type and element type
            /// that 싟싯쌈 takes.
            /// </summary>
            public static Func<KeyValuePair<string, object>, long> 싟싯슧;

            public static Func<KeyValuePair<string, object>, object> 싟싯싐;

            /// <summary>
            /// Grouping selector from a long key and its items to a Group&lt;long,
            /// List&lt;object&gt;&gt;. Its target is assigned outside this class.
            /// </summary>
            public static Func<long, IEnumerable<object>, Group<long, List<object>>> 싟싯쌈;

            /// <summary>
            /// Single string projections from ITPMaster and SLBMaster.
            /// </summary>
            public static Func<ITPMaster, string> 싟싗슥;

            public static Func<SLBMaster, string> 싟싗싟;

            /// <summary>
            /// Derivative, currency, NCDEX and MCX string selectors, two for each type.
            /// </summary>
            public static Func<DerivativeMasterBase, string> 싟싗신;

            public static Func<DerivativeMasterBase, string> 싟싗쌋;

            public static Func<CurrencyMasterBase, string> 싟싗쌢;

            public static Func<CurrencyMasterBase, string> 싟싗싧;

            public static Func<NCDEXMaster, string> 싟싗슻;

            public static Func<NCDEXMaster, string> 싟싗싉;

            public static Func<MCXMaster, string> 싟싗싡;

            public static Func<MCXMaster, string> 싟싗싁;

            public static Func<DerivativeMasterBase, string> 싟싗싎;

            public static Func<DerivativeMasterBase, string> 싟싗싰;

            /// <summary>
            /// A Func whose input and output are both DerivativeMasterBase. It has the shape of a
            /// selector that returns the element itself, placed after pairs of string selectors.
            /// </summary>
            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗슶;

            public static Func<DerivativeMasterBase, string> 싟싗슴;

            public static Func<DerivativeMasterBase, string> 싟싗쌜;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗싿;

            public static Func<DerivativeMasterBase, string> 싟싗쌚;

            public static Func<DerivativeMasterBase, string> 싟싗슭;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗슱;

            /// <summary>
            /// Currency selectors mix string, bool and identity shapes. The bool fields have the
            /// shape of a filter over currency masters.
            /// </summary>
            public static Func<CurrencyMasterBase, string> 싟싗시;

            public static Func<CurrencyMasterBase, bool> 싟싗슪;

            public static Func<CurrencyMasterBase, string> 싟싗쌄;

            public static Func<CurrencyMasterBase, bool> 싟싗싴;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗싦;

            public static Func<CurrencyMasterBase, string> 싟싗싃;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗싯;

            public static Func<CurrencyMasterBase, string> 싟싗싗;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗싮;

            /// <summary>
            /// Commodity selectors: a string key followed by an identity-typed Func, twice.
            /// </summary>
            public static Func<ZALVITROCommodityMasterBaseCO, string> 싟싗쌛;

            public static Func<ZALVITROCommodityMasterBaseCO, ZALVITROCommodityMasterBaseCO> 싟싗싂;

            public static Func<ZALVITROCommodityMasterBaseCO, string> 싟싗쌒;

            public static Func<ZALVITROCommodityMasterBaseCO, ZALVITROCommodityMasterBaseCO> 싟싗식;

            public static Func<DerivativeMasterBase, string> 싟싗싣;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗싈;

            public static Func<DerivativeMasterBase, string> 싟싗실;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗싩;

            public static Func<DerivativeMasterBase, string> 싟싗싘;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗슺;

            /// <summary>
            /// Plain string-to-string functions. They work on strings already selected, not on
            /// master records.
            /// </summary>
            public static Func<string, string> 싟싗쌁;

            public static Func<CurrencyMasterBase, string> 싟싗싊;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗심;

            public static Func<CurrencyMasterBase, string> 싟싗싽;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗슮;

            public static Func<CurrencyMasterBase, string> 싟싗쌕;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗슨;

            public static Func<string, string> 싟싗쌃;

            /// <summary>
            /// DateTime selectors over commodity masters. They have the shape of an ordering key by
            /// date.
            /// </summary>
            public static Func<ZALVITROCommodityMasterBaseCO, DateTime> 싟싗쌆;

            public static Func<ZALVITROCommodityMasterBaseCO, ZALVITROCommodityMasterBaseCO> 싟싗싏;

            public static Func<ZALVITROCommodityMasterBaseCO, DateTime> 싟싗싙;

            public static Func<ZALVITROCommodityMasterBaseCO, ZALVITROCommodityMasterBaseCO> 싟싗쌞;

            public static Func<string, string> 싟싗싆;

            /// <summary>
            /// Long selectors with identity-typed companions for derivative and currency masters.
            /// After them comes an int selector for commodity masters.
            /// </summary>
            public static Func<DerivativeMasterBase, long> 싟싗싪;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗쌗;

            public static Func<DerivativeMasterBase, long> 싟싗싇;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗슳;

            public static Func<CurrencyMasterBase, long> 싟싗싕;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗싅;

            public static Func<CurrencyMasterBase, long> 싟싗슬;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗싱;

            public static Func<ZALVITROCommodityMasterBaseCO, int> 싟싗싳;

            public static Func<ZALVITROCommodityMasterBaseCO, ZALVITROCommodityMasterBaseCO> 싟싗슦;

            /// <summary>
            /// Runs of identity-typed Funcs for derivative, currency and commodity masters, with no
            /// selector of another type between them.
            /// </summary>
            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗싺;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗싋;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗싨;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗싻;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗쌡;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗싶;

            public static Func<ZALVITROCommodityMasterBaseCO, ZALVITROCommodityMasterBaseCO> 싟싗슫;

            public static Func<ZALVITROCommodityMasterBaseCO, ZALVITROCommodityMasterBaseCO> 싟싗슯;

            /// <summary>
            /// String selectors for derivative, currency and commodity masters.
            /// </summary>
            public static Func<DerivativeMasterBase, string> 싟싗쌉;

            public static Func<DerivativeMasterBase, string> 싟싗싍;

            public static Func<CurrencyMasterBase, string> 싟싗싸;

            public static Func<CurrencyMasterBase, string> 싟싗쌝;

            public static Func<ZALVITROCommodityMasterBaseCO, string> 싟싗쌇;

            /// <summary>
            /// Another profiling predicate and login projection, plus client-master string
            /// projections. They repeat the shapes declared near the top.
            /// </summary>
            public static Func<KeyValuePair<long, BowClientProfilingModel>, bool> 싟싗슿;

            public static Func<KeyValuePair<long, BowClientProfilingModel>, string> 싟싗쌎;

            public static Func<KeyValuePair<string, MasterSharedMemory.ClientMaster>, string> 싟싗싷;

            public static Func<KeyValuePair<string, MasterSharedMemory.ClientMaster>, string> 싟싗승;

            /// <summary>
            /// Four predicate and long-selector pairs over ScripMasterBase, followed by two long
            /// selectors.
            /// </summary>
            public static Func<ScripMasterBase, bool> 싟싗쌂;

            public static Func<ScripMasterBase, long> 싟싗싞;

            public static Func<ScripMasterBase, bool> 싟싗싵;

            public static Func<ScripMasterBase, long> 싟싗싲;

            public static Func<ScripMasterBase, bool> 싟싗싄;

            public static Func<ScripMasterBase, long> 싟싗쌏;

            public static Func<ScripMasterBase, bool> 싟싗싥;

            public static Func<ScripMasterBase, long> 싟싗쌐;

            public static Func<ScripMasterBase, long> 싟싗슾;

            public static Func<NseEquityBase, long> 싟싗쌣;

            /// <summary>
            /// Predicate and string selector pairs over ScripMasterBase, each block ending in a
            /// string projection from NseEquityBase.
            /// </summary>
            public static Func<ScripMasterBase, bool> 싟싗싔;

            public static Func<ScripMasterBase, string> 싟싗슼;

            public static Func<ScripMasterBase, bool> 싟싗슷;

            public static Func<ScripMasterBase, string> 싟싗쌊;

            public static Func<ScripMasterBase, string> 싟싗쌌;

            public static Func<NseEquityBase, string> 싟싗쌍;

            public static Func<ScripMasterBase, bool> 싟싗싼;

            public static Func<ScripMasterBase, string> 싟싗스;

            public static Func<ScripMasterBase, bool> 싟싗슸;

            public static Func<ScripMasterBase, string> 싟싗쌟;

            public static Func<ScripMasterBase, string> 싟싗싌;

            public static Func<NseEquityBase, string> 싟싗싫;

            /// <summary>
            /// Closing identity-typed Funcs for each master family, plus one more currency filter.
            /// </summary>
            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗십;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗싹;

            public static Func<DerivativeMasterBase, DerivativeMasterBase> 싟싗쌑;

            public static Func<CurrencyMasterBase, bool> 싟싗슰;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗싑;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗싓;

            public static Func<CurrencyMasterBase, CurrencyMasterBase> 싟싗싒;

            public static Func<ZALVITROCommodityMasterBaseCO, ZALVITROCommodityMasterBaseCO> 싟싗싢;

            public static Func<ZALVITROCommodityMasterBaseCO, ZALVITROCommodityMasterBaseCO> 싟싗쌖;

            /// <summary>
            /// Its void(object) signature fits both Action&lt;object&gt; and SendOrPostCallback, so
            /// this one method can back a field of either type.
            /// </summary>
            internal void HideNormalOrderEntryCallback(object state)
            {
                // Forwards the posted state object to OrderEntryVM.HideNormalOrderEntry unchanged. The static method on the
                // outer class does the work, and this instance method only gives it a
                // SendOrPostCallback-compatible target.
                OrderEntryVM.HideNormalOrderEntry(state);
            }

            /// <summary>
            /// KeyValuePair is a struct, so entry itself is never null. A null Value or a null
            /// Status still throws NullReferenceException here.
            /// </summary>
            internal bool HasExpectedStatus3(KeyValuePair<long, BowClientProfilingModel> entry)
            {
                // wn.싧쌏() is called afresh on each call rather than cached, so the value compared
                // against follows whatever that call returns at the time.
                return entry.Value.Status.Equals(wn.싧쌏());
            }

            /// <summary>
            /// Returns the stored LoginId unchanged, so a null or empty login id reaches the caller
            /// as is.
            /// </summary>
            internal string GetLoginId3(KeyValuePair<long, BowClientProfilingModel> entry)
            {
                return entry.Value.LoginId;
            }

            /// <summary>
            /// Application.Current is null when the process has no WPF Application object. In that
            /// case this line throws instead of storing null.
            /// </summary>
            internal void FindOrderEntryWindow1(object state)
            {
                // Application.Current.Windows may only be read on the UI thread, so this runs as a
                // SendOrPostCallback posted to the dispatcher's context rather than on the
                // caller's thread. The state argument is ignored. If no order-entry window is
                // open, FirstOrDefault stores null, so readers of OrderEntryVM.orderEntryWindow must check for null before
                // using it. If several are open, only the first in the application's window
                // collection is kept, and that order is not the on-screen stacking order.
                OrderEntryVM.orderEntryWindow = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
            }

            /// <summary>
            /// Posting this and the other lookup in quick succession does no harm. Both read the
            /// same window collection and store the same first match.
            /// </summary>
            internal void FindOrderEntryWindow2(object state)
            {
                // Same lookup as the other callback, under a second name. Both overwrite OrderEntryVM.orderEntryWindow with
                // whatever window is open when the callback runs, so the last callback to run
                // wins. A null result also clears any window reference stored earlier.
                OrderEntryVM.orderEntryWindow = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
            }

            /// <summary>
            /// Identical test to HasExpectedStatus3. It needs a separate method only because a
            /// separate delegate field points to it.
            /// </summary>
            internal bool HasExpectedStatus4(KeyValuePair<long, BowClientProfilingModel> entry)
            {
                return entry.Value.Status.Equals(wn.싧쌏());
            }

            /// <summary>
            /// Same projection as GetLoginId3, with the same pass-through of null values.
            /// </summary>
            internal string GetLoginId4(KeyValuePair<long, BowClientProfilingModel> entry)
            {
                return entry.Value.LoginId;
            }

            /// <summary>
            /// Returns ShortClientId without trimming or case change. A caller that compares it
            /// against typed input gets an exact, case-sensitive string match only if it compares
            /// with ordinal equality.
            /// </summary>
            internal string GetShortClientId3(ClientProfilingModel client)
            {
                return client.ShortClientId;
            }

            /// <summary>
            /// Duplicate of GetShortClientId3, kept as a separate target.
            /// </summary>
            internal string GetShortClientId4(ClientProfilingModel client)
            {
                return client.ShortClientId;
            }

            /// <summary>
            /// Reads the value side of a shared-memory client entry and ignores the string key. Key
            /// and ShortClientId are not checked against each other here.
            /// </summary>
            internal string GetShortClientId5(KeyValuePair<string, MasterSharedMemory.ClientMaster> entry)
            {
                return entry.Value.ShortClientId;
            }

            /// <summary>
            /// Duplicate of GetShortClientId5.
            /// </summary>
            internal string GetShortClientId6(KeyValuePair<string, MasterSharedMemory.ClientMaster> entry)
            {
                return entry.Value.ShortClientId;
            }

            /// <summary>
            /// Returns the stored double unchanged. For example, a tick size of 0.05 comes back as
            /// the nearest double to 0.05, so any rounding of prices to ticks has to allow for that
            /// error.
            /// </summary>
            internal double GetTickSize(KeyValuePair<long, NseEquityBase> entry)
            {
                return entry.Value.TickSize;
            }

            /// <summary>
            /// Drops the int key and keeps only the value, turning a dictionary sequence into a
            /// sequence of ScripDetails.
            /// </summary>
            internal BroadcastReceiver.ScripDetails SelectScripDetails14(KeyValuePair<int, BroadcastReceiver.ScripDetails> entry)
            {
                return entry.Value;
            }

            /// <summary>
            /// Same projection as SelectScripDetails14, as a separate delegate target.
            /// </summary>
            internal BroadcastReceiver.ScripDetails SelectScripDetails15(KeyValuePair<int, BroadcastReceiver.ScripDetails> entry)
            {
                return entry.Value;
            }

            /// <summary>
            /// Same projection again. Each copy lets one delegate field point to its own method.
            /// </summary>
            internal BroadcastReceiver.ScripDetails SelectScripDetails16(KeyValuePair<int, BroadcastReceiver.ScripDetails> entry)
            {
                return entry.Value;
            }
        }
    }
}
