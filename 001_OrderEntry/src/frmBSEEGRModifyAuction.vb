' Lets the user enter a new order against an auction, or edit an existing one, with the market
' field always set to MKT_EGR_VALUE. A caller first runs EditAuction with an auction id. It
' fetches the pre-add auction record, fills the exchange, symbol, series and auction-number
' labels, resets the order id to zero and sets the pro-client checkbox from global flags. Save
' then branches on the order id: zero sends an add-order request, while a non-zero id (set through
' OrderId and OrderRowState) sends an edit-order request. Both paths parse the server reply with
' RecordHelper, show the server's message when the status field is positive, and close the form.
Imports Constants.General
Public Class frmBSEEGRModifyAuction
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Named column positions 0, 1 and 2 for auction id, back-office id and participant code.
    ''' </summary>
    Public Enum ModifyAuction
        AUCTIONID
        BACKOFFICEID
        PARTICIPANTCODE
    End Enum

    ''' <summary>
    ''' Field positions inside record 1 of the pre-add auction reply, read by EditAuction: AuId is
    ''' field 0 and AuctionNo is field 4.
    ''' </summary>
    Public Enum PreAddAuction
        AuId
        Exchange
        Symbol
        Series
        AuctionNo
    End Enum

    ''' <summary>
    ''' Zero makes Save create a new order; any other value makes Save send an edit request for that
    ''' order id. EditAuction resets it to zero.
    ''' </summary>
    Private _OrderID As Long = 0
    ''' <summary>
    ''' Sent as the auction id with new orders; EditAuction overwrites it with the id from the
    ''' server reply.
    ''' </summary>
    Private _AuctionID As Long = 0

    Public Sub New()
        InitializeComponent()
        InitializeFormSettings()
    End Sub
#Region "Public Properties"
    Public Property OrderId() As Long
        Get
            Return _OrderID
        End Get
        Set(ByVal value As Long)
            _OrderID = value
        End Set
    End Property
    Public Property AuctionId() As Long
        Get
            Return _AuctionID
        End Get
        Set(ByVal value As Long)
            _AuctionID = value
        End Set
    End Property

    ''' <summary>
    ''' Sent with edit requests only, so it matters only when _OrderID is non-zero.
    ''' </summary>
    Private _OrderRowState As Long

    Public Property OrderRowState() As Long
        Get
            Return _OrderRowState
        End Get
        Set(ByVal value As Long)
            _OrderRowState = value
        End Set

    End Property
#End Region

    Private Sub InitializeFormSettings()
        ' The back-office control needs the login details before it can look up sub-users.
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails

    End Sub

    ''' <summary>
    ''' Clears only the exchange, symbol and auction-number labels; the series label and the
    ''' quantity and price boxes keep their text.
    ''' </summary>
    Public Sub Clear_TextFields()
        lblExchvalue.Text = NULL_STR
        lblSymbolDisplay.Text = NULL_STR
        lblAuctionNoDisplay.Text = NULL_STR

    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds a name/value parameter list for the add or edit request, sends it, and reads the
    ''' reply. Any exception, including one from CDbl or CInt on non-numeric text, is shown by the
    ''' Catch block.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim lstrBackOfficeid As String
            Dim lstrordNo As String
            If (_OrderID = 0) Then

                ' When the control's text equals the selected sub-user's detail, the sub-user's
                ' back-office id is used; otherwise the typed text is used. This value only feeds
                ' the check below; the request itself sends SubUserLoginId.
                If ctlBackOfficeId.SubUserDetail = ctlBackOfficeId.MyTextData Then
                    lstrBackOfficeid = ctlBackOfficeId.SubUserBackOfficeId

                Else

                    lstrBackOfficeid = ctlBackOfficeId.MyTextData
                End If
                ' A blank sub-user login stops the save before any request is sent.
                If String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserLoginId.Trim) Then
                    CommonDialog.MyMessage.Show(ERR_BACKOFFICEIDEMPTY, Constants.General.APPLICATION_TITLE, Me.Text, CommonDialog.CustomDialogIcons.iExclamation)
                    ctlBackOfficeId.Focus()
                    Exit Sub
                End If
                ' With the multi-participant check on, a user who names their own login as the
                ' back-office id must tick pro-client. The comparison trims and uppercases both
                ' sides, so "abc " matches "ABC".
                If Constants.General.MULTI_PARTICIPANT_CHK_ENABLED AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = lstrBackOfficeid.Trim.ToUpper AndAlso chkProClient.Checked = False Then
                    CommonDialog.MyMessage.Show(ERR_NONPROARROW_DISABLED, Constants.General.APPLICATION_TITLE, Me.Text, CommonDialog.CustomDialogIcons.iExclamation)
                    ctlBackOfficeId.Focus()
                    Exit Sub
                End If

                ' Both arrays hold 13 slots (0 to 12), and slots 0 to 9 are filled.
                Dim larrParamNames(12) As String, larrInputValues(12) As String
                larrParamNames(0) = Constants.UserBean.f_BackOfficeId : larrInputValues(0) = ctlBackOfficeId.SubUserLoginId
                larrParamNames(1) = Constants.OrderBean.f_Volume : larrInputValues(1) = txtQtyDisplay.Text
                larrParamNames(2) = Constants.AuctionBean.f_Id : larrInputValues(2) = _AuctionID
                larrParamNames(3) = Constants.OrderBean.f_Symbol : larrInputValues(3) = lblSymbolDisplay.Text
                larrParamNames(4) = Constants.OrderBean.f_Series : larrInputValues(4) = lblSeriesDisplay.Text
                ' The label shows the exchange name, so it is turned back into an exchange id for
                ' the request.
                larrParamNames(5) = Constants.OrderBean.f_Destination : larrInputValues(5) = ThisUserLoginDetails.GetExchangeId(lblExchvalue.Text)
                larrParamNames(6) = Constants.OrderBean.f_Price : larrInputValues(6) = txtPriceDisplay.Text
                larrParamNames(7) = Constants.OrderBean.f_ProClientIndicator : If chkProClient.Checked = True Then
                                                                                   larrInputValues(7) = YES
                                                                               Else

                                                                                   larrInputValues(7) = NO
                                                                               End If

                larrParamNames(8) = Constants.OrderBean.f_Market : larrInputValues(8) = General.MKT_EGR_VALUE
                larrParamNames(9) = Constants.OrderBean.f_Segment : larrInputValues(9) = ""
                Me.Cursor = Cursors.WaitCursor
                Dim dblTotalQty As Double = 0
                ' A blank price leaves the value at 0. Otherwise the text is converted, so a price
                ' of "0.00" also gives 0. In either case no request is sent and ERR_NEWORDNOTENT
                ' stands in for the reply.
                If Not String.Compare(txtPriceDisplay.Text.Trim(), NULL_STR, False) = 0 Then
                    dblTotalQty = CDbl(txtPriceDisplay.Text)
                End If
                If dblTotalQty = 0 OrElse String.Compare(txtPriceDisplay.Text.Trim(), NULL_STR, False) = 0 Then
                    lstrordNo = ERR_NEWORDNOTENT
                Else
                    lstrordNo = ThisUserLoginDetails.SendData(Constants.OrderConstants.URL_ADD_ORDER, larrParamNames, larrInputValues, False, Nothing, False, NULL_STR)
                End If

            Else
                ' The edit path sends quantity, price, order id, row state, pro-client flag,
                ' market and segment in slots 0 to 6 of 11.
                Dim larrParamNames(10) As String, larrInputValues(10) As String

                larrParamNames(0) = Constants.OrderBean.f_Volume : larrInputValues(0) = txtQtyDisplay.Text
                larrParamNames(1) = Constants.OrderBean.f_Price : larrInputValues(1) = txtPriceDisplay.Text
                larrParamNames(2) = Constants.OrderBean.f_Id : larrInputValues(2) = _OrderID
                larrParamNames(3) = Constants.OrderBean.f_RowState : larrInputValues(3) = _OrderRowState
                larrParamNames(4) = Constants.OrderBean.f_ProClientIndicator : If chkProClient.Checked = True Then
                                                                                   larrInputValues(4) = YES
                                                                               Else

                                                                                   larrInputValues(4) = NO
                                                                               End If
                larrParamNames(5) = Constants.OrderBean.f_Market : larrInputValues(5) = General.MKT_EGR_VALUE
                larrParamNames(6) = Constants.OrderBean.f_Segment : larrInputValues(6) = ""
                Me.Cursor = Cursors.WaitCursor
                Dim dblTotalQty As Double = 0
                ' The same blank-or-zero price rule as the add path decides whether the edit
                ' request is sent.
                If Not String.Compare(txtPriceDisplay.Text.Trim(), NULL_STR, False) = 0 Then
                    dblTotalQty = CDbl(txtPriceDisplay.Text)
                End If
                If dblTotalQty = 0 OrElse String.Compare(txtPriceDisplay.Text.Trim(), NULL_STR, False) = 0 Then
                    lstrordNo = ERR_NEWORDNOTENT
                Else
                    lstrordNo = ThisUserLoginDetails.SendData(Constants.OrderConstants.URL_EDIT_ORDER, larrParamNames, larrInputValues, False, Nothing, False, NULL_STR)
                End If
            End If

            ' Record 0 of the reply carries the status in field 0 and the message or order number
            ' in field 1. A positive status is shown as a critical message.
            Dim objOrderRecors As New RecordSplitter.RecordHelper(lstrordNo)
            If (CInt(objOrderRecors.getField(0, 0)) > 0) Then
                CommonDialog.MyMessage.Show(objOrderRecors.getField(0, 1), Constants.General.APPLICATION_TITLE, Me.Text, CommonDialog.CustomDialogIcons.iCritical)
            Else
                Dim lstrOrdrNoToDisp As String = objOrderRecors.getField(0, 1)
                If (lstrOrdrNoToDisp.Trim.Length <= 0) Then lstrOrdrNoToDisp = ERR_DBCONNECTION_FAILURE
            End If
            ' The form clears and closes after both the success and the error reply.
            Clear_TextFields()
            Me.Close()
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, Constants.General.APPLICATION_TITLE, Me.Text, CommonDialog.CustomDialogIcons.iExclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the server returns no error status and record 1 is at least five
    ''' characters long. Only then are the labels filled and the form put into new-order mode.
    ''' </summary>
    Public Function EditAuction(ByVal plngAuctionId As Long) As Boolean
        Dim larrParamNames(3) As String, larrInputValues(3) As String

        Clear_TextFields()
        _AuctionID = plngAuctionId
        ' The request carries one parameter, the auction id.
        larrParamNames(0) = Constants.AuctionBean.f_Id : larrInputValues(0) = _AuctionID

        Dim lstrAuctionRecord As String = ThisUserLoginDetails.SendData(Constants.AuctionConstants.URL_PREADD_AUCTION_ORDER, larrParamNames, larrInputValues, False, Nothing, False, NULL_STR)

        'now this record contains more than one record    
        Dim objAuctionRecord As New RecordSplitter.RecordHelper(lstrAuctionRecord)
        If (CInt(objAuctionRecord.getField(0, 0)) > 0) Then
            CommonDialog.MyMessage.Show(objAuctionRecord.getField(0, 1), Constants.General.APPLICATION_TITLE, Me.Text, CommonDialog.CustomDialogIcons.iCritical)
            Return False
        Else
            If Not (objAuctionRecord.getRecord(1).Length < 5) Then 'If there is a record & not the Auctionid for record not exists or connection failure is not returned
                ' The id from the reply replaces the one passed in.
                _AuctionID = objAuctionRecord.getField(1, PreAddAuction.AuId)
                lblExchvalue.Text = ThisUserLoginDetails.GetExchangeString(objAuctionRecord.getField(1, PreAddAuction.Exchange))
                lblSymbolDisplay.Text = objAuctionRecord.getField(1, PreAddAuction.Symbol)
                lblSeriesDisplay.Text = objAuctionRecord.getField(1, PreAddAuction.Series)
                lblAuctionNoDisplay.Text = objAuctionRecord.getField(1, PreAddAuction.AuctionNo)
                ' Forces Save down the add-order path for this auction.
                _OrderID = 0

                ' When pro-client users are enabled, the box stays enabled and is ticked if either
                ' global flag is set. Otherwise it is ticked only when 큕.Globals.gblnProClient is
                ' True; if not, it is unticked and disabled.
                If General.ISPROARROW_USER_ENABLED Then
                    chkProClient.Enabled = True
                    If General.ISPROARROW_SELECTED_ARROWENABLED OrElse 큕.Globals.gblnProClient = True Then

                        chkProClient.Checked = True
                        ' The handler is called directly because assigning the value the box
                        ' already holds raises no CheckedChanged event. The call keeps the
                        ' back-office control in step either way.
                        chkProClient_CheckedChanged(Nothing, Nothing)
                    Else
                        If 큕.Globals.gblnProClient = True Then
                            chkProClient.Checked = True
                            chkProClient_CheckedChanged(Nothing, Nothing)
                        Else
                            chkProClient.Checked = False
                            chkProClient_CheckedChanged(Nothing, Nothing)
                        End If
                    End If
                Else
                    If 큕.Globals.gblnProClient = True Then
                        chkProClient.Checked = True
                        chkProClient_CheckedChanged(Nothing, Nothing)
                    Else
                        chkProClient.Checked = False
                        chkProClient_CheckedChanged(Nothing, Nothing)
                        chkProClient.Enabled = False
                    End If
                End If

                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Ticked: the back-office id is forced to the user's own login and locked. Unticked: it is
    ''' cleared only if it still shows that login, then it is unlocked and reset.
    ''' </summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        If chkProClient.Checked = True Then
            ctlBackOfficeId.SetTxtBackOfficeId = gobjUtilityLoginDetails.UserLoginId
            ctlBackOfficeId.Enabled = False
        Else
            If ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = gobjUtilityLoginDetails.UserLoginId OrElse ctlBackOfficeId.Text.Trim.ToUpper = gobjUtilityLoginDetails.UserLoginId Then
                ctlBackOfficeId.SetTxtBackOfficeId = NULL_STR
            End If
            ctlBackOfficeId.Enabled = True
            ctlBackOfficeId.ResetControlDisplay = True
        End If
    End Sub

    Private Sub frmModifyAuctionEGR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The checkbox is enabled here by the same flag EditAuction uses.
        If General.ISPROARROW_USER_ENABLED Then
            chkProClient.Enabled = True
        Else
            chkProClient.Enabled = False
        End If
        ' Removing the handler before adding it keeps exactly one numeric-only key filter
        ' attached, even if the handler was already subscribed.
        RemoveHandler txtPriceDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPriceDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtQtyDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtQtyDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub
End Class
