''' <summary>
''' Members that the files of frmProfile use and no file declares.
''' </summary>
Partial Public Class frmProfile

    Friend Shared Sub InitializeControls(ByVal ParamArray args() As Object)
    End Sub

End Class
