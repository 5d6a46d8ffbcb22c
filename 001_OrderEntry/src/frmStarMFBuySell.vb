' Captures a mutual fund purchase or redemption for one scheme, checks it, and sends it as a
' generic order, either as a new order or as an edit of an order already in the grid. The
' constructor or SetValuesTotheControl loads the scheme's pipe-separated contract record into
' mstrV. EnableDisableControl then fixes the side, the title and which controls are usable.
' btnPlaceOrder_Click runs ValidateControls and passes the parallel arrays from GetNames and
' GetValues to PlaceOrderUpdateGrid, with ResponseReturned as the callback that raises OrderSent.
' The folio, KYC answer, transaction mode and type, sub broker code, EUIN and minimum redemption
' flag travel in reused order fields, and SetValuesWhileEditOrder maps them back when an order is
' edited.
Imports Constants
Imports GUI
Imports Utilities
Imports BoloForms
Imports System.Text
Imports HTTPRequestHelper
Imports CommonDialog
Imports RecordSplitter
Imports Constants.General

Public Class frmStarMFBuySell
    Inherits cmpForm

    ''' <summary>
    ''' Current side, True for a purchase. Only EnableDisableControl writes it; validation,
    ''' GetValues and the scheme-change handler read it.
    ''' </summary>
    Private mblnIsPurchase As Boolean
    ''' <summary>
    ''' Price sent with a sale. The constructor and SetValuesTotheControl reset it to 0, and it is
    ''' filled from field 0 of the contract record only when the scheme selection changes.
    ''' </summary>
    Private mstrNAV As String
    Private mblnIsEdit As Boolean
    ''' <summary>
    ''' Unique number given by the caller, copied into all three token slots of the order.
    ''' </summary>
    Private mstrExchangeOrdNo As String
    ''' <summary>
    ''' Callback handed to PlaceOrderUpdateGrid, bound to ResponseReturned in the constructor.
    ''' </summary>
    Private _objOrderResponseReturned As HTTPHelper.ResponseReturned
    ''' <summary>
    ''' ResponseReturned raises this with the server message and "1" when the reply reports the
    ''' order saved, or "2" otherwise.
    ''' </summary>
    Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    ''' <summary>
    ''' Grid record of the order being edited. It is set only in edit mode and read at row
    ''' ROW_DATA_START by the constructor and GetValues.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Shared by every instance of the form, so a back office id kept on one new order prefills the
    ''' next one while RETAIN_CLIENT is on.
    ''' </summary>
    Public Shared mstrRetainClient As String
    ''' <summary>
    ''' Fields of the contract record for the current scheme. EnableDisableControl and
    ''' ValidateControls index into it, so it must be loaded before either of them runs.
    ''' </summary>
    Private mstrV As String()

    ''' <summary>
    ''' Slot positions shared by GetNames and GetValues. The name and the value of one order field
    ''' sit at the same index in both arrays.
    ''' </summary>
    Public Enum CMBuySellParameters
        'SNo parameter name
        ' 00 Token
        Token = 0
        ' 01 Nse token 0
        NseToken
        ' 02 Zalvitro token 0
        ZalvitroToken
        ' 03 Destination ZALVITRO
        Destination
        ' 04 Market 1
        Market
        ' 05 Symbol User entry
        Symbol
        ' 06 Series User entry
        Series
        ' 07 Volume User entry
        Volume
        ' 08 Price User entry
        Price
        ' 09 Trigger price User entry
        TriggerPrice
        ' 10 Disclosed volume 0
        DisclosedVolume
        ' 11 Backoffice id User Entry
        BackOfficeId
        ' 12 Delivery Y
        Delivery
        ' 13 Buy sell indicator Clicking Charting wndow Parameter, wherever the transaction is originated from, action key from grid
        BuySellIndicator
        ' 14 Alpha char Null
        AlphaChar
        ' 15 Actual approver id 0
        ActualApproverId
        ' 16 Volume remaining 0
        VolumeRemaining
        ' 17 Disclosed volume remaining 0
        DisclosedVolumeRemaining
        ' 18 Admin user id
        AdminUsId
        ' 19 User id BackOffice UserId
        UserId
        ' 20 Login id User Entry
        LoginId
        ' 21 Batch order null
        BatchOrder
        ' 22 Pro client indicator Null
        ProClientIndicator
        ' 23 Participant code BackOffice Id
        ParticipantCode
        ' 24 Institutional client User Entry
        IntuitionalClient
        ' 25 Good till date 0
        GoodTillDate
        ' 26 IOC Compare
        IOC
        ' 27 Transaction code Null
        TransactionCode
        ' 28 Order id Null
        OrderId
        ' 29 Order number Null
        OrderNumber
        ' 30 Source null
        Source

        ' 31 Book type 0
        BookType
        ' 32 Row State Null
        RowState
        ' 33 Segment Y
        Segment
        ' 34 Group Y
        Group

        ' 35 Block deal N
        BlockDeal
        ' 36 Participant Type
        ParticipantType
        ' 37 Expected Approver Id
        ExpectedApproverId
        ' 38 Reason 
        Reason
        ' 39 Approver Remarks
        ApproverRemarks
        ' 40 Instrument Type
        InstrumentType
        ''' <summary>
        ''' Equals 41, one past InstrumentType. Slots 41 to 44 lie beyond it and are addressed by
        ''' literal index in both arrays.
        ''' </summary>
        NO_OF_PARAMETERS
    End Enum
    ''' <summary>
    ''' Members are added to cmbTransactionMode in this order, so SelectedIndex 0, 1 and 2 in
    ''' SetValuesWhileEditOrder select these members. The combo shows each member's ToString text,
    ''' and GetValues compares against that text.
    ''' </summary>
    Public Enum TransactionModeIndex
        CDSLDemat = 0
        NSDLDemat
        Physical
    End Enum
    ''' <summary>
    ''' Sent in the ExpectedApproverId slot: Yes as "1", No as "0".
    ''' </summary>
    Public Enum KYCIndex
        Yes = 0
        No
    End Enum
    ''' <summary>
    ''' Sent in the ActualApproverId slot: Fresh as "1", Additional as "2".
    ''' </summary>
    Public Enum TransactionType
        Fresh
        Additional
    End Enum

    ''' <summary>
    ''' In edit mode both pobjRecordHelper and pstrAmountOrQty are read unconditionally, so an edit
    ''' needs a record and a numeric amount. Decimal.Parse throws on the empty default.
    ''' </summary>
    Public Sub New(ByVal pstrSchemeCode As String, ByVal pstrNav As String, ByVal pstrUniqueNo As String, ByVal pblnIsPurchase As Boolean, ByVal pblnIsEdit As Boolean, Optional ByVal pstrAmountOrQty As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _objOrderResponseReturned = AddressOf ResponseReturned

        'Add any initialization after the InitializeComponent() call.
        AddHandler txtFolio.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtAmountorQty.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' Each list is filled only when the designer left it empty, so items are never added
        ' twice.
        If cmbSchemeCode.Choices.Length = 0 Then
            cmbSchemeCode.Choices = getScriptFromUtitiliesHelper().GetStarMFSchemeCode()
        End If
        If cmbTransactionType.Items.Count = 0 Then
            cmbTransactionType.Items.Add(TransactionType.Fresh)
            cmbTransactionType.Items.Add(TransactionType.Additional)
        End If

        If cmbTransactionMode.Items.Count = 0 Then
            cmbTransactionMode.Items.Add(TransactionModeIndex.CDSLDemat)
            cmbTransactionMode.Items.Add(TransactionModeIndex.NSDLDemat)
            cmbTransactionMode.Items.Add(TransactionModeIndex.Physical)
        End If

        If cmbKyc.Items.Count = 0 Then
            cmbKyc.Items.Add(KYCIndex.Yes)
            cmbKyc.Items.Add(KYCIndex.No)
        End If

        ' Selecting CDSLDemat runs cmbTransactionMode_SelectedIndexChanged, which disables and
        ' clears the folio box until Physical is chosen.
        cmbTransactionType.SelectedIndex = 0
        cmbTransactionMode.SelectedIndex = 0
        cmbKyc.SelectedIndex = 0

        mstrExchangeOrdNo = pstrUniqueNo
        mblnIsEdit = pblnIsEdit
        ' Assigns the number 0, which is stored as the string "0".
        mstrNAV = 0

        cmbSchemeCode.Text = pstrSchemeCode
        BackOffice1.LoginDetails = LoginControl

        cboEUINDecl.SelectedIndex = 0

        ' The order fields read here carry the mutual fund data that GetValues writes.
        ' ApproverRemarks holds the folio, ExpectedApproverId the KYC flag, ParticipantType the
        ' mode and ActualApproverId the transaction type. CounterPartyBroker holds the sub broker
        ' code, Field4 the EUIN and GiveUpFlag the minimum redemption flag.
        If pblnIsEdit Then
            mobjRecordHelper = pobjRecordHelper
            Dim pstrExpectedApproverId As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_ExpectedApproverId)
            Dim pstrApproverRemarks As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_ApproverRemarks)
            Dim pstrParticipantType As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_ParticipantType)
            Dim pstrActualApproverId As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_ActualApproverId)
            Dim pstrBackoffice As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_USBackOfficeId)
            Dim pstrReason As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_Reason)
            Dim pstrCounterPartyBroker As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_CounterPartyBroker)
            Dim pstrSegment As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_Field4)
            Dim blnGiveUpFlag As Boolean = False
            ' A GiveUpFlag equal to YESNO_Y becomes a checked minimum redemption box.
            If mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_GiveUpFlag).Trim.ToString = General.YESNO_Y Then
                blnGiveUpFlag = True
            End If

            ' Stored amounts are scaled by 10000, the reverse of GetValues. For example,
            ' "50000000" is shown as 5000.
            txtAmountorQty.Text = CStr(Decimal.Parse(pstrAmountOrQty) / 10000)
            btnPlaceOrder.Text = "&Edit Order(F4)"
            ' This runs before EnableDisableControl below. Because mblnIsEdit is already set, that
            ' call locks the controls instead of clearing the values written here.
            SetValuesWhileEditOrder(pstrApproverRemarks, pstrExpectedApproverId, pstrParticipantType, pstrActualApproverId, pstrBackoffice, pstrReason, pstrCounterPartyBroker, pstrSegment, blnGiveUpFlag)
        End If


        Dim strToken As String
        Dim _objUtilR As UtilitiesHelper.UtilityScript = getScriptFromUtitiliesHelper()
        Dim _objStringBuilder As New System.Text.StringBuilder
        strToken = _objUtilR.GetStraMFContracts(_objStringBuilder, cmbSchemeCode.Text, String.Empty, String.Empty, String.Empty).ToString
        ' The contract record is split on '|'. Field 0 is used as NAV, 8 as the minimum purchase
        ' amount and 14 as the minimum redemption quantity. Fields 12 and 18 also go into the
        ' window title when the record has them.
        mstrV = strToken.Split(New Char() {CChar("|")})
        ' Sets mblnIsPurchase and the title. It must follow the split above because the title
        ' reads mstrV.
        EnableDisableControl(pblnIsPurchase, False)
    End Sub

    ''' <summary>
    ''' Reloads the contract record for the newly chosen scheme. A reply with a single field is
    ''' taken as an error text and shown to the user. mstrNAV then keeps its old value while mstrV
    ''' holds the one-field split.
    ''' </summary>
    Private Sub cmbSchemeCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSchemeCode.SelectedIndexChanged

        Dim _objUtilR As UtilitiesHelper.UtilityScript = getScriptFromUtitiliesHelper()
        Dim _objStringBuilder As New System.Text.StringBuilder
        Dim strToken = _objUtilR.GetStraMFContracts(_objStringBuilder, cmbSchemeCode.Text, String.Empty, String.Empty, String.Empty).ToString
        mstrV = strToken.Split(New Char() {CChar("|")})
        If mstrV.Length > 1 Then
            mstrNAV = mstrV(0)
        Else
            MyMessage.Show(strToken, MSG_CODE, Text, CustomDialogIcons.Warning)
        End If

        ' Re-applies the current side so the title shows the new scheme. Outside edit mode this
        ' also clears the entry fields.
        EnableDisableControl(mblnIsPurchase, False)

    End Sub

    Private Sub cmbTransactionType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTransactionType.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Nothing is sent when ValidateControls fails, and GetNames and GetValues are evaluated only
    ''' after it passes. A new order goes to the add URL and the form is hidden for reuse. An edit
    ''' goes to the edit URL and the form is closed.
    ''' </summary>
    Private Sub btnPlaceOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlaceOrder.Click
        If ValidateControls() Then
            If Not mblnIsEdit Then
                If OrderEntry.BuySellControl.RETAIN_CLIENT Then
                    ' Saved before sending so that EnableDisableControl can prefill it on the next
                    ' new order.
                    mstrRetainClient = BackOffice1.MyTextData
                End If
                PlaceOrderUpdateGrid(OrderConstants.URL_ADD_ORDER, GetNames, GetValues, False, _objOrderResponseReturned, False, General.EMPTY_STRING)
                Me.Hide()
            Else
                PlaceOrderUpdateGrid(OrderConstants.URL_EDIT_ORDER, GetNames, GetValues, False, _objOrderResponseReturned, False, General.EMPTY_STRING)
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disable or enable the controls respect to buy or sell button by user.
    ''' </summary>
    ''' <param name="pIsPurchase">Is Purchase</param>
    Public Sub EnableDisableControl(ByVal pIsPurchase As Boolean, ByVal pblnCalledFromOutside As Boolean)
        ' Outside callers cannot switch the side of an order being edited. Calls from inside the
        ' form pass False and always proceed.
        If pblnCalledFromOutside And mblnIsEdit Then Return
        mblnIsPurchase = pIsPurchase
        If Not pIsPurchase Then
            btnPlaceOrder.Text = "&Sell(Num -)"
            lblAmountQty.Text = "&Amount"
            ' Fields 18 and 14 of the contract record go into the title. An error text from the
            ' lookup has one field, and then the title names only the side.
            Me.Text = "Sell Transaction" & If(mstrV.Length > 18, "  " & mstrV(18) & " (" & mstrV(14), General.EMPTY_STRING)
            Me.TableLayoutPanel3.BackColor = Color.Red
            ' A sale is always Fresh. For new orders the type combo is also disabled further down.
            cmbTransactionType.SelectedIndex = 0
        Else
            Me.TableLayoutPanel3.BackColor = Color.DarkBlue
            Me.Text = CMBuySellTitle & If(mstrV.Length > 12, "  " & mstrV(12) & " (" & mstrV(8), General.EMPTY_STRING)
            btnPlaceOrder.Text = "&Buy(Num +)"
            lblAmountQty.Text = "Amount"
        End If
        ' For a new order the back office id is reset (or the retained client restored) and the
        ' amount and folio are cleared. For an edit everything except the amount is locked, and
        ' the loaded values stay.
        If Not mblnIsEdit Then
            BackOffice1.SetTxtBackOfficeId = String.Empty

            If OrderEntry.BuySellControl.RETAIN_CLIENT Then
                BackOffice1.SetTxtBackOfficeId = mstrRetainClient
            End If
            ' The transaction type can be chosen only for purchases.
            cmbTransactionType.Enabled = pIsPurchase
            txtAmountorQty.Focus()
            txtAmountorQty.Text = Constants.General.EMPTY_STRING
            txtFolio.Text = Constants.General.EMPTY_STRING
        Else
            cmbSchemeCode.Enabled = False
            txtAmountorQty.Enabled = True
            BackOffice1.Enabled = False
            txtFolio.Enabled = False
            cmbTransactionType.Enabled = False
            cmbTransactionMode.Enabled = False
            cmbKyc.Enabled = False
            txtRemarks.Enabled = False
        End If

        Me.Focus()
        txtAmountorQty.Focus()
    End Sub
    ''' <summary>
    ''' Reloads the form for another scheme and side. The NAV is reset to 0, the contract record is
    ''' fetched again, the side is applied and the remarks and folio are cleared. mblnIsEdit keeps
    ''' whatever value it already had.
    ''' </summary>
    Public Sub SetValuesTotheControl(ByVal pstrSchemeCode As String, ByVal pstrNav As String, ByVal pstrUniqueNo As String, ByVal pblnIsPurchase As Boolean, ByVal pblnIsEdit As Boolean)
        mstrNAV = 0
        mstrExchangeOrdNo = pstrUniqueNo
        cmbSchemeCode.Text = pstrSchemeCode

        Dim _objUtilR As UtilitiesHelper.UtilityScript = getScriptFromUtitiliesHelper()
        Dim _objStringBuilder As New System.Text.StringBuilder
        Dim strToken = _objUtilR.GetStraMFContracts(_objStringBuilder, cmbSchemeCode.Text, String.Empty, String.Empty, String.Empty).ToString
        mstrV = strToken.Split(New Char() {CChar("|")})


        EnableDisableControl(pblnIsPurchase, False)
        txtRemarks.Text = Constants.General.EMPTY_STRING
        txtFolio.Text = Constants.General.EMPTY_STRING
        txtAmountorQty.Focus()

    End Sub
    ''' <summary>
    ''' On the click of this event lets the form closed.
    ''' </summary>
    ''' <param name="sender">Event argument.</param>
    ''' <param name="e">Event argument.</param>
    ''' <remarks>This function hides or close the form.</remarks>
    Public Sub frmStarMFBuySell_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes an edit form but only hides a new-order form, the same split as in
        ' btnPlaceOrder_Click.
        If e.KeyCode() = Keys.Escape Then
            If mblnIsEdit Then
                Me.Close()
                e.Handled = True
            Else
                Me.Hide()
                e.Handled = True
            End If
        End If

        'programmatically disable the 'num -/+' keys when edit a pending order, except the escape key
        If Not mblnIsEdit Then
            ' F1 or the keypad plus switches to buy; F2 or the keypad minus switches to sell. Both
            ' go through EnableDisableControl, which clears the amount and folio. This block is
            ' skipped entirely while editing.
            If e.KeyCode = Keys.F1 Or e.KeyValue = Keys.Add Then
                EnableDisableControl(True, False)
                e.Handled = True
            ElseIf e.KeyCode = Keys.F2 Or e.KeyValue = Keys.Subtract Then
                EnableDisableControl(False, False)
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' From here amending and cancelling order from grid, comes in this form.
    ''' </summary>
    ''' <returns>Returns an array which contains the parameters 's value.</returns>
    ''' <remarks>This values are be used for amending and cancelling the order from grid.</remarks>
    Public Function GetNames() As String()
        ' Holds 48 names (indexes 0 to 47). The InstrumentType slot and slots 45 to 47 are left
        ' unset here and in GetValues, so the two arrays stay aligned. Delivery is named f_Field3,
        ' BatchOrder f_Status, and ParticipantCode has an empty name.
        Dim pstrValues(47) As String
        pstrValues(CMBuySellParameters.Token) = OrderBean.f_Token
        pstrValues(CMBuySellParameters.NseToken) = OrderBean.f_NseToken
        pstrValues(CMBuySellParameters.ZalvitroToken) = OrderBean.f_ZalvitroToken
        pstrValues(CMBuySellParameters.Destination) = OrderBean.f_Destination
        pstrValues(CMBuySellParameters.Market) = OrderBean.f_Market
        pstrValues(CMBuySellParameters.Symbol) = OrderBean.f_Symbol
        pstrValues(CMBuySellParameters.Series) = OrderBean.f_Series
        pstrValues(CMBuySellParameters.Volume) = OrderBean.f_Volume
        pstrValues(CMBuySellParameters.Price) = OrderBean.f_Price
        pstrValues(CMBuySellParameters.TriggerPrice) = OrderBean.f_TriggerPrice
        pstrValues(CMBuySellParameters.DisclosedVolume) = OrderBean.f_DisclosedVolume
        pstrValues(CMBuySellParameters.BackOfficeId) = UserBean.f_BackOfficeId
        pstrValues(CMBuySellParameters.Delivery) = OrderBean.f_Field3
        pstrValues(CMBuySellParameters.BuySellIndicator) = OrderBean.f_BuySellIndicator
        pstrValues(CMBuySellParameters.AlphaChar) = OrderBean.f_AlphaChar
        pstrValues(CMBuySellParameters.ActualApproverId) = OrderBean.f_ActualApproverId
        pstrValues(CMBuySellParameters.VolumeRemaining) = OrderBean.f_VolumeRemaining
        pstrValues(CMBuySellParameters.DisclosedVolumeRemaining) = OrderBean.f_DisclosedVolumeRemaining
        pstrValues(CMBuySellParameters.AdminUsId) = OrderBean.f_AdminUsId

        pstrValues(CMBuySellParameters.BatchOrder) = OrderBean.f_Status
        pstrValues(CMBuySellParameters.ProClientIndicator) = OrderBean.f_ProClientIndicator
        pstrValues(CMBuySellParameters.ParticipantCode) = General.EMPTY_STRING
        pstrValues(CMBuySellParameters.IntuitionalClient) = OrderBean.f_IntuitionalClient
        pstrValues(CMBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate

        pstrValues(CMBuySellParameters.BookType) = OrderBean.f_BookType
        pstrValues(CMBuySellParameters.BlockDeal) = OrderBean.f_BlockDeal
        pstrValues(CMBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
        ' Identity fields are named only when editing. A new order leaves these names empty,
        ' matching the empty values in GetValues.
        If mblnIsEdit Then
            pstrValues(CMBuySellParameters.TransactionCode) = OrderBean.f_TransactionCode
            pstrValues(CMBuySellParameters.OrderId) = OrderBean.f_Id
            pstrValues(CMBuySellParameters.OrderNumber) = OrderBean.f_OrderNumber
            pstrValues(CMBuySellParameters.RowState) = OrderBean.f_RowState
            pstrValues(CMBuySellParameters.Source) = OrderBean.f_Source
            pstrValues(CMBuySellParameters.UserId) = UserBean.f_Id
            pstrValues(CMBuySellParameters.LoginId) = UserBean.f_LoginId
        Else
            pstrValues(CMBuySellParameters.TransactionCode) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.OrderId) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.OrderNumber) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.RowState) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.Source) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.UserId) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.LoginId) = General.EMPTY_STRING
        End If


        pstrValues(CMBuySellParameters.Segment) = OrderBean.f_Segment
        pstrValues(CMBuySellParameters.Group) = OrderBean.f_Group
        pstrValues(CMBuySellParameters.ParticipantType) = OrderBean.f_ParticipantType
        pstrValues(CMBuySellParameters.Reason) = OrderBean.f_Reason
        pstrValues(CMBuySellParameters.ExpectedApproverId) = OrderBean.f_ExpectedApproverId
        pstrValues(CMBuySellParameters.ApproverRemarks) = OrderBean.f_ApproverRemarks

        ' These name the order fields that carry the sub broker code, the EUIN, the EUIN
        ' declaration and the minimum redemption flag in GetValues.
        pstrValues(41) = OrderBean.f_CounterPartyBroker
        pstrValues(42) = OrderBean.f_Field4
        pstrValues(43) = OrderBean.f_CoverUnCover
        pstrValues(44) = OrderBean.f_GiveUpFlag

        Return pstrValues
    End Function
    ''' <summary>
    ''' On the click of amend order from grid passes all the values of to place fresh order.
    ''' </summary>
    ''' <returns>Returns an array containing values of controls user has entered.</returns>
    Public Function GetValues() As String()
        ' Builds the values in the same slots as GetNames, mostly fixed order defaults plus the
        ' user's entries.
        Dim pstrValues(47) As String
        pstrValues(CMBuySellParameters.Token) = mstrExchangeOrdNo
        pstrValues(CMBuySellParameters.NseToken) = mstrExchangeOrdNo
        pstrValues(CMBuySellParameters.ZalvitroToken) = mstrExchangeOrdNo
        ' All three token fields carry the unique number, and the order is always routed to ZALVITRO.
        pstrValues(CMBuySellParameters.Destination) = General.EX_ZALVITRO_VALUE
        pstrValues(CMBuySellParameters.Market) = General.MKT_EGR_VALUE
        ' A purchase sends volume 1 and price = amount × 10000, so 5000.25 becomes 50002500. A
        ' sale sends price = mstrNAV and volume = quantity × 10000, so 12.5 units become 125000.
        ' Convert.ToInt64 rounds any digits past the fourth decimal to the nearest integer, with
        ' ties going to even. CDec throws on non-numeric text.
        If mblnIsPurchase Then
            pstrValues(CMBuySellParameters.Volume) = "1"
            pstrValues(CMBuySellParameters.Price) = Convert.ToInt64(CDec(txtAmountorQty.Text.Trim) * 10000)
            pstrValues(CMBuySellParameters.BuySellIndicator) = General.BUY_VALUE
        Else
            pstrValues(CMBuySellParameters.Price) = mstrNAV
            pstrValues(CMBuySellParameters.Volume) = Convert.ToInt64(CDec(txtAmountorQty.Text.Trim) * 10000)
            pstrValues(CMBuySellParameters.BuySellIndicator) = General.SELL_VALUE
        End If

        pstrValues(CMBuySellParameters.Symbol) = cmbSchemeCode.Text
        pstrValues(CMBuySellParameters.Series) = General.EQ_TYPE
        pstrValues(CMBuySellParameters.VolumeRemaining) = General.EMPTY_STRING
        pstrValues(CMBuySellParameters.DisclosedVolume) = General.EMPTY_STRING
        pstrValues(CMBuySellParameters.DisclosedVolumeRemaining) = General.EMPTY_STRING
        pstrValues(CMBuySellParameters.TriggerPrice) = General.EMPTY_STRING
        pstrValues(CMBuySellParameters.BackOfficeId) = BackOffice1.SubUserLoginId
        pstrValues(CMBuySellParameters.BlockDeal) = General.YESNO_N
        pstrValues(CMBuySellParameters.ProClientIndicator) = "1"
        pstrValues(CMBuySellParameters.IntuitionalClient) = General.EMPTY_STRING
        pstrValues(CMBuySellParameters.ParticipantCode) = General.EMPTY_STRING
        pstrValues(CMBuySellParameters.Delivery) = General.YESNO_Y
        pstrValues(CMBuySellParameters.AlphaChar) = General.EMPTY_STRING
        ' The combos are compared by their displayed text against the enum member names.
        If cmbTransactionType.Text = TransactionType.Fresh.ToString Then
            pstrValues(CMBuySellParameters.ActualApproverId) = CStr(1)
        Else
            pstrValues(CMBuySellParameters.ActualApproverId) = CStr(2)
        End If
        ' Mode encoding: CDSL sends f_ParticipantType_1, NSDL sends YESNO_N, and Physical sends
        ' f_ParticipantType_V. SetValuesWhileEditOrder reverses it.
        If cmbTransactionMode.Text = TransactionModeIndex.CDSLDemat.ToString Then
            pstrValues(CMBuySellParameters.ParticipantType) = OrderBean.f_ParticipantType_1
        ElseIf cmbTransactionMode.Text = TransactionModeIndex.NSDLDemat.ToString Then
            pstrValues(CMBuySellParameters.ParticipantType) = General.YESNO_N
        Else
            pstrValues(CMBuySellParameters.ParticipantType) = OrderBean.f_ParticipantType_V
        End If
        ' The folio number travels in the ApproverRemarks slot.
        pstrValues(CMBuySellParameters.ApproverRemarks) = txtFolio.Text
        If cmbKyc.Text = KYCIndex.Yes.ToString Then
            pstrValues(CMBuySellParameters.ExpectedApproverId) = CStr(1)
        Else
            pstrValues(CMBuySellParameters.ExpectedApproverId) = CStr(0)
        End If
        pstrValues(CMBuySellParameters.AdminUsId) = CStr(LoginControl.UserId)

        pstrValues(CMBuySellParameters.BatchOrder) = General.EMPTY_STRING
        pstrValues(CMBuySellParameters.GoodTillDate) = CStr(0)

        ' An edit copies the identity fields from the grid record so the existing order is
        ' addressed, and sends the sub user login as LoginId. A new order leaves them empty,
        ' appends f_Reason_Append to the remarks and sets IOC to N_VALUE.
        If mblnIsEdit Then
            pstrValues(CMBuySellParameters.Reason) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.IOC) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.TransactionCode) = Function_EMPTY_STRING
            pstrValues(CMBuySellParameters.OrderId) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_Id)
            pstrValues(CMBuySellParameters.OrderNumber) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_OrderNumber)
            pstrValues(CMBuySellParameters.Source) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_Source)
            pstrValues(CMBuySellParameters.RowState) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_RowState)
            pstrValues(CMBuySellParameters.UserId) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, OrderBean.f_UsId)
            pstrValues(CMBuySellParameters.LoginId) = BackOffice1.SubUserLoginId
        Else
            pstrValues(CMBuySellParameters.Reason) = txtRemarks.Text & OrderBean.f_Reason_Append
            pstrValues(CMBuySellParameters.IOC) = General.N_VALUE
            pstrValues(CMBuySellParameters.TransactionCode) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.OrderId) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.OrderNumber) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.Source) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.RowState) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.UserId) = General.EMPTY_STRING
            pstrValues(CMBuySellParameters.LoginId) = General.EMPTY_STRING
        End If

        pstrValues(CMBuySellParameters.BookType) = General.EMPTY_STRING
        pstrValues(CMBuySellParameters.Segment) = "1"
        pstrValues(CMBuySellParameters.Group) = General.EMPTY_STRING

        pstrValues(41) = txtSubBrCode.Text.Trim
        pstrValues(42) = txtEUINs.Text.Trim

        ' The declaration is Y when the selected text contains "Yes" and N otherwise, including
        ' when the combo is Nothing.
        If Not cboEUINDecl Is Nothing AndAlso cboEUINDecl.Text().Trim.Contains("Yes") Then
            pstrValues(43) = General.YESNO_Y
        Else
            pstrValues(43) = General.YESNO_N
        End If

        If chkMinRedemption.Checked = True Then
            pstrValues(44) = General.YESNO_Y
        Else
            pstrValues(44) = General.YESNO_N
        End If

        Return pstrValues
    End Function
    ''' <summary>
    ''' A reply whose first field equals SUCCESS_FLAG raises nothing. Otherwise, POR_SAVED found in
    ''' the uppercased message at a position after 0 counts as saved and raises "1". Any other
    ''' reply, including a match at position 0, is shown as a warning and raises "2".
    ''' </summary>
    Private Sub ResponseReturned(ByVal pstrResponse As String)
        Dim objRecordHelper As New RecordHelper(pstrResponse)
        If Not objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            If objRecordHelper.getField(0, 1).Trim.ToUpper.IndexOf(OrderConstants.POR_SAVED) > 0 Then
                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), CStr(1))
            Else
                MyMessage.Show(pstrResponse, MSG_CODE, Text, CustomDialogIcons.Warning)
                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), CStr(2))
            End If
        End If
    End Sub
    ''' <summary>
    ''' On the click of placing or sending order, this function validates all the fields.
    ''' </summary>
    ''' <returns>Returns a boolean value, if every condition gets fulfilled returns true.</returns>
    Private Function ValidateControls() As Boolean
        ' Checks run in a fixed order. The first failure shows its message, focuses the offending
        ' control and returns False.
        If cmbSchemeCode.Text.Trim.Length = 0 Then
            MyMessage.Show(MSG_SYMNULL, MSG_CODE, Text, CustomDialogIcons.Warning)
            cmbSchemeCode.Focus()
            Return False
        End If
        Dim StrArrStr() As String
        Dim _objUtilR As UtilitiesHelper.UtilityScript = getScriptFromUtitiliesHelper()
        ' The scheme must resolve through GetSchemeDetails to more than one pipe-separated field.
        ' The minimums below come from mstrV instead, so mstrV must already be loaded for this
        ' scheme.
        Dim strSelectedSchemeCode As String = _objUtilR.GetSchemeDetails(cmbSchemeCode.Text)

        StrArrStr = strSelectedSchemeCode.Split(New String() {"|"}, StringSplitOptions.None)
        If StrArrStr.Length <= 1 Then
            MyMessage.Show(MSG_NOTVAILDSYM, MSG_CODE, Text, CustomDialogIcons.Warning)
            cmbSchemeCode.Focus()
            Return False
        End If
        If txtAmountorQty.Text.Trim.Length = 0 Then
            If mblnIsPurchase Then
                MyMessage.Show(MSG_AMOUNTNULL, MSG_CODE, Text, CustomDialogIcons.Warning)
            Else
                MyMessage.Show(MSG_QUANTITYNULL, MSG_CODE, Text, CustomDialogIcons.Warning)
            End If
            txtAmountorQty.Focus()
            Return False
        ElseIf mblnIsPurchase Then
            ' The minimum purchase comes from mstrV(8). With "5000" there, 4999.99 is rejected and
            ' 5000 passes.
            If CDbl(txtAmountorQty.Text) < CDbl(mstrV(8)) Then
                MyMessage.Show(MSG_AMOUNTLESSTHEN & mstrV(8), MSG_CODE, Text, CustomDialogIcons.Warning)
                txtAmountorQty.Focus()
                Return False
            Else
                ' The folio box is enabled only in Physical mode and is disabled in edit mode. So
                ' a folio is required only for a new physical Additional purchase.
                If txtFolio.Enabled = True Then
                    If cmbTransactionType.Text = TransactionType.Additional.ToString Then
                        If txtFolio.Text.Trim.Length = 0 OrElse CDec(txtFolio.Text) < 1 Then
                            MyMessage.Show(MSG_FOLIONULL, MSG_CODE, Text, CustomDialogIcons.Warning)
                            txtFolio.Focus()
                            Return False
                        End If
                    End If
                End If
            End If
        Else
            ' The minimum sale quantity comes from mstrV(14) and is compared as whole numbers.
            ' With "10" there, 9 is rejected.
            If CLng(txtAmountorQty.Text) < CLng(mstrV(14)) Then
                MyMessage.Show(MSG_QTYLESSTHEN & mstrV(14), MSG_CODE, Text, CustomDialogIcons.Warning)
                txtAmountorQty.Focus()
                Return False
            End If

            ' A new physical sale always needs a folio of at least 1, whatever the transaction
            ' type.
            If txtFolio.Enabled = True Then
                If txtFolio.Text.Trim.Length = 0 OrElse CDec(txtFolio.Text) < 1 Then
                    MyMessage.Show(MSG_FOLIONULL, MSG_CODE, Text, CustomDialogIcons.Warning)
                    txtFolio.Focus()
                    Return False
                End If
            End If
        End If

        If BackOffice1.MyTextData.Trim.Length = 0 Then
            MyMessage.Show(MSG_INVALID_BACKOFFICEID, MSG_CODE, Text, CustomDialogIcons.Warning)
            BackOffice1.Focus()
            Return False
        End If

        ' An EUIN is required only for purchases.
        If mblnIsPurchase Then
            If Not txtEUINs.Text.Trim.Length > 0 Then
                MyMessage.Show(MSG_EUIN_NULL, MSG_CODE, Text, CustomDialogIcons.Warning)
                txtEUINs.Focus()
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Maps stored order-field values back onto the controls, the reverse of GetValues. A KYC value
    ''' of "1" selects Yes, and anything else selects No. A mode of f_ParticipantType_1 selects
    ''' CDSL, YESNO_N selects NSDL, and anything else selects Physical. A type of "1" selects Fresh,
    ''' and anything else Additional.
    ''' </summary>
    Public Sub SetValuesWhileEditOrder(ByVal pstrFolio As String, ByVal pstrKYC As String, ByVal pstrTranMode As String, ByVal pstrTransType As String, ByVal pstrBackOfficeId As String, ByVal pstrRemarks As String, ByVal pstrSubBrokerCode As String, ByVal pstrEUINs As String, ByVal pblnMinRedemtion As Boolean)
        If pstrKYC = "1" Then
            cmbKyc.SelectedIndex = 0
        Else
            cmbKyc.SelectedIndex = 1
        End If

        ' The mode is set before the folio text below. Changing the mode runs
        ' cmbTransactionMode_SelectedIndexChanged, which clears the folio box.
        If pstrTranMode.Trim.ToUpper = OrderBean.f_ParticipantType_1 Then
            cmbTransactionMode.SelectedIndex = 0
        ElseIf pstrTranMode.Trim.ToUpper = General.YESNO_N Then
            cmbTransactionMode.SelectedIndex = 1
        Else
            cmbTransactionMode.SelectedIndex = 2
        End If

        If pstrTransType = "1" Then
            cmbTransactionType.SelectedIndex = 0
        Else
            cmbTransactionType.SelectedIndex = 1
        End If

        BackOffice1.SetTxtBackOfficeId = pstrBackOfficeId

        txtRemarks.Text = pstrRemarks
        txtFolio.Text = pstrFolio
        txtSubBrCode.Text = pstrSubBrokerCode
        txtEUINs.Text = pstrEUINs

        ' A non-empty EUIN selects the first declaration entry; an empty one selects the second.
        If pstrEUINs.Length > 0 _
        Then cboEUINDecl.SelectedIndex = 0 Else cboEUINDecl.SelectedIndex = 1

        chkMinRedemption.Checked = pblnMinRedemtion

    End Sub

    ''' <summary>
    ''' Swallows backspace, full stop and space typed into the remarks box. Every other key passes
    ''' through.
    ''' </summary>
    Private Sub txtAmt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRemarks.KeyPress
        If Not (CStr(e.KeyChar) <> ChrW(Keys.Back) AndAlso CStr(e.KeyChar) <> ".") OrElse CStr(e.KeyChar) = ChrW(Keys.Space) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The folio box is usable only for Physical mode. Every mode change clears it, including
    ''' changes made by SetValuesWhileEditOrder.
    ''' </summary>
    Private Sub cmbTransactionMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTransactionMode.SelectedIndexChanged
        If cmbTransactionMode.Text = TransactionModeIndex.Physical.ToString Then
            txtFolio.Enabled = True
        Else
            txtFolio.Enabled = False
        End If

        txtFolio.Text = General.EMPTY_STRING
    End Sub
End Class
