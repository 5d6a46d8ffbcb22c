/*
 * Groups string keys, message texts and two enums into small static classes with no logic of their
 * own. Most members are const, so their values are copied into each calling assembly at compile
 * time and a change here takes effect there only after a rebuild. Three members differ:
 * AUD_DELETION is a static field, and ConstantValues' two static readonly fields take their values
 * from calls made when that class is first initialized, so all three are read at run time.
 */
namespace CommonFrontEnd.Processor.INST
{
    /// <summary>
    /// Constants of INSTAuthenticationProcessor.
    /// </summary>
    public static class AppType
    {
        public const string Visible = "Visible";
    }

    /// <summary>
    /// The BrokerType values that INSTAuthenticationProcessor uses.
    /// </summary>
    public enum BrokerType
    {
        /// <summary>
        /// No member sets a value, so Inst is 0 and NonInst 1; default(BrokerType) is Inst, and
        /// adding a member before NonInst would shift its number.
        /// </summary>
        Inst,
        NonInst
    }

    /// <summary>
    /// Texts and keys of INSTAuthenticationProcessor.
    /// </summary>
    public static class CommonRegAreaStrings
    {
        public const string Dash = "-";
    }

    /// <summary>
    /// Texts and keys of INSTAuthenticationProcessor.
    /// </summary>
    public static class CommonStaticStrings
    {
        public static string AUD_DELETION = "AUD_DELETION";
        public const string AUD_ADDITION = "AUD_ADDITION";
        public const string AUD_ALTERATION = "AUD_ALTERATION";
        /// <summary>
        /// Gives a two-digit day, a two-digit month and a four-digit year; in .NET the / stands for
        /// the culture's date separator, so the output uses that separator unless
        /// CultureInfo.InvariantCulture is passed.
        /// </summary>
        public const string DateWithMonthFormat = "dd/MM/yyyy";
    }

    /// <summary>
    /// Constants of INSTAuthenticationProcessor.
    /// </summary>
    public static class ConstantValues
    {
        public const string defaultValue = "Default value";
        // The allocation screen names itself and reads the reply's status through the string
        // table; the processor compares against the same entries.
        public static readonly string allocationStr = b.wn.싎슱();
        /// <summary>
        /// If either initializing call throws, first access to either field raises
        /// TypeInitializationException, and every later access fails the same way; defaultValue,
        /// being const, is copied into callers and unaffected.
        /// </summary>
        public static readonly string parentAllocationStr = b.wn.쌃싀();
    }

    /// <summary>
    /// The LogFileType values that INSTAuthenticationProcessor uses.
    /// </summary>
    public enum LogFileType
    {
        /// <summary>
        /// INST, the only member, is 0, which is also the value of an unset LogFileType.
        /// </summary>
        INST
    }

    /// <summary>
    /// Constants of INSTAuthenticationProcessor.
    /// </summary>
    public static class LoginConstants
    {
        public const string fourthLogin = "fourthLogin";
    }

    /// <summary>
    /// Texts and keys of INSTAuthenticationProcessor.
    /// </summary>
    public static class MessageConstants
    {
        public const string Information = "Information";
        public const string NoOfDealerMapped = "No of dealer mapped";
        public const string lessThanZero = "lessThanZero";
        public const string moreThanZero = "moreThanZero";
        /// <summary>
        /// True and False are text, not bool; true.ToString() gives True with the same capital, so
        /// it equals this value, while the lower-case text true does not.
        /// </summary>
        public const string False = "False";
        public const string True = "True";
        public const string ParentSentModification = "ParentSentModification";
        public const string ParentAlteration = "ParentAlteration";
        public const string ParentDeletion = "ParentDeletion";
        public const string None = "None";
        public const string SplitRecallManual = "SplitRecallManual";
        public const string SplitRecallAuto = "SplitRecallAuto";
        public const string SplitSent = "SplitSent";
        public const string SplitModification = "SplitModification";
        public const string SplitDeletion = "SplitDeletion";
        public const string UnableToAddAnyBroker = "Unable to add any broker";
        public const string Successfully = "Successfully";
        public const string Processed = "Processed";
        public const string IsSuccessful = "Is successful";
        public const string TotalRequestReceived = "TotalRequestReceived";
        /// <summary>
        /// MessageTitle's value is Title, not its member name, so the two spellings are not
        /// interchangeable keys.
        /// </summary>
        public const string MessageTitle = "Title";
        public const string UnableToProcessRequest = "Unable to process request";
        public const string settingHeader = "Setting header";
        public const string InstitutionSettingsSavedSuccesffuly = "Institution settings saved succes f fuly";
        public const string InstitutionSettingsSavingFailed = "Institution settings saving failed";
        public const string ManualParentRequestSTD = "Manual parent request STD";
        public const string AutoParentRequestSTD = "Auto parent request STD";
        public const string AutoSplitRequestSTD = "Auto split request STD";
        public const string AllocationSent = "AllocationSent";
        public const string InstParentAllocationPD = "Inst parent allocation PD";
        public const string OrderCreationSuccessful = "Order creation successful";
        public const string OrderAlterationSuccessful = "Order alteration successful";
        public const string OrderDeletionSuccessful = "Order deletion successful";
        public const string OtherTerminalOrderOk = "Other terminal order ok";
        public const string InstituteOtherTerminalResponse = "Institute other terminal response";
        public const string OTPositionAddSuccessfully = "OT position add successfully";
        public const string InitPositionReceivedSuccessfully = "Init position received successfully";
        public const string OtherTerminalPositionResponse = "Other terminal position response";
        public const string SentOtherTerminalPDRequest = "Sent other terminal PD request";
        public const string OtherTerminalPDPositionRequest = "Other terminal PD position request";
        public const string passwordchange = "passwordchange";
        public const string passwordChangeInfo = "Password change info";
        public const string SuperAdminInactive = "Super admin inactive";
        public const string TradePasswordChangedSuccessfully = "Trade password changed successfully";
        public const string TradePasswordChangedSuccesswithDifferntPwd = "Trade password changed success with diff e rnt pwd";
        public const string CompleteAdminRegisteraion = "Complete admin register ai on";
        public const string Submitted = "Submitted";
        public const string SendToBeadAdminForApprove = "Send to bead admin for approve";
    }
}
