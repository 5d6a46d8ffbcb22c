' Members that the files of frmRightsLimits use and no file declares.
Namespace ZALRORO
    ''' <summary>
    ''' The string table that the rights limits screen's designer reads its font, names and title
    ''' from; its data is not in the tree, so each member returns a fixed placeholder made from its
    ''' own name.
    ''' </summary>
    Friend NotInheritable Class fn

        Public Const ퟳퟭퟯ As String = "ퟳퟭퟯ"
        Public Const ퟳퟮퟯ As String = "ퟳퟮퟯ"

        Public Shared Function ㆍㅓ() As String
            Return "ㆍㅓ"
        End Function

        Public Shared Function ㆍㅏ() As String
            Return "ㆍㅏ"
        End Function

    End Class
End Namespace
