''' <summary>
''' Members that the files of frmRepoOrderEntry use and no file declares.
''' </summary>
Partial Class frmRepoOrderEntry

    Friend Const DefaultStr As String = "DefaultStr"

    Friend Const NumberDecimalSeparator As String = "NumberDecimalSeparator"

    Friend Sub SetContainerColorAndForecolor(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

End Class
