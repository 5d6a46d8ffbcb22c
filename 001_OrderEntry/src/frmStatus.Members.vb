''' <summary>
''' What the exchange status window reads under its own names: the session's exchanges, the
''' request to the server and the name of its status list box.
''' </summary>
Partial Public Class frmStatus

    Private ReadOnly Property MarketInfo As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property

    Private Function postDataToServlet(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return gobjGetDataForStocks.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Private NotInheritable Class omcls_Def_Constants
        Public Const SUBTYPE_CMB As String = "cmbStatus"
    End Class

End Class
