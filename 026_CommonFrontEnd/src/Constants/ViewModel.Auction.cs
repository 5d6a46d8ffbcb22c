/*
 * Texts, keys and SQL pieces for the auction screens, grouped by the view model that reads them.
 * The ColumnProfile pieces in LS form whole statements only when used in pairs: a prefix that ends
 * in an open quote, then the caller's value, then the matching closer. Caption,
 * Resource_StringDecryption and Shortkeys hold plain texts, and t builds a short key from a slot
 * number.
 */
namespace CommonFrontEnd.ViewModel.Auction
{
    /// <summary>
    /// Texts and keys of AuctionBatchVM.
    /// </summary>
    public static class Caption
    {
        /// <summary>
        /// Titleh, Titlee, Titles and Titlei differ only in their last letters. Picking the wrong
        /// one gives a different text and raises no error.
        /// </summary>
        public const string Titleh = "Titleh";
        public const string Titlee = "Titlee";
        public const string Titles = "Titles";
        public const string NotificationMessageTitle = "Notification title";
        public const string Titlei = "Title i";
        public const string AuctionBatchOrderEntryCaption = "Auction batch order entry";
    }

    /// <summary>
    /// Constants of AuctionPendingVM.
    /// </summary>
    public static class LS
    {
        // AuctionPendingVM
        public const string E_NOT_AVAILABLE = "E NOT available";
        public const string ReplyCodeWarning = "Reply code warning";
        public const string DoYouWantToContinue = "Do you want to continue";
        public const string CONFIRMATION_MESSAGEBOX = "Confirmation box";
        public const string ERROR_MESSAGEBOX = "Error box";
        public const string E_MULTIPLE_SELECTION_FOR_CHANGE_KEY_OPERATION = "E multiple selection FOR change KEY operation";
        public const string E_NO_SELECTED_VALUE_FOR_DELETE_KEY_OPERATION = "E NO selected value FOR delete KEY operation";
        public const string CMAuctionPyndingOrderNotFound = "CM auction pynd in g order not found";
        public const string PressFillterKey = "Press fil lt er key";
        public const string E_NO_SELECTED_VALUE_FOR_CHANGE_KEY_OPERATION = "E NO selected value FOR change KEY operation";
        public const string SEMW3_Auction_Pending = "SEMW3_Auction_Pending";
        public const string NSEMW3_Display = "Nse mw 3 display";
        public const string P_Original = "P_Original";
        public const string P_Current = "P_Current";
        /// <summary>
        /// ColProfile, Column_Width and ColPriority hold "ColumnName", "Width" and "ColPriority",
        /// the same column names used in the ColumnProfile queries below.
        /// </summary>
        public const string ColProfile = "ColumnName";
        public const string Column_Width = "Width";
        public const string ColPriority = "ColPriority";
        /// <summary>
        /// Selectwhere holds the same text. Both return the rows of the default profile
        /// (DefaultProfile = 1) in ColPriority order.
        /// </summary>
        public const string SelectQuery = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
        public const string Selectwhere = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
        /// <summary>
        /// Needs DQuate after the profile name. SelectFromColumnProfiling + "P1" + DQuate gives
        /// SELECT * FROM ColumnProfile WHERE ProfileName = 'P1', with no ORDER BY, unlike
        /// SelectQuery.
        /// </summary>
        public const string SelectFromColumnProfiling = "SELECT * FROM ColumnProfile WHERE ProfileName = '";
        public const string DQuate = "'";
        public const string SaveCurrentProfileMessage = "Save current profile";
        public const string ProfileExistErrorMessage = "Profile exist error";
        public const string ProfileExistErrorMessageCaption = "Profile exist error";
        public const string MarkOneofthePresetProfileasDefaultProfile = "Mark one of the preset profile as default profile";
        public const string CONST_VISIBLE = "Visible";
        public const string Right = "Right";
        public const string LeftBrace = "LeftBrace";
        /// <summary>
        /// The quote-comma-quote separator between values after Insert_Query, closed by
        /// BracketWithSemiColon. Six values A to F give VALUES ('A','B','C','D','E','F');
        /// </summary>
        public const string DQuateSepratore = "','";
        public const string BracketWithSemiColon = "');";
        /// <summary>
        /// Names six columns, so six values, joined by five DQuateSepratore separators, must come
        /// before BracketWithSemiColon. Otherwise the value count does not match the column list.
        /// </summary>
        public const string Insert_Query = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
        public const string MW_SuccessfullySaved = "MW successfully saved";
        /// <summary>
        /// Delete_Query + "P1" + Semicolon gives DELETE FROM ColumnProfile WHERE ProfileName =
        /// 'P1'; which removes every row of that profile.
        /// </summary>
        public const string Delete_Query = "DELETE FROM ColumnProfile WHERE ProfileName = '";
        public const string Semicolon = "';";
        public const string MW_LTP_DEFAULT = "MW_LTP_DEFAULT";
        public const string I_Show = "I_Show";
        public const string SEMW3_GridLinesAll = "Semw3 grid lines all";
        public const string CONST_FILE_TYPE_TXT = "CONST_FILE_TYPE_TXT";
        public const string ColMW3_Script = "ColMW3_Script";
        public const string ColMW3_Rate = "ColMW3_Rate";
        public const string ColMW3_Client = "ColMW3_Client";
        public const string ColMW3_time = "ColMW3_time";
        public const string ColMW3_OR_Id = "Col MW3 OR id";
        public const string ColMW3_Reply = "ColMW3_Reply";
        public const string ColMW3_Quantity = "ColMW3_Quantity";
        public const string ColMW3_Exec_Qty = "Col MW3 exec qty";
        public const string ColMW3_CutOffPrice = "Col MW3 cut off price";
        public const string ExportedOfferTo = "Exported offer to";
        public const string MW_InformationBox = "MW information box";
        public const string MW_ExceptionOccured = "MW exception occured";
        public const string FAILED_TO_DOWNLOAD = "Failed TO download";
        public const string AuctionNoRisk = "AuctionNoRisk";
        public const string AuctionHighRisk = "AuctionHighRisk";
        public const string AuctionLowRisk = "AuctionLowRisk";
        public const string E_NO_SELECTED_VALUE_FOR_RATE_KEY_OPERATION = "E NO selected value FOR RATE KEY operation";
        public const string UP = "UP";
        public const string DOWN = "DOWN";
        public const string CONST_AuctionOrderModel = "CONST_AuctionOrderModel";
        public const string CONST_AuctionTradeModel = "CONST_AuctionTradeModel";
        /// <summary>
        /// A composite format with two placeholders. string.Format(ReplyMassDeleteOrder, 3, 7)
        /// gives "Reply mass delete order 3 7", and fewer than two arguments throw FormatException.
        /// </summary>
        public const string ReplyMassDeleteOrder = "Reply mass delete order {0} {1}";
        public const string Records = "Records";
        public const string FocusOnGrid = "FocusOnGrid";
    }

    /// <summary>
    /// Texts and keys of AuctionIntermediateVM.
    /// </summary>
    public static class Resource_StringDecryption
    {
        /// <summary>
        /// The text drops the STR_ prefix, so it differs from the field name.
        /// </summary>
        public const string STR_INTERMEDIATE_MODIFY = "INTERMEDIATE_MODIFY";
        public const string LBL_MODIFY_SELECTED_ROW = "Modify selected ROW";
        public const string LBL_REDUCE_SELETED_ROW = "Reduce selete d ROW";
        public const string LBL_MODIFY_ALL_ROW = "LBL_MODIFY_ALL_ROW";
        public const string LBL_SELECT_ROW_TO_DELETE = "Select ROW TO delete";
        public const string LBL_INFO = "LBL_INFO";
        public const string LBL_ERROR = "LBL_ERROR";
        public const string LBL_ENTER_RATE = "Enter rate";
        public const string LBL_RATE_NOT_LEFT_BLANK = "Rate not left blank";
        public const string LBL_CUTOFF_RATE_LEFT_BLANK = "Cutoff RATE LEFT blank";
        public const string LBL_FLOOR_PRICE_LEFT_BLANK = "Floor price left blank";
        public const string LBL_FLOOR_PRICE_HIGHER = "Floor price higher";
        public const string LBL_WARNING = "LBL_WARNING";
        public const string LBL_SKIPPING = "LBL_SKIPPING";
    }

    /// <summary>
    /// Constants of AuctionBatchVM.
    /// </summary>
    public static class Shortkeys
    {
        public const string Noorders = "No orders";
        public const string Intitleop = "In title op";
        public const string ofd = "ofd";
    }

    /// <summary>
    /// Constants of AuctionIntermediateVM.
    /// </summary>
    public static class t
    {
        /// <summary>
        /// The type argument is ignored, and the result is "t" followed by slot: slot 3 gives "t3"
        /// and slot 0 gives "t0". Two types with the same slot therefore get the same key.
        /// </summary>
        public static string Args(System.RuntimeTypeHandle type, int slot) => "t" + slot;
    }
}
