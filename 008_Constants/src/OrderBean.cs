/*
 * Holds an order as a set of private fields filled from a pipe-delimited message, alongside a
 * large table of public static key strings. setMessageForClient splits its argument on '|' and
 * copies positions 0 through 69 into the private fields in declaration order, so the field list
 * and the position list must stay aligned. getMessageForClient returns a string from a.b and reads
 * none of those fields. The static key strings are filled by calls on a.b when the type is
 * initialized; the trailing keys are literals equal to their own names.
 */
using System;

namespace Constants
{
    public class OrderBean
    {
        /// <summary>
        /// Each private field receives exactly one position of the message in setMessageForClient.
        /// The declaration order matches the position order, from Id at position 0 to SpreadToken
        /// at position 69.
        /// </summary>
        private long
        Id,
  threadid,
  securityid,
  uSId,
  exId,
  segmentId,
  buySellIndicator;
        /// <summary>
        /// Positions 7 to 10 are kept as text through ToString rather than converted, so these four
        /// volume fields hold whatever characters the message carries. An empty slot between two
        /// pipes gives an empty string.
        /// </summary>
        private string
  volume,
  volumeRemaining,
  disclosedVolume,
  disclosedVolumeRemaining;
        private long
  minimumVolume,
  volumeFilledToday;
        private string
  remarks;
        /// <summary>
        /// exchange (position 15) and Exchange (position 50) are separate fields because C# names
        /// are case-sensitive; confusing them writes the wrong slot without any error.
        /// </summary>
        private long
        profileId,
        exchange,
        exchangeSpecific,
  entryDateTime;
        private string
  lastModifiedDateTime;
        private long
        participantType,
        competitorPeriod,
        solicitorPeriod,
  modifiedCancelledBy,
  reasonCode,
  auctionNumber,
  counterPartyBroker,
  suspendedSecurity,
  goodTillDate,
  GoodTillTime,
  settlor,
  enteredDate,
  lastModifiedDate;
        private string
  proClientIndicator;
        private long
  exchangeOrderTime,
  settlementPeriod;
        private string
  exchangeOrderDate;
        private long
  caLevel, openClose;
        private string
  coverUnCover;
        private long
  giveUpFlag, purpose;
        private string
  adminUsId;
        private long
  reason, status;
        private string
  expectedApproverId, actualApproverId;
        private long
  approverRemarks;
        private string
  intuitionalClient;
        private long
  uSBackOfficeId, adminUSBackOfficeId, Exchange;
        private string
  Identifier, BuyDestination, SellDestination;
        private long
  BuyPrice, SellPrice;
        private string
  Field1;
        private long
  Field2, Field3, Field4;
        private string
  ExpectedApproverLoginID;
        private long
  ActualApproverLoginId;
        private System.DateTime
  OldVolume;
        private long
  OldPrice;
        private System.DateTime
  ErrorMessage;
        private long
  CreatedBy;
        private System.DateTime
  CreatedAt;
        private string
  CreatedByLoginId, LastUpdatedByLoginId;
        /// <summary>
        /// SpreadToken is the last field and takes position 69, the highest index the parser reads.
        /// </summary>
        private long
  SpreadToken;


        /// <summary>
        /// Returns the result of a single call on a.b and reads no instance field, so the value
        /// does not depend on anything setMessageForClient stored.
        /// </summary>
        public string getMessageForClient()
        {
            return a.b.뭩뭶();

        }

        /// <summary>
        /// Parses pMessage by position: String.Split('|') gives an array whose element i is the
        /// text after the i-th pipe, and each element is copied into one field. At least 70
        /// elements are needed because positions 0 to 69 are read. With fewer, GetValue throws
        /// IndexOutOfRangeException partway through, and the fields already assigned stay
        /// overwritten. Elements past 69 are ignored. A null pMessage throws NullReferenceException
        /// before any field changes.
        /// </summary>
        public void setMessageForClient(String pMessage)
        {
            // Example: "7|3|" splits into three elements, "7", "3" and "". A trailing pipe adds an
            // empty last element, so the element count is the pipe count plus one, and a complete
            // message needs at least 69 pipes.
            Array vOrderArr = pMessage.Split('|');
            Id = (long)vOrderArr.GetValue(0);
            threadid = (long)vOrderArr.GetValue(1);
            securityid = (long)vOrderArr.GetValue(2);
            uSId = (long)vOrderArr.GetValue(3);
            exId = (long)vOrderArr.GetValue(4);
            segmentId = (long)vOrderArr.GetValue(5);
            buySellIndicator = (long)vOrderArr.GetValue(6);
            // Text fields are copied with ToString, which on a split element returns the element's
            // own text.
            volume = vOrderArr.GetValue(7).ToString();
            volumeRemaining = vOrderArr.GetValue(8).ToString();
            disclosedVolume = vOrderArr.GetValue(9).ToString();
            disclosedVolumeRemaining = vOrderArr.GetValue(10).ToString();
            minimumVolume = (long)vOrderArr.GetValue(11);
            volumeFilledToday = (long)vOrderArr.GetValue(12);
            remarks = vOrderArr.GetValue(13).ToString();
            profileId = (long)vOrderArr.GetValue(14);
            exchange = (long)vOrderArr.GetValue(15);
            exchangeSpecific = (long)vOrderArr.GetValue(16);
            entryDateTime = (long)vOrderArr.GetValue(17);
            lastModifiedDateTime = vOrderArr.GetValue(18).ToString();
            participantType = (long)vOrderArr.GetValue(19);
            competitorPeriod = (long)vOrderArr.GetValue(20);
            solicitorPeriod = (long)vOrderArr.GetValue(21);
            modifiedCancelledBy = (long)vOrderArr.GetValue(22);
            reasonCode = (long)vOrderArr.GetValue(23);
            auctionNumber = (long)vOrderArr.GetValue(24);
            counterPartyBroker = (long)vOrderArr.GetValue(25);
            suspendedSecurity = (long)vOrderArr.GetValue(26);
            goodTillDate = (long)vOrderArr.GetValue(27);
            GoodTillTime = (long)vOrderArr.GetValue(28);
            settlor = (long)vOrderArr.GetValue(29);
            enteredDate = (long)vOrderArr.GetValue(30);
            lastModifiedDate = (long)vOrderArr.GetValue(31);
            proClientIndicator = vOrderArr.GetValue(32).ToString();
            exchangeOrderTime = (long)vOrderArr.GetValue(33);
            settlementPeriod = (long)vOrderArr.GetValue(34);
            this.exchangeOrderDate = vOrderArr.GetValue(35).ToString();
            caLevel = (long)vOrderArr.GetValue(36);
            openClose = (long)vOrderArr.GetValue(37);
            coverUnCover = vOrderArr.GetValue(38).ToString();
            giveUpFlag = (long)vOrderArr.GetValue(39);
            purpose = (long)vOrderArr.GetValue(40);
            adminUsId = vOrderArr.GetValue(41).ToString();
            reason = (long)vOrderArr.GetValue(42);
            status = (long)vOrderArr.GetValue(43);
            expectedApproverId = vOrderArr.GetValue(44).ToString();
            actualApproverId = vOrderArr.GetValue(45).ToString();
            approverRemarks = (long)vOrderArr.GetValue(46);
            intuitionalClient = vOrderArr.GetValue(47).ToString();

            // Positions 48 to 69 follow the same one-slot-per-field pattern. Inserting a field
            // into the message means shifting every later index here by one.
            uSBackOfficeId = (long)vOrderArr.GetValue(48);
            adminUSBackOfficeId = (long)vOrderArr.GetValue(49);
            Exchange = (long)vOrderArr.GetValue(50);
            this.Identifier = vOrderArr.GetValue(51).ToString();
            this.BuyDestination = vOrderArr.GetValue(52).ToString();
            this.SellDestination = vOrderArr.GetValue(53).ToString();
            this.BuyPrice = (long)vOrderArr.GetValue(54);
            this.SellPrice = (long)vOrderArr.GetValue(55);
            Field1 = vOrderArr.GetValue(56).ToString();
            this.Field2 = (long)vOrderArr.GetValue(57);
            this.Field3 = (long)vOrderArr.GetValue(58);
            this.Field4 = (long)vOrderArr.GetValue(59);
            this.ExpectedApproverLoginID = vOrderArr.GetValue(60).ToString();
            this.ActualApproverLoginId = (long)vOrderArr.GetValue(61);
            this.OldVolume = (System.DateTime)vOrderArr.GetValue(62);
            this.OldPrice = (long)vOrderArr.GetValue(63);
            this.ErrorMessage = (System.DateTime)vOrderArr.GetValue(64);
            this.CreatedBy = (long)vOrderArr.GetValue(65);
            this.CreatedAt = (System.DateTime)vOrderArr.GetValue(66);
            this.CreatedByLoginId = vOrderArr.GetValue(67).ToString();
            this.LastUpdatedByLoginId = vOrderArr.GetValue(68).ToString();
            this.SpreadToken = (long)vOrderArr.GetValue(69);

        }

        /// <summary>
        /// Public key strings for the order record, each filled by a call on a.b when OrderBean is
        /// first initialized. If one of these calls throws, the type cannot load, which also blocks
        /// creating any OrderBean instance.
        /// </summary>
        public static string f_Id = a.b.뫼뫼();
        public static string f_TableName = a.b.뫼묤();
        public static string f_Direction = a.b.뫼묘();
        public static string f_Source = a.b.뫼묫();
        public static string f_Destination = a.b.묹묫();

        public static string f_Market = a.b.뫼묿();
        public static string f_Segment = a.b.뫼묜();
        public static string f_NseToken = a.b.묹묔();
        public static string f_ZalvitroToken = a.b.묹묁();
        public static string f_Token = a.b.묹묒();
        public static string f_IsIn = a.b.뫼묳();
        public static string f_InstrumentType = a.b.묹묓();
        public static string f_Symbol = a.b.묹묤();
        public static string f_Name = a.b.뫼뭚();
        public static string f_Series = a.b.묹묘();
        public static string f_Group = a.b.뫼묽();
        public static string f_ExpiryDate = a.b.뫼뭢();
        public static string f_StrikePrice = a.b.뫼뭎();
        public static string f_OptionType = a.b.뫼뭡();

        /// <summary>
        /// The message, volume, price and audit keys continue the same pattern. Their declaration
        /// order only sets the order in which the a.b calls run.
        /// </summary>
        public static string f_MessageType = a.b.뫼뭂();
        public static string f_Type = a.b.뫼뭶();
        public static string f_TimeStamp = a.b.뫼뭄();
        public static string f_LogTime = a.b.뫼뭘();
        public static string f_AlphaChar = a.b.뫼묐();
        public static string f_TransactionCode = a.b.뫼묮();
        public static string f_ErrorCode = a.b.뫼묄();
        public static string f_TimeStamp1 = a.b.뫼묻();
        public static string f_TimeStamp2 = a.b.뫼뭫();
        public static string f_UsId = a.b.뫼뭊();
        public static string f_UsLoginId = a.b.묹묋();
        public static string f_SubmitStatus = a.b.뫼묛();
        public static string f_OrderNumber = a.b.뫼묞();
        public static string f_BookType = a.b.뫼묪();
        public static string f_BuySellIndicator = a.b.묹뭜();
        public static string f_Volume = a.b.묹뭑();
        public static string f_VolumeRemaining = a.b.뫼뭅();
        public static string f_DisclosedVolume = a.b.뫼묺();
        public static string f_DisclosedVolumeRemaining = a.b.뫼뭵();
        public static string f_MinimumVolume = a.b.뫼묵();
        public static string f_VolumeFilledToday = a.b.뫼뭗();
        public static string f_Price = a.b.묹묑();
        public static string f_TriggerPrice = a.b.뫼뭨();
        public static string f_ProfitTriggerPrice = a.b.뫼뭮();
        public static string f_StopLossTriggerPrice = a.b.뫼묕();
        public static string f_Flags = a.b.뫼묯();
        public static string f_Broker = a.b.묹뭙();
        public static string f_TraderId = a.b.뫼뭝();
        public static string f_BranchId = a.b.뫼뭞();
        public static string f_Remarks = a.b.뫼묲();
        public static string f_EntryDateTime = a.b.뫼묆();
        public static string f_LastModifiedDateTime = a.b.뫼뭛();
        public static string f_ParticipantType = a.b.뫼뫺();
        public static string f_CompetitorPeriod = a.b.뫼뭒();
        public static string f_SolicitorPeriod = a.b.뫼뫸();
        public static string f_ModifiedCancelledBy = a.b.뫼뭀();
        public static string f_ReasonCode = a.b.뫼묰();
        public static string f_AuctionNumber = a.b.뫼묶();
        public static string f_CounterPartyBroker = a.b.뫼묝();
        public static string f_SuspendedSecurity = a.b.뫼뭠();
        public static string f_GoodTillDate = a.b.뫼뭴();
        public static string f_GoodTillTime = a.b.뫼묀();
        public static string f_Settlor = a.b.뫼뭷();
        public static string f_ProClientIndicator = a.b.뫼물();
        public static string f_SettlementPeriod = a.b.뫼묥();
        public static string f_CaLevel = a.b.뫼묨();
        public static string f_OpenClose = a.b.뫼묣();
        public static string f_CoverUnCover = a.b.뫼묚();
        public static string f_GiveUpFlag = a.b.뫼묢();
        public static string f_Purpose = a.b.뫼뭰();
        public static string f_AdminUsId = a.b.묹묾();
        public static string f_Reason = a.b.뫼뭐();
        public static string f_Status = a.b.뫼묎();
        public static string f_ExpectedApproverId = a.b.뫼뭓();
        public static string f_ActualApproverId = a.b.뫼묗();
        public static string f_ApproverRemarks = a.b.뫼묊();
        public static string f_IntuitionalClient = a.b.뫼뭥();
        public static string f_SellDestination = a.b.뫼묇();
        public static string f_BuyDestination = a.b.뫼뭧();
        public static string f_BuyPrice = a.b.뫼묦();
        public static string f_SellPrice = a.b.뫼묏();
        public static string f_CreatedBy = a.b.뫼묉();
        public static string f_CreatedAt = a.b.뫼묠();
        public static string f_LastUpdatedBy = a.b.뫼뫻();
        public static string f_LastUpdatedAt = a.b.뫼뭍();
        public static string f_Field1 = a.b.뫼묡();
        public static string f_Field2 = a.b.뫼뭋();
        public static string f_Field3 = a.b.뫼뫾();
        public static string f_Field4 = a.b.뫼묬();
        public static string f_RowState = a.b.뫼문();


        public static string f_AuctionId = a.b.묹뫼();
        public static string f_BlockDeal = a.b.뫼묌();
        public static string f_AON = a.b.뫼뫹();
        public static string f_SettlementType = a.b.뫼묋();
        public static string f_EstAccruedInterest = a.b.뫼묾();
        public static string f_EstConsideration = a.b.뫼묔();
        public static string f_EstYieldToMaturity = a.b.뫼묁();
        public static string f_Value = a.b.뫼묒();
        public static string f_DisclosedValue = a.b.뫼뭙();
        public static string f_DeptSegment = a.b.뫼뭖();
        public static string f_NegotiatingClients = a.b.뫼뭁();
        public static string f_Category = a.b.뫼뭤();

        /// <summary>
        /// A plain number, not derived from the key fields around it or from the 70 positions
        /// setMessageForClient reads. It is a separate field from
        /// Orders.NUMBER_OF_ORDER_PARAMETERS, which holds 82, so changing one leaves the other
        /// untouched.
        /// </summary>
        public static int NUMBER_OF_ORDER_PARAMETERS = 78;

        public static string f_Exchange = a.b.뫼뭔();
        public static string f_Identifier = a.b.뭳묽();

        public static string f_USBackOfficeId = a.b.뫼묓();
        public static string f_AdminUSBackOfficeId = a.b.뫼뭭();
        public static string f_ExpectedApproverLoginID = a.b.뫼뭜();
        public static string f_ActualApproverLoginId = a.b.뫼묅();

        /// <summary>
        /// These keys name the values the parser stores at positions 62, 63 and 64, and
        /// f_SpreadToken names position 69.
        /// </summary>
        public static string f_OldVolume = a.b.뫼뭉();
        public static string f_OldPrice = a.b.뫼뭪();
        public static string f_ErrorMessage = a.b.뫼묃();
        public static string f_CreatedByLoginId = a.b.뫼묱();
        public static string f_LastUpdatedByLoginId = a.b.뫼뭱();
        public static string f_SpreadToken = a.b.묹묅();

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static String ODno = "ODno";
        /// <summary>
        /// Unlike the keys above, these literals are fixed in source. Each value is its field name
        /// with any f_ prefix dropped: f_BasketName holds "BasketName", RefNo holds "RefNo", and
        /// f_ParticipantType_1 holds "ParticipantType_1".
        /// </summary>
        public static String RefNo = "RefNo";
        public static String SignId = "SignId";
        public static String TEMPAGGREGATE = "TEMPAGGREGATE";
        public static String f_BasketName = "BasketName";
        public static String f_BasketRefNo = "BasketRefNo";
        public static String f_Delivery = "Delivery";
        public static String f_ExcelFlag = "ExcelFlag";
        public static String f_Field9 = "Field9";
        public static String f_FieldDelimiter = "FieldDelimiter";
        public static String f_InstrumentTypeParameterName = "InstrumentTypeParameterName";
        public static String f_KeyValue = "KeyValue";
        public static String f_ParticipantType_1 = "ParticipantType_1";
        public static String f_ParticipantType_V = "ParticipantType_V";
        public static String f_Reason_Append = "Reason_Append";
        public static String f_ScriptDetail = "ScriptDetail";
        public static String f_TotalBasketOrders = "TotalBasketOrders";
        public static String f_Units = "Units";
        public static String f_WorkingFlag = "WorkingFlag";
    }
}
