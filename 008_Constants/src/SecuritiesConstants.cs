/*
 * Supplies the string keys that the security screens and their request handlers share. These are
 * request parameter names (PARAM...), names for a stored record or list (ATTRIBUTE...), and one
 * action name per entity and verb (URL_...). Every member is a public static field that is not
 * readonly, so each value is set once when the type initializes, and an assignment anywhere
 * changes that key for every reader in the process. A sender and a reader stay in step only by
 * using the same member. The action names follow one pattern: add, delete, list, view and pre-add
 * per entity, with edit and pre-edit in both singular and plural.
 */
using System;

namespace Constants
{
    public class SecuritiesConstants
    {
        /// <summary>
        /// These values are short lowercase words, not paths, so they act as lookup names.
        /// SecurityConstants declares its own WEBAPPPATH with the same value as a separate field,
        /// so changing one does not change the other.
        /// </summary>
        public static String WEBAPPPATH = "webapppath";
        public static String JSPATH = "jspath";
        public static String CSSPATH = "csspath";

        /// <summary>
        /// This parameter belongs to no single entity, unlike the groups below.
        /// </summary>
        public static String PARAMROWCOUNT = "rowCount";
        /// <summary>
        /// Each entity group has the same shape. PARAM...ID names the record key, ATTRIBUTE...BEAN
        /// the name for one record, and ATTRIBUTE...S the name for a list, while the other PARAM
        /// members name one field each. For NSE contracts these are nseContractId, nseContractBean
        /// and nseContracts.
        /// </summary>
        public static String PARAMNSECONTRACTID = "nseContractId";
        public static String ATTRIBUTENSECONTRACTBEAN = "nseContractBean";
        public static String ATTRIBUTENSECONTRACTS = "nseContracts";
        public static String PARAMNSECONTRACTTOKEN = "nseContractToken";
        public static String PARAMNSECONTRACTSYMBOL = "nseContractSymbol";
        public static String PARAMNSECONTRACTSERIES = "nseContractSeries";
        /// <summary>
        /// The member name reads CALEVEL but the value is nseContractSCALevel, so callers must use
        /// the member and not rebuild the string from its name.
        /// </summary>
        public static String PARAMNSECONTRACTCALEVEL = "nseContractSCALevel";

        public static String PARAMNSESECURITYID = "nseSecurityId";
        public static String ATTRIBUTENSESECURITYBEAN = "nseSecurityBean";
        /// <summary>
        /// The member ends in SECURITYS but its value is nseSecurities, so a list name cannot be
        /// built by appending s to the bean name.
        /// </summary>
        public static String ATTRIBUTENSESECURITYS = "nseSecurities";
        public static String PARAMNSESECURITYTOKEN = "nseSecurityToken";
        public static String PARAMNSESECURITYSYMBOL = "nseSecuritySymbol";
        public static String PARAMNSESECURITYSERIES = "nseSecuritySeries";

        /// <summary>
        /// secId is also the value of PARAMADDSECURITIES below, so both members name the same
        /// request parameter.
        /// </summary>
        public static String PARAMSECURITYID = "secId";
        public static String ATTRIBUTESECURITYBEAN = "secBean";
        public static String ATTRIBUTESECURITYS = "secs";

        public static String PARAMSTOCKGROUPDETAILID = "sgdId";
        public static String ATTRIBUTESTOCKGROUPDETAILBEAN = "sgdBean";
        public static String ATTRIBUTESTOCKGROUPDETAILS = "sgds";

        /// <summary>
        /// sgId, sgBean and sgs are also the values of PARAMSECURITYGROUPID,
        /// ATTRIBUTESECURITYGROUPBEAN and ATTRIBUTESECURITYGROUPS. A value set through the stock
        /// group members is therefore read back through the security group members, and the
        /// reverse.
        /// </summary>
        public static String PARAMSTOCKGROUPID = "sgId";
        public static String ATTRIBUTESTOCKGROUPBEAN = "sgBean";
        public static String ATTRIBUTESTOCKGROUPS = "sgs";

        /// <summary>
        /// Besides the record key cmId there are five more contract margin parameters, each ending
        /// in Id: cmUsId, cmExId, cmSegmentId, cmSgId and cmCnId.
        /// </summary>
        public static String PARAMCONTRACTMARGINID = "cmId";
        public static String ATTRIBUTECONTRACTMARGINBEAN = "cmBean";
        public static String ATTRIBUTECONTRACTMARGINS = "cms";
        public static String PARAMCONTRACTMARGINUSID = "cmUsId";
        public static String PARAMCONTRACTMARGINEXID = "cmExId";
        public static String PARAMCONTRACTMARGINSEGMENTID = "cmSegmentId";
        public static String PARAMCONTRACTMARGINSGID = "cmSgId";
        public static String PARAMCONTRACTMARGINCNID = "cmCnId";

        /// <summary>
        /// Unlike the other entities, ZALVITRO securities pass audit fields (created and updated by and
        /// at) as request parameters.
        /// </summary>
        public static String PARAMBSESECURITYID = "zalvitroSecurityId";
        public static String ATTRIBUTEBSESECURITYBEAN = "zalvitroSecurityBean";
        public static String ATTRIBUTEBSESECURITYS = "zalvitroSecurities";
        public static String PARAMBSESECURITYSCID = "zalvitroSecuritySCId";
        /// <summary>
        /// These four audit parameters are request keys with a zalvitroSecurity prefix. They are
        /// separate from the f_CreatedBy style column names in the record classes, which have
        /// different values.
        /// </summary>
        public static String PARAMBSESECURITYCREATEDBY = "zalvitroSecurityCreatedBy";
        public static String PARAMBSESECURITYCREATEDAT = "zalvitroSecurityCreatedAt";
        public static String PARAMBSESECURITYLASTUPDATEDBY = "zalvitroSecurityLastUpdatedBy";
        public static String PARAMBSESECURITYLASTUPDATEDAT = "zalvitroSecurityLastUpdatedAt";

        /// <summary>
        /// The security group keys reuse the stock group values up to here; only the members from
        /// sgName onward have values of their own.
        /// </summary>
        public static String PARAMSECURITYGROUPID = "sgId";
        public static String ATTRIBUTESECURITYGROUPBEAN = "sgBean";
        public static String ATTRIBUTESECURITYGROUPS = "sgs";
        public static String PARAMSECURITYGROUPNAME = "sgName";
        public static String PARAMSECURITYGROUPSCID = "sgScId";
        public static String PARAMSECURITYGROUPPURPOSE = "sgPurpose";
        /// <summary>
        /// sgDetailSgId and sgDetailScId match the SgId and ScId columns of SecurityGroupDetailBean
        /// by their suffix.
        /// </summary>
        public static String PARAMSECURITYGROUPDETAILID = "sgDetailId";
        public static String ATTRIBUTESECURITYGROUPDETAILBEAN = "sgDetailBean";
        public static String ATTRIBUTESECURITYGROUPDETAILS = "sgDetails";
        public static String PARAMSECURITYGROUPDETAILSGID = "sgDetailSgId";
        public static String PARAMSECURITYGROUPDETAILSCID = "sgDetailScId";

        /// <summary>
        /// The add keys reuse secId and add cnId and addNcdex.
        /// </summary>
        public static String PARAMADDSECURITIES = "secId";
        public static String PARAMADDCONTRACTS = "cnId";
        public static String PARAMADDNCDEXCONTRACTS = "addNcdex";

        /// <summary>
        /// The delete keys share no value with the add keys (sid, not secId; cid, not cnId), so an
        /// add parameter is never read as a delete parameter.
        /// </summary>
        public static String PARAMDELETESECURITIES = "sid";
        public static String PARAMDELETECONTRACTS = "cid";
        public static String PARAMDELETENCDEXCONTRACTS = "ncdexId";

        /// <summary>
        /// Each action value is a verb followed by the entity name in camel case. The B_S_E members
        /// carry ZALVITRO in their values, so URL_ADD_B_S_E_SECURITY is addZALVITROSecurity, while
        /// the N_S_E members carry NSE.
        /// </summary>
        public static String URL_ADD_B_S_E_SECURITY = "addZALVITROSecurity";
        public static String URL_ADD_CONTRACT_MARGIN = "addContractMargin";
        public static String URL_ADD_N_S_E_CONTRACT = "addNSEContract";
        public static String URL_ADD_N_S_E_SECURITY = "addNSESecurity";
        public static String URL_ADD_SECURITY = "addSecurity";
        public static String URL_ADD_SECURITY_GROUP = "addSecurityGroup";
        public static String URL_ADD_SECURITY_GROUP_DETAIL = "addSecurityGroupDetail";
        public static String URL_ADD_STOCK_GROUP = "addStockGroup";
        public static String URL_ADD_STOCK_GROUP_DETAIL = "addStockGroupDetail";

        public static String URL_DELETE_B_S_E_SECURITY = "deleteZALVITROSecurity";
        public static String URL_DELETE_CONTRACT_MARGIN = "deleteContractMargin";
        public static String URL_DELETE_N_S_E_CONTRACT = "deleteNSEContract";
        public static String URL_DELETE_N_S_E_SECURITY = "deleteNSESecurity";
        public static String URL_DELETE_SECURITY = "deleteSecurity";
        public static String URL_DELETE_SECURITY_GROUP = "deleteSecurityGroup";
        public static String URL_DELETE_SECURITY_GROUP_DETAIL = "deleteSecurityGroupDetail";
        public static String URL_DELETE_STOCK_GROUP = "deleteStockGroup";
        public static String URL_DELETE_STOCK_GROUP_DETAIL = "deleteStockGroupDetail";

        /// <summary>
        /// Edit has a singular and a plural action per entity, and the plural is spelled out in
        /// full: URL_EDIT_SECURITYS is editSecurities and URL_EDIT_CONTRACT_MARGINS is
        /// editContractMargins.
        /// </summary>
        public static String URL_EDIT_B_S_E_SECURITY = "editZALVITROSecurity";
        public static String URL_EDIT_B_S_E_SECURITYS = "editZALVITROSecurities";
        public static String URL_EDIT_CONTRACT_MARGIN = "editContractMargin";
        public static String URL_EDIT_CONTRACT_MARGINS = "editContractMargins";
        public static String URL_EDIT_N_S_E_CONTRACT = "editNSEContract";
        public static String URL_EDIT_N_S_E_CONTRACTS = "editNSEContracts";
        public static String URL_EDIT_N_S_E_SECURITY = "editNSESecurity";
        public static String URL_EDIT_N_S_E_SECURITYS = "editNSESecurities";
        public static String URL_EDIT_SECURITY = "editSecurity";
        public static String URL_EDIT_SECURITY_GROUP = "editSecurityGroup";
        public static String URL_EDIT_SECURITY_GROUP_DETAIL = "editSecurityGroupDetail";
        public static String URL_EDIT_SECURITY_GROUP_DETAILS = "editSecurityGroupDetails";
        public static String URL_EDIT_SECURITY_GROUPS = "editSecurityGroups";
        public static String URL_EDIT_SECURITYS = "editSecurities";
        public static String URL_EDIT_STOCK_GROUP = "editStockGroup";
        public static String URL_EDIT_STOCK_GROUP_DETAIL = "editStockGroupDetail";
        public static String URL_EDIT_STOCK_GROUP_DETAILS = "editStockGroupDetails";
        public static String URL_EDIT_STOCK_GROUPS = "editStockGroups";

        public static String URL_LIST_B_S_E_SECURITY = "listZALVITROSecurity";
        public static String URL_LIST_CONTRACT_MARGIN = "listContractMargin";
        public static String URL_LIST_N_S_E_CONTRACT = "listNSEContract";
        public static String URL_LIST_N_S_E_SECURITY = "listNSESecurity";
        public static String URL_LIST_SECURITY = "listSecurity";
        public static String URL_LIST_SECURITY_GROUP = "listSecurityGroup";
        public static String URL_LIST_SECURITY_GROUP_DETAIL = "listSecurityGroupDetail";
        public static String URL_LIST_STOCK_GROUP = "listStockGroup";
        public static String URL_LIST_STOCK_GROUP_DETAIL = "listStockGroupDetail";

        /// <summary>
        /// Each pre-add value is the add value with pre in front and its first letter raised, so
        /// addSecurity becomes preAddSecurity.
        /// </summary>
        public static String URL_PRE_ADD_B_S_E_SECURITY = "preAddZALVITROSecurity";
        public static String URL_PRE_ADD_CONTRACT_MARGIN = "preAddContractMargin";
        public static String URL_PRE_ADD_N_S_E_CONTRACT = "preAddNSEContract";
        public static String URL_PRE_ADD_N_S_E_SECURITY = "preAddNSESecurity";
        public static String URL_PRE_ADD_SECURITY = "preAddSecurity";
        public static String URL_PRE_ADD_SECURITY_GROUP = "preAddSecurityGroup";
        public static String URL_PRE_ADD_SECURITY_GROUP_DETAIL = "preAddSecurityGroupDetail";
        public static String URL_PRE_ADD_STOCK_GROUP = "preAddStockGroup";
        public static String URL_PRE_ADD_STOCK_GROUP_DETAIL = "preAddStockGroupDetail";

        /// <summary>
        /// Pre-edit mirrors the edit group one to one across all 18 members, singular and plural;
        /// for example, editNSEContracts pairs with preEditNSEContracts.
        /// </summary>
        public static String URL_PRE_EDIT_B_S_E_SECURITY = "preEditZALVITROSecurity";
        public static String URL_PRE_EDIT_B_S_E_SECURITYS = "preEditZALVITROSecurities";
        public static String URL_PRE_EDIT_CONTRACT_MARGIN = "preEditContractMargin";
        public static String URL_PRE_EDIT_CONTRACT_MARGINS = "preEditContractMargins";
        public static String URL_PRE_EDIT_N_S_E_CONTRACT = "preEditNSEContract";
        public static String URL_PRE_EDIT_N_S_E_CONTRACTS = "preEditNSEContracts";
        public static String URL_PRE_EDIT_N_S_E_SECURITY = "preEditNSESecurity";
        public static String URL_PRE_EDIT_N_S_E_SECURITYS = "preEditNSESecurities";
        public static String URL_PRE_EDIT_SECURITY = "preEditSecurity";
        public static String URL_PRE_EDIT_SECURITY_GROUP = "preEditSecurityGroup";
        public static String URL_PRE_EDIT_SECURITY_GROUP_DETAIL = "preEditSecurityGroupDetail";
        public static String URL_PRE_EDIT_SECURITY_GROUP_DETAILS = "preEditSecurityGroupDetails";
        public static String URL_PRE_EDIT_SECURITY_GROUPS = "preEditSecurityGroups";
        public static String URL_PRE_EDIT_SECURITYS = "preEditSecurities";
        public static String URL_PRE_EDIT_STOCK_GROUP = "preEditStockGroup";
        public static String URL_PRE_EDIT_STOCK_GROUP_DETAIL = "preEditStockGroupDetail";
        public static String URL_PRE_EDIT_STOCK_GROUP_DETAILS = "preEditStockGroupDetails";
        public static String URL_PRE_EDIT_STOCK_GROUPS = "preEditStockGroups";

        /// <summary>
        /// The add, delete, list, pre-add and view groups each list the same nine entities in the
        /// same order.
        /// </summary>
        public static String URL_VIEW_B_S_E_SECURITY = "viewZALVITROSecurity";
        public static String URL_VIEW_CONTRACT_MARGIN = "viewContractMargin";
        public static String URL_VIEW_N_S_E_CONTRACT = "viewNSEContract";
        public static String URL_VIEW_N_S_E_SECURITY = "viewNSESecurity";
        public static String URL_VIEW_SECURITY = "viewSecurity";
        public static String URL_VIEW_SECURITY_GROUP = "viewSecurityGroup";
        public static String URL_VIEW_SECURITY_GROUP_DETAIL = "viewSecurityGroupDetail";
        public static String URL_VIEW_STOCK_GROUP = "viewStockGroup";
        public static String URL_VIEW_STOCK_GROUP_DETAIL = "viewStockGroupDetail";
    }
}
