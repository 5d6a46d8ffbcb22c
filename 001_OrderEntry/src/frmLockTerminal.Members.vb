''' <summary>
''' The session as the lock window names it: the title of its messages, the passwords of the
''' login, the signed-in state, the request to the server and the main window it logs out.
''' </summary>
Partial Class frmLockTerminal

    Private Shared ReadOnly ApplicationFontName As New Font(GUI.GUIFonts.FONTNAME, 8.25F)

    Private NotInheritable Class ApplicationData

        Public Shared ReadOnly Property gaoConstString As String
            Get
                Return gstrMyTitle
            End Get
        End Property

        ''' <summary>The password of this session's login.</summary>
        Public Shared ReadOnly Property pupPassword As String
            Get
                Return 큕.Globals.gstrPassword
            End Get
        End Property

        Public Shared Property TransactionPasword As String
            Get
                Return 큕.Globals.gstrTransactionPassword
            End Get
            Set(ByVal value As String)
                큕.Globals.gstrTransactionPassword = value
            End Set
        End Property

        Public Shared Property blnSignedIn As Boolean
            Get
                Return 큕.Globals.IsLogin
            End Get
            Set(ByVal value As Boolean)
                큕.Globals.IsLogin = value
            End Set
        End Property

        ''' <summary>The main window, whose log-out ends the session.</summary>
        Public Shared ReadOnly Property Capture As frmMDI
            Get
                Return gfrmMDIMain
            End Get
        End Property

        Public Shared Function JSONRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return gobjGetDataForStocks.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function

    End Class

End Class
