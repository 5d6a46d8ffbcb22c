/*
 * Holds, as public static strings, the lowercase key for each value of a limit record, plus a
 * separate fixed parameter count. Every member is static, so the empty constructor yields an
 * instance with nothing in it, and other code reads the keys through the class, as in
 * RightLimitBean.f_Symbol.
 */
namespace Constants
{
    /// <summary>
    /// RightLimitBean - For Representing Limit's Details
    /// </summary>
    public class RightLimitBean
    {

	/// <summary>
	/// RightLimitBean constructor.
	/// </summary>
	public RightLimitBean()
	{
	}

	/// <summary>
	/// The key texts are all lowercase, and the f_ names beside them are only C# identifiers.
	/// Renaming a field leaves its key unchanged, while editing a value changes the key for every
	/// reader.
	/// </summary>
	public static string f_Id = "id";
	public static string f_Type = "type";
	public static string f_Brid = "brid";
	public static string f_UsId = "usid"; 
	public static string f_PfId = "pfid";
	public static string f_UserLevel = "userlevel";
	public static string f_Exchange = "exchange"; 
	public static string f_SecurityGroup = "securitygroup"; 
	public static string f_Segment = "segment";
	public static string f_Symbol = "symbol";
	public static string f_Series = "series";
	public static string f_InstrumentName = "instrumentname";
	public static string f_ExpiryDate = "expirydate";
	public static string f_StrikePrice = "strikeprice";
	public static string f_OptionType = "optiontype";
	public static string f_MaxOrderQuantity = "maxorderqty";  
	public static string f_TradeTurnOverLimit= "tradeturnoverlimit";
	public static string f_TurnOverLimit = "turnoverlimit";
	public static string f_TradeGrossExposure= "tradegrossexposure";
	public static string f_TradeNetExposure= "tradenetexposure";
	public static string f_GrossExposure = "grossexposure";
	public static string f_NetExposure= "netexposure";
	public static string f_BuyAmount = "buyamount"; 
	public static string f_SellAmount = "sellamount"; 
	/// <summary>
	/// These two keys end in "outstanding", not "outstandingamount", so they cannot be derived from
	/// their field names.
	/// </summary>
	public static string f_BuyOutstandingAmount = "buyoutstanding";
	public static string f_SellOutstandingAmount = "selloutstanding";
	public static string f_TotalBuyAmount = "totalbuyamount";
	public static string f_TotalSellAmount = "totalsellamount";
	public static string f_Permissions = "permissions";
	public static string f_CreatedBy = "createdby";
	public static string f_CreatedAt = "createdat"; 
	public static string f_LastUpdatedBy = "lastupdatedby";
	public static string f_LastUpdatedAt = "lastupdatedat"; 
	public static string f_Field1 = "field1";
	public static string f_Field2 = "field2";
	public static string f_Field3 = "field3";
	public static string f_Field4 = "field4";
	public static string f_RowState = "rowstate"; 
	public static string f_Market = "market";

	/// <summary>
	/// This is a literal kept by hand, so adding or removing a key above does not change it.
	/// </summary>
	public static int NUMBER_OF_RIGHTLIMIT_PARAMETERS = 38;

    }
}
