''' <summary>
''' Members that the files of frmUserRoles use and no file declares.
''' </summary>
Partial Public Class frmUserRoles

    Friend Shared gblnUseMDIContainer As Object

    Friend Const NULLVAL As String = "NULLVAL"

    Friend Const PTR As String = "PTR"

End Class
