/*
 * Keeps the shared string vocabulary of the user-management screens in public static fields. It
 * holds key names grouped by entity under PARAM and ATTRIBUTE prefixes, request paths, and
 * resource keys for screen texts. Most paths sit under /UserManager, with a few under
 * /NotificationManager and one at the root. Nothing here runs logic: the runtime sets every field
 * once, in declaration order, before the class is first read. Only the value leaves the code, so
 * renaming a field is a local change, but editing a value changes the key or path for every reader
 * at once.
 */
using System;

namespace Constants
{
    public class UserConstants
    {
        /// <summary>
        /// This value has a leading slash and no trailing one, so appending a page name needs its
        /// own separator: WEBAPPPATH + "/a.jsp" gives "/jsp/jsp/a.jsp".
        /// </summary>
        public static String WEBAPPPATH = "/jsp/jsp";
        /// <summary>
        /// This value ends in a slash, so a page name appends directly: JSPATH + "a.jsp" gives
        /// "/WEB-INF/jsp/a.jsp".
        /// </summary>
        public static String JSPATH = "/WEB-INF/jsp/";
        /// <summary>
        /// Takes JSPATH's value during type initialization, so both start as "/WEB-INF/jsp/". That
        /// works only because JSPATH is declared above; moved above JSPATH, this field would start
        /// as null. A later assignment to JSPATH does not carry over, because this field keeps its
        /// own reference to the old string.
        /// </summary>
        public static String CSSPATH = JSPATH;

        public static String PARAMROWCOUNT = "rowCount";

        //For PasswordHistory
        public static String PARAMPASSWORDHISTORYID = "passwordHistoryId";
        /// <summary>
        /// The PasswordHistory group sets the pattern the later entities repeat. There is a PARAM
        /// id key, an ATTRIBUTE name for one bean, and an ATTRIBUTE name for the list, formed by
        /// appending "s" ("passwordHistorys").
        /// </summary>
        public static String ATTRIBUTEPASSWORDHISTORYBEAN = "passwordHistoryBean";
        public static String ATTRIBUTEPASSWORDHISTORYS = "passwordHistorys";
        /// <summary>
        /// Carries the entity prefix ("passwordHistoryUsId"), so it cannot clash with the bare
        /// "usId" used by the deposit, IP address and employee keys below.
        /// </summary>
        public static String PARAMPASSWORDHISTORYUSID = "passwordHistoryUsId";

        /// <summary>
        /// PARAMUSERID1 further down holds the same "userId", so the two fields name one key and
        /// must change together.
        /// </summary>
        public static String PARAMUSERID = "userId";
        public static String ATTRIBUTEUSERBEAN = "userBean";
        public static String ATTRIBUTEUSERS = "users";
        /// <summary>
        /// The broker's own id key is "brokerId", while the user's broker key below
        /// (PARAMUSERBROKERID) is just "broker", so the two never collide.
        /// </summary>
        public static String PARAMBROKERID = "brokerId";
        public static String ATTRIBUTEBROKERBEAN = "brokerBean";
        public static String ATTRIBUTEBROKERS = "brokers";
        public static String PARAMBROKERNAME = "brokerName";
        public static String PARAMBROKERBROKERID = "brokerBrokerId";
        public static String PARAMBROKERTRADERID = "brokerTraderId";

        public static String PARAMUSERBROKERID = "broker";
        /// <summary>
        /// "loginId" is also held by PARAMUSLOGGEDINID and PARAMLoginID further down; all three
        /// fields name one key.
        /// </summary>
        public static String PARAMUSERLOGINID = "loginId";
        public static String PARAMUSERPASSWORD = "password";
        /// <summary>
        /// string and String are the same System.String type, so mixing them in this class changes
        /// nothing. These two values are all lowercase, unlike their camelCase neighbours, and the
        /// exact case is part of the key.
        /// </summary>
        public static string PARAMUSERMOBILEPASSWORD = "mobilepassword";
        public static string PARAMUSERTRANSACTIONPASSWORD = "transactionpassword";

        public static String PARAMUSERFIRSTNAME = "firstName";
        public static String PARAMUSERLASTNAME = "lastName";
        public static String PARAMUSERBACKOFFICEID = "backOfficeId";
        public static String PARAMUSERACCESSMODES = "accessModes";
        public static String PARAMADDRESSID = "addressId";
        public static String ATTRIBUTEADDRESSBEAN = "addressBean";
        public static String ATTRIBUTEADDRESSS = "addresss";
        public static String PARAMUSEROWNERID = "ownerId";
        /// <summary>
        /// Same value as PARAMBANKTRANSACTIONSTATUS below; both fields name the one key "status".
        /// </summary>
        public static String PARAMUSERSTATUS = "status";
        public static String PARAMUSERDEPOSITID = "userDepositId";
        public static String ATTRIBUTEUSERDEPOSITBEAN = "userDepositBean";
        public static String ATTRIBUTEUSERDEPOSITS = "userDeposits";
        /// <summary>
        /// "usId" is shared by three fields: this one, PARAMIPADDRESSUSID and
        /// PARAMEMPLOYEEUSERUSID.
        /// </summary>
        public static String PARAMUSERDEPOSITUSID = "usId";
        /// <summary>
        /// The deposit transfer keys from here to TransferAmount are PascalCase. "Segment" here and
        /// "segment" in PARAMUSERSEGMENT are different strings under ordinal comparison.
        /// </summary>
        public static String PARAMUSERDEPOSITSEGMENT = "Segment";
        public static String PARAMUSERDEPOSITDEPOSIT = "Deposit";
        public static String PARAMUSERDEPOSITFROMEXCHANGE = "FromExchange";
        public static String PARAMUSERDEPOSITFROMSEGMENT = "FromSegment";
        public static String PARAMUSERDEPOSITTOEXCHANGE = "ToExchange";
        public static String PARAMUSERDEPOSITTOMARKET = "ToMarket";
        public static String PARAMUSERDEPOSITTOSEGMENT = "ToSegment";
        public static String PARAMUSERDEPOSITTOCATEGORY = "ToCategory";
        public static String PARAMUSERDEPOSITTRANSFERAMOUNT = "TransferAmount";
        public static String PARAMDEPOSITDETAILTYPE = "depositDetailType";
        /// <summary>
        /// These two hold PascalCase words, not camelCase keys like the lines around them.
        /// </summary>
        public static String PARAMVALUEDEPOSITDETAILTYPEFREE = "FreeMargin";
        public static String PARAMVALUEDEPOSITDETAILTYPEREMAINING = "RemainingMargin";
        /// <summary>
        /// The two TRANSACTION_TYPE fields that follow hold uppercase words ("TRANSFER", "PAYOUT"),
        /// not camelCase keys.
        /// </summary>
        public static String PARAMTRANSACTIONTYPE = "transactionType";
        public static String TRANSACTION_TYPE_TRANSFER = "TRANSFER";
        public static String TRANSACTION_TYPE_PAYOUT = "PAYOUT";
        /// <summary>
        /// "fromDate" and "toDate" appear three times over: here, in PARAMFROMDATE/PARAMTODATE and
        /// in PARAMFROMDATE1/PARAMTODATE1. All six fields name just two keys.
        /// </summary>
        public static string PARAMDEPOSITTRANSFERSTARTDATE = "fromDate";
        public static string PARAMDEPOSITTRANSFERENDDATE = "toDate";

        public static String PARAMADDRESSTYPE = "addressType";
        /// <summary>
        /// Entity id and entity type are kept as separate keys, so an address is located by the
        /// pair, not by one combined value.
        /// </summary>
        public static String PARAMADDRESSENTITYID = "entityId";
        public static String PARAMADDRESSENTITYTYPE = "entityType";
        public static String PARAMADDRESSLINE1 = "addressLine1";

        public static String ATTRIBUTEBANKTRANSACTIONBEAN = "bankTransactionBean";
        /// <summary>
        /// This list name is all lowercase ("banktransactions"), unlike the camelCase plural names
        /// of the other entities, such as "userDeposits".
        /// </summary>
        public static String ATTRIBUTEBANKTRANSACTIONS = "banktransactions";

        /// <summary>
        /// The bank transaction keys "id" and "status" carry no entity prefix, so "status" matches
        /// PARAMUSERSTATUS exactly.
        /// </summary>
        public static String PARAMBANKTRANSACTIONID = "id";
        public static String PARAMBANKTRANSACTIONBANK = "bank";
        public static String PARAMBANKTRANSACTIONMERCHANTID = "merchantId";
        public static String PARAMBANKTRANSACTIONTRANSID = "transId";
        public static String PARAMBANKTRANSACTIONSTATUS = "status";

        public static String PARAMIPADDRESSID = "ipAddressId";
        public static String ATTRIBUTEIPADDRESSBEAN = "ipAddressBean";
        public static String ATTRIBUTEIPADDRESSS = "ipAddresss";
        /// <summary>
        /// "brId" and "usId" have no entity prefix; "usId" repeats the deposit and employee keys.
        /// </summary>
        public static String PARAMIPADDRESSBRID = "brId";
        public static String PARAMIPADDRESSUSID = "usId";

        public static String PARAMEMPLOYEEUSERID = "employeeUserId";
        public static String ATTRIBUTEEMPLOYEEUSERBEAN = "employeeUserBean";
        public static String ATTRIBUTEEMPLOYEEUSERS = "employeeUsers";
        /// <summary>
        /// "emUsId" and "usId" are separate keys, so one employee entry carries two user ids at
        /// once.
        /// </summary>
        public static String PARAMEMPLOYEEUSEREMUSID = "emUsId";
        public static String PARAMEMPLOYEEUSERUSID = "usId";
        public static String PARAMEMPLOYEEUSERALLOW = "allow";
        
        /// <summary>
        /// Every exchange-identifier key starts with "exchangeIdentifier", so none matches the bare
        /// "exchange" key below.
        /// </summary>
        public static String PARAMUSEREXCHANGEIDENTIFIERID = "exchangeIdentifierId";
        public static String PARAMUSEREXCHANGEBRID = "exchangeIdentifierBrId";
        public static String PARAMUSEREXCHANGETRADERID = "exchangeIdentifierTraderId";

        /// <summary>
        /// These three bare keys repeat in PARAMEXCHANGE, PARAMMARKET and SPANPARAMMARKET further
        /// down, which hold the same strings.
        /// </summary>
        public static String PARAMUSEREXCHANGE = "exchange";
        public static String PARAMUSERMARKET = "market";
        public static String PARAMUSERSEGMENT = "segment";
        public static String PARAMEMPLOYEEADDUSERS = "employeeAddUsers";
        public static String PARAMEMPLOYEEDELETEUSERS = "employeeDeleteUsers";
        public static String PARAMMTMADMINUSERID = "mtmadminUserId";

        //URLs for the servlet calls to preprocess and then show the appropriate part of search page
		public static String URL_ADD_ADDRESS = "/UserManager/addAddress";
        /// <summary>
        /// Every path is absolute and has the form /UserManager/ followed by a verb and an entity
        /// name. The add, delete, edit, list, pre-add, pre-edit and view groups cover much the same
        /// entities. Formula appears in add, delete, edit, list and pre-edit, but not in pre-add or
        /// view.
        /// </summary>
        public static String URL_ADD_BANK_TRANSACTION = "/UserManager/addBankTransaction";
        public static String URL_ADD_BROKER = "/UserManager/addBroker";
        public static String URL_ADD_EMPLOYEE_USER = "/UserManager/addEmployeeUser";
        /// <summary>
        /// The I_P in the field name matches "IpAddress" in the path; the path is what the value
        /// carries.
        /// </summary>
        public static String URL_ADD_I_P_ADDRESS = "/UserManager/addIpAddress";
        public static String URL_ADD_PASSWORD_HISTORY = "/UserManager/addPasswordHistory";
        public static String URL_ADD_USER = "/UserManager/addUser";
        public static String URL_ADD_USER_DEPOSIT = "/UserManager/addUserDeposit";
        public static String URL_ADD_EXCHANGEIDENTIFIER = "/UserManager/addExchangeIdentifier";
        public static String URL_ADD_Formula = "/UserManager/addFormula";

        public static String URL_DELETE_ADDRESS = "/UserManager/deleteAddress";
        public static String URL_DELETE_BANK_TRANSACTION = "/UserManager/deleteBankTransaction";
        public static String URL_DELETE_BROKER = "/UserManager/deleteBroker";
        public static String URL_DELETE_EMPLOYEE_USER = "/UserManager/deleteEmployeeUser";
        public static String URL_DELETE_I_P_ADDRESS = "/UserManager/deleteIpAddress";
        public static String URL_DELETE_PASSWORD_HISTORY = "/UserManager/deletePasswordHistory";
        public static String URL_DELETE_USER = "/UserManager/deleteUser";
        public static String URL_DELETE_USER_DEPOSIT = "/UserManager/deleteUserDeposit";
        public static String URL_DELETE_Formula = "/UserManager/deleteFormula";

        public static String URL_EDIT_ADDRESS = "/UserManager/editAddress";
        /// <summary>
        /// Most entities have a singular and a plural edit path. The plural adds "s" even after a
        /// trailing s, so "editAddress" becomes "editAddresss".
        /// </summary>
        public static String URL_EDIT_ADDRESSS = "/UserManager/editAddresss";
        public static String URL_EDIT_BANK_TRANSACTION = "/UserManager/editBankTransaction";
        public static String URL_EDIT_BANK_TRANSACTIONS = "/UserManager/editBankTransactions";
        public static String URL_EDIT_BROKER = "/UserManager/editBroker";
        public static String URL_EDIT_BROKERS = "/UserManager/editBrokers";
        public static String URL_EDIT_EMPLOYEE_USER = "/UserManager/editEmployeeUser";
        public static String URL_EDIT_EMPLOYEE_USERS = "/UserManager/editEmployeeUsers";
        public static String URL_EDIT_EXCHANGEIDENTIFIER = "/UserManager/editExchangeIdentifier";
        public static String URL_EDIT_I_P_ADDRESS = "/UserManager/editIpAddress";
        public static String URL_EDIT_I_P_ADDRESSS = "/UserManager/editIpAddresss";
        public static String URL_EDIT_PASSWORD_HISTORY = "/UserManager/editPasswordHistory";
        public static String URL_EDIT_PASSWORD_HISTORYS = "/UserManager/editPasswordHistorys";
        public static String URL_EDIT_USER = "/UserManager/editUser";
        public static String URL_EDIT_USER_DEPOSIT = "/UserManager/editUserDeposit";
        public static String URL_EDIT_USER_DEPOSITS = "/UserManager/editUserDeposits";
        public static String URL_EDIT_USERS = "/UserManager/editUsers";
        public static String URL_EDIT_FORMULA = "/UserManager/editFormula";

        /// <summary>
        /// Declared with lowercase string, which is the same type as String on the neighbouring
        /// fields.
        /// </summary>
        public static string URL_GET_DEPOSIT_LEVEL = "/UserManager/getDepositLevel";
        public static String URL_LIST_ADDRESS = "/UserManager/listAddress";
        public static String URL_LIST_EXCHANGEIDENTIFIER = "/UserManager/listExchangeIdentifier";
        public static String URL_LIST_BANK_TRANSACTION = "/UserManager/listBankTransaction";
        public static String URL_LIST_BROKER = "/UserManager/listBroker";
        public static String URL_LIST_EMPLOYEE_USER = "/UserManager/listEmployeeUser";
        public static String URL_LIST_EMPLOYEES = "/UserManager/listEmployees";
        public static String URL_LIST_I_P_ADDRESS = "/UserManager/listIpAddress";
        public static String URL_LIST_PASSWORD_HISTORY = "/UserManager/listPasswordHistory";
        public static String URL_LIST_USER = "/UserManager/listUser";
        public static String URL_LIST_USER_DEPOSIT = "/UserManager/listUserDeposit";
        public static String URL_LIST_USER_DEPOSIT_DETAILS = "/UserManager/listUserDepositDetails";
        /// <summary>
        /// The pre-transfer and transfer paths are separate fields, like the pre-add/add and
        /// pre-edit/edit pairs elsewhere.
        /// </summary>
        public static String URL_PRE_TRANSFER_USER_DEPOSIT = "/UserManager/preTransferUserDeposit";
        public static String URL_TRANSFER_USER_DEPOSIT = "/UserManager/transferUserDeposit";
        public static String URL_LIST_USER_STOCKS = "/UserManager/listUserStocks";
        public static String URL_LIST_Formula = "/UserManager/listFormula";

        /// <summary>
        /// The only path here that sits directly at the root, outside both /UserManager and
        /// /NotificationManager.
        /// </summary>
        public static String URL_LOGIN_SERVLET = "/loginServlet";
        public static String URL_LOGIN_USER = "/UserManager/loginUser";
        public static String URL_UNFREEZE_USER_REQUEST = "/UserManager/unfreezeUserRequest";
        /// <summary>
        /// Unfreezing is split across two paths, a request and an OTP validation, each with its own
        /// field.
        /// </summary>
        public static String URL_VALIDATE_UNFREEZE_USER_OTP = "/UserManager/validateUnfreezeUserOTP";
        public static String URL_FREEZE_USER = "/UserManager/freezeUser";

        /// <summary>
        /// The pre-add paths cover the same entities as the add paths above, except exchange
        /// identifier and Formula.
        /// </summary>
        public static String URL_PRE_ADD_ADDRESS = "/UserManager/preAddAddress";
        public static String URL_PRE_ADD_BANK_TRANSACTION = "/UserManager/preAddBankTransaction";
        public static String URL_PRE_ADD_BROKER = "/UserManager/preAddBroker";
        public static String URL_PRE_ADD_EMPLOYEE_USER = "/UserManager/preAddEmployeeUser";
        public static String URL_PRE_ADD_I_P_ADDRESS = "/UserManager/preAddIpAddress";
        public static String URL_PRE_ADD_PASSWORD_HISTORY = "/UserManager/preAddPasswordHistory";
        public static String URL_PRE_ADD_USER = "/UserManager/preAddUser";
        public static String URL_PRE_ADD_USER_DEPOSIT = "/UserManager/preAddUserDeposit";

        /// <summary>
        /// Each pre-edit path matches an edit path of the same entity, including the plural forms.
        /// </summary>
        public static String URL_PRE_EDIT_ADDRESS = "/UserManager/preEditAddress";
        public static String URL_PRE_EDIT_ADDRESSS = "/UserManager/preEditAddresss";
        public static String URL_PRE_EDIT_BANK_TRANSACTION = "/UserManager/preEditBankTransaction";
        public static String URL_PRE_EDIT_BANK_TRANSACTIONS = "/UserManager/preEditBankTransactions";
        public static String URL_PRE_EDIT_BROKER = "/UserManager/preEditBroker";
        public static String URL_PRE_EDIT_BROKERS = "/UserManager/preEditBrokers";
        public static String URL_PRE_EDIT_EMPLOYEE_USER = "/UserManager/preEditEmployeeUser";
        public static String URL_PRE_EDIT_EMPLOYEE_USERS = "/UserManager/preEditEmployeeUsers";
        public static String URL_PRE_EDIT_EXCHANGEIDENTIFIER = "/UserManager/preEditExchangeIdentifier";
        public static String URL_PRE_EDIT_I_P_ADDRESS = "/UserManager/preEditIpAddress";
        public static String URL_PRE_EDIT_I_P_ADDRESSS = "/UserManager/preEditIpAddresss";
        public static String URL_PRE_EDIT_PASSWORD_HISTORY = "/UserManager/preEditPasswordHistory";
        public static String URL_PRE_EDIT_PASSWORD_HISTORYS = "/UserManager/preEditPasswordHistorys";
        public static String URL_PRE_EDIT_USER = "/UserManager/preEditUser";
        public static String URL_PRE_EDIT_USER_DEPOSIT = "/UserManager/preEditUserDeposit";
        public static String URL_PRE_EDIT_USER_DEPOSITS = "/UserManager/preEditUserDeposits";
        public static String URL_PRE_EDIT_USERS = "/UserManager/preEditUsers";
        public static String URL_PRE_EDIT_Formula = "/UserManager/preEditFormula";

        /// <summary>
        /// The view paths are singular only; no plural view paths are declared.
        /// </summary>
        public static String URL_VIEW_ADDRESS = "/UserManager/viewAddress";
        public static String URL_VIEW_BANK_TRANSACTION = "/UserManager/viewBankTransaction";
        public static String URL_VIEW_BROKER = "/UserManager/viewBroker";
        public static String URL_VIEW_EMPLOYEE_USER = "/UserManager/viewEmployeeUser";
        public static String URL_VIEW_I_P_ADDRESS = "/UserManager/viewIpAddress";
        public static String URL_VIEW_PASSWORD_HISTORY = "/UserManager/viewPasswordHistory";
        public static String URL_VIEW_USER = "/UserManager/viewUser";
        public static String URL_VIEW_USER_DEPOSIT = "/UserManager/viewUserDeposit";

        //servlets for userAdmin
        public static String SERVLET_USER_SEARCH = "userSearch";
        /// <summary>
        /// SERVLET_USER_SEARCH just above is the bare name "userSearch", with no slash or
        /// /UserManager prefix. This path and the later SERVLET paths are absolute.
        /// </summary>
        public static String SERVLET_GET_USER_DETAILS = "/UserManager/getUserDetails";
        public static string SERVLET_SET_USER_DETAILS = "/UserManager/setUserDetails";

        /// <summary>
        /// Holds the same path as SERVLET_UserDeposits below; both fields name one endpoint.
        /// </summary>
        public static String URL_DELTA_DOWNLOAD_USER_DEPOSITS = "/UserManager/downloadUserDepositsxls";

        public static String URL_PRE_EDIT_USER_PROFILES = "/UserManager/preEditUserProfiles";
        public static String URL_EDIT_USER_PROFILES = "/UserManager/editUserProfiles";

        /// <summary>
        /// The set and get forms of the MTM admin path are separate fields; PARAMMTMADMINUSERID
        /// above is the related key.
        /// </summary>
        public static String SERVLET_SET_MTM_ADMIN = "/UserManager/setMtmAdmin";

        //DWD Download
        public static string SERVLET_DWD_CP_MASTER = "/UserManager/downloadcpMaster";

        public static String SERVLET_GET_MTM_ADMIN = "/UserManager/getMtmAdmin";

        /// <summary>
        /// Holds the same "loginId" as PARAMUSERLOGINID, so the two cannot be told apart by value.
        /// </summary>
        public static String PARAMUSLOGGEDINID = "loginId";

        public static String SERVLET_PORTFOLIO = "/UserManager/getportfolio";
        /// <summary>
        /// PARAMPORTFOLIOTYPE1 below holds the same "portfolioType".
        /// </summary>
        public static String PARAMPORTFOLIOTYPE = "portfolioType";
        public static String PARAMFROMDATE = "fromDate";
        public static String PARAMTODATE = "toDate";

        public static String SERVLET_UserDeposits = "/UserManager/downloadUserDepositsxls";
        public static String SERVLET_AddPayouts = "/UserManager/AddPayouts";

        /// <summary>
        /// Lowercase "payamount", unlike the camelCase keys elsewhere.
        /// </summary>
        public static String PARAMPayAmount = "payamount";
        
        /// <summary>
        /// The two notification paths use the /NotificationManager prefix, not /UserManager.
        /// </summary>
        public static String SERVLET_SetUserMail = "/NotificationManager/setuserMail";
        public static String SERVLET_SetMailTime = "/NotificationManager/setMailTime";

        public static string SERVLET_ForgotPassword = "/UserManager/forgotpassword";
        public static string PARAMLoginID = "loginId";


        /// <summary>
        /// The portfolio keys that follow are single lowercase words, apart from PARAMUSERID1,
        /// which keeps the camelCase "userId". Keys such as "exchange", "market", "quantity" and
        /// "price" repeat values held by other fields.
        /// </summary>
        public static string SERVLET_AddPortfolioScript = "/UserManager/addPortfolio";
        public static string PARAMEXCHANGE = "exchange";
        public static string PARAMMARKET = "market"; 
        public static string PARAMSYMBOL = "symbol"; 
        public static string PARAMSERIES = "series";
        public static string PARAMINSTTYPE = "insttype";
        public static string PARAMEXPIRYDATE = "expirydate";
        public static string PARAMSTRIKEPRICE = "strikeprice"; 
        public static string PARAMOPTIONTYPE = "optiontype"; 
        public static string PARAMTOKEN = "token";
        public static string PARAMUSERID1 = "userId"; 
        public static string PARAMBUYSELL = "buysell"; 
        public static string PARAMQUANTITY = "quantity"; 
        public static string PARAMPRICE = "price"; 
        public static string PARAMSAUDADATE = "saudadate";

        public static string SERVLET_SearchPortfolioScript = "/UserManager/searchPortfolio";
        /// <summary>
        /// The numbered copies (PARAMPORTFOLIOTYPE1, PARAMFROMDATE1, PARAMTODATE1) hold the same
        /// strings as the fields without the suffix.
        /// </summary>
        public static string PARAMPORTFOLIOTYPE1 = "portfolioType";
        public static string PARAMFROMDATE1 = "fromDate";
        public static string PARAMTODATE1 = "toDate";

        /// <summary>
        /// A separate key from PARAMSYMBOL, so a request can carry both the old and the new symbol.
        /// </summary>
        public static string PARAMNEWSYMBOL = "newsymbol";
        

        public static string SERVLET_EditPortfolioScript = "/UserManager/editportfolio";
        /// <summary>
        /// PARAMQUANTITY1 and PARAMPRICE1 repeat "quantity" and "price" from the add-portfolio
        /// keys.
        /// </summary>
        public static string PARAMQUANTITY1 = "quantity";
        public static string PARAMPRICE1 = "price";
        public static string PARAMCPFID1 = "cpfId";

        public static string SERVLET_DeletePortfolioScript= "/UserManager/deletePortfolio";
        /// <summary>
        /// Same "cpfId" as PARAMCPFID1, so the edit and delete portfolio paths share one key name.
        /// </summary>
        public static string PARAMCPFID2 = "cpfId";
        public static string SERVLET_SPANMARGIN = "/UserManager/spanmargin";

        /// <summary>
        /// Holds the same "market" as PARAMMARKET and PARAMUSERMARKET.
        /// </summary>
        public static  string SPANPARAMMARKET = "market";

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static String ADD = "ADD";
        /// <summary>
        /// Most values in this block come from the field name, either unchanged (CMDADD becomes
        /// "CMDADD") or as a sentence-case phrase (ERR_CANT_SEARCH becomes "Err cant search").
        /// NAME, SERVLET_USER_SEARCH_CNT_DELIMT, PARAMSUBUSER and PARAMUSER do not follow this
        /// pattern.
        /// </summary>
        public static String CMDADD = "CMDADD";
        public static String CMDDONE = "CMDDONE";
        public static String CMDFIND = "CMDFIND";
        public static String CMDREMOVE = "CMDREMOVE";
        public static String CTLFOUNDLIST = "CTLFOUNDLIST";
        public static String CTLFOUNDLISTSCREENNAME = "CTLFOUNDLISTSCREENNAME";
        /// <summary>
        /// Sentence case ("Ctlfoundlisttitle"), unlike the uppercase values of the two CTLFOUNDLIST
        /// fields above.
        /// </summary>
        public static String CTLFOUNDLISTTITLE = "Ctlfoundlisttitle";
        public static String DONE = "DONE";
        public static String EMPTY_STRING = "";
        public static String ERR_CANT_SEARCH = "Err cant search";
        public static String ERR_TITLE_BAD_SEARCH = "Err title bad search";
        public static String FIND = "FIND";
        public static String FORMTEXT = "Formtext";
        /// <summary>
        /// The HEADER fields all follow the sentence-case pattern: HEADER_MOBILE_NO becomes "Header
        /// mobile no".
        /// </summary>
        public static String HEADER_EMAIL_ID = "Header email id";
        public static String HEADER_IS_UNREGISTERED = "Header is unregistered";
        public static String HEADER_LGN = "Header lgn";
        public static String HEADER_MOBILE_NO = "Header mobile no";
        public static String HEADER_MOD = "Header mod";
        public static String HEADER_VERIFICATION_MODE = "Header verification mode";
        /// <summary>
        /// Each LBL field comes with a _TEXT partner, for example "LBLID" and "Lblid text". Four of
        /// them (BACKOFFICEID, ID, LOGINID, NAME) also have matching TXT fields at the end of the
        /// class.
        /// </summary>
        public static String LBLBACKOFFICEID = "LBLBACKOFFICEID";
        public static String LBLBACKOFFICEID_TEXT = "Lblbackofficeid text";
        public static String LBLID = "LBLID";
        public static String LBLID_TEXT = "Lblid text";
        public static String LBLLOGINID = "LBLLOGINID";
        public static String LBLLOGINID_TEXT = "Lblloginid text";
        public static String LBLNAME = "LBLNAME";
        public static String LBLNAME_TEXT = "Lblname text";
        public static String LBXADDED = "LBXADDED";
        public static String MODULE_HEADER_OTP = "Module header otp";
        public static String MORE_THAN_ONE = "More than one";
        /// <summary>
        /// A pair of message keys; the postfix key is separate from the main record-count key.
        /// </summary>
        public static String MSG_RECORDCOUNT = "Msg recordcount";
        public static String MSG_RECORDCOUNT_POSTFIX = "Msg recordcount postfix";
        public static String NO_RECORD_SELECTED = "No record selected";
        /// <summary>
        /// Plain lowercase keys, not texts built from the field name.
        /// </summary>
        public static String PARAMSUBUSER = "subuser";
        public static String PARAMUSER = "user";
        public static String PNLSEARCH = "PNLSEARCH";
        public static String REMOVE = "REMOVE";
        public static String RESPONSE_ALERT = "Response alert";
        public static String RES_OTP_RESEND_SUCCESS = "Res otp resend success";
        public static String SEARCHCONST = "SEARCHCONST";
        /// <summary>
        /// Not built from the field name; its value is "frmUserSearch".
        /// </summary>
        public static String NAME = "frmUserSearch";
        /// <summary>
        /// The camelCase form of SERVLET_USER_SEARCH's "userSearch" plus "CntDelimt", again with no
        /// leading slash.
        /// </summary>
        public static String SERVLET_USER_SEARCH_CNT_DELIMT = "userSearchCntDelimt";
        /// <summary>
        /// The TXT names match the LBL names above one for one (TXTID with LBLID, and so on).
        /// </summary>
        public static String TXTBACKOFFICEID = "TXTBACKOFFICEID";
        public static String TXTID = "TXTID";
        public static String TXTLOGINID = "TXTLOGINID";
        public static String TXTNAME = "TXTNAME";
    }
}
