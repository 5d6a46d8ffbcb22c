/*
 * Provides, as public static strings, page paths, request parameter and attribute names, and
 * request names for margin positions, start-of-day positions and the turnover, margin and limit
 * summaries. Nothing is kept per instance, and callers read every value through the class name.
 */
using System;

namespace Constants
{
	/// <summary>
	/// RmsConstants -  Constant file for Risk Management System
	/// </summary>
	public class RmsConstants
	{

		/// <summary>
		/// RmsConstants constructor.
		/// </summary>
		public RmsConstants()
		{
		}

		/// <summary>
		/// The same three paths, with the same values, are declared again in ScreenConstants as
		/// separate fields, so changing one here leaves the other as it was. JSPATH and CSSPATH
		/// share the value "/jsp".
		/// </summary>
		public static String WEBAPPPATH = "/MIMansion/pages";
		public static String JSPATH = "/jsp";
		public static String CSSPATH = "/jsp";

		public static string PARAMROWCOUNT = "rows";

		/// <summary>
		/// The margin-position and start-of-day-position forms both use "id" and "usid" for their
		/// record and user parameters, so one request cannot carry both kinds of id under these
		/// names.
		/// </summary>
		public static string PARAMMARGINPOSITIONID = "id";
		public static string ATTRIBUTEMARGINPOSITIONBEAN = "marginpositionbean";
		public static string ATTRIBUTEMARGINPOSITIONS = "marginpositions";
		public static string PARAMMARGINPOSITIONUSID = "usid";
		public static string PARAMMARGINPOSITIONEXCHANGEID = "exchid";
		public static string PARAMMARGINPOSITIONSCID = "scid";
		public static string PARAMMARGINPOSITIONCNID = "cnid";
		/// <summary>
		/// The values are short texts such as "typ", "str" and "expdate" rather than the words in
		/// the field names, so a request key is found only under that exact text.
		/// </summary>
		public static string PARAMMARGINPOSITIONINSTRUMENTTYPE = "typ";
		public static string PARAMMARGINPOSITIONSYMBOL = "symbol";
		public static string PARAMMARGINPOSITIONSERIES = "series";
		public static string PARAMMARGINPOSITIONEXPIRYDATE = "expdate";
		public static string PARAMMARGINPOSITIONSTRIKEPRICE = "str";
		public static string PARAMMARGINPOSITIONMARKETID = "mktid";

		public static string PARAMSTARTOFDAYPOSITIONID = "id";
		/// <summary>
		/// These values keep STARTOFDAY in capitals inside mixed-case text. An ordinal comparison
		/// treats "STARTOFDAYPOSITIONbean" and "startofdaypositionbean" as different.
		/// </summary>
		public static string ATTRIBUTESTARTOFDAYPOSITIONBEAN = "STARTOFDAYPOSITIONbean";
		public static string ATTRIBUTESTARTOFDAYPOSITIONS = "STARTOFDAYPOSITIONS";
		public static string PARAMSTARTOFDAYPOSITIONUSID = "usid";
		public static string PARAMSTARTOFDAYPOSITIONCNID = "cnid";
		public static string PARAMSTARTOFDAYPOSITIONNETAMOUNT = "netamt";
		public static string PARAMSTARTOFDAYPOSITIONNETPOSITION = "netqty";

		public static string PARAMTURNOVERSUMMARYKEY = "turnoversummarykey";
		public static string PARAMTURNOVERDETAILKEY = "turnoverdetailkey";
		public static string PARAMMARGINSUMMARYKEY = "marginsummarykey";
		public static string PARAMMARGINDETAILKEY = "margindetailkey";

		/// <summary>
		/// Most operations appear with and without a Pre prefix, and several in both singular and
		/// plural forms, such as EditMarginPosition and EditMarginPositions.
		/// </summary>
		public static string URL_ADD_MARGIN_POSITION = "AddMarginPosition";
		public static string URL_ADD_START_OF_DAY_POSITION = "AddSTARTOFDAYPosition";
		public static string URL_DELETE_MARGIN_POSITION = "DeleteMarginPosition";
		public static string URL_DELETE_START_OF_DAY_POSITION = "DeleteSTARTOFDAYPosition";
		public static string URL_EDIT_MARGIN_POSITION = "EditMarginPosition";
		public static string URL_EDIT_MARGIN_POSITIONS = "EditMarginPositions";
		public static string URL_EDIT_START_OF_DAY_POSITION = "EditSTARTOFDAYPosition";
		public static string URL_EDIT_START_OF_DAY_POSITIONS = "EditSTARTOFDAYPositions";
		public static string URL_LIST_MARGIN_POSITION = "ListMarginPosition";
		public static string URL_LIST_START_OF_DAY_POSITION = "ListSTARTOFDAYPosition";
		public static string URL_PRE_ADD_MARGIN_POSITION = "PreAddMarginPosition";
		public static string URL_PRE_ADD_START_OF_DAY_POSITION = "PreAddSTARTOFDAYPosition";
		public static string URL_PRE_EDIT_MARGIN_POSITION = "PreEditMarginPosition";
		public static string URL_PRE_EDIT_MARGIN_POSITIONS = "PreEditMarginPositions";
		public static string URL_PRE_EDIT_START_OF_DAY_POSITION = "PreEditSTARTOFDAYPosition";
		public static string URL_PRE_EDIT_START_OF_DAY_POSITIONS = "PreEditSTARTOFDAYPositions";
		public static string URL_VIEW_MARGIN_POSITION = "ViewMarginPosition";
		public static string URL_VIEW_START_OF_DAY_POSITION = "ViewSTARTOFDAYPosition";
		/// <summary>
		/// The turnover and margin request names here are the same texts as the SCREEN_ fields for
		/// those screens in ScreenConstants.
		/// </summary>
		public static string URL_TURNOVER_SUMMARY = "TurnoverSummary";
		public static string URL_MARGIN_SUMMARY = "MarginSummary";
		public static string URL_MARGIN_SUMMARY_INTEROP = "MarginSummaryInterop";
		public static string URL_TURNOVER_DETAILS = "TurnoverDetails";
		public static string URL_MARGIN_DETAILS = "MarginDetails";
		public static string URL_VIEW_LIMITSSUMMARY = "ViewLimitsSummary";
		public static string URL_DELTA_DOWNLOAD_MARGIN_POSITIONS = "DeltaDownloadMarginPositions";
		public static string URL_DOWNLOAD_START_OF_DAY_POSITIONS = "DownloadSTARTOFDAYPositions";
	}
}
