/*
 * Supplies request parameter names for searches, a fixed search parameter count, and assorted
 * flags, keys, message texts and text pieces for building condition strings, as public static
 * fields and constants. The class holds no per-instance data, and callers read every value through
 * its name.
 */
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
		/// Every parameter value is lowercase, and several differ from the field name, such as
		/// PARAMTARGETEXCHANGE as "targetexch", PARAMUSER as "usid" and PARAMORDERNUMBER as
		/// "orderid". Requests therefore use the values, not the names.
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
		/// Because it is const, it can appear in a switch case label or an attribute argument, and
		/// callers compiled against it keep the old number until they are rebuilt. It is a literal,
		/// not derived from the parameters above.
		/// </summary>
		public const int NUMBER_OF_SEARCH_PARAMETERS = 24;

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static string ADDITIONALDATAFLAG = "Y";
        /// <summary>
        /// BANK_TRANSACTION is the only const in this group, so it alone can serve as a switch case
        /// label; the static fields beside it cannot.
        /// </summary>
        public const string BANK_TRANSACTION = "BANK_TRANSACTION";
        public static string BANK_TRANSACTION_FILE_FOLDER = "BANK_TRANSACTION_FILE_FOLDER";
        public static string CMTYP_SC = "CMTYP_SC";
        public static string COLUMNNAME_BRANCHID = "COLUMNNAME_BRANCHID";
        /// <summary>
        /// These are pieces for building condition text. AND, OR and = carry a space on each side,
        /// while the parentheses and comma carry none, so CONSTOPEN + "a" + CONSTEQUAL + "1" +
        /// CONSTOR + "b" + CONSTEQUAL + "2" + CONSTCLOSE gives "(a = 1 OR b = 2)" with no spaces to
        /// add.
        /// </summary>
        public static string CONSTAND = " AND ";
        public static string CONSTCLOSE = ")";
        public static string CONSTCOMMA = ",";
        public static string CONSTEQUAL = " = ";
        public static string CONSTOPEN = "(";
        public static string CONSTOR = " OR ";
        public static string CONTRACT_SEARCH_PANEL = "CONTRACT_SEARCH_PANEL";
        public static string EMPTY_STRING = "";
        public static string ERRORINVALIDSYMBOL = "Errorinvalidsymbol";
        public static string ERRORSTR5 = "Errorstr5";
        public static string ERRORSTR8 = "Errorstr8";
        /// <summary>
        /// EXCHANGE, MARKET and SYMBOL hold uppercase text, unlike PARAMEXCHANGE, PARAMMARKET and
        /// PARAMSYMBOL, which hold the lowercase request keys. The two sets do not match under an
        /// ordinal comparison.
        /// </summary>
        public static string EXCHANGE = "EXCHANGE";
        public static string FILLDETAILSTABWITHCONTRACTERROR = "Filldetailstabwithcontracterror";
        public static string LSTCNTRCLKERROR = "Lstcntrclkerror";
        public static string MARKET = "MARKET";
        public static int MSGCOUNTINDX = 2;
        public static string NO_SECURITY_EXISTS = "No security exists";
        public static string OPENPOS = "OPENPOS";
        public static string PARAMBOID = "boid";
        public static string PARAMCALENDARTYPE = "calendartype";
        public static string PARAMDEALERID = "dealerid";
        public static string PARAMDISTANCETOEXPIRY = "distancetoexpiry";
        public static string PARAMENCF = "encf";
        public static string PARAMEXCHSCRIP = "exchscrip";
        public static string PARAMEXCHSEGMENT = "exchsegment";
        public static string PARAMID = "id";
        public static string PARAMLOCATIONID = "locationid";
        public static string PARAMPRICE = "price";
        public static string PARAMQTY = "qty";
        public static string PARAMSCRIP = "scrip";
        public static string PARAMTRADERID = "traderid";
        public static string PARAMTRANDATE = "trandate";
        public static string QUERYTYPE = "QUERYTYPE";
        public static string QUERY_STRING_ALL = "ALL";
        public static string SEARCHTHREADERROR = "Searchthreaderror";
        public static string SERVLET_NAME_CURRENCY_CONTRACTS_SEARCH = "currencyContractsSearch";
        public static string SHOWCNTRCTERROR = "Showcntrcterror";
        public static string SYMBOL = "SYMBOL";
        /// <summary>
        /// The field is spelled Seperator. Splitting "a|b|c" on this "|" gives three parts, and a
        /// value that itself contains "|" splits into more.
        /// </summary>
        public static string Seperator = "|";
        public static string TOKENNO = "TOKENNO";
        public static string TOTALCOUNT = "TOTALCOUNT";
    }
}
