/// <summary>
/// StringConstants - the program's fixed texts that stand outside the Constants namespace;
/// here the security types and price types the search control's repo lists name.
/// </summary>
public static class StringConstants
{
	public const string PASSIVE_PORT_CHAR = "PASSIVE_PORT_CHAR";
	public const string MONEY_MRKT_SECURITIES = "MONEY_MRKT_SECURITIES";
	public const string BASIC_MATERIAL_STOCKS = "BASIC_MATERIAL_STOCKS";
	public const string EQUITY = "EQUITY";
	public const string EQUITY_OPTIONS = "EQUITY_OPTIONS";
	public const string MARKETABLE = "MARKETABLE";
	public const string NON_MARKETABLE = "NON_MARKETABLE";
	public const string MUTUAL_FUND = "MUTUAL_FUND";
}
