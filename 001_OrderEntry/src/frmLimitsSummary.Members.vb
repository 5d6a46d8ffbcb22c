''' <summary>
''' Members that the files of frmLimitsSummary use and no file declares.
''' </summary>
Partial Public Class frmLimitsSummary

    Friend Const MESSAGEBOX_CAPTION As String = "MESSAGEBOX_CAPTION"
    ''' <summary>The keys of the summary's request.</summary>
    Friend Const U As String = "U"
    Friend Const C As String = "C"
    Friend Const R As String = "R"
    Friend Const T As String = "T"
    Friend Const B As String = "B"
    ''' <summary>The exchange that the summary opens on.</summary>
    Friend Shared ReadOnly NSECM As String = Constants.General.EX_NSE

    ''' <summary>Exchange, market and segment lookups: the session's one.</summary>
    Private Shared ReadOnly Property Utility As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property

    Private Shared ReadOnly Property objLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>Posts a request to the application server.</summary>
    Private Shared Function Send(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                 ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>Sets the size of the form's font, which its controls inherit.</summary>
    Private Shared Sub SetFontSize(ByVal pobjForm As Form, ByVal pdecSize As Decimal)
        pobjForm.Font = New Font(pobjForm.Font.FontFamily, CSng(pdecSize))
    End Sub

End Class
