/*
 * Supplies shared names for the security screens. These cover attribute keys for user beans, path
 * pieces joined into script, image and session-timeout locations, an access permission with its
 * two types, and one key per screen or function. They also cover action names for security records
 * and a column count. All members are static and not readonly, and they are initialized once in
 * textual order when the type first loads, so each composed path keeps the values its parts had at
 * that moment.
 */
using System;

namespace Constants
{
    public class SecurityConstants
    {
        public static String WEBAPPPATH = "webapppath";
        public static String ATTRIBUTEUSERPREFERENCEBEAN = "userpreferencebean";
        public static String ATTRIBUTEUSERDETAILBEAN = "userdetailbean";

        /// <summary>
        /// Each path piece ends in a slash, which separates it from the piece joined after it; a
        /// piece without one would run into the next.
        /// </summary>
        public static String JSPTOSERVLETPATH = "security/servlet/";
        public static String SERVLETTOJSPPATH = "security/jsp/";
        /// <summary>
        /// This yields "security/servlet/security/jsp/sessionTimeout.jsp". Static initializers run
        /// from top to bottom, so its parts must stay declared above it; otherwise they would still
        /// be null here and drop out of the string.
        /// </summary>
        public static String SESSIONTIMEOUTJSPPATH = JSPTOSERVLETPATH + SERVLETTOJSPPATH + "sessionTimeout.jsp";
        /// <summary>
        /// Because WEBAPPPATH is the word "webapppath", this yields
        /// "webapppathsecurity/servlet/script/", and IMAGEPATH yields
        /// "webapppathsecurity/servlet/image/". Reassigning a part later does not rebuild either
        /// one.
        /// </summary>
        public static String SCRIPTPATH = WEBAPPPATH + JSPTOSERVLETPATH + "script/";
        public static String IMAGEPATH = WEBAPPPATH + JSPTOSERVLETPATH + "image/";

        /// <summary>
        /// Access names the permission, and its two types are View and Change/Edit; the slash is
        /// part of the second string.
        /// </summary>
        public static String Access = "Access";
        public static String Access_ViewType = "View";
        public static String Access_ChangeEditType = "Change/Edit";

        /// <summary>
        /// Each screen or function key has a value that spells its member name exactly, so
        /// HO_Evaluation is "HO_Evaluation". A renamed member keeps its old value unless the string
        /// is changed too.
        /// </summary>
        public static String Short_List_Applications = "Short_List_Applications";
        public static String Final_Application_Receipt = "Final_Application_Receipt";
        public static String Document_Status = "Document_Status";
        public static String Application_Fee_Receipt = "Application_Fee_Receipt";
        public static String Presentation_Attendance_Status = "Presentation_Attendance_Status";
        public static String Preliminary_Interview_Results = "Preliminary_Interview_Results";
        public static String Field_Investigation_Results = "Field_Investigation_Results";
        public static String Final_Interview_Results = "Final_Interview_Results";
        public static String HO_Evaluation = "HO_Evaluation";
        public static String Assign_Suitable_Location = "Assign_Suitable_Location";
        public static String Land_Allotment = "Land_Allotment";
        public static String Maintain_Land_Type_Details = "Maintain_Land_Type_Details";
        public static String Letter_of_Intent_Issuance = "Letter_of_Intent_Issuance";
        public static String Franchisee_Agreement = "Franchisee_Agreement";
        public static String Assign_RO_Codes_to_Applications = "Assign_RO_Codes_to_Applications";
        public static String Prima_Facie_Suitability_Desktop = "Prima_Facie_Suitability_Desktop";
        public static String Prima_Facie_Field_Visit = "Prima_Facie_Field_Visit";
        public static String LTS_Submission_Status = "LTS_Submission_Status";
        public static String LTS_Approval_Status = "LTS_Approval_Status";
        public static String Land_Evaluation_Results = "Land_Evaluation_Results";
        public static String Maintain_Reference_Cases = "Maintain_Reference_Cases";
        public static String Maintain_Users = "Maintain_Users";
        public static String Maintain_User_State_Mapping = "Maintain_User_State_Mapping";
        public static String Maintain_Master_Plan_Sheet = "Maintain_Master_Plan_Sheet";
        public static String Maintain_Reference_Codes = "Maintain_Reference_Codes";
        public static String State_wise_Applications_Received = "State_wise_Applications_Received";
        public static String State_wise_District_wise_Applications_Received =
            "State_wise_District_wise_Applications_Received";
        public static String Date_wise_Applications_Received = "Date_wise_Applications_Received";
        public static String Date_wise_Applications_Received_for_States =
            "Date_wise_Applications_Received_for_States";
        public static String Date_wise_Applications_Received_for_States_Districts =
            "Date_wise_Applications_Received_for_States_Districts";
        public static String Applications_with_Land_Offered = "Applications_with_Land_Offered";
        public static String Short_listing_Criteria_Definition_Tool =
            "Short_listing_Criteria_Definition_Tool";
        public static String Call_Center_Report = "Call_Center_Report";
        public static String Master_Plan_Sheet_Export = "Master_Plan_Sheet_Export";
        public static String Process_Tracking_Data_Export = "Process_Tracking_Data_Export";
        public static String Change_Password = "Change_Password";
        public static String Logout = "Logout";

        /// <summary>
        /// These values equal URL_ADD_SECURITY, URL_EDIT_SECURITY, URL_PRE_EDIT_SECURITY and
        /// URL_LIST_SECURITY in SecuritiesConstants, but they are separate fields, so a change to
        /// one set does not reach the other. searchSecurity has no counterpart there.
        /// </summary>
        public static String SERVLET_NAME_ADD_SECURITY = "addSecurity";
        public static String SERVLET_NAME_EDIT_SECURITY = "editSecurity";
        public static String SERVLET_NAME_PRE_EDIT_SECURITY = "preEditSecurity";
        public static String SERVLET_NAME_LIST_SECURITY = "listSecurity";
        public static String SERVLET_NAME_SEARCH_SECURITY = "searchSecurity";

        /// <summary>
        /// getSecurityDetail also has no counterpart. The count 18 equals
        /// SecurityBean.NUMBER_OF_SECURITY_PARAMETERS but is kept as its own field.
        /// </summary>
        public static String SERVLET_NAME_GET_SECURITY_DETAIL = "getSecurityDetail";
        public static int NUMBER_OF_SECURITY_PARAMETERS = 18;

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static String ADDITIONAL_YES_DATA = "Y";
    }
}
