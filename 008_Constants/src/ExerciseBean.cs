/*
 * Lists the attribute names of an exercise record: sixty-four f_ names from f_Id through
 * f_RowState, then t_CreatorColumnName and f_CheckFlag, each copied from ContantsStrings at class
 * initialisation. NUMBER_OF_EXERCISE_PARAMETERS is the literal 66, which equals those 64 plus the
 * two that follow, so adding a name means updating it by hand. Names shared with other classes
 * copy the same source member and hold equal values.
 */
namespace Constants
{
    using System;

    /// <summary>
    /// The class keeps no instance state; every member is static and read through the type.
    /// </summary>
    public class ExerciseBean
    {
        public ExerciseBean() { }

        public static String f_Id = ContantsStrings.f_Id;
        public static String f_MessageId = ContantsStrings.f_MessageId;
        public static String f_TableName = ContantsStrings.f_TableName;
        public static String f_Direction = ContantsStrings.f_Direction;
        public static String f_Source = ContantsStrings.f_Source;
        public static String f_Destination = ContantsStrings.f_Destination;
        public static String f_Market = ContantsStrings.f_Market;
        public static String f_Segment = ContantsStrings.f_Segment;
        /// <summary>
        /// f_NseToken, f_ZalvitroToken and f_Token copy three different source members, so a record
        /// can hold three token values under three keys.
        /// </summary>
        public static String f_NseToken = ContantsStrings.f_NseToken;
        public static String f_ZalvitroToken = ContantsStrings.f_ZalvitroToken;
        public static String f_Token = ContantsStrings.f_Token;
        public static String f_IsInNumber = ContantsStrings.f_IsInNumber;
        public static String f_InstrumentName = ContantsStrings.f_InstrumentName;
        public static String f_Symbol = ContantsStrings.f_Symbol;
        public static String f_Series = ContantsStrings.f_Series;
        public static String f_ExpiryDate = ContantsStrings.f_ExpiryDate;
        public static String f_StrikePrice = ContantsStrings.f_StrikePrice;
        public static String f_OptionType = ContantsStrings.f_OptionType;
        public static String f_MessageType = ContantsStrings.f_MessageType;
        public static String f_Type = ContantsStrings.f_Type;
        /// <summary>
        /// f_TimeStamp, f_LogTime, f_Timestamp1 and f_Timestamp2 each copy their own source member,
        /// giving four distinct time keys.
        /// </summary>
        public static String f_TimeStamp = ContantsStrings.f_TimeStamp;
        public static String f_LogTime = ContantsStrings.f_LogTime;
        public static String f_AlphaChar = ContantsStrings.f_AlphaChar;
        public static String f_TransactionCode = ContantsStrings.f_TransactionCode;
        public static String f_ErrorCode = ContantsStrings.f_ErrorCode;
        public static String f_Timestamp1 = ContantsStrings.f_Timestamp1;
        public static String f_Timestamp2 = ContantsStrings.f_Timestamp2;
        public static String f_UsId = ContantsStrings.f_UsId;
        public static String f_BackOfficeId = ContantsStrings.f_BackOfficeId;
        public static String f_ExLevel = ContantsStrings.f_ExLevel;
        public static String f_Flag = ContantsStrings.f_Flag;
        public static String f_ExpInumber = ContantsStrings.f_ExpInumber;
        public static String f_MarketType = ContantsStrings.f_MarketType;
        public static String f_Quantity = ContantsStrings.f_Quantity;
        public static String f_ProClient = ContantsStrings.f_ProClient;
        public static String f_ExerciseType = ContantsStrings.f_ExerciseType;
        public static String f_EntryDatetime = ContantsStrings.f_EntryDatetime;
        public static String f_BranchId = ContantsStrings.f_BranchId;
        public static String f_TraderId = ContantsStrings.f_TraderId;
        public static String f_BrokerId = ContantsStrings.f_BrokerId;
        public static String f_Remarks = ContantsStrings.f_Remarks;
        public static String f_Participant = ContantsStrings.f_Participant;
        public static String f_AdminUsId = ContantsStrings.f_AdminUsId;
        public static String f_Reason = ContantsStrings.f_Reason;
        public static String f_Status = ContantsStrings.f_Status;
        /// <summary>
        /// f_ExpectedApproverId, f_ActualApproverId and f_ApproverRemarks copy their own source
        /// members, so the expected and actual approvers are stored under separate keys.
        /// </summary>
        public static String f_ExpectedApproverId = ContantsStrings.f_ExpectedApproverId;
        public static String f_ActualApproverId = ContantsStrings.f_ActualApproverId;
        public static String f_ApproverRemarks = ContantsStrings.f_ApproverRemarks;
        public static String f_Delivery = ContantsStrings.f_Delivery;
        public static String f_BuySell = ContantsStrings.f_BuySell;
        public static String f_WarehouseLocation = ContantsStrings.f_WarehouseLocation;
        public static String f_Dematerialized = ContantsStrings.f_Dematerialized;
        /// <summary>
        /// The three counter-party names are distinct from f_TraderId and f_Participant above, and
        /// each is copied from its own source member.
        /// </summary>
        public static String f_CounterPartyTraderId = ContantsStrings.f_CounterPartyTraderId;
        public static String f_CounterPartyClientCode = ContantsStrings.f_CounterPartyClientCode;
        public static String f_CounterPartyParticipant = ContantsStrings.f_CounterPartyParticipant;
        public static String f_CreatedBy = ContantsStrings.f_CreatedBy;
        public static String f_CreatedAt = ContantsStrings.f_CreatedAt;
        public static String f_LastUpdatedBy = ContantsStrings.f_LastUpdatedBy;
        public static String f_LastUpdatedAt = ContantsStrings.f_LastUpdatedAt;
        public static String f_Field1 = ContantsStrings.f_Field1;
        public static String f_Field2 = ContantsStrings.f_Field2;
        public static String f_Field3 = ContantsStrings.f_Field3;
        public static String f_Field4 = ContantsStrings.f_Field4;
        public static String f_RowState = ContantsStrings.f_RowState;

        /// <summary>
        /// t_CreatorColumnName reads ContantsStrings.f_CreatedBy, so it holds the same value as
        /// f_CreatedBy under a second name. It counts toward the 66 below.
        /// </summary>
        public static String t_CreatorColumnName = ContantsStrings.f_CreatedBy;

        public static string f_CheckFlag = ContantsStrings.f_CheckFlag;

        /// <summary>
        /// 66 = 64 names from f_Id to f_RowState, plus t_CreatorColumnName, plus f_CheckFlag. The
        /// number is typed in, not computed.
        /// </summary>
        public static int NUMBER_OF_EXERCISE_PARAMETERS = 66;

    }
}
