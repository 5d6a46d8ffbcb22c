' Shows one auction's details and submits either a new auction order or a change to an existing
' order. EditAuction must run first: it asks the server for the auction's exchange, symbol, series
' and number, fills the labels and presets the pro/client check box. btnSave_Click then sends
' either an add request or an edit request, depending on whether OrderId is zero, and shows the
' server's reply. chkProClient_CheckedChanged keeps the back-office id control in step with the
' check box, and both EditAuction and the Load handler set whether that box is enabled.
#Region "Option"
Option Explicit On
Option Strict On
#End Region

#Region "Imports"
Imports System.ComponentModel

Imports Constants.AuctionConstants
Imports Constants.OrderConstants
Imports Constants.AuctionBean
Imports Constants.UserBean
Imports Constants.OrderBean
Imports Accelerator_Trading
Imports Constants.StockConstants.UtilString
Imports LoginBackOfficeIdControl.User

#End Region

Public Class frmModifyAuction
    Inherits GUI.cmpForm

#Region "Declaration"

    ''' <summary>
    ''' Zero means the save creates a new order; any other value makes the save edit that order.
    ''' </summary>
    Private _lngOrderId As Long = 0
    Private _lngAuctionId As Long = 0
    ''' <summary>
    ''' Sent as the row state only when an existing order is edited.
    ''' </summary>
    Private _lngOrderRowState As Long

    ''' <summary>
    ''' Field positions within row 1 of the pre-add auction reply that EditAuction reads.
    ''' </summary>
    Enum PreAddAuction
        AuId = CInt(0)
        Exchange = CInt(1)
        Symbol = CInt(2)
        Series = CInt(3)
        AuctionNo = CInt(4)
    End Enum

    ''' <summary>
    ''' Slot positions in the key/value arrays that EditAuction sends with the pre-add request.
    ''' </summary>
    Enum ModifyAuction
        AUCTIONID = CInt(0)
        BACKOFFICEID = CInt(1)
        PARTICIPANTCODE = CInt(2)
    End Enum

#End Region

    ''' <summary>
    ''' Runs after InitializeComponent because ctlBackOfficeId exists only once that call has built
    ''' it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        SetLoginBackOfficeId()

    End Sub
    ''' <summary>
    ''' EditAuction resets this to zero, so edit mode needs OrderId set after EditAuction has run.
    ''' </summary>
    Public Property OrderId() As Long
        Get
            Return _lngOrderId
        End Get
        Set(ByVal value As Long)
            _lngOrderId = value

        End Set
    End Property
    Public Property AuctionId() As Long
        Get
            Return _lngAuctionId
        End Get
        Set(ByVal value As Long)
            _lngAuctionId = value

        End Set
    End Property
    Public Property OrderRowState() As Long
        Get
            Return _lngOrderRowState
        End Get
        Set(ByVal value As Long)
            _lngOrderRowState = value

        End Set
    End Property


#Region " Windows Form Designer generated code "

    Private Sub SetLoginBackOfficeId()
        ctlBackOfficeId.LoginDetails = LoginDetails
    End Sub

    Public Sub Clear_TextFields()
        lblExchvalue.Text = NULLSTRING
        lblSymbolDisplay.Text = NULLSTRING
        lblAuctionNoDisplay.Text = NULLSTRING
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every path, including an invalid price, ends in one RecordHelper parse and a message; the
    ''' form then clears its labels and closes whatever the outcome.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim objRecord As RecordSplitter.RecordHelper
            Dim strResponse As String

            If _lngOrderId = 0 Then

                Dim strTempBackOfficeId As String
                ' When the control's text still matches the sub-user detail it filled in, the
                ' sub-user's back-office id is used; otherwise the typed text is used.
                If ctlBackOfficeId.SubUserDetail = ctlBackOfficeId.MyTextData Then
                    strTempBackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
                Else
                    strTempBackOfficeId = ctlBackOfficeId.MyTextData
                End If

                ' An order cannot be added until a sub-user has been picked in the back-office
                ' control.
                If String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserLoginId.Trim()) Then
                    CommonDialog.MyMessage.Show(NO_SUBUSER, LoginUserId, Me.Text, CommonDialog.CustomDialogIcons.Error)
                    ctlBackOfficeId.Focus()
                    Exit Sub
                End If


                'If subuser name is selected but subuser code  is not checked the throw  dialog Box.
                If AllowOrderbookingForProAndClient = True AndAlso (LoginDetails.UserLoginId.Trim().ToUpper() = strTempBackOfficeId.Trim().ToUpper() AndAlso chkProClient.Checked = False) Then
                    ' Reached when the order is for the logged-in user's own id but is not flagged
                    ' as pro.
                    CommonDialog.MyMessage.Show(SUBUSER_PRO_CLIENT_CHECK, LoginUserId, Me.Text, CommonDialog.CustomDialogIcons.Error)
                    ctlBackOfficeId.Focus()
                    Exit Sub
                End If

                Dim strKey(10) As String
                Dim strValue(10) As String


                ' Only slots 0 to 7 of these arrays are filled here.
                strKey(0) = Constants.UserBean.f_BackOfficeId
                strValue(0) = ctlBackOfficeId.SubUserLoginId
                strKey(1) = Constants.OrderBean.f_Volume
                strValue(1) = txtQtyDisplay.Text

                strKey(2) = Constants.AuctionBean.f_Id
                strValue(2) = "" & _lngAuctionId


                strKey(3) = Constants.OrderBean.f_Symbol
                strValue(3) = "" & lblSymbolDisplay.Text
                strKey(4) = Constants.OrderBean.f_Series
                strValue(4) = "" & lblSeriesDisplay.Text
                strKey(5) = Constants.OrderBean.f_Destination
                ' Turns the exchange label back into an id, reversing GetExchangeString in
                ' EditAuction.
                strValue(5) = ExchangeBean.GetExchangeId(lblExchvalue.Text)
                strKey(6) = Constants.OrderBean.f_Price
                strValue(6) = txtPriceDisplay.Text
                strKey(7) = Constants.OrderBean.f_ProClientIndicator
                If chkProClient.Checked Then
                    strValue(7) = PRO_ORDER
                Else
                    strValue(7) = CLIENT_ORDER
                End If



                Me.Cursor = Cursors.WaitCursor
                ' Text that CDbl cannot convert raises an exception, which the Catch below
                ' reports. A price of "0" or a blank box produces INVALID_PRICE and no server
                ' call, while "12.5" goes to the server.
                Dim dblPriceValue As Double = 0
                If txtPriceDisplay.Text.Trim() <> NULLSTRING Then
                    dblPriceValue = CDbl(txtPriceDisplay.Text)
                End If

                If dblPriceValue = 0 OrElse txtPriceDisplay.Text.Trim() = NULLSTRING Then
                    strResponse = INVALID_PRICE
                Else
                    strResponse = GetValue(Constants.OrderConstants.URL_ADD_ORDER, strKey, strValue, False, Nothing, False, NULLSTRING)
                End If

            Else

                ' An edit sends only volume, price, order id, row state and the pro/client flag.
                ' The auction, symbol and exchange come from the existing order.
                Dim strKey(8) As String
                Dim strValue(8) As String

                strKey(0) = Constants.OrderBean.f_Volume
                strValue(0) = txtQtyDisplay.Text
                strKey(1) = Constants.OrderBean.f_Price
                strValue(1) = txtPriceDisplay.Text

                strKey(2) = Constants.OrderBean.f_Id
                strValue(2) = "" & _lngOrderId
                strKey(3) = Constants.OrderBean.f_RowState
                strValue(3) = "" & _lngOrderRowState
                strKey(4) = Constants.OrderBean.f_ProClientIndicator
                If chkProClient.Checked Then
                    strValue(4) = PRO_ORDER
                Else
                    strValue(4) = CLIENT_ORDER
                End If

                Me.Cursor = Cursors.WaitCursor

                Dim dblPriceValue As Double = 0
                If txtPriceDisplay.Text.Trim() <> NULLSTRING Then
                    dblPriceValue = CDbl(txtPriceDisplay.Text)
                End If

                If (dblPriceValue = 0 OrElse txtPriceDisplay.Text.Trim() = NULLSTRING) Then
                    strResponse = INVALID_PRICE

                Else
                    strResponse = GetValue(URL_EDIT_ORDER, strKey, strValue, False, Nothing, False, NULLSTRING)
                End If
            End If

            ' INVALID_PRICE is parsed here in the same way as a server reply.
            objRecord = New RecordSplitter.RecordHelper(strResponse)

            ' A positive number in the first field marks a failure, and the next field holds its
            ' text.
            If CInt(objRecord.getField(0, 0)) > 0 Then
                CommonDialog.MyMessage.Show(objRecord.getField(0, 1), LoginUserId, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Else
                ' PreAddAuction.Exchange equals 1, so this reads the same field as the failure
                ' branch and falls back to INSERT_SUCCESS when that field is blank.
                Dim strMsg As String = objRecord.getField(0, CInt(PreAddAuction.Exchange))
                If strMsg.Trim.Length <= 0 Then
                    strMsg = INSERT_SUCCESS
                End If
                CommonDialog.MyMessage.Show(strMsg, LoginUserId, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
            Clear_TextFields()
            Me.Close()
            Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, LoginUserId, Me.Text, CommonDialog.CustomDialogIcons.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Returns False if the server reports an error or the auction row has fewer than five fields;
    ''' only the error case shows a message.
    ''' </summary>
    Public Function EditAuction(ByVal plngAuctionId As Long) As Boolean


        Dim strKey1(3) As String
        Dim strValue1(3) As String

        Clear_TextFields()

        _lngAuctionId = plngAuctionId


        strKey1(CInt(ModifyAuction.AUCTIONID)) = Constants.AuctionBean.f_Id
        strValue1(CInt(ModifyAuction.AUCTIONID)) = CStr(_lngAuctionId)

        Dim strResponse As String = GetValue(URL_PREADD_AUCTION_ORDER, strKey1, strValue1, False, Nothing, False, NULLSTRING)

        Dim objRecord As New RecordSplitter.RecordHelper(strResponse)

        If CInt(objRecord.getField(0, 0)) > 0 Then
            CommonDialog.MyMessage.Show(objRecord.getField(0, 1), LoginUserId, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Return False
        End If

        ' Five fields are needed for indices AuId (0) through AuctionNo (4).
        If objRecord.getRecord(1).Length >= 5 Then


            ' The id from the server replaces the one passed in and is what the save later sends.
            _lngAuctionId = CLng(objRecord.getField(1, CInt(PreAddAuction.AuId)))

            lblExchvalue.Text = ExchangeBean.GetExchangeString(objRecord.getField(1, CInt(PreAddAuction.Exchange)))

            lblSymbolDisplay.Text = objRecord.getField(1, CInt(PreAddAuction.Symbol))
            lblSeriesDisplay.Text = objRecord.getField(1, CInt(PreAddAuction.Series))
            lblAuctionNoDisplay.Text = objRecord.getField(1, CInt(PreAddAuction.AuctionNo))


            ' Forces the next save into add mode.
            _lngOrderId = 0

            If LoginLiveSetting_IsProClient Then
                chkProClient.Enabled = True
                If LoginLiveSetting_ShowChkProClientCheckBox OrElse IsAuctionTakeProClientOn Then
                    chkProClient.Checked = True
                    ' The handler is called directly because setting Checked to its current value
                    ' raises no CheckedChanged event, so the back-office control would otherwise
                    ' stay out of step.
                    chkProClient_CheckedChanged(Nothing, Nothing)
                Else
                    If IsAuctionTakeProClientOn Then
                        chkProClient.Checked = True
                        chkProClient_CheckedChanged(Nothing, Nothing)
                    Else

                        chkProClient.Checked = False
                        chkProClient_CheckedChanged(Nothing, Nothing)
                    End If
                End If
            Else
                If IsAuctionTakeProClientOn Then
                    chkProClient.Checked = True
                    chkProClient_CheckedChanged(Nothing, Nothing)
                Else
                    chkProClient.Checked = False
                    chkProClient_CheckedChanged(Nothing, Nothing)
                    ' Disabled only after the handler runs, so the back-office control has already
                    ' been re-enabled and reset.
                    chkProClient.Enabled = False
                End If
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A pro order books under the logged-in user's own name and locks the control. Unchecking
    ''' clears that name only if it is still there, so a sub-user picked meanwhile is kept.
    ''' </summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        If chkProClient.Checked Then
            ctlBackOfficeId.SetTxtBackOfficeId = LoginUserName
            ctlBackOfficeId.Enabled = False
        Else
            If ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = LoginUserName OrElse ctlBackOfficeId.Text.Trim.ToUpper = LoginUserName Then
                ctlBackOfficeId.SetTxtBackOfficeId = NULLSTRING
            End If
            ctlBackOfficeId.Enabled = True
            ctlBackOfficeId.ResetControlDisplay = True
        End If
    End Sub


#End Region
    Private Sub frmModifyAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LoginLiveSetting_IsProClient Then
            chkProClient.Enabled = True
        Else

            chkProClient.Enabled = False
        End If

        ' Removing before adding means the numeric-only key filter is attached once, even if it
        ' was already attached.
        RemoveHandler Me.txtPriceDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler Me.txtPriceDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler Me.txtQtyDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler Me.txtQtyDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        Try

            ' Any failure while resizing fonts is ignored so the form still loads.
            ApplyFontSizeMyForm(Panel1, 8.25D)
        Catch ex As Exception

        End Try
    End Sub

End Class
