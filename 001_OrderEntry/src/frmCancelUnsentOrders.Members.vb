''' <summary>
''' Members that the files of frmCancelUnsentOrders use and no file declares.
''' </summary>
Partial Public Class frmCancelUnsentOrders

    ''' <summary>The caption of the window's messages.</summary>
    Friend Const objMainForm As String = "objMainForm"
    ''' <summary>Joins the ids of the orders cancelled in one request.</summary>
    Friend Const CANCEL_DELIMETER As String = Constants.General.FILE_COLUMN_DELIMITER

    ''' <summary>The local databases: the orders, the transactions and the screens' layouts.</summary>
    Private Shared objOrderConnection As System.Data.SqlClient.SqlConnection
    Private Shared objTransactionConnection As System.Data.SqlClient.SqlConnection
    Private Shared ZALROROScreenConnection As System.Data.SqlClient.SqlConnection
    Private Shared ZALROROScreenCommand As System.Data.SqlClient.SqlConnection

    Private Shared ReadOnly Property objLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>Whether the account is the signed-in user's own (an empty account is).</summary>
    Private Shared Function IsOwnAccount(ByVal plngUserId As Long, ByVal pstrAccount As String) As Boolean
        Return String.IsNullOrEmpty(pstrAccount) OrElse String.Equals(pstrAccount, objLoginDetails.UserBackOfficeId, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>Posts a request to the application server.</summary>
    Private Shared Function ServerConnection(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                             ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>Shows the search panel above the list under the title.</summary>
    Private Shared Sub DockManager(ByVal pobjForm As Form, ByVal pobjSearchPanel As Control, ByVal pstrTitle As String, ByVal pintDockStyle As Integer, ByVal pobjList As Control, ByVal pobjDockManager As Object)
        If pstrTitle.Length > 0 Then pobjForm.Text = pstrTitle
        pobjSearchPanel.Visible = True
        pobjList.Visible = True
    End Sub

End Class
