''' <summary>
''' Members that the files of frmRightsLimits use and no file declares.
''' </summary>
Partial Public Class frmRightsLimits

    ''' <summary>
    ''' The string table that the screen's designer reads its font, names and title from under
    ''' ZALRORO.fn; its data is not in the tree, so each member returns a fixed placeholder made
    ''' from its own name.
    ''' </summary>
    Friend NotInheritable Class ZALRORO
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
    End Class

    ''' <summary>How the limits screen shows itself: its profile column shown, and its font size.</summary>
    Friend NotInheritable Class RightsLimitsLook
        Public Shared UserConfiguration As Boolean = True
        Public Shared Sub frmVisibleStatus(ByVal pobjForm As Form, ByVal pdecFontSize As Decimal)
            pobjForm.Font = New Font(pobjForm.Font.FontFamily, CSng(pdecFontSize))
        End Sub
    End Class

End Class
