''' <summary>
''' Members that the files of frmAdminTurnoverSummary use and no file declares.
''' </summary>
Partial Public Class frmAdminTurnoverSummary

    Friend Const ScreenName As String = "frmAdminTurnoverSummary"
    ''' <summary>The exchange that the summary opens on.</summary>
    Friend Shared ReadOnly configExchange As String = Constants.General.EX_NSE
    ''' <summary>The program runs its windows inside the main window.</summary>
    Friend Shared ReadOnly Property IsMdiApplication As Boolean
        Get
            Return Settings.RunningInMDI
        End Get
    End Property

    ''' <summary>Exchange, market and segment lookups: the session's one.</summary>
    Private Shared ReadOnly Property util As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property

    ''' <summary>
    ''' The user as the summary reads it: the field names of the user bean and the signed-in user's
    ''' type and sub-users.
    ''' </summary>
    Private NotInheritable Class UserBean
        Public Shared ReadOnly f_Id As String = Constants.UserBean.f_Id
        Public Shared ReadOnly f_LoginId As String = Constants.UserBean.f_LoginId
        Public Shared ReadOnly f_BackOfficeId As String = Constants.UserBean.f_BackOfficeId
        Public Shared ReadOnly USER_TYPE_NORMAL As Integer = Constants.UserBean.USER_TYPE_NORMAL
        Public Shared ReadOnly USER_TYPE_ADMINISTRATOR As Integer = Constants.UserBean.USER_TYPE_ADMINISTRATOR
        Public Shared ReadOnly USER_TYPE_NRI As Integer = Constants.UserBean.USER_TYPE_NRI

        Private Shared ReadOnly Property User As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property
        Public Shared ReadOnly Property UserId As Long
            Get
                Return User.UserId
            End Get
        End Property
        Public Shared ReadOnly Property UserLoginId As String
            Get
                Return User.UserLoginId
            End Get
        End Property
        Public Shared ReadOnly Property UserBackOfficeId As String
            Get
                Return User.UserBackOfficeId
            End Get
        End Property
        Public Shared ReadOnly Property UserType As Integer
            Get
                Return User.UserType
            End Get
        End Property
        Public Shared ReadOnly Property HasSubUsers As Boolean
            Get
                Return User.HasSubUsers
            End Get
        End Property
        Public Shared ReadOnly Property NumberOfSubUsers As Integer
            Get
                Return User.NumberOfSubUsers
            End Get
        End Property
        Public Shared ReadOnly Property SubUserIds As String()
            Get
                Return User.SubUserIds
            End Get
        End Property
        Public Shared ReadOnly Property SubUserLoginIds As String()
            Get
                Return User.SubUserLoginIds
            End Get
        End Property
        Public Shared ReadOnly Property SubUserBackOfficeIds As String()
            Get
                Return User.SubUserBackOfficeIds
            End Get
        End Property
    End Class

    ''' <summary>Writes a failure of the screen to the log.</summary>
    Private Shared Sub RecordError(ByVal pstrApplication As String, ByVal pstrScreen As String, ByVal pobjException As Exception)
        Infrastructure.Logger.WriteLog(pstrApplication & " " & pstrScreen & " " & pobjException.Message)
    End Sub

    ''' <summary>Posts a request to the application server.</summary>
    Private Shared Function RequestData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                        ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>Shows the search panel above the list under the title.</summary>
    Private Shared Sub DockForm(ByVal pobjForm As Form, ByVal pobjSearchPanel As Control, ByVal pstrTitle As String, ByVal pintDockStyle As Integer, ByVal pobjListPanel As Control, ByVal pobjDockManager As Object)
        If pstrTitle.Length > 0 Then pobjForm.Text = pstrTitle
        pobjSearchPanel.Visible = True
        pobjListPanel.Visible = True
    End Sub

End Class
