''' <summary>
''' Names and codes of the user audit report: the columns of its table, the report layout and data
''' set names handed to the viewer, the search-by choices and the parameter names sent to the audit
''' servlet.
''' </summary>
Public Module ReportTexts
    Public Const ColFullName As String = "Full Name"
    Public Const ColRoleType As String = "Role Type"
    Public Const ColSessionId As String = "Session Id"
    Public Const ColIPAddress As String = "IP Address"
    Public Const ColMacAddress As String = "MAC Address"
    Public Const ColModule As String = "Module"
    Public Const ColFunction As String = "Function"
    Public Const ColData As String = "Data"
    Public Const ColTraceTime As String = "Trace Time"
    Public Const ColTraceDate As String = "Trace Date"
    Public Const ColException As String = "Exception"
    Public Const ColSeverity As String = "Severity"

    Public Const RptPath As String = "Reports\UserAudit.rdlc"
    Public Const RdsName As String = "UserAudit"

    ' The search-by choices of cboUserStatus and the codes sent for them.
    Public Const LoginIDString As String = "Login Id"
    Public Const StatusString As String = "Status"
    Public Const RoleTypeString As String = "Role Type"
    Public Const OwnerLoginId As String = "OwnerLoginId"
    Public Const UserLoginId As String = "UserLoginId"
    Public Const UserStatus As String = "UserStatus"
    Public Const UserId As String = "UserId"

    Public Const ParamSearchBy As String = "SearchBy"
    Public Const ParamDateFrom As String = "DateFrom"
    Public Const ParamDateTo As String = "DateTo"
    Public Const DateFormat As String = "dd-MMM-yyyy"
    Public Const CODE_INPUTPARAMETERS_PARAMVALUECOMBOREPORT As String = "/UserManager/UserAuditReport"
    ' The success code of field (0,0) of the reply.
    Public Const CODE_YES As String = "0"
    Public Const LanguageLabel As String = "Language: "
End Module
