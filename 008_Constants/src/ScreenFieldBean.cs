/*
 * Holds the keys of a screen field record, codes for the field data types, a fixed parameter count
 * and a further set of lowercase name keys, all as public static fields read through the class.
 */
namespace Constants
{
    /// <summary>
    /// ScreenFieldBean -  Bean for Fields associated with Screens
    /// </summary>
    public class ScreenFieldBean
    {

	/// <summary>
	/// ScreenFieldBean constructor.
	/// </summary>
	public ScreenFieldBean()
	{
	}

	public static string f_Id = "id";
	public static string f_Name = "name";
	public static string f_DisplayName = "displayname";
	public static string f_DataType = "datatype";
	public static string f_Type = "type";
	public static string f_Width = "width";
	public static string f_Precision = "precision";
	public static string f_Position = "position";
	public static string f_CreatedBy = "createdby";
	public static string f_CreatedAt = "createdat";
	public static string f_LastUpdatedBy = "lastupdatedby";
	public static string f_LastUpdatedAt = "lastupdatedat";
	public static string f_Field1 = "field1";
	public static string f_Field2 = "field2";
	public static string f_Scfield3 = "scfield3";
	public static string f_Field4 = "field4";
	public static string f_RowState = "rowstate";
	public static string f_ScrId = "scrid";

	/// <summary>
	/// The data type codes run from 1 to 6 without gaps and without 0, so a code left at 0 matches
	/// none of them. DATA_TYPE_string is code 1.
	/// </summary>
	public static int DATA_TYPE_string = 1;
	public static int DATA_TYPE_INTEGER = 2;
	public static int DATA_TYPE_DOUBLE = 3;
	public static int DATA_TYPE_DATE = 4;
	public static int DATA_TYPE_DATE_TIME = 5;
	public static int DATA_TYPE_TIME = 6;

	/// <summary>
	/// This is a hand-kept literal, not counted from the keys above.
	/// </summary>
	public static int NUMBER_OF_SCREENFIELD_PARAMETERS = 24;

	/// <summary>
	/// Several of these equal RightLimitBean keys, such as EXPIRY_DATE, STRIKE_PRICE, OPTION_TYPE
	/// and INSTRUMENT_NAME. EXCHANGE and MARKET here are lowercase, while SearchConstants has
	/// fields of the same names with uppercase values, so the two are not interchangeable.
	/// </summary>
	public static string USER_NAME = "username";
	public static string BROKER_NAME = "brokername";
	public static string SYMBOL_NAME = "symbolname";
	public static string SERIES_NAME = "seriesname";
	public static string INSTRUMENT_NAME = "instrumentname";
	public static string DERIVATIVE_SYMBOL_NAME = "derivativesymbolname";
	public static string EXPIRY_DATE = "expirydate";
	public static string STRIKE_PRICE = "strikeprice";
	public static string OPTION_TYPE = "optiontype";
	public static string LOGIN_ID = "loginid";
	public static string BACKOFFICE_ID = "backofficeid";
	public static string EXCHANGE = "exchange";
	public static string MARKET = "market";
	public static string SEGMENT = "segment";
	public static string IDENTIFIER = "identifier";
	public static string YEARLYHIGH = "yearlyhigh";
	public static string YEARLYLOW = "yearlylow";
    }
}
