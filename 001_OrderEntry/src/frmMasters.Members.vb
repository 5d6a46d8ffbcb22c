''' <summary>
''' Members that the files of frmMasters use and no file declares.
''' </summary>
Partial Public Class frmMasters

    Friend Is_MultiFormOwner As Object

    Friend modGlobal As Object

End Class
