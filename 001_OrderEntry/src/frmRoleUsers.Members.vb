''' <summary>
''' Members that the files of frmRoleUsers use and no file declares.
''' </summary>
Partial Public Class frmRoleUsers

    Friend Shared CompositeWindow As Object

End Class
