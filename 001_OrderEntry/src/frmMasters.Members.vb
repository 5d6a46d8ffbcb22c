''' <summary>
''' Members that the files of frmMasters use and no file declares.
''' </summary>
Partial Public Class frmMasters

    Friend Shared Is_MultiFormOwner As Object

    Friend Shared modGlobal As Object

End Class
