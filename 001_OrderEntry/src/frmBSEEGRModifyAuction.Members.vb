''' <summary>
''' Members that the files of frmBSEEGRModifyAuction use and no file declares.
''' </summary>
Partial Class frmBSEEGRModifyAuction

    Friend Const ERR_BACKOFFICEIDEMPTY As String = ""

    Friend Const ERR_DBCONNECTION_FAILURE As String = "ERR_DBCONNECTION_FAILURE"

    Friend Const ERR_NEWORDNOTENT As String = "ERR_NEWORDNOTENT"

    Friend Const ERR_NONPROARROW_DISABLED As String = "ERR_NONPROARROW_DISABLED"

    Friend Const NULL_STR As String = ""

    Friend ThisUserLoginDetails As Object

End Class
