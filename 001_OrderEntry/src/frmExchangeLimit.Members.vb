''' <summary>
''' Members that the files of frmExchangeLimit use and no file declares.
''' </summary>
Partial Public Class frmExchangeLimit

    Friend Const CLIENT_MEMBER_TYPE As String = "CLIENT_MEMBER_TYPE"

    Friend Const CLIENT_ROLE As String = "CLIENT_ROLE"

    Friend Const DEFAULT_MEMBER_TYPE As String = "DEFAULT_MEMBER_TYPE"

    Friend Shared e_HTTPRequestType As Object

    Friend Shared Emp_Blank As Object

    Friend Shared Enums As Object

    Friend Const NO As String = "NO"

    Friend Const PRO_CLIENT_ROLE As String = "PRO_CLIENT_ROLE"

    Friend Const YES As String = "YES"

End Class
