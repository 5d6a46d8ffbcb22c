''' <summary>
''' Members that the files of DefaultOrderSettings use and no file declares.
''' </summary>
Partial Class DefaultOrderSettings

    Friend Const BOLTDB As String = "BOLTDB"

End Class
