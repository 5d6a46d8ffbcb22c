' Shows a deposit's balance details in two list controls, and lets the user open a transfer or
' payout dialog for it. The two lists are filled by separate requests to the same deposit-details
' URL: a "free" request fills ctlFreeBalance and a "remaining" request fills
' ctlDepositCalculation. LoadFreeBalance runs both requests in that order. The second request then
' reads the last row of ctlFreeBalance to decide whether the transfer and payout buttons are
' enabled. Every load, refresh, or completed transfer repeats this sequence.
Imports Constants
Imports CommonDialog
Imports RecordSplitter
Imports Infrastructure

Public Class frmDepositDetails

    ''' <summary>
    ''' Not referenced by any code in this class.
    ''' </summary>
    Public Enum DEPOSIT_LEVEL
        USER = 1
        EXCHANGE = 2
        EXCHANGE_MARKET = 3
        EXCHANGE_SEGMENT = 4
        MARKET = 5
        SEGMENT = 6
    End Enum

    Private _strBackOfficeId As String
    Private _lngUserDepositId As Long

    ''' <summary>
    ''' Re-raised from HandleOnTransferComplete so that the form that opened this one learns the
    ''' result of a transfer or payout.
    ''' </summary>
    Public Event OnTransferComplete(ByVal pblnSuccess As Boolean)

    Public Property BackOfficeId() As String
        Get
            Return _strBackOfficeId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = CommonConstants.EMPTY_STRING
            End If
            _strBackOfficeId = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as a String, but stored in a Long field, so Visual Basic converts implicitly in both
    ''' directions; a non-numeric value throws on set.
    ''' </summary>
    Public Property UserDepositId() As String
        Get
            Return _lngUserDepositId
        End Get
        Set(ByVal Value As String)
            _lngUserDepositId = Value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Balances are loaded before the config read. If the Transfer key is missing or not Boolean,
    ''' the exception is only logged and the payout button keeps its designer visibility.
    ''' </summary>
    Private Sub Full_Deposit_Details_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadFreeBalance()
        Dim objReader As Configuration.AppSettingsReader = Nothing
        objReader = New System.Configuration.AppSettingsReader
        Try
            Dim blnAllowTransfer As Boolean = CType(objReader.GetValue(ConfigKeys.Transfer, GetType(System.Boolean)), Boolean)
            If Not blnAllowTransfer Then
                btnPayout.Visible = False
            Else
                btnPayout.Visible = True
            End If
        Catch ex As Exception
            Logger.WriteLog(ErrorMessages.DEPOSIT_DETAILS)
        End Try
    End Sub
    ''' <summary>
    ''' Requests the "free" detail type and fills ctlFreeBalance. Must run before LoadDeposit, which
    ''' reads that list.
    ''' </summary>
    Private Sub LoadDepsitCalculation()
        Dim lstrArrayofParamName(3), lstrArrayofParamValue(3) As String
        lstrArrayofParamName(0) = UserDepositBean.f_Id
        lstrArrayofParamName(1) = UserConstants.PARAMDEPOSITDETAILTYPE

        lstrArrayofParamValue(0) = CStr(_lngUserDepositId)
        lstrArrayofParamValue(1) = UserConstants.PARAMVALUEDEPOSITDETAILTYPEFREE
        Try
            Dim lstrReplyMsg As String = CType(WorkOrder.sendRequestField(UserConstants.URL_LIST_USER_DEPOSIT_DETAILS, lstrArrayofParamName, lstrArrayofParamValue, False, Nothing, False, CommonConstants.EMPTY_STRING), String)
            ctlFreeBalance.Clear()
            Dim lobjRRCalculation As RecordHelper = New RecordHelper(lstrReplyMsg)
            ' A positive number in the first field of the first record means the server returned a
            ' failure, with its message in the second field. A non-numeric first field makes
            ' Convert.ToInt16 throw, and the catch below shows that error instead.
            If Convert.ToInt16(lobjRRCalculation.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                ' This enabled state is provisional. LoadDeposit runs next and resets it from the
                ' remaining balance when its own request succeeds.
                btnTransferDeposit.Enabled = False
                MyMessage.Show(lobjRRCalculation.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                btnTransferDeposit.Enabled = True
                ctlFreeBalance.SetMessage(lstrReplyMsg)
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
    End Sub
    ''' <summary>
    ''' The order matters: GetRemainingBalance, called inside LoadDeposit, reads ctlFreeBalance,
    ''' which LoadDepsitCalculation has just refreshed.
    ''' </summary>
    Private Sub LoadFreeBalance()
        LoadDepsitCalculation()
        LoadDeposit()
    End Sub

    ''' <summary>
    ''' Requests the "remaining" detail type into ctlDepositCalculation. On success, it enables both
    ''' transfer and payout only when the balance is above zero.
    ''' </summary>
    Private Sub LoadDeposit()
        Dim lstrArrayofParamName(3), lstrArrayofParamValue(3) As String
        lstrArrayofParamName(0) = UserDepositBean.f_Id
        lstrArrayofParamName(1) = UserConstants.PARAMDEPOSITDETAILTYPE

        lstrArrayofParamValue(0) = CStr(_lngUserDepositId)
        lstrArrayofParamValue(1) = UserConstants.PARAMVALUEDEPOSITDETAILTYPEREMAINING
        Try
            Dim lstrReplyMsg As String = CType(WorkOrder.sendRequestField(UserConstants.URL_LIST_USER_DEPOSIT_DETAILS, lstrArrayofParamName, lstrArrayofParamValue, False, Nothing, False, CommonConstants.EMPTY_STRING), String)
            ctlDepositCalculation.Clear()
            Dim lobjRRFreeBalance As RecordHelper = New RecordHelper(lstrReplyMsg)
            If Convert.ToInt16(lobjRRFreeBalance.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(lobjRRFreeBalance.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                ctlDepositCalculation.SetMessage(lstrReplyMsg)
                ' For example, if ctlFreeBalance's last row shows "150.25", the balance is 150.25
                ' and both buttons are enabled. If it shows "0", or the list is empty, both are
                ' disabled.
                Dim lblnEnablePayout As Double = GetRemainingBalance()
                If lblnEnablePayout > CommonConstants.DOUBLE_ZERO Then
                    btnTransferDeposit.Enabled = True
                    btnPayout.Enabled = True
                Else
                    btnTransferDeposit.Enabled = False
                    btnPayout.Enabled = False
                End If

                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
    End Sub

    Private Sub btnTransferDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferDeposit.Click
        Dim objTransferDeposit As New frmTransferDeposit
        Try
            objTransferDeposit.UserDepositId = CStr(_lngUserDepositId)
            objTransferDeposit.TransactionType = UserConstants.TRANSACTION_TYPE_TRANSFER
            ' A new dialog is created on each click, so the handler is attached to that instance
            ' only.
            AddHandler objTransferDeposit.OnTransferComplete, AddressOf HandleOnTransferComplete
            objTransferDeposit.ShowDialog()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Notifies this form's listeners first, then reloads both lists so the buttons reflect the new
    ''' balance.
    ''' </summary>
    Private Sub HandleOnTransferComplete(ByVal pblnSuccess As Boolean)
        RaiseEvent OnTransferComplete(pblnSuccess)
        LoadFreeBalance()
    End Sub
    ''' <summary>
    ''' Reads the second column of the last row of ctlFreeBalance. With 3 rows the index is 2. With
    ''' no rows the index stays 0, Items.Item(0) throws, and the catch returns 0.
    ''' </summary>
    Private Function GetRemainingBalance() As Double
        Dim lintRowIndex As Integer = 0
        Dim lstrRemainingBalance As String = CommonConstants.EMPTY_STRING
        Dim dblBalance As Double
        Try
            If ctlFreeBalance.Items.Count > 0 Then
                lintRowIndex = ctlFreeBalance.Items.Count - 1
            End If
            lstrRemainingBalance = ctlFreeBalance.Items.Item(lintRowIndex).SubItems(1).Text
            If lstrRemainingBalance.Trim = CommonConstants.EMPTY_STRING AndAlso IsNumeric(lstrRemainingBalance) Then
                dblBalance = CommonConstants.DOUBLE_ZERO
            Else
                ' Text that cannot be converted throws here, and the catch logs it and returns 0.
                dblBalance = Convert.ToDouble(lstrRemainingBalance)
            End If
        Catch ex As Exception
            Logger.WriteLog(ErrorMessages.ERROR_OCCURED_DEPOSIT + ex.Message)
            dblBalance = CommonConstants.DOUBLE_ZERO
        End Try
        Return dblBalance
    End Function

    ''' <summary>
    ''' Bound to the refresh button, despite the method name; it reruns the full two-request load.
    ''' </summary>
    Private Sub frmDepositDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadFreeBalance()
    End Sub

    ''' <summary>
    ''' Same flow as the transfer button, differing only in the transaction type passed to the
    ''' dialog.
    ''' </summary>
    Private Sub btnPayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayout.Click
        Dim objTransferDeposit As New frmTransferDeposit
        Try
            objTransferDeposit.UserDepositId = CStr(_lngUserDepositId)
            objTransferDeposit.TransactionType = UserConstants.TRANSACTION_TYPE_PAYOUT
            AddHandler objTransferDeposit.OnTransferComplete, AddressOf HandleOnTransferComplete
            objTransferDeposit.ShowDialog()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
    End Sub
End Class
