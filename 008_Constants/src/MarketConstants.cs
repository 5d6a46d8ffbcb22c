/*
 * Collects the request parameter names, attribute keys and page paths used by the market-data
 * screens, all as public static strings. Parameter names (PARAM…) and attribute keys (ATTRIBUTE…)
 * are plain literals. Every URL_ path is built from WEBAPPPATH once, during static initialization,
 * in declaration order. Each per-action URL block covers the same twelve entities in alphabetical
 * order: bhav copy, broadcast message, index, market by price, most active by value, most active
 * by volume, security by minute, security by quarter, status, top gainer, top loser and user
 * market by price. No field is readonly, so a write anywhere is seen by every reader.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Every member is a static field, and there is no static constructor. The runtime runs all the
    /// initializers, including every URL_ concatenation, no later than the first read of any field.
    /// </summary>
    public class MarketConstants
    {
        /// <summary>
        /// Application root written as two literals joined together; the result is
        /// "/SOLVITRO-LAMBDA". Every URL_ entry below is built from it when the class is first
        /// initialized. Reassigning this field later does not change those URLs, because they were
        /// already computed.
        /// </summary>
        public static String WEBAPPPATH = "/SOLVITRO" + "-LAMBDA";
        /// <summary>
        /// JSPATH and CSSPATH hold the same value. Unlike the URL_ paths, neither is prefixed with
        /// WEBAPPPATH.
        /// </summary>
        public static String JSPATH = "/stylesheets";
        public static String CSSPATH = "/stylesheets";
        /// <summary>
        /// This is declared with the string keyword while most neighbours use String. Both name
        /// System.String, so the mix changes nothing.
        /// </summary>
        public static string PARAMROWCOUNT = "rowCount";
        /// <summary>
        /// In each entity group, the PARAM…ID value is the entity name plus "Id", and the
        /// ATTRIBUTE…BEAN value is the bare entity name. The ATTRIBUTE…S value appends a plain "s",
        /// so here "MarketByPriceId", "MarketByPrice" and "MarketByPrices".
        /// </summary>
        public static String PARAMMARKETBYPRICEID = "MarketByPriceId";
        public static String ATTRIBUTEMARKETBYPRICEBEAN = "MarketByPrice";
        public static String ATTRIBUTEMARKETBYPRICES = "MarketByPrices";
        /// <summary>
        /// msgId, tableName, direction and source recur with identical values in the broadcast
        /// message group, and all but msgId in the index group. A request key alone therefore
        /// cannot show which group's constant produced it.
        /// </summary>
        public static string PARAMMARKETBYPRICEMESSAGEID = "msgId";
        public static string PARAMMARKETBYPRICETABLENAME = "tableName";
        public static string PARAMMARKETBYPRICEDIRECTION = "direction";
        public static String PARAMMARKETBYPRICESOURCE = "source";
        public static String PARAMMARKETBYPRICEINSTRUMENTTYPE = "instrumentType";
        public static String PARAMMARKETBYPRICESYMBOL = "symbol";
        public static String PARAMMARKETBYPRICESERIES = "series";
        public static String PARAMMARKETBYPRICEEXPIRYDATE = "expiryDate";
        public static String PARAMMARKETBYPRICESTRIKEPRICE = "strikePrice";
        public static String PARAMMARKETBYPRICEOPTIONTYPE = "optionType";
        /// <summary>
        /// The most active by value group has exId, token, nseToken, zalvitroToken and symbol but
        /// no segmentId. The by-volume group below adds segmentId and series.
        /// </summary>
        public static String PARAMMOSTACTIVEBYVALUEID = "MostActiveByValueId";
        public static String ATTRIBUTEMOSTACTIVEBYVALUEBEAN = "MostActiveByValue";
        public static String ATTRIBUTEMOSTACTIVEBYVALUES = "MostActiveByValues";
        public static String PARAMMOSTACTIVEBYVALUEEXID = "exId";
        public static String PARAMMOSTACTIVEBYVALUETOKEN = "token";
        public static String PARAMMOSTACTIVEBYVALUENSETOKEN = "nseToken";
        /// <summary>
        /// The member name says BSETOKEN, but the value is "zalvitroToken". The same value is used
        /// in the by-volume, top gainer and top loser groups, so code matching the string must use
        /// the value.
        /// </summary>
        public static String PARAMMOSTACTIVEBYVALUEBSETOKEN = "zalvitroToken";
        public static String PARAMMOSTACTIVEBYVALUESYMBOL = "symbol";
        /// <summary>
        /// Most-active-by-volume, top gainer, top loser, bhav copy and user market by price all use
        /// the same "segmentId" parameter value.
        /// </summary>
        public static String PARAMMOSTACTIVEBYVOLUMEID = "MostActiveByVolumeId";
        public static String ATTRIBUTEMOSTACTIVEBYVOLUMEBEAN = "MostActiveByVolume";
        public static String ATTRIBUTEMOSTACTIVEBYVOLUMES = "MostActiveByVolumes";
        public static String PARAMMOSTACTIVEBYVOLUMEEXID = "exId";
        public static String PARAMMOSTACTIVEBYVOLUMESEGMENTID = "segmentId";
        public static String PARAMMOSTACTIVEBYVOLUMETOKEN = "token";
        public static String PARAMMOSTACTIVEBYVOLUMENSETOKEN = "nseToken";
        public static String PARAMMOSTACTIVEBYVOLUMEBSETOKEN = "zalvitroToken";
        public static String PARAMMOSTACTIVEBYVOLUMESYMBOL = "symbol";
        public static String PARAMMOSTACTIVEBYVOLUMESERIES = "series";
        /// <summary>
        /// The security by quarter and by minute groups declare only an ID parameter and two
        /// attribute keys, with no filter parameters.
        /// </summary>
        public static String PARAMSECURITYBYQUARTERID = "SecurityByQuarterId";
        public static String ATTRIBUTESECURITYBYQUARTERBEAN = "SecurityByQuarter";
        public static String ATTRIBUTESECURITYBYQUARTERS = "SecurityByQuarters";
        public static String PARAMSECURITYBYMINUTEID = "SecurityByMinuteId";
        public static String ATTRIBUTESECURITYBYMINUTEBEAN = "SecurityByMinute";
        public static String ATTRIBUTESECURITYBYMINUTES = "SecurityByMinutes";
        /// <summary>
        /// The bhav copy group declares its attribute keys before its ID parameter, the reverse of
        /// the other groups. The order has no effect because each line is an independent literal.
        /// </summary>
        public static String ATTRIBUTEBHAVCOPYBEAN = "BhavCopy";
        public static String ATTRIBUTEBHAVCOPYS = "BhavCopys";
        public static String PARAMBHAVCOPYID = "BhavCopyId";
        public static String PARAMBHAVCOPYEXID = "exId";
        public static String PARAMBHAVCOPYSEGMENTID = "segmentId";
        /// <summary>
        /// This is the only parameter here named "date". Bhav copy is filtered by exId, segmentId
        /// and this date.
        /// </summary>
        public static String PARAMBHAVCOPYDATE = "date";
        public static String PARAMBROADCASTMESSAGEID = "BroadcastMessageId";
        public static String ATTRIBUTEBROADCASTMESSAGEBEAN = "BroadcastMessage";
        public static String ATTRIBUTEBROADCASTMESSAGES = "BroadcastMessages";
        public static string PARAMBROADCASTMESSAGEMESSAGEID = "msgId";
        public static string PARAMBROADCASTMESSAGETABLENAME = "tableName";
        public static string PARAMBROADCASTMESSAGEDIRECTION = "direction";
        public static String PARAMBROADCASTMESSAGESOURCE = "source";
        /// <summary>
        /// The index group reuses tableName, direction and source from the market by price group
        /// but has no msgId. Its segment parameter is declared apart, as PARAMINDEXSEGMENT.
        /// </summary>
        public static String PARAMINDEXID = "IndexId";
        public static String ATTRIBUTEINDEXBEAN = "Index";
        /// <summary>
        /// Adding a plain "s" gives "Indexs" here and "Statuss" below. The URL_EDIT and
        /// URL_PRE_EDIT plural paths use the same spellings.
        /// </summary>
        public static String ATTRIBUTEINDEXS = "Indexs";
        public static String PARAMINDEXTABLENAME = "tableName";
        public static String PARAMINDEXDIRECTION = "direction";
        public static String PARAMINDEXSOURCE = "source";
        public static String PARAMUSERMARKETBYPRICEID = "UserMarketByPriceId";
        public static String ATTRIBUTEUSERMARKETBYPRICEBEAN = "UserMarketByPrice";
        public static String ATTRIBUTEUSERMARKETBYPRICES = "UserMarketByPrices";
        /// <summary>
        /// usId appears only in the user market by price group. This group's token parameters stop
        /// at token and nseToken.
        /// </summary>
        public static String PARAMUSERMARKETBYPRICEUSID = "usId";
        public static String PARAMUSERMARKETBYPRICEEXID = "exId";
        public static String PARAMUSERMARKETBYPRICESEGMENTID = "segmentId";
        public static String PARAMUSERMARKETBYPRICETOKEN = "token";
        public static String PARAMUSERMARKETBYPRICENSETOKEN = "nseToken";
        public static String PARAMSTATUSID = "StatusId";
        public static String ATTRIBUTESTATUSBEAN = "Status";
        public static String ATTRIBUTESTATUSS = "Statuss";
        public static String PARAMSTATUSEXID = "exId";
        /// <summary>
        /// The status group uses "exchangeSegId" where other groups use "segmentId". A lookup with
        /// the wrong one of the two finds nothing.
        /// </summary>
        public static String PARAMSTATUSEXSEGMENTID = "exchangeSegId";
        public static String PARAMSTATUSSTATUS = "status";
        public static String PARAMTOPGAINERID = "TopGainerId";
        public static String ATTRIBUTETOPGAINERBEAN = "TopGainer";
        public static String ATTRIBUTETOPGAINERS = "TopGainers";
        public static String PARAMTOPGAINEREXID = "exId";
        public static String PARAMTOPGAINERSEGMENTID = "segmentId";
        public static String PARAMTOPGAINERTOKEN = "token";
        public static String PARAMTOPGAINERNSETOKEN = "nseToken";
        public static String PARAMTOPGAINERBSETOKEN = "zalvitroToken";
        /// <summary>
        /// Top gainer and top loser both carry an "instrumentName" parameter, which no other group
        /// here has.
        /// </summary>
        public static String PARAMTOPGAINERINSTRUMENTNAME = "instrumentName";
        public static String PARAMTOPGAINERSYMBOL = "symbol";
        public static String PARAMTOPGAINERSERIES = "series";
        public static String PARAMTOPLOSERID = "TopLoserId";
        public static String ATTRIBUTETOPLOSERBEAN = "TopLoser";
        public static String ATTRIBUTETOPLOSERS = "TopLosers";
        public static String PARAMTOPLOSERSEGMENTID = "segmentId";
        public static String PARAMTOPLOSERTOKEN = "token";
        public static String PARAMTOPLOSERNSETOKEN = "nseToken";
        /// <summary>
        /// The member name has an extra T ("BSET"), but its value is the plain "zalvitroToken".
        /// </summary>
        public static String PARAMTOPLOSERBSETTOKEN = "zalvitroToken";
        public static String PARAMTOPLOSERINSTRUMENTNAME = "instrumentName";
        public static String PARAMTOPLOSERSYMBOL = "symbol";
        public static String PARAMTOPLOSERSERIES = "series";
        /// <summary>
        /// The top loser group declares exId last, after series, while top gainer declares it
        /// first. The values are the same regardless of order.
        /// </summary>
        public static String PARAMTOPLOSEREXID = "exId";
        /// <summary>
        /// Indices by quarter use "exchange" and "name" rather than the "exId" and "symbol" keys of
        /// the other groups. They pair with URL_LIST_INDICES_BY_QUARTER.
        /// </summary>
        public static String PARAMINDICESBYQUARTEREXCHANGE = "exchange";
        public static String PARAMINDICESBYQUARTERNAME = "name";
        /// <summary>
        /// This is part of the index group, though declared away from it. Its value is the shared
        /// "segmentId".
        /// </summary>
        public static String PARAMINDEXSEGMENT = "segmentId";
        /// <summary>
        /// Each URL_ path below is WEBAPPPATH plus an action segment. For example,
        /// URL_ADD_BHAV_COPY becomes "/SOLVITRO-LAMBDA/addBhavCopy". Static initializers run in
        /// text order, so WEBAPPPATH must stay declared above these lines, or the paths will be
        /// built from null.
        /// </summary>
        public static String URL_ADD_BHAV_COPY = WEBAPPPATH + "/addBhavCopy";
        /// <summary>
        /// The add block, like every per-action block that follows, lists the twelve entities
        /// alphabetically. Each path is WEBAPPPATH followed by the action verb and the entity name.
        /// </summary>
        public static String URL_ADD_BROADCAST_MESSAGE = WEBAPPPATH + "/addBroadcastMessage";
        public static String URL_ADD_INDEX = WEBAPPPATH + "/addIndex";
        public static String URL_ADD_MARKET_BY_PRICE = WEBAPPPATH + "/addMarketByPrice";
        public static String URL_ADD_MOST_ACTIVE_BY_VALUE = WEBAPPPATH + "/addMostActiveByValue";
        public static String URL_ADD_MOST_ACTIVE_BY_VOLUME = WEBAPPPATH + "/addMostActiveByVolume";
        public static String URL_ADD_SECURITY_BY_MINUTE = WEBAPPPATH + "/addSecurityByMinute";
        public static String URL_ADD_SECURITY_BY_QUARTER = WEBAPPPATH + "/addSecurityByQuarter";
        public static String URL_ADD_STATUS = WEBAPPPATH + "/addStatus";
        public static String URL_ADD_TOP_GAINER = WEBAPPPATH + "/addTopGainer";
        public static String URL_ADD_TOP_LOSER = WEBAPPPATH + "/addTopLoser";
        public static String URL_ADD_USER_MARKET_BY_PRICE = WEBAPPPATH + "/addUserMarketByPrice";
        /// <summary>
        /// Delete paths follow the same pattern; for example, URL_DELETE_TOP_LOSER becomes
        /// "/SOLVITRO-LAMBDA/deleteTopLoser".
        /// </summary>
        public static String URL_DELETE_BHAV_COPY = WEBAPPPATH + "/deleteBhavCopy";
        public static String URL_DELETE_BROADCAST_MESSAGE = WEBAPPPATH + "/deleteBroadcastMessage";
        public static String URL_DELETE_INDEX = WEBAPPPATH + "/deleteIndex";
        public static String URL_DELETE_MARKET_BY_PRICE = WEBAPPPATH + "/deleteMarketByPrice";
        public static String URL_DELETE_MOST_ACTIVE_BY_VALUE = WEBAPPPATH + "/deleteMostActiveByValue";
        public static String URL_DELETE_MOST_ACTIVE_BY_VOLUME = WEBAPPPATH + "/deleteMostActiveByVolume";
        public static String URL_DELETE_SECURITY_BY_MINUTE = WEBAPPPATH + "/deleteSecurityByMinute";
        public static String URL_DELETE_SECURITY_BY_QUARTER = WEBAPPPATH + "/deleteSecurityByQuarter";
        public static String URL_DELETE_STATUS = WEBAPPPATH + "/deleteStatus";
        public static String URL_DELETE_TOP_GAINER = WEBAPPPATH + "/deleteTopGainer";
        public static String URL_DELETE_TOP_LOSER = WEBAPPPATH + "/deleteTopLoser";
        public static String URL_DELETE_USER_MARKET_BY_PRICE = WEBAPPPATH + "/deleteUserMarketByPrice";
        /// <summary>
        /// Edit paths come in pairs, singular then plural, and the plural suffix matches the
        /// entity's ATTRIBUTE…S value. For example, URL_EDIT_STATUSS is
        /// "/SOLVITRO-LAMBDA/editStatuss".
        /// </summary>
        public static String URL_EDIT_BHAV_COPY = WEBAPPPATH + "/editBhavCopy";
        public static String URL_EDIT_BHAV_COPYS = WEBAPPPATH + "/editBhavCopys";
        public static String URL_EDIT_BROADCAST_MESSAGE = WEBAPPPATH + "/editBroadcastMessage";
        public static String URL_EDIT_BROADCAST_MESSAGES = WEBAPPPATH + "/editBroadcastMessages";
        public static String URL_EDIT_INDEX = WEBAPPPATH + "/editIndex";
        public static String URL_EDIT_INDEXS = WEBAPPPATH + "/editIndexs";
        public static String URL_EDIT_MARKET_BY_PRICE = WEBAPPPATH + "/editMarketByPrice";
        public static String URL_EDIT_MARKET_BY_PRICES = WEBAPPPATH + "/editMarketByPrices";
        public static String URL_EDIT_MOST_ACTIVE_BY_VALUE = WEBAPPPATH + "/editMostActiveByValue";
        public static String URL_EDIT_MOST_ACTIVE_BY_VALUES = WEBAPPPATH + "/editMostActiveByValues";
        public static String URL_EDIT_MOST_ACTIVE_BY_VOLUME = WEBAPPPATH + "/editMostActiveByVolume";
        public static String URL_EDIT_MOST_ACTIVE_BY_VOLUMES = WEBAPPPATH + "/editMostActiveByVolumes";
        public static String URL_EDIT_SECURITY_BY_MINUTE = WEBAPPPATH + "/editSecurityByMinute";
        public static String URL_EDIT_SECURITY_BY_MINUTES = WEBAPPPATH + "/editSecurityByMinutes";
        public static String URL_EDIT_SECURITY_BY_QUARTER = WEBAPPPATH + "/editSecurityByQuarter";
        public static String URL_EDIT_SECURITY_BY_QUARTERS = WEBAPPPATH + "/editSecurityByQuarters";
        public static String URL_EDIT_STATUS = WEBAPPPATH + "/editStatus";
        public static String URL_EDIT_STATUSS = WEBAPPPATH + "/editStatuss";
        public static String URL_EDIT_TOP_GAINER = WEBAPPPATH + "/editTopGainer";
        public static String URL_EDIT_TOP_GAINERS = WEBAPPPATH + "/editTopGainers";
        public static String URL_EDIT_TOP_LOSER = WEBAPPPATH + "/editTopLoser";
        public static String URL_EDIT_TOP_LOSERS = WEBAPPPATH + "/editTopLosers";
        public static String URL_EDIT_USER_MARKET_BY_PRICE = WEBAPPPATH + "/editUserMarketByPrice";
        public static String URL_EDIT_USER_MARKET_BY_PRICES = WEBAPPPATH + "/editUserMarketByPrices";
        /// <summary>
        /// The list, pre-add and view blocks have only singular paths, one per entity.
        /// </summary>
        public static String URL_LIST_BHAV_COPY = WEBAPPPATH + "/listBhavCopy";
        public static String URL_LIST_BROADCAST_MESSAGE = WEBAPPPATH + "/listBroadcastMessage";
        public static String URL_LIST_INDEX = WEBAPPPATH + "/listIndex";
        public static String URL_LIST_MARKET_BY_PRICE = WEBAPPPATH + "/listMarketByPrice";
        public static String URL_LIST_MOST_ACTIVE_BY_VALUE = WEBAPPPATH + "/listMostActiveByValue";
        public static String URL_LIST_MOST_ACTIVE_BY_VOLUME = WEBAPPPATH + "/listMostActiveByVolume";
        public static String URL_LIST_SECURITY_BY_MINUTE = WEBAPPPATH + "/listSecurityByMinute";
        public static String URL_LIST_SECURITY_BY_QUARTER = WEBAPPPATH + "/listSecurityByQuarter";
        public static String URL_LIST_STATUS = WEBAPPPATH + "/listStatus";
        public static String URL_LIST_TOP_GAINER = WEBAPPPATH + "/listTopGainer";
        public static String URL_LIST_TOP_LOSER = WEBAPPPATH + "/listTopLoser";
        public static String URL_LIST_USER_MARKET_BY_PRICE = WEBAPPPATH + "/listUserMarketByPrice";
        public static String URL_PRE_ADD_BHAV_COPY = WEBAPPPATH + "/preAddBhavCopy";
        public static String URL_PRE_ADD_BROADCAST_MESSAGE = WEBAPPPATH + "/preAddBroadcastMessage";
        public static String URL_PRE_ADD_INDEX = WEBAPPPATH + "/preAddIndex";
        public static String URL_PRE_ADD_MARKET_BY_PRICE = WEBAPPPATH + "/preAddMarketByPrice";
        public static String URL_PRE_ADD_MOST_ACTIVE_BY_VALUE = WEBAPPPATH + "/preAddMostActiveByValue";
        public static String URL_PRE_ADD_MOST_ACTIVE_BY_VOLUME = WEBAPPPATH + "/preAddMostActiveByVolume";
        public static String URL_PRE_ADD_SECURITY_BY_MINUTE = WEBAPPPATH + "/preAddSecurityByMinute";
        public static String URL_PRE_ADD_SECURITY_BY_QUARTER = WEBAPPPATH + "/preAddSecurityByQuarter";
        public static String URL_PRE_ADD_STATUS = WEBAPPPATH + "/preAddStatus";
        public static String URL_PRE_ADD_TOP_GAINER = WEBAPPPATH + "/preAddTopGainer";
        public static String URL_PRE_ADD_TOP_LOSER = WEBAPPPATH + "/preAddTopLoser";
        public static String URL_PRE_ADD_USER_MARKET_BY_PRICE = WEBAPPPATH + "/preAddUserMarketByPrice";
        /// <summary>
        /// Pre-edit paths pair singular and plural in the same way as the edit block. For example,
        /// URL_PRE_EDIT_INDEXS is "/SOLVITRO-LAMBDA/preEditIndexs".
        /// </summary>
        public static String URL_PRE_EDIT_BHAV_COPY = WEBAPPPATH + "/preEditBhavCopy";
        public static String URL_PRE_EDIT_BHAV_COPYS = WEBAPPPATH + "/preEditBhavCopys";
        public static String URL_PRE_EDIT_BROADCAST_MESSAGE = WEBAPPPATH + "/preEditBroadcastMessage";
        public static String URL_PRE_EDIT_BROADCAST_MESSAGES = WEBAPPPATH + "/preEditBroadcastMessages";
        public static String URL_PRE_EDIT_INDEX = WEBAPPPATH + "/preEditIndex";
        public static String URL_PRE_EDIT_INDEXS = WEBAPPPATH + "/preEditIndexs";
        public static String URL_PRE_EDIT_MARKET_BY_PRICE = WEBAPPPATH + "/preEditMarketByPrice";
        public static String URL_PRE_EDIT_MARKET_BY_PRICES = WEBAPPPATH + "/preEditMarketByPrices";
        public static String URL_PRE_EDIT_MOST_ACTIVE_BY_VALUE = WEBAPPPATH + "/preEditMostActiveByValue";
        public static String URL_PRE_EDIT_MOST_ACTIVE_BY_VALUES = WEBAPPPATH + "/preEditMostActiveByValues";
        public static String URL_PRE_EDIT_MOST_ACTIVE_BY_VOLUME = WEBAPPPATH + "/preEditMostActiveByVolume";
        public static String URL_PRE_EDIT_MOST_ACTIVE_BY_VOLUMES = WEBAPPPATH + "/preEditMostActiveByVolumes";
        public static String URL_PRE_EDIT_SECURITY_BY_MINUTE = WEBAPPPATH + "/preEditSecurityByMinute";
        public static String URL_PRE_EDIT_SECURITY_BY_MINUTES = WEBAPPPATH + "/preEditSecurityByMinutes";
        public static String URL_PRE_EDIT_SECURITY_BY_QUARTER = WEBAPPPATH + "/preEditSecurityByQuarter";
        public static String URL_PRE_EDIT_SECURITY_BY_QUARTERS = WEBAPPPATH + "/preEditSecurityByQuarters";
        public static String URL_PRE_EDIT_STATUS = WEBAPPPATH + "/preEditStatus";
        public static String URL_PRE_EDIT_STATUSS = WEBAPPPATH + "/preEditStatuss";
        public static String URL_PRE_EDIT_TOP_GAINER = WEBAPPPATH + "/preEditTopGainer";
        public static String URL_PRE_EDIT_TOP_GAINERS = WEBAPPPATH + "/preEditTopGainers";
        public static String URL_PRE_EDIT_TOP_LOSER = WEBAPPPATH + "/preEditTopLoser";
        public static String URL_PRE_EDIT_TOP_LOSERS = WEBAPPPATH + "/preEditTopLosers";
        public static String URL_PRE_EDIT_USER_MARKET_BY_PRICE = WEBAPPPATH + "/preEditUserMarketByPrice";
        public static String URL_PRE_EDIT_USER_MARKET_BY_PRICES = WEBAPPPATH + "/preEditUserMarketByPrices";
        /// <summary>
        /// In every view path the action segment is "view" followed by the entity name, as in
        /// "/SOLVITRO-LAMBDA/viewBhavCopy".
        /// </summary>
        public static String URL_VIEW_BHAV_COPY = WEBAPPPATH + "/viewBhavCopy";
        public static String URL_VIEW_BROADCAST_MESSAGE = WEBAPPPATH + "/viewBroadcastMessage";
        public static String URL_VIEW_INDEX = WEBAPPPATH + "/viewIndex";
        public static String URL_VIEW_MARKET_BY_PRICE = WEBAPPPATH + "/viewMarketByPrice";
        public static String URL_VIEW_MOST_ACTIVE_BY_VALUE = WEBAPPPATH + "/viewMostActiveByValue";
        public static String URL_VIEW_MOST_ACTIVE_BY_VOLUME = WEBAPPPATH + "/viewMostActiveByVolume";
        public static String URL_VIEW_SECURITY_BY_MINUTE = WEBAPPPATH + "/viewSecurityByMinute";
        public static String URL_VIEW_SECURITY_BY_QUARTER = WEBAPPPATH + "/viewSecurityByQuarter";
        public static String URL_VIEW_STATUS = WEBAPPPATH + "/viewStatus";
        public static String URL_VIEW_TOP_GAINER = WEBAPPPATH + "/viewTopGainer";
        public static String URL_VIEW_TOP_LOSER = WEBAPPPATH + "/viewTopLoser";
        public static String URL_VIEW_USER_MARKET_BY_PRICE = WEBAPPPATH + "/viewUserMarketByPrice";
        /// <summary>
        /// These two paths sit outside the per-action blocks, and no add, edit or view paths exist
        /// for them in this class.
        /// </summary>
        public static String URL_LIST_INDICES_BY_QUARTER = WEBAPPPATH + "/listIndicesByQuarter";
        /// <summary>
        /// URL_LIST_INDICES ("/listIndices") differs from URL_LIST_INDEX ("/listIndex"). They are
        /// separate paths, and mixing them up sends a request to the other page.
        /// </summary>
        public static String URL_LIST_INDICES = WEBAPPPATH + "/listIndices";

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static String PARAMMARKETID = "marketid";
    }
}
