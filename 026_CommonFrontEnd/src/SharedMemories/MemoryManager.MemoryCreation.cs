/*
 * Builds the program's shared in-memory stores at startup and offers helpers that read or change
 * them later. InitializeDefaultMemory calls the Create* methods, creates the net position, chat
 * and online trade collections, and subscribes the AD2TR handlers. It then scans every type in the
 * executing assembly and fills TypeCache by simple name and PropertyInfoCache by category id. The
 * property cache only gets entries for classes named in ConfigurationMasterMemory's Request,
 * Reply, Ums and Repeat dictionaries, so those must be loaded first. The request-reply slot
 * dictionary is shared by three methods: CreateRequestReplyMappingMemory marks every slot free,
 * FindingFreeMemory reports the lowest free one, and UpdateRequestReplyMappingMemory claims or
 * releases a slot by compare-and-swap. Other methods fill restatement reasons, the settlement
 * number, parent-to-split instruction lists and permission flags parsed from a rights string.
 */
namespace CommonFrontEnd.SharedMemories
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.Trade;
    using Model;
    using Model.Auction;
    using RecordSplitter;
    using System;
    using System.Collections.Generic;
    using System.Collections.Concurrent;
    using System.Data;
    using System.Globalization;
    using System.Linq;
    using CommonFrontEnd.ViewModel;
    using CommonFrontEnd.ViewModel.Trade;
    using System.Reflection;

    public static partial class MemoryManager
    {
        /// <summary>
        /// Runs the setup steps in a fixed order and replaces any collections that already exist.
        /// The reflection pass at the end reads the TypeCache built just before it, so the two
        /// loops must stay in this order.
        /// </summary>
        public static void InitializeDefaultMemory()
        {
            // One try covers every step. If any step throws, the error is logged and all later
            // steps are skipped, so the collections they would create stay unassigned.
            try
            {
                // This is used to initializing memory for maitaining request and replies
                CreateRequestReplyMappingMemory();
                //This is used to initialize memory to send message in multicast
                CreateSenderMemory();
                // This is to receive message from multicast
                CreateReceiverMemory();
                // This is used to initialize memory for UMS
                CreateUMSMemory();

                // This is used to initialize memory for order
                CreateOrderMemory();

                // To fill ExecRestatementReason default one
                FillDefaultExecRestementReason();

                // This is used to initialize memory for trade
                CreateTradeMemory();

                CreateUnprocessedTradeMemory();

                // Initialize chat dictionary
                CMWMessageBag = new ConcurrentQueue<CommonMessagingWindowModel>();
                // These net position dictionaries hold untyped values keyed by string. They start
                // empty on every call, so anything stored earlier is dropped.
                NetPositionCWDict = new ConcurrentDictionary<string, Object>();
                NetPositionAllScripDict = new ConcurrentDictionary<string, Object>();
                NetPositionCWDemoDict = new ConcurrentDictionary<string, Object>();
                NetPositionSWDemoDict = new ConcurrentDictionary<string, Object>();
                NetPositionCWDetailsDemoDict = new ConcurrentDictionary<string, Object>();
                NetPositionSWDetailsDemoDict = new ConcurrentDictionary<string, Object>();

                NetPositionMemory.Initialize();
                // Initialize best five model
                BestFiveVM.Initialize();
                // OnlineTradeQueue is a plain Queue rather than a concurrent one. Access to it is
                // not synchronized here.
                OnlineTradeQueue = new Queue<object>();
                OnlineTradesParkMemory = new ConcurrentDictionary<string, List<object>>();
                //Subscribe the AD2TR event to call when Admin trade received.
                #pragma warning disable CS8622 // Nullability of reference types in type of parameter doesn't match the target delegate (possibly because of nullability attributes).
                AD2TRDataUpdation += AdminTradeViewVM.ExecuteAD2TR;
                // Each call to this method adds another subscription with +=. A second call would
                // make each handler run twice for each event.
                AD2TRDataUpdationAuction += AdminTradeViewVM.ExecuteAD2TRAuction;
#pragma warning restore CS8622 // Nullability of reference types in type of parameter doesn't match the target delegate (possibly because of nullability attributes).
                OnlineTradesKeySet = new HashSet<string>();
                // Keyed by the simple type name without namespace, so classes with the same name
                // in different namespaces share one key.
                TypeCache = new ConcurrentDictionary<string, Type>();

                // Item1 to Item3 hold property arrays for the request, reply and UMS class of a
                // category. Item4 to Item6 map a repeat class name to the properties of its
                // repeated item type.
                PropertyInfoCache = new ConcurrentDictionary<long, Tuple<PropertyInfo[], PropertyInfo[],
            PropertyInfo[], Dictionary<string, PropertyInfo[]>,
            Dictionary<string, PropertyInfo[]>, Dictionary<string, PropertyInfo[]>>>();

                // GetTypes returns every type in the assembly, including nested and non-public
                // ones. If any type fails to load it throws, and the outer catch ends the whole
                // setup.
                var types = Assembly.Load(Assembly.GetExecutingAssembly().GetName().Name).GetTypes();

                int length = types.Count();
                for (int i = 0; i < length; i++)
                {
                    // TryAdd keeps the first type seen for a name, so a later type with the same
                    // Name is left out of the cache.
                    TypeCache.TryAdd(types[i].Name, types[i]);
                }



                for (int i = 0; i < length; i++)
                {
                    string typeName = types[i].Name;
                    // The type read from the cache can differ from types[i] when two types share a
                    // name. All the property lookups below use the cached one.
                    Type type = TypeCache[typeName];
                    Type compiledType = types[i];

                    PropertyInfo[] typeProperties = null,
                           repeatTypeProperties = null,
                           compiledTypeProperties = null;

                    Dictionary<string, PropertyInfo[]> requestMessageItemTypePropertyInfo = null,
                       replyMessageItemTypePropertyInfo = null,
                       umsMessageItemTypePropertyInfo = null;

                    // -1 means the type appears in none of the configuration dictionaries, and the
                    // cache step at the end is skipped.
                    long getRequestResponseCatId = -1;

                    // The four checks run in order, and each match overwrites
                    // getRequestResponseCatId. A class listed in more than one dictionary ends up
                    // under the key from the last dictionary that matches.
                    if (ConfigurationMasterMemory.RequestDict.Any(p => 
                    p.Value.ClassName == typeName))
                    {
                        // If several entries name the same class, the first one in the
                        // dictionary's enumeration order supplies the key.
                        getRequestResponseCatId = ConfigurationMasterMemory
                                                        .RequestDict
                                                        .Where(p => p.Value.ClassName == typeName)
                                                        .FirstOrDefault()
                                                        .Key;

                        typeProperties = type.GetProperties();
                    }
                    if (ConfigurationMasterMemory.ReplyDict.Any(p => 
                    p.Value.ClassName == typeName))
                    {
                        getRequestResponseCatId = ConfigurationMasterMemory
                                                       .ReplyDict
                                                       .Where(p => p.Value.ClassName == typeName)
                                                       .FirstOrDefault()
                                                       .Key;

                        // A reply-configured class fills compiledTypeProperties, which is stored
                        // as Item2.
                        compiledTypeProperties = type.GetProperties();
                    }
                    if (ConfigurationMasterMemory.UmsDict.Any(p => 
                    p.Value.ClassName == typeName))
                    {
                        getRequestResponseCatId = ConfigurationMasterMemory
                                                       .UmsDict
                                                       .Where(p => p.Value.ClassName == typeName)
                                                       .FirstOrDefault()
                                                       .Key;

                        // A UMS-configured class fills repeatTypeProperties, which is stored as
                        // Item3.
                        repeatTypeProperties = type.GetProperties();
                    }

                    // Fill the cache with the props children names....
                    if (ConfigurationMasterMemory.RepeatDict.Any(p => 
                    p.Value.ClassName == typeName))
                    {
                        // The repeat class's key is used to look up the Request, Reply and Ums
                        // entries that share that key. Only their items classified "Repeat" are
                        // counted. For example, if RequestDict[5] has three items and two are
                        // "Repeat", requestTotalItems becomes 2.
                        int requestTotalItems = 0;

                        int replyTotalItems = 0;

                        int umsTotalItems = 0;

                        getRequestResponseCatId = ConfigurationMasterMemory
                                                        .RepeatDict
                                                        .Where(p => p.Value.ClassName == typeName)
                                                        .FirstOrDefault()
                                                        .Key;

                        // A key missing from a dictionary leaves that count at 0, and the matching
                        // item dictionary stays null.
                        if (ConfigurationMasterMemory.RequestDict.ContainsKey(getRequestResponseCatId))
                        {
                            requestTotalItems = ConfigurationMasterMemory
                                                .RequestDict[getRequestResponseCatId]
                                                .Items
                                                .Where(p => p.Classification == "Repeat")
                                                .Count();
                        }

                        if (ConfigurationMasterMemory.ReplyDict.ContainsKey(getRequestResponseCatId))
                        {
                            replyTotalItems = ConfigurationMasterMemory
                                                .ReplyDict[getRequestResponseCatId]
                                                .Items
                                                .Where(p => p.Classification == "Repeat")
                                                .Count();
                        }

                        if (ConfigurationMasterMemory.UmsDict.ContainsKey(getRequestResponseCatId))
                        {
                            umsTotalItems = ConfigurationMasterMemory
                                                .UmsDict[getRequestResponseCatId]
                                                .Items
                                                .Where(p => p.Classification == "Repeat")
                                                .Count();
                        }

                        if (requestTotalItems > 0)
                        {
                            requestMessageItemTypePropertyInfo = new Dictionary<string, PropertyInfo[]>();

                            var items = ConfigurationMasterMemory
                                                .RequestDict[getRequestResponseCatId]
                                                .Items.Where(p => p.Classification == "Repeat").ToList();

                            int loopTo = items.Count;
                            for (int j = 0; j < loopTo; j++)
                            {
                                // The item's Type string must be the simple name of a type in this
                                // assembly. Otherwise the indexer throws KeyNotFoundException and
                                // the outer catch stops the whole initialization.
                                Type itemTypeName = TypeCache[items[j].Type];
                                PropertyInfo[] message_items_prop_info = itemTypeName.GetProperties();
                                // The key is the containing type's name, not the item's, so for a
                                // message with two or more Repeat items only the first is kept.
                                if (!requestMessageItemTypePropertyInfo.ContainsKey(typeName))
                                    requestMessageItemTypePropertyInfo.Add(typeName, message_items_prop_info);
                            }
                        }

                        if (replyTotalItems > 0)
                        {
                            // Built the same way as the request map: keyed by the repeat class
                            // name and holding the properties of the reply's repeated item type.
                            replyMessageItemTypePropertyInfo = new Dictionary<string, PropertyInfo[]>();

                            var items = ConfigurationMasterMemory
                                                .ReplyDict[getRequestResponseCatId]
                                                .Items.Where(p => p.Classification == "Repeat").ToList();

                            int loopTo = items.Count;
                            for (int j = 0; j < loopTo; j++)
                            {
                                Type itemTypeName = TypeCache[items[j].Type];
                                PropertyInfo[] message_items_prop_info =itemTypeName.GetProperties();
                                if (!replyMessageItemTypePropertyInfo.ContainsKey(typeName))
                                    replyMessageItemTypePropertyInfo.Add(typeName, message_items_prop_info);
                            }
                        }

                        if (umsTotalItems > 0)
                        {
                            // Same pattern as for request and reply, using the UMS entry under the
                            // same key.
                            umsMessageItemTypePropertyInfo = new Dictionary<string, PropertyInfo[]>();

                            var items = ConfigurationMasterMemory
                                                .UmsDict[getRequestResponseCatId]
                                                .Items.Where(p => p.Classification == "Repeat").ToList();

                            int loopTo = items.Count;
                            for (int j = 0; j < loopTo; j++)
                            {
                                Type itemTypeName = TypeCache[items[j].Type];
                                PropertyInfo[] message_items_prop_info = itemTypeName.GetProperties();
                                if (!umsMessageItemTypePropertyInfo.ContainsKey(typeName))
                                    umsMessageItemTypePropertyInfo.Add(typeName, message_items_prop_info);
                            }
                        }
                    }

                    // Types arrive in assembly order, so several classes can share one category
                    // id. The request class, reply class and repeat class of id 7 each contribute
                    // their own slot.
                    if (getRequestResponseCatId != -1)
                    {
                        // Slots this type left null are taken from the tuple already stored for
                        // the id, so earlier contributions survive. For example, request class A
                        // with id 7 sets Item1 first. When repeat class B with id 7 comes later,
                        // it keeps A's Item1 and adds its own Item4. Non-null new values replace
                        // the stored ones.
                        if (PropertyInfoCache.ContainsKey(Convert.ToInt64(getRequestResponseCatId)))
                        {
                            if(typeProperties == null)
                            {
                                typeProperties = PropertyInfoCache[Convert.ToInt64(getRequestResponseCatId)].Item1;
                            }
                            if(compiledTypeProperties == null)
                            {
                                compiledTypeProperties = PropertyInfoCache[Convert.ToInt64(getRequestResponseCatId)].Item2;
                            }
                            if(repeatTypeProperties == null)
                            {
                                repeatTypeProperties = PropertyInfoCache[Convert.ToInt64(getRequestResponseCatId)].Item3;
                            }
                            if(requestMessageItemTypePropertyInfo == null)
                            {
                                requestMessageItemTypePropertyInfo = PropertyInfoCache[Convert.ToInt64(getRequestResponseCatId)].Item4;
                            }
                            if(replyMessageItemTypePropertyInfo == null)
                            {
                                replyMessageItemTypePropertyInfo = PropertyInfoCache[Convert.ToInt64(getRequestResponseCatId)].Item5;
                            }
                            if(umsMessageItemTypePropertyInfo == null)
                            {
                                umsMessageItemTypePropertyInfo = PropertyInfoCache[Convert.ToInt64(getRequestResponseCatId)].Item6;
                            }
                        }

                        Tuple<PropertyInfo[], PropertyInfo[],
                           PropertyInfo[], Dictionary<string, PropertyInfo[]>,
                           Dictionary<string, PropertyInfo[]>, Dictionary<string, PropertyInfo[]>>
                        val = Tuple.Create(typeProperties, compiledTypeProperties,
                           repeatTypeProperties, requestMessageItemTypePropertyInfo,
                           replyMessageItemTypePropertyInfo, umsMessageItemTypePropertyInfo);

                        // The update delegate ignores the old value because val has already been
                        // merged with it above.
                        PropertyInfoCache.AddOrUpdate(Convert.ToInt64(getRequestResponseCatId),
                            val, (key, oldValue) => val);
                    }
                }
            }
            catch (Exception ex)
            {
                // Logs with -1 and an empty string as the extra arguments and swallows the
                // exception, so startup carries on even when setup is incomplete.
                ExceptionUtility.LogError(ex, -1, string.Empty);
            }
        }

        /// <summary>
        /// Seeds reason texts by numeric code. TryAdd leaves any code already present untouched, so
        /// existing texts are never overwritten here.
        /// </summary>
        static void FillDefaultExecRestementReason()
        {
            try
            {
                ExecRestatementReasonMemory.TryAdd(101, "Misklick System Level");
                ExecRestatementReasonMemory.TryAdd(102, "Misklick IIG Level");
                ExecRestatementReasonMemory.TryAdd(103, "Dealer Intrusion/Branch Level");
                ExecRestatementReasonMemory.TryAdd(105, "Dealer Intrusion/Terminal Level");
                ExecRestatementReasonMemory.TryAdd(212, "Dealer Intrusion/Dealer Level");
                ExecRestatementReasonMemory.TryAdd(135, "Misklick/CTCL ID Level");
                ExecRestatementReasonMemory.TryAdd(215, "ENTITY Level Error");
                ExecRestatementReasonMemory.TryAdd(221, "Penny Stock Error");
                ExecRestatementReasonMemory.TryAdd(246, "Dealer MisClick");
                ExecRestatementReasonMemory.TryAdd(247, "WT PRO Wrong Price");
                ExecRestatementReasonMemory.TryAdd(102, "Misklick IIG Level");
                ExecRestatementReasonMemory.TryAdd(197, "Part Refund");
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, string.Empty);
            }
        }

        public static void CreateRequestReplyMappingMemory()
        {
            try
            {
                // The constructor takes a concurrency level of 1 and an initial capacity of
                // RequestReplyQueueSize. It throws for a negative capacity, and that error is
                // logged.
                RequestReplyMappingDict = new ConcurrentDictionary<int, bool>(1, RequestReplyQueueSize);
                // Keys run from 1 to RequestReplyQueueSize inclusive, and all start as true, which
                // FindingFreeMemory treats as free. A size of 3 gives {1:true, 2:true, 3:true}. A
                // size of 0 leaves the dictionary empty.
                for (int i = 1, loopTo = RequestReplyQueueSize; i <= loopTo; i++)
                    RequestReplyMappingDict.TryAdd(i, true);
                // Starts empty. Nothing in this method fills it.
                MessageTagResponseMappingDict = new ConcurrentDictionary<long, long>();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, string.Empty);
            }
        }

        /// <summary>
        /// TryUpdate changes the value only if the current value equals oldVal, and its boolean
        /// result is dropped. For example, (2, false, true) claims slot 2 only while it is still
        /// free. If another caller already set it to false, or key 2 does not exist, nothing
        /// changes and the caller is not told.
        /// </summary>
        public static void UpdateRequestReplyMappingMemory(int key, bool newVal, bool oldVal)
        {
            RequestReplyMappingDict.TryUpdate(key, newVal, oldVal);
        }

        /// <summary>
        /// Returns the lowest key still marked true. With {1:false, 2:true, 3:true} it returns 2.
        /// It does not claim the slot, so the caller must follow with
        /// UpdateRequestReplyMappingMemory(index, false, true). Two callers can receive the same
        /// index, and only the first compare-and-swap succeeds.
        /// </summary>
        public static int FindingFreeMemory()
        {
            // Exchange Sequnece Number 
            int index = -1;
            try
            {
                // A null or empty dictionary is handled the same way as no free slot: the method
                // returns ConstValues.NoMemory converted to int.
                if (RequestReplyMappingDict != null && RequestReplyMappingDict.Count > 0)
                {
                    if (RequestReplyMappingDict.Any(x => x.Value == true))
                        index = RequestReplyMappingDict.Where(x => x.Value == true).OrderBy(x => x.Key).Select(x => x.Key).FirstOrDefault();
                    else
                        index = Convert.ToInt32(ConstValues.NoMemory);
                }
                else
                {
                    index = Convert.ToInt32(ConstValues.NoMemory);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, string.Empty);
            }
            // If an exception was logged, the initial -1 is returned.
            return index;
        }

        public static void CreateSenderMemory()
        {
        }

        public static void CreateReceiverMemory()
        {
        }

        public static void CreateUMSMemory()
        {
            // A FIFO queue of raw byte arrays. Each call replaces the queue, dropping anything
            // still in it.
            UMSMemoryConDict = new ConcurrentQueue<byte[]>();
        }

        /// <summary>
        /// Has no try block, so a failure here goes to the caller's catch. Inside
        /// InitializeDefaultMemory that skips the remaining steps.
        /// </summary>
        public static void CreateTradeMemory()
        {
            TradeMemoryConDict = new ConcurrentDictionary<long, Object>();
            ScripNetPosConDict = new ConcurrentDictionary<long, ScripWisePositionModel>();
            ScripDetNetPosConDict = new ConcurrentDictionary<string, ScripWiseDetailPositionModel>();
            ClientNetPosConDict = new ConcurrentDictionary<string, ClientWisePositionModel>();
            ClientDetNetPosConDict = new ConcurrentDictionary<string, ClientWisePositionModel>();
            ClientScripDetNetPosConDict = new ConcurrentDictionary<string, CWSWDetailPositionModel>();
        }

        public static void CreateUnprocessedTradeMemory()
        {
            // A ConcurrentBag keeps no order, so unprocessed trades come back in no defined
            // sequence.
            UnProcessedTradeMemoryConDict = new ConcurrentBag<Object>();
        }

        /// <summary>
        /// Picks the first SetlMas row that passes CheckFRSetlMas and copies its Field2 into the
        /// shared SettlementNo. If no row qualifies, the current value stays.
        /// </summary>
        internal static void ColorChangeDefaultMemoryFill()
        {
            try
            {

                SetlMasRowToClassConverter frsetlmasparse = new SetlMasRowToClassConverter();
                // The culture provider is assigned before the parser's predicate is run over the
                // rows below.
                frsetlmasparse.provider = new CultureInfo(ConstValues.THAI_CULTURE);


                if (MasterSharedMemory.listSetlMas != null && MasterSharedMemory.listSetlMas.Count > 0)
                {
                    // A row whose Field2 is null makes Length throw. The catch logs it and leaves
                    // SettlementNo unchanged.
                    List<SetlMas> getSetlMas = MasterSharedMemory.listSetlMas.Where(x => x.Field2.Length >= 2).ToList();

                    if (getSetlMas != null && getSetlMas.Count > 0)
                    {
                        List<SetlMas> getFRSetlMas = getSetlMas.Where(frsetlmasparse.CheckFRSetlMas).ToList();

                        if (getFRSetlMas != null && getFRSetlMas.Count > 0)
                        {
                            string settlementDetailsString = getFRSetlMas[0].Field2;

                            // The value is stored only if it contains '/'. Otherwise SettlementNo
                            // keeps its previous value.
                            if (!string.IsNullOrEmpty(settlementDetailsString) && settlementDetailsString.Contains('/'))
                            {
                                Arrowhead.Instances.GETInstance.SettlementNo = settlementDetailsString;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, string.Empty);
            }
        }

        /// <summary>
        /// Keeps the split ids of each parent in the order they were added. The first split for a
        /// parent creates the list. A repeated split id is appended again rather than skipped.
        /// </summary>
        public static void UpdateParentIDSplitIdpairMemory(int ParentInstructionID, int SplitInstructionID)
        {
            if (!MainWindowVM.GetInstance.ParentIDSplitIDpairMemory.ContainsKey(ParentInstructionID))
            {
                List<int> splitIDs = new List<int>();
                splitIDs.Add(SplitInstructionID);
                MainWindowVM.GetInstance.ParentIDSplitIDpairMemory.Add(ParentInstructionID, splitIDs);
            }
            else
            {
                MainWindowVM.GetInstance.ParentIDSplitIDpairMemory[ParentInstructionID].Add(SplitInstructionID);
            }
        }

        /// <summary>
        /// Reads permission flags from a string of '0' and '1' characters, one per position from 0
        /// to 16. '1' sets the flag to true, '0' sets it to false, and any other character leaves
        /// it unchanged. A null or blank string changes nothing, and characters after position 16
        /// are ignored.
        /// </summary>
        public static void RightsInitializeToscreens(string UserRights)
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(UserRights))
                {
                    // The indexes below are not checked against the length. With "101", positions
                    // 0 to 2 set true, false and true, then index 3 throws. The empty catch
                    // swallows it, so flags 3 to 16 keep their earlier values.
                    char[] rightsArray = UserRights.ToCharArray();

                    if (rightsArray[0] == '1')//Dealer Password Reset Rights
                    { DealerPasswordResetFlag = true; }
                    else if (rightsArray[0] == '0')
                    { DealerPasswordResetFlag = false; }

                    if (rightsArray[1] == '1')//Dealer Add Update Delete,(Bulk Onboarding) DealorAddUpdateDelete(Manage Dealer)
                    { DealerAddUpdateDeleteFlag = true; }
                    else if (rightsArray[1] == '0')
                    { DealerAddUpdateDeleteFlag = false; }

                    if (rightsArray[2] == '1')//Broker Empanelment ,Broker Onboarding form
                    { BrokerEmpanelmentFlag = true; }
                    else if (rightsArray[2] == '0')
                    { BrokerEmpanelmentFlag = false; }

                    if (rightsArray[3] == '1')//Broker Mapping 
                    { BrokerMappingFlag = true; }
                    else if (rightsArray[3] == '0')
                    { BrokerMappingFlag = false; }

                    if (rightsArray[4] == '1')//Viewall Borkers
                    { ViewAllBrokersFlag = true; }
                    else if (rightsArray[4] == '0')
                    { ViewAllBrokersFlag = false; }

                    if (rightsArray[5] == '1')//Parent Instruction,Instruction,(Order Entry form),File Instruction (FileUpload window)
                    { ParentInstruction_InstFileFlag = true; }
                    else if (rightsArray[5] == '0')
                    { ParentInstruction_InstFileFlag = false; }

                    if (rightsArray[6] == '1')//File Upload
                    { ParentInstructionFileUploadFlag = true; }
                    else if (rightsArray[6] == '0')
                    { ParentInstructionFileUploadFlag = false; }

                    if (rightsArray[7] == '1')//View Parent Split And Instruction
                    { ViewParentSplitInstructionFlag = true; }
                    else if (rightsArray[7] == '0')
                    { ViewParentSplitInstructionFlag = false; }

                    if (rightsArray[8] == '1')//Instruction Report
                    { ViewParentSplitInstruction_InstructionReportFlag = true; }
                    else if (rightsArray[8] == '0')
                    { ViewParentSplitInstruction_InstructionReportFlag = false; }

                    if (rightsArray[9] == '1')//Parent Instruction Manual Add, Update Delete (Manual Instruction Manager)
                    { ParentInstructionManualAddUpdateDeleteFlag = true; }
                    else if (rightsArray[9] == '0')
                    { ParentInstructionManualAddUpdateDeleteFlag = false; }

                    if (rightsArray[10] == '1')//Split Instruction Manual Add,update Delete (Manual Instruction Manager)
                    { SplitInstructionManualAddUpdateDeleteFlag = true; }
                    else if (rightsArray[10] == '0')
                    { SplitInstructionManualAddUpdateDeleteFlag = false; }

                    if (rightsArray[11] == '1')//FillInfo, Trades View 
                    { FillInfoTradesViewFlag = true; }
                    else if (rightsArray[11] == '0')
                    { FillInfoTradesViewFlag = false; }

                    if (rightsArray[12] == '1')//Recall check boxes (FileUpload, Trades View(filltab))
                    { InstructionRecallFlag = true; }
                    else if (rightsArray[12] == '0')
                    { InstructionRecallFlag = false; }

                    if (rightsArray[13] == '1')//Auto Recall Slider (FileUpload) 
                    { AutoRecallFlag = true; }
                    else if (rightsArray[13] == '0')
                    { AutoRecallFlag = false; }

                    if (rightsArray[14] == '1')//Broker wise limit details (Manage Dealer)
                    { ViewBrokerwiseLimitDetailsFlag = true; }
                    else if (rightsArray[14] == '0')
                    { ViewBrokerwiseLimitDetailsFlag = false; }

                    if (rightsArray[15] == '1') //Limit Management 
                    { InstructionLimitManagementFlag = true; }
                    else if (rightsArray[15] == '0')
                    { InstructionLimitManagementFlag = false; }

                    // Position 16 sets ViewTransactionLogsFlag by the same '1'/'0' rule as the
                    // others.
                    if (rightsArray[16] == '1')
                    { ViewTransactionLogsFlag = true; }
                    else if (rightsArray[16] == '0')
                    { ViewTransactionLogsFlag = false; }
                }
                
            }
            catch (Exception) { }
        }
    }
}
