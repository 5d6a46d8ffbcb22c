''' <summary>
''' Members that the files of Formula use and no file declares.
''' </summary>
Partial Class Formula

    Friend Const f_Id As String = "f_Id"

    Friend Const f_Name As String = "f_Name"

    Friend Const f_UsBackOfficeid As String = "f_UsBackOfficeid"

End Class
