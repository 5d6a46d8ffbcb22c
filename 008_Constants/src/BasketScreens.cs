using System;

namespace Constants
{
    /// <summary>
    /// The names of the basket screen (frmListBasket): its requests and their parameters, the flag
    /// values of a basket, the row filters of its two basket lists, and the layout records that head
    /// the rows it builds for its symbol lists (records 0 to 4 of a list reply: status, the columns
    /// Token, Symbol and Weightage, their types, widths and positions; the token column is hidden).
    /// </summary>
    public static partial class General
    {
        public const String RequestSuccess = "0";
        public const String BasketId = "BasketId";
        public const String BasketName = "BasketName";
        public const String DefaultBasketName = "DefaultBasketName";
        public const String IsDefault = "IsDefault";
        public const String IsActive = "IsActive";
        public const String ScriptCount = "ScriptCount";
        public const String Weightage = "Weightage";
        public const String TrueValue = "Y";
        public const String FalseValue = "N";
        public const String EquitySeries = "EQ";
        public const String UserBasketNameParams = "UserBasketNameParams";
        public const String UserBasketListParams = "UserBasketListParams";
        public const String SaveUserBasketParams = "SaveUserBasketParams";
        public const String DeleteUserBasketParams = "DeleteUserBasketParams";
        // The basket order window's (frmAddBasketOrders) requests.
        public const String GetBasketNames = "GetBasketNames";
        public const String GetBasketOrderDetail = "GetBasketOrderDetail";
        public const String GetBasketTrades = "GetBasketTrades";
        public const String PlaceBasketOrders = "PlaceBasketOrders";
        public const String DefaultBasketFilter = IsDefault + " = '" + TrueValue + "'";
        public const String UserBasketFilter = IsDefault + " = '" + FalseValue + "'";
        public const String rec = "|";
        public const String recEnd = "";
        private const String BasketColumns = "~Token|Symbol|Weightage~SRN|SLY|NRY~0|90|70~0|1|2";
        public const String BasketListHeader = "0||0|3" + BasketColumns;
        public const String curSymbol = "0||1|3" + BasketColumns + "~";
    }
}
