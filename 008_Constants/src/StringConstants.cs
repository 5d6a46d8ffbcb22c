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
	// The blank strike price of a contract read from a scrip file.
	public const string STR_ZERO = "0";
	// The web sites a market watch's corporate information items name (frmCorporateInfo's actions).
	public const string ZALVITROIndia = nameof(ZALVITROIndia);
	public const string MoneyControl = nameof(MoneyControl);
	public const string ICICIDirect = nameof(ICICIDirect);
	public const string IIFL = nameof(IIFL);
	public const string EquityIntelligenceCap = nameof(EquityIntelligenceCap);
	public const string AnnualReports = nameof(AnnualReports);
	public const string COMPOUNDINTERESTREPORT = "Compound Interest Report";
	public const string STUDIESININDICATORS = "Studies in Indicators";
	public const string PROFILEDIALOG = "Profile";

	// The user screens' texts and separators (the unfreeze OTP screen, the user settings).
	public const string EMPTY_STRING = "";
	public const string ONE = "1";
	public const string PIPE = "|";
	// The separator of the parts of a contract key (id, exchange, market).
	public const string KEY_SEPARATOR = Constants.General.SCRIP_DETAILS_KEY_SEPARATOR;
	public const string APPLICATION_FONT_NAME = "Microsoft Sans Serif";
	public const string APPLICATION_TITLE = "APPLICATION_TITLE";
	public const string RESPONSE_ALERT = "RESPONSE_ALERT";

	public static class IPOConstants
	{
		public const string BUTTON_RESEND = "BUTTON_RESEND";
		public const string LBL_VERIFY = "LBL_VERIFY";
		public const string LBL_OTP = "LBL_OTP";
		public const string NAME_OTP_TEXT = "CmpOTPText";
		public const string NAME_FRM_OTP_VERIFICATION = "frmUnfreezeOTPVerification";
		public const string TITLE_OTP_VERIFICATION = "TITLE_OTP_VERIFICATION";
	}

	public static class UIControlNames
	{
		public const string BTN_REFRESH = "cmpBtnOTPResend";
		public const string LBL_PWD = "CmpLabel1";
	}

	public static class ChangePwd
	{
		public const string BUTTON_OK = "cmpBtnOTPVerify";
	}
}
