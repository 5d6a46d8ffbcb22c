' Lets the user move or refund the amount held in one deposit, talking to the server twice. On
' load, a pre-transfer request for UserDepositId returns the maximum amount and, for transfers,
' the destinations listed in the combo. On the Transfer click, the input is validated, the request
' parameters are built and posted to the transfer URL, OnTransferComplete is raised with the
' outcome, and the form closes. UserDepositId and TransactionType must be set before the form
' loads, because Load reads both. f_saCurrencyBreakUp is filled in Load and read again in the
' click handler.
Imports RecordSplitter
Imports Utilities

Imports GUI
Imports CommonDialog

Public Class frmTransferDeposit
''' <summary>The screen's messages and its title for a refund.</summary>
Private NotInheritable Class LanguageConstant
    Public Const T_MANDATORY_NOT_FILLED As String = "Fill in every field marked as mandatory."
    Public Const T_INVALID_AMOUNT As String = "The amount cannot exceed the maximum amount."
    Public Const T_GREATER_THAN_ZERO As String = "The amount must be greater than zero."
    Public Const T_DEPOSIT_REFUND As String = "Deposit Refund"
End Class

#Region "declarations"
    ''' <summary>
    ''' Sent as the first parameter in both the pre-transfer and the transfer request.
    ''' </summary>
    Private f_UserDepositId As String
    ''' <summary>
    ''' Only TRANSACTION_TYPE_TRANSFER shows and requires a destination; any other value is handled
    ''' as a refund.
    ''' </summary>
    Private f_TransactionType As String
    ''' <summary>
    ''' Pre-transfer response: row 0 holds the status flag and message, row 1 column 0 the maximum
    ''' amount, and each row from 2 onward is one destination whose columns 0 to 3 are sent and
    ''' column 4 is shown.
    ''' </summary>
    Private f_saCurrencyBreakUp As RecordHelper
#End Region

#Region "Events"

    ''' <summary>
    ''' Raised with True when the server returns the success flag and False otherwise; it is not
    ''' raised when an exception is caught or the form is simply closed.
    ''' </summary>
    Public Event OnTransferComplete(ByVal pblnSuccess As Boolean)

#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Properties"
    Public Property UserDepositId() As String
        Get
            Return f_UserDepositId
        End Get
        Set(ByVal Value As String)
            f_UserDepositId = Value
        End Set
    End Property

    Public Property TransactionType() As String
        Get
            Return f_TransactionType
        End Get
        Set(ByVal Value As String)
            f_TransactionType = Value
        End Set
    End Property
#End Region

#Region "Private functions"
    ''' <summary>
    ''' Returns an empty string when the input passes, otherwise the first failing message; the
    ''' empty checks come before CDbl, and non-numeric text makes CDbl throw, so the exception's
    ''' message is returned instead; e.g. maximum 500 and amount 600 gives T_INVALID_AMOUNT, and
    ''' amount 0 gives T_GREATER_THAN_ZERO.
    ''' </summary>
    Private Function validate() As String
        Dim strMessage As String = ""
        Try
            If txtMaxAmount.Text.Trim = "" Then
                strMessage = LanguageConstant.T_MANDATORY_NOT_FILLED
                Return strMessage
            ElseIf txtTransferAmount.Text.Trim = "" Then
                strMessage = LanguageConstant.T_MANDATORY_NOT_FILLED
                Return strMessage
            ElseIf CDbl(txtTransferAmount.Text) > CDbl(txtMaxAmount.Text) Then
                strMessage = LanguageConstant.T_INVALID_AMOUNT
                Return strMessage
            ElseIf (CDbl(txtTransferAmount.Text) <= 0) Then
                strMessage = LanguageConstant.T_GREATER_THAN_ZERO
                Return strMessage
            ElseIf TransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER And cboTransferTo.SelectedIndex < 0 Then
                strMessage = LanguageConstant.T_MANDATORY_NOT_FILLED
                Return strMessage
            End If
            Return strMessage
        Catch ex As Exception
            Return ex.Message()
        End Try

    End Function

#End Region

#Region "Form Control events"
    Private Sub btnTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        Dim strMessage As String
        ' Ten slots; only 3 are filled for a refund or 7 for a transfer, and the rest stay
        ' Nothing.
        Dim strParameters(9) As String
        Dim strValues(9) As String
        Dim saResponse As RecordHelper

        strMessage = validate()
        If strMessage = "" Then

        Else
            MyMessage.Show(strMessage, gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        strParameters(0) = Constants.UserDepositBean.f_Id
        strValues(0) = f_UserDepositId
        strParameters(1) = Constants.UserConstants.PARAMTRANSACTIONTYPE
        strValues(1) = TransactionType
        strParameters(2) = Constants.UserConstants.PARAMUSERDEPOSITTRANSFERAMOUNT
        ' The Double is converted back to text when stored in the String array.
        strValues(2) = CDbl(txtTransferAmount.Text)
        If TransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER Then
            ' Load added combo items starting at row 2, so combo index i is row i+2; e.g. index 0
            ' reads row 2.
            Dim intValue As Short = cboTransferTo.SelectedIndex
            strParameters(3) = Constants.UserConstants.PARAMUSERDEPOSITTOCATEGORY
            strValues(3) = f_saCurrencyBreakUp.getField(intValue + 2, 0)
            strParameters(4) = Constants.UserConstants.PARAMUSERDEPOSITTOEXCHANGE
            strValues(4) = f_saCurrencyBreakUp.getField(intValue + 2, 1)
            strParameters(5) = Constants.UserConstants.PARAMUSERDEPOSITTOMARKET
            strValues(5) = f_saCurrencyBreakUp.getField(intValue + 2, 2)
            strParameters(6) = Constants.UserConstants.PARAMUSERDEPOSITTOSEGMENT
            strValues(6) = f_saCurrencyBreakUp.getField(intValue + 2, 3)
        End If

        ' Stops a second click from sending the request again while this one is handled.
        btnTransfer.Enabled = False

        Try
            strMessage = GetDataFromServer(Constants.UserConstants.URL_TRANSFER_USER_DEPOSIT, strParameters, strValues, False, Nothing, False, "")
            saResponse = New RecordHelper(strMessage)
            ' Column 1 of row 0 holds the server's message, shown whether or not the flag is
            ' success.
            If saResponse.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                MyMessage.Show(saResponse.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Information)
                RaiseEvent OnTransferComplete(True)
            Else
                MyMessage.Show(saResponse.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Error)
                RaiseEvent OnTransferComplete(False)
            End If
            ' Reached after any server answer; when an exception is caught, the form stays open.
            Me.Close()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub frmTransferDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Filters keystrokes in the amount box through the shared numeric handler.
        AddHandler txtTransferAmount.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        Dim strMessage As String
        Dim strParameters(4) As String
        Dim strValues(4) As String

        If TransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER Then
            lblTranferTo.Visible = True
            cboTransferTo.Visible = True
            ' The caption and amount label depend on the transaction type.
            MyText = "Deposit Transfer"
            lblTransferAmt.Text = "Transfer Amount"
        Else
            lblTranferTo.Visible = False
            cboTransferTo.Visible = False
            MyText = LanguageConstant.T_DEPOSIT_REFUND
            lblTransferAmt.Text = "Refund Amount"
        End If

        ' The maximum comes only from the server's row 1.
        txtMaxAmount.Enabled = False
        strParameters(0) = Constants.UserDepositBean.f_Id
        strValues(0) = f_UserDepositId
        Try
            strMessage = GetDataFromServer(Constants.UserConstants.URL_PRE_TRANSFER_USER_DEPOSIT, strParameters, strValues, False, Nothing, False, "")
            f_saCurrencyBreakUp = New RecordHelper(strMessage)
            If f_saCurrencyBreakUp.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                txtMaxAmount.Text = f_saCurrencyBreakUp.getField(1, 0)
            Else
                MyMessage.Show(f_saCurrencyBreakUp.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Error)
            End If
            ' The destination loop runs even when the status is not success; rows are added in
            ' order, keeping the combo index equal to the row minus 2.
            If f_saCurrencyBreakUp.getRecords.Length > 2 Then
                For shtCount As Short = 2 To f_saCurrencyBreakUp.getRecords.Length - 1
                    cboTransferTo.Items.Add(f_saCurrencyBreakUp.getField(shtCount, 4))
                Next
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing here does not raise OnTransferComplete.
        Me.Close()
    End Sub
#End Region

End Class
