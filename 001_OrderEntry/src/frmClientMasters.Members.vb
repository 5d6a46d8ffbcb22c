''' <summary>
''' Members that the files of frmClientMasters use and no file declares.
''' </summary>
Partial Public Class frmClientMasters

    Friend Shared ClientMastersController As Object

End Class
