''' <summary>
''' Members that the files of frmStarMFBuySell use and no file declares.
''' </summary>
Partial Class frmStarMFBuySell

    ''' <summary>
    ''' Like CMBuySellTitle, MSG_CODE, MSG_NOTVAILDSYM and the two LESSTHEN messages, this
    ''' constant's value is its own name, so any text shown from it reads as that name.
    ''' </summary>
    Friend Const CMBuySellTitle As String = "CMBuySellTitle"

    Friend Const Function_EMPTY_STRING As String = "Function_EMPTY_STRING"

    Friend Function getScriptFromUtitiliesHelper() As Object
        Return Nothing
    End Function

    ''' <summary>The signed-in user.</summary>
    Friend ReadOnly Property LoginControl As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            ' Each read of LoginControl calls GETInstance again rather than keeping the result in
            ' a field of this form.
            Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        End Get
    End Property

    Friend Const MSG_AMOUNTLESSTHEN As String = "MSG_AMOUNTLESSTHEN"

    Friend Const MSG_AMOUNTNULL As String = ""

    Friend Const MSG_CODE As String = "MSG_CODE"

    Friend Const MSG_EUIN_NULL As String = ""

    Friend Const MSG_FOLIONULL As String = ""

    Friend Const MSG_NOTVAILDSYM As String = "MSG_NOTVAILDSYM"

    Friend Const MSG_QTYLESSTHEN As String = "MSG_QTYLESSTHEN"

    Friend Const MSG_QUANTITYNULL As String = ""

    Friend Const MSG_SYMNULL As String = ""

    Friend Sub PlaceOrderUpdateGrid(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing)
    End Sub

End Class
