namespace Constants
{
	/// <summary>
	/// SearchConstants - Constant used in Searching
	/// </summary>
	public class SearchConstants
	{

		/// <summary>
		/// SearchConstants constructor.
		/// </summary>
		public SearchConstants()
		{
		}

		/// <summary>
		/// Search request keys; several differ from their member names ("usid", "cid", "orderid",
		/// "amount", "time").
		/// </summary>
		public static string PARAMEXCHANGE = "exchange";
		public static string PARAMSEGMENT = "segment";
		public static string PARAMTARGETEXCHANGE = "targetexch";
		public static string PARAMTARGETSEGMENT = "targetsegment";
		public static string PARAMMARKET = "market";
		public static string PARAMOPTIONTYPE = "optiontype";
		public static string PARAMINSTRUMENTTYPE = "instrumenttype";
		public static string PARAMSYMBOL = "symbol"; 
		public static string PARAMSERIES = "series";
		public static string PARAMCOMPANYNAME = "companyname";
		public static string PARAMEXPIRYDATE = "expirydate";
		public static string PARAMBUYSELLINDICATOR = "buysell";
		/// <summary>
		/// PARAMUSER ("usid"), PARAMUSERID ("userid") and PARAMTRADEUSERID ("tradeusid") are three
		/// separate keys.
		/// </summary>
		public static string PARAMUSER = "usid";
		public static string PARAMTOKEN = "token";
		public static string PARAMSECURITYTOKENS = "sectokens";
		public static string PARAMCONTRACTTOKENS = "contracttokens";
		public static string PARAMCONTRACTID = "cid";
		public static string PARAMSTRIKEPRICE = "strikeprice";
		public static string PARAMORDERNUMBER = "orderid";
		public static string PARAMUSERS = "users";
		public static string PARAMACCOUNT = "account";
		public static string PARAMUSERID = "userid";
		public static string PARAMSTARTDATE = "startdate";
		public static string PARAMENDDATE = "enddate";
		public static string PARAMSCRIPTCODE = "scriptcode";
		public static string PARAMSCRIPTID = "scriptid";
		public static string PARAMSCRIPTNAME = "scriptname";
		public static string PARAMGROUP = "group";
		public static string PARAMAGGREGATE = "aggregate";
		public static string PARAMTRADEUSERID = "tradeusid";
		public static string PARAMINTRADAY = "intraday";
		public static string PARAMDEPOSITAMOUNT = "amount";
		public static string PARAMPROFILENAME = "profilename";
		public static string PARAMTRADETIME = "tradetime";
		public static string PARAMACTIVITYLOGTIME = "time";
		public static string PARAMACTIVITYLOGTOTIME = "timeto";
		public static string PARAMPRODUCT = "product";
		
		/// <summary>
		/// This count is 24, while 37 keys are declared above, so it does not equal the number of
		/// keys in this class.
		/// </summary>
		public const int NUMBER_OF_SEARCH_PARAMETERS = 24;
	}
}
