''' <summary>
''' Members that the files of frmOrdTrdSummary use and no file declares.
''' </summary>
Partial Public Class frmOrdTrdSummary

    ''' <summary>
    ''' The session under the names that the order and trade summary reads (ctxMain.X): the
    ''' signed-in user and lookups, the local databases, the request routine and the main window.
    ''' </summary>
    Private NotInheritable Class ctxMain
        ''' <summary>Guards the local tables while a summary is read from them.</summary>
        Public Shared ReadOnly ctxData As New Object
        ''' <summary>The caption of the window's messages.</summary>
        Public Const MessageFont As String = "MessageFont"
        ''' <summary>The colour of the note under the list (red, green, blue).</summary>
        Public Const NoteColorRed As Integer = 0
        Public Const NoteColorGreen As Integer = 0
        Public Const NoteColorBlue As Integer = 255
        ''' <summary>The summary is its own window, not linked to a market watch.</summary>
        Public Const IsMWLinked As Boolean = False
        ''' <summary>Whether the exchange and market lists come from the local database.</summary>
        Public Shared LocalDBExchnageList As Boolean
        Public Shared LocalDBMarketList As Boolean
        ''' <summary>The local databases: the transactions and the screens' layouts.</summary>
        Public Shared OpenDBTransactionConnection As System.Data.SqlClient.SqlConnection
        Public Shared BackOfficeId As System.Data.SqlClient.SqlConnection
        Public Shared InstanceId As System.Data.SqlClient.SqlConnection

        Public Shared ReadOnly Property objUtilities As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return gobjUtilityEMS
            End Get
        End Property

        Public Shared ReadOnly Property LoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property

        Public Shared ReadOnly Property objMDI As frmMDI
            Get
                Return gfrmMDIMain
            End Get
        End Property

        ''' <summary>Whether the summary of the user is read from the local database.</summary>
        Public Shared Function base_IsSaveToDB(ByVal plngUserId As Long, ByVal pstrBackOfficeId As String) As Boolean
            Return gblnZALROROSelf
        End Function

        ''' <summary>Shows the search panel above the results under the title.</summary>
        Public Shared Sub InitializeControls(ByVal pobjForm As Form, ByVal pobjSearchPanel As Control, ByVal pstrTitle As String, ByVal pintDockStyle As Integer, ByVal pobjResultPanel As Control, ByVal pobjDockManager As Object)
            pobjForm.Text = pstrTitle
            pobjSearchPanel.Visible = True
            pobjResultPanel.Visible = True
        End Sub

        ''' <summary>The search panel shows again when the summary is reopened.</summary>
        Public Shared Sub Base_SetHeaderFromDB(ByVal pobjDockManager As Object, ByVal pblnShowDialog As Boolean)
            If pobjDockManager IsNot Nothing AndAlso TypeOf pobjDockManager Is Control Then CType(pobjDockManager, Control).Visible = True
        End Sub

        ''' <summary>Posts a request to the application server.</summary>
        Public Shared Function HTTP_GetData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                            ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function

        ''' <summary>Focus goes back to the main window.</summary>
        Public Shared Sub SetFocusControl(ByVal pblnFocus As Boolean)
            If pblnFocus AndAlso gfrmMDIMain IsNot Nothing Then gfrmMDIMain.Activate()
        End Sub

        Public Shared Sub SetFocusToMWScreen(ByVal pblnFocus As Boolean)
            SetFocusControl(pblnFocus)
        End Sub
    End Class

End Class
