/*
 * Holds one order as 70 private fields and offers public static key strings that name order
 * attributes. setMessageForClient fills the fields by splitting a pipe-delimited string and
 * assigning slot i to the i-th declared field, from orderId at slot 0 to adminUsId at slot 69.
 * Neither method reads the f_ keys, which only carry names as data. No public member returns a
 * field, so only this class's own code reads what setMessageForClient stored.
 */
using CommonFrontEnd.Constants;
using System;

namespace CommonFrontEnd.Constants
{
    public class BowOrderBean
    {
        /// <summary>
        /// The field types decide how each slot is read. Numeric slots go to long fields, text
        /// slots to string fields, and the fields at slots 62, 64 and 66 are DateTime.
        /// </summary>
        private long orderId;
        private long tableName;
        private long direction;
        private long source;
        private long destination;
        private long market;
        private long segment;
        private string nseToken;
        private string zalvitroToken;
        private string token;
        private string isIn;
        private long instrumentType;
        private long symbol;
        private string name;
        private long series;
        private long group;
        private long expiryDate;
        private long strikePrice;
        private string optionType;
        private long messageType;
        private long type;
        private long timeStamp;
        private long logTime;
        private long alphaChar;
        private long transactionCode;
        private long errorCode;
        private long timeStamp1;
        private long timeStamp2;
        private long usId;
        private long usLoginId;
        private long submitStatus;
        private long orderNumber;
        private string bookType;
        private long buySellIndicator;
        private long volume;
        private string volumeRemaining;
        private long disclosedVolume;
        private long disclosedVolumeRemaining;
        private string minimumVolume;
        private long volumeFilledToday;
        private long price;
        private string triggerPrice;
        private long profitTriggerPrice;
        private long stopLossTriggerPrice;
        private string flags;
        private string broker;
        private long traderId;
        private string branchId;
        private long remarks;
        private long entryDateTime;
        private long lastModifiedDateTime;
        private string participantType;
        private string competitorPeriod;
        private string solicitorPeriod;
        private long modifiedCancelledBy;
        private long reasonCode;
        private string auctionNumber;
        private long counterPartyBroker;
        private long suspendedSecurity;
        private long goodTillDate;
        private string goodTillTime;
        private long settlor;
        /// <summary>
        /// Typed DateTime, so slot 62 is read with a DateTime cast rather than the int or ToString
        /// reads its neighbours get.
        /// </summary>
        private DateTime proClientIndicator;
        private long settlementPeriod;
        private DateTime caLevel;
        private long openClose;
        private DateTime coverUnCover;
        private string giveUpFlag;
        private string purpose;
        private long adminUsId;

        /// <summary>
        /// The key strings mostly equal the constant name without the f_ prefix, but the cases
        /// differ in several, for example f_GiveUpFlag is "GiveupFlag", f_AdminUsId is "AdminUsid"
        /// and f_RowState is "Rowstate". Code matching keys must therefore compare against the
        /// values. f_Id is "Id", while the field it corresponds to is orderId.
        /// </summary>
        public static string f_Id = "Id";
        public static string f_TableName = "TableName";
        public static string f_Direction = "Direction";
        public static string f_Source = "Source";
        public static string f_Destination = "Destination";
        public static string f_Market = "Market";
        public static string f_Segment = "Segment";
        public static string f_NseToken = "NseToken";
        public static string f_ZalvitroToken = "ZalvitroToken";
        public static string f_Token = "Token";
        public static string f_IsIn = "IsIn";
        public static string f_InstrumentType = "InstrumentType";
        public static string f_Symbol = "Symbol";
        public static string f_Name = "Name";
        public static string f_Series = "Series";
        public static string f_Group = "Group";
        public static string f_ExpiryDate = "ExpiryDate";
        public static string f_StrikePrice = "StrikePrice";
        public static string f_OptionType = "OptionType";
        public static string f_MessageType = "MessageType";
        public static string f_Type = "Type";
        public static string f_TimeStamp = "TimeStamp";
        public static string f_LogTime = "LogTime";
        public static string f_AlphaChar = "AlphaChar";
        public static string f_TransactionCode = "TransactionCode";
        public static string f_ErrorCode = "ErrorCode";
        public static string f_TimeStamp1 = "TimeStamp1";
        public static string f_TimeStamp2 = "TimeStamp2";
        public static string f_UsId = "UsId";
        public static string f_UsLoginId = "UsLoginId";
        public static string f_SubmitStatus = "SubmitStatus";
        public static string f_OrderNumber = "OrderNumber";
        public static string f_BookType = "BookType";
        public static string f_BuySellIndicator = "BuySellIndicator";
        public static string f_Volume = "Volume";
        public static string f_VolumeRemaining = "VolumeRemaining";
        public static string f_DisclosedVolume = "DisclosedVolume";
        public static string f_DisclosedVolumeRemaining = "DisclosedVolumeRemaining";
        public static string f_MinimumVolume = "MinimumVolume";
        public static string f_VolumeFilledToday = "VolumeFilledToday";
        public static string f_Price = "Price";
        public static string f_TriggerPrice = "TriggerPrice";
        public static string f_ProfitTriggerPrice = "ProfitTriggerPrice";
        public static string f_StopLossTriggerPrice = "StopLossTriggerPrice";
        public static string f_Flags = "Flags";
        public static string f_Broker = "Broker";
        public static string f_TraderId = "TraderId";
        public static string f_BranchId = "BranchId";
        public static string f_Remarks = "Remarks";
        public static string f_EntryDateTime = "EntryDateTime";
        public static string f_LastModifiedDateTime = "LastModifiedDateTime";
        public static string f_ParticipantType = "ParticipantType";
        public static string f_CompetitorPeriod = "CompetitorPeriod";
        public static string f_SolicitorPeriod = "SolicitorPeriod";
        public static string f_ModifiedCancelledBy = "ModifiedCancelledBy";
        public static string f_ReasonCode = "ReasonCode";
        public static string f_AuctionNumber = "AuctionNumber";
        public static string f_CounterPartyBroker = "CounterPartyBroker";
        public static string f_SuspendedSecurity = "SuspendedSecurity";
        public static string f_GoodTillDate = "GoodTillDate";
        public static string f_GoodTillTime = "GoodTillTime";
        public static string f_Settlor = "Settlor";
        public static string f_ProClientIndicator = "ProClientIndicator";
        public static string f_SettlementPeriod = "SettlementPeriod";
        public static string f_CaLevel = "CaLevel";
        public static string f_OpenClose = "OpenClose";
        public static string f_CoverUnCover = "CoverUnCover";
        /// <summary>
        /// The value keeps a lower-case "u", so a case-sensitive match on "GiveUpFlag" would not
        /// find it.
        /// </summary>
        public static string f_GiveUpFlag = "GiveupFlag";
        public static string f_Purpose = "Purpose";
        public static string f_AdminUsId = "AdminUsid";
        /// <summary>
        /// The keys from here to the end of the list have no counterpart among this class's fields,
        /// and setMessageForClient neither sets nor reads them.
        /// </summary>
        public static string f_Reason = "Reason";
        public static string f_Status = "Status";
        public static string f_ExpectedApproverId = "ExpectedApproverid";
        public static string f_ActualApproverId = "ActualApproverid";
        public static string f_ApproverRemarks = "ApproverRemarks";
        public static string f_IntuitionalClient = "Intuitionalclient";
        public static string f_SellDestination = "SellDestination";
        public static string f_BuyDestination = "BuyDestination";
        public static string f_BuyPrice = "BuyPrice";
        public static string f_SellPrice = "SellPrice";
        public static string f_CreatedBy = "CreatedBy";
        public static string f_CreatedAt = "CreatedAt";
        public static string f_LastUpdatedBy = "LastUpdatedBy";
        public static string f_LastUpdatedAt = "LastUpdatedAt";
        public static string f_Field1 = "Field1";
        public static string f_Field2 = "Field2";
        public static string f_Field3 = "Field3";
        public static string f_Field4 = "Field4";
        public static string f_RowState = "Rowstate";
        public static string f_AuctionId = "AuctionId";
        public static string f_BlockDeal = "BlockDeal";
        public static string f_AON = "AON";
        public static string f_SettlementType = "SettlementType";
        public static string f_EstAccruedInterest = "EstAccruedInterest";
        public static string f_EstConsideration = "EstConsideration";
        public static string f_EstYieldToMaturity = "EstYieldToMaturity";
        public static string f_Value = "Value";
        public static string f_DisclosedValue = "DisclosedValue";
        public static string f_DeptSegment = "DeptSegment";
        public static string f_NegotiatingClients = "NegotiatingClients";
        public static string f_Category = "Category";
        /// <summary>
        /// The value ends in a lower-case "id", as do f_USBackOfficeId and f_AdminUSBackOfficeId
        /// below.
        /// </summary>
        public static string f_BackOfficeId = "BackOfficeid";
        public static int NUMBER_OF_ORDER_PARAMETERS = 78;
        public static string f_Exchange = "Exchange";
        public static string f_Identifier = "Identifier";
        public static string f_USBackOfficeId = "USBackOfficeid";
        public static string f_AdminUSBackOfficeId = "AdminUSBackOfficeid";
        public static string f_ExpectedApproverLoginID = "ExpectedApproverLogin";
        public static string f_ActualApproverLoginId = "ActualApproverLogin";
        public static string f_OldVolume = "OldVolume";
        public static string f_OldPrice = "OldPrice";
        public static string f_ErrorMessage = "ErrorMessage";
        public static string f_CreatedByLoginId = "CreatedByLoginId";
        public static string f_LastUpdatedByLoginId = "LastUpdatedByLoginId";
        public string getMessageForClient()
        {
            return string.Empty;
        }
        /// <summary>
        /// Parses pMessage by position only: it uses no names or keys, and each slot's meaning
        /// comes from its index alone. Slots beyond 69 are ignored. A null pMessage fails at Split.
        /// A message with fewer than 70 slots makes GetValue throw IndexOutOfRangeException at the
        /// first missing index. Fields are assigned one at a time in slot order, so if any read
        /// throws, the fields before it already hold new values and the rest keep their old ones.
        /// </summary>
        public void setMessageForClient(String pMessage)
        {
            // Split keeps empty entries, so "a||b" gives three slots with an empty middle one. An
            // empty field therefore still takes its position and later indices do not shift. A
            // trailing pipe adds one more empty slot at the end. The result is typed as Array, so
            // every slot comes back from GetValue as object.
            Array result = pMessage.Split('|');
            // The numeric slots pass through an int cast before being widened into their long
            // field, so the stored value stays within int's range even though the field is long.
            orderId = (int)result.GetValue(0);
            tableName = (int)result.GetValue(1);
            direction = (int)result.GetValue(2);
            source = (int)result.GetValue(3);
            destination = (int)result.GetValue(4);
            market = (int)result.GetValue(5);
            segment = (int)result.GetValue(6);
            // Slots 7 to 10 are copied as text. ToString on a string element returns that same
            // string, including an empty one.
            nseToken = result.GetValue(7).ToString();
            zalvitroToken = result.GetValue(8).ToString();
            token = result.GetValue(9).ToString();
            isIn = result.GetValue(10).ToString();
            // Slots 11, 12 and 14 to 17 are numeric, and slot 13 between them is text (name).
            instrumentType = (int)result.GetValue(11);
            symbol = (int)result.GetValue(12);
            name = result.GetValue(13).ToString();
            series = (int)result.GetValue(14);
            group = (int)result.GetValue(15);
            expiryDate = (int)result.GetValue(16);
            strikePrice = (int)result.GetValue(17);
            // Slot 18 is text. The slots from 19 through 31 are all numeric and read the same way
            // as slot 0.
            optionType = result.GetValue(18).ToString();
            messageType = (int)result.GetValue(19);
            type = (int)result.GetValue(20);
            timeStamp = (int)result.GetValue(21);
            logTime = (int)result.GetValue(22);
            alphaChar = (int)result.GetValue(23);
            transactionCode = (int)result.GetValue(24);
            errorCode = (int)result.GetValue(25);
            timeStamp1 = (int)result.GetValue(26);
            timeStamp2 = (int)result.GetValue(27);
            usId = (int)result.GetValue(28);
            usLoginId = (int)result.GetValue(29);
            submitStatus = (int)result.GetValue(30);
            orderNumber = (int)result.GetValue(31);
            // From here on, text and numeric slots interleave. The target field's type, not the
            // slot number, decides which read a slot gets. For example, slot 32 goes to a string
            // and slot 33 to a long.
            bookType = result.GetValue(32).ToString();
            buySellIndicator = (int)result.GetValue(33);
            volume = (int)result.GetValue(34);
            // volumeRemaining (35), minimumVolume (38) and triggerPrice (41) are strings even
            // though their neighbouring slots are numeric, so they keep the slot text exactly as
            // sent.
            volumeRemaining = result.GetValue(35).ToString();
            disclosedVolume = (int)result.GetValue(36);
            disclosedVolumeRemaining = (int)result.GetValue(37);
            minimumVolume = result.GetValue(38).ToString();
            volumeFilledToday = (int)result.GetValue(39);
            price = (int)result.GetValue(40);
            triggerPrice = result.GetValue(41).ToString();
            profitTriggerPrice = (int)result.GetValue(42);
            stopLossTriggerPrice = (int)result.GetValue(43);
            flags = result.GetValue(44).ToString();
            // Slots 44 and 45 are both text, then slot 46 is numeric and slot 47 is text again.
            broker = result.GetValue(45).ToString();
            traderId = (int)result.GetValue(46);
            branchId = result.GetValue(47).ToString();
            remarks = (int)result.GetValue(48);
            entryDateTime = (int)result.GetValue(49);
            lastModifiedDateTime = (int)result.GetValue(50);
            // Slots 51 to 53 are three text slots in a row, followed by two numeric ones.
            participantType = result.GetValue(51).ToString();
            competitorPeriod = result.GetValue(52).ToString();
            solicitorPeriod = result.GetValue(53).ToString();
            modifiedCancelledBy = (int)result.GetValue(54);
            reasonCode = (int)result.GetValue(55);
            auctionNumber = result.GetValue(56).ToString();
            counterPartyBroker = (int)result.GetValue(57);
            suspendedSecurity = (int)result.GetValue(58);
            goodTillDate = (int)result.GetValue(59);
            goodTillTime = result.GetValue(60).ToString();
            settlor = (int)result.GetValue(61);
            // Slots 62, 64 and 66 are cast straight from the slot object to DateTime, and each is
            // separated from the next by one numeric slot.
            proClientIndicator = (DateTime)result.GetValue(62);
            settlementPeriod = (int)result.GetValue(63);
            caLevel = (DateTime)result.GetValue(64);
            // Slot 65 is cast directly to long, unlike the other numeric slots, which go through
            // int first.
            openClose = (long)result.GetValue(65);
            coverUnCover = (DateTime)result.GetValue(66);
            giveUpFlag = result.GetValue(67).ToString();
            purpose = result.GetValue(68).ToString();
            // Slot 69 is the last slot read. It fills adminUsId, the last field declared, so
            // reading stops there.
            adminUsId = (int)result.GetValue(69);
        }
    }
}
