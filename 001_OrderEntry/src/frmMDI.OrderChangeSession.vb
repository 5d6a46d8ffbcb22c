''' <summary>
''' What the main window's change of an order reads under names no file declares: the session (its
''' user, exchanges and request path), the tag of an order's record, and the scrip master that
''' formats expiries and finds the debt bonds.
''' </summary>
Partial Class frmMDI

    ''' <summary>The session as the main window's order change, messages and tickers read it.</summary>
    Private ReadOnly ObjMwGlobals As Object = New SessionGlobals

    Friend NotInheritable Class SessionGlobals
        Public Const MSG_ERROR_CAPTION As String = "MSG_ERROR_CAPTION"

        Public ReadOnly Property UserInfo As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property

        Public ReadOnly Property UserModel As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            End Get
        End Property

        ''' <summary>Orders are read from a local store where the program keeps one; it keeps none, so the server is asked.</summary>
        Public Function getNewMode(ByVal pstrUserId As String, ByVal pstrBackOfficeId As String) As Boolean
            Return False
        End Function

        ''' <summary>A request to the application server by the program's request path.</summary>
        Public Function GetDetail(ByVal pstrServlet As String, ByVal parrNames As String(), ByVal parrValues As String(), Optional ByVal pblnSecure As Boolean = False,
                                  Optional ByVal pobjHandler As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False) As String
            Return GetDataFromServer(pstrServlet, parrNames, parrValues, pblnSecure, pobjHandler, pblnIsOrderBook)
        End Function
    End Class

    ''' <summary>The tag of an order's record: the one the order's pre-edit reply carries.</summary>
    Private NotInheritable Class Obtero
        Friend NotInheritable Class RALDAVAN
            Friend NotInheritable Class Security
                Friend NotInheritable Class Constants
                    Public Const CONNECT_SERVER_POSTORDER As String = ORDER
                End Class
            End Class
        End Class
    End Class

    ''' <summary>The scrips of the masters: expiries shown as the exchange shows them, and the debt bonds.</summary>
    Private ReadOnly Property SBGstartup As Object
        Get
            Return gobjUtilityScript
        End Get
    End Property

    Private ReadOnly Property ExchangeSpecificStartup As Object
        Get
            Return gobjUtilityScript
        End Get
    End Property

End Class
