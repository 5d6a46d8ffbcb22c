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
	// Window titles that the font routine of the main program tells windows apart by.
	public const string ARBITRAGE = "Arbitrage";
	public const string STRATEGY = "Strategy";
	public const string PAIRTRADE = "Pair Trade";
	public const string SPREADS = "Spreads";
	public const string L1L2 = "L1L2";
	public const string MYMARKETTAB = "My Market";
	public const string ADVONLY = "Advisory Only";
	public const string CURRENCYCONVERTER = "Currency Converter";
	public const string LOANCALCULATOR = "Loan Calculator";
	public const string RATETYPES = "Rate Types";
	public const string EQUITYRISKPREMIUM = "Equity Risk Premium";
	public const string INVESTMENTCALCULATOR = "Investment Calculator";
	public const string CAGRREPORT = "CAGR Report";
	public const string LOANREPORT = "Loan Report";
	public const string STYLEBOX = "Style Box";
	public const string COMPOUNDINTERESTREPORT = "Compound Interest Report";
	public const string STUDIESININDICATORS = "Studies in Indicators";
	public const string PROFILEDIALOG = "Profile";
}
