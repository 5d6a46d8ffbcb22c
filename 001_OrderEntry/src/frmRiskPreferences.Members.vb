''' <summary>
''' Members that the files of frmRiskPreferences use and no file declares.
''' </summary>
Partial Public Class frmRiskPreferences

    Friend Const P_IS_BULLS As String = "P_IS_BULLS"

    Friend Shared Sub SetFormLocation(ByVal ParamArray args() As Object)
    End Sub

End Class
