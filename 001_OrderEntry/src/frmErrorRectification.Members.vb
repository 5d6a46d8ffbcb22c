''' <summary>
''' What the error rectification window reads under its own names: the session's login, scrips
''' and exchanges, the series it was opened for, and the request to the server.
''' </summary>
Partial Public Class frmErrorRectification

    ''' <summary>The series (exchange) and commodity the window is opened for, and the token of its contract.</summary>
    Public objSelectedSeries As String
    Public strCommodityName As String = ""
    Public currentExchangeSegmentName As Long

    Private NotInheritable Class objPlus
        Public Shared ReadOnly Property LoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property
        Public Shared ReadOnly Property ScriptDetails As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return gobjUtilityScript
            End Get
        End Property
        Public Shared ReadOnly Property EMS As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return gobjUtilityEMS
            End Get
        End Property
    End Class

    Private ReadOnly Property objPRISM As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property

    Private ReadOnly Property strBackOfficeId As String
        Get
            Return gobjUtilityLoginDetails.UserBackOfficeId
        End Get
    End Property

    Private Function UpdateHTTP(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return gobjGetDataForStocks.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

End Class
