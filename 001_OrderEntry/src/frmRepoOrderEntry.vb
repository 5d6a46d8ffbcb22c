' A reusable window for entering and modifying repo orders, which reads its fields from and writes
' them back to one OrderEntry.RepoOrderEntry object at a time. AddOrder and EditOrder attach an
' entry, set Mode to 1 (new) or 2 (modify), restyle the form by side and fill the controls through
' ClearForm and SetExchangeMarket. On save, SetObjectFromControls copies the controls into the
' entry, the entry's own SaveOrder sends it, and the returned error id selects a control to focus.
' Closing only hides the form, so the same instance is reused, and mcurrentscreen blocks a second
' send until the next AddOrder or EditOrder.
Option Explicit On

Imports GUI
Imports GUI.cmpForm
Imports Constants.General
Imports Utilities.IntegerTextBox
Imports Utilities
Imports GUI.CommonFunctions

Public Class frmRepoOrderEntry
    ''' <summary>
    ''' Entry currently shown; AddOrder and EditOrder replace it and nearly every method reads it,
    ''' so none of them may run before one of those two calls.
    ''' </summary>
    Private mobjRepoOrderEntry As OrderEntry.RepoOrderEntry
    ''' <summary>
    ''' Shared by the save button and the per-control KeyDown handler so that a save and a key
    ''' action do not interleave.
    ''' </summary>
    Private mobjLock As New Object()
    ''' <summary>
    ''' Becomes True once the entry reports OrderSent; SaveOrder then does nothing until AddOrder or
    ''' EditOrder sets it back to False.
    ''' </summary>
    Private mcurrentscreen As Boolean
    Private mstrcurrentkey As String
    ''' <summary>
    ''' Indexed by the error id that the entry's SaveOrder returns (slots 0 to 41); only the slots
    ''' filled in PopulateMandatoryControlArray hold a control.
    ''' </summary>
    Private MandatoryControls(41) As Object

    Public ReadOnly Property CurrentKey() As String
        Get
            ' Token, exchange id and market id joined with "|"; AddOrder compares this with the
            ' entry's Key to decide whether the selector already shows the same contract.
            mstrcurrentkey = ctlRepoContractSelector.CurrentToken & "|" & ctlRepoContractSelector.ExchangeId & "|" & ctlRepoContractSelector.MarketId
            Return mstrcurrentkey
        End Get
    End Property
    Private Sub frmRepoOrderEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlBackOfficeId.LoginDetails = Connection.UserObject

        ' Each handler is removed before being added so that a repeated Load leaves a single
        ' subscription rather than firing twice.
        RemoveHandler Me.FormClosing, AddressOf Me.frmRepoOrderEntry_FormClosing
        AddHandler Me.FormClosing, AddressOf Me.frmRepoOrderEntry_FormClosing
        RemoveHandler Me.KeyDown, AddressOf Me.frmRepoOrderEntry_KeyDown
        AddHandler Me.KeyDown, AddressOf Me.frmRepoOrderEntry_KeyDown
        RemoveHandler cboClientType.SelectedIndexChanged, AddressOf cboErtClientType_SelectedIndexChanged
        AddHandler cboClientType.SelectedIndexChanged, AddressOf cboErtClientType_SelectedIndexChanged

        RemoveHandler btnSaveOrder.Click, AddressOf btnSaveOrder_Click
        AddHandler btnSaveOrder.Click, AddressOf btnSaveOrder_Click
        ' Amount takes the shared numeric key filter, repo rate takes the price filter, and
        ' custodian id takes the digit filter in txtQty_KeyPress.
        RemoveHandler txtAmount.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtAmount.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtReporate.KeyPress, AddressOf Me.txtPrice_KeyPress
        AddHandler txtReporate.KeyPress, AddressOf Me.txtPrice_KeyPress
        RemoveHandler txtAmount.KeyDown, AddressOf Me.txtAmount_KeyDown
        AddHandler txtAmount.KeyDown, AddressOf Me.txtAmount_KeyDown
        RemoveHandler txtReporate.KeyDown, AddressOf Me.txtPrice_KeyDown
        AddHandler txtReporate.KeyDown, AddressOf Me.txtPrice_KeyDown
        RemoveHandler txtCustodainId.KeyPress, AddressOf Me.txtQty_KeyPress
        AddHandler txtCustodainId.KeyPress, AddressOf Me.txtQty_KeyPress

        ' Walks the whole control tree so that every nested control forwards its keys through
        ' ctlOrderEntry_KeyDown.
        AddHandlerEnterEntered(Controls)

        PopulateMandatoryControlArray()


        ' Only direct cmpPanel children of pnlContract and pnlUp are restyled; deeper panels are
        ' reached only if SetContainerColorAndForecolor itself descends.
        Dim m_iItemCount As Integer = Me.pnlContract.Controls.Count - 1
        For m_index As Integer = 0 To m_iItemCount
            If TypeOf Me.pnlContract.Controls.Item(m_index) Is cmpPanel Then
                SetContainerColorAndForecolor(Me.pnlContract.Controls.Item(m_index), 8)
            End If
        Next

        m_iItemCount = Me.pnlUp.Controls.Count - 1
        For m_index As Integer = 0 To m_iItemCount
            If TypeOf Me.pnlUp.Controls.Item(m_index) Is cmpPanel Then
                SetContainerColorAndForecolor(Me.pnlUp.Controls.Item(m_index), 8)
            End If
        Next

    End Sub

    Private Sub frmRepoOrderEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        Me.SuspendLayout()

        ' Closing is cancelled and the form is hidden instead, so the instance and its entry
        ' survive; OrderSent(True) is raised on every close attempt, including Escape.
        RaiseEvent OrderSent(True)

        Me.Hide()
        e.Cancel = True
        Me.ResumeLayout()

    End Sub
    Private Sub frmRepoOrderEntry_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        Else
            ' Delete, Add and Subtract stay with this form; every other key except Escape is
            ' passed on to the MDI parent's shortcut handler.
            If Not (e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.Subtract) Then
                frmMDI.frmMDI_KeyDown(sender, e)
            End If
        End If
    End Sub
    Private Sub cboErtClientType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Skipped in modify mode, so the client type of an existing order cannot rewrite the back
        ' office id.
        If mobjRepoOrderEntry.Mode <> 2 Then
            If cboClientType.Text.Trim.ToUpper = OWN.ToUpper Then
                ' OWN forces the logged-in user's own back office id and disables the UCC panel;
                ' it is rewritten only when the shown text differs.
                If ctlBackOfficeId.MyTextData <> Connection.UserBackOfficeId Then
                    ctlBackOfficeId.SetTxtBackOfficeId = DefaultStr
                    ctlBackOfficeId.SetTxtBackOfficeId = Connection.UserBackOfficeId
                End If
                Me.pnlUcc.Enabled = False
            Else
                ' Switching to a client clears the id only when it still holds the user's own id,
                ' so an id already typed for a sub-user is kept.
                If (ctlBackOfficeId.SubUserBackOfficeId = Connection.UserBackOfficeId) Then
                    ctlBackOfficeId.SetTxtBackOfficeId = DefaultStr
                End If
                Me.pnlUcc.Enabled = True
                ctlBackOfficeId.ResetControlDisplay = True
            End If
        End If
    End Sub
    Private Sub btnSaveOrder_Click(ByVal sender As Object, ByVal e As EventArgs)

        SyncLock (mobjLock)

            SaveOrder()

        End SyncLock

    End Sub
    Private Sub txtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' A key already handled by another handler is left alone.
        If e.Handled = True Then Return
        e.Handled = True
        ' The condition reduces to: allow a digit, backspace, ".", tab or "/"; every other key
        ' stays handled and is dropped.
        If Not (Not IsNumeric(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "."c AndAlso e.KeyChar <> ControlChars.Tab) OrElse e.KeyChar = "/"c Then
            e.Handled = False
            If e.KeyChar = "."c Then
                ' A second "." is rejected when the text already contains the decimal separator.
                If InStr(CType(sender, TextBox).Text, NumberDecimalSeparator) > 0 Then
                    e.Handled = True

                End If
            End If
        End If
    End Sub

    Private Sub txtAmount_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        Try
            Dim quantity As Long = 0
            Dim txtDelta As TextBox
            txtDelta = CType(sender, TextBox)
            ' The step is the contract's board lot quantity; it is used whether or not the
            ' selector symbol matches, and without a contract the key is ignored.
            If Not IsNothing(mobjRepoOrderEntry.RepoContract) AndAlso CType(mobjRepoOrderEntry.RepoContract, Utilities.ContractBase).Symbol.Trim.ToUpper = ctlRepoContractSelector.Symbol.Trim.ToUpper Then
                quantity = CType(mobjRepoOrderEntry.RepoContract, Utilities.ContractBase).BoardLotQuantity
            Else
                If Not IsNothing(mobjRepoOrderEntry.RepoContract) Then
                    quantity = CType(mobjRepoOrderEntry.RepoContract, Utilities.ContractBase).BoardLotQuantity
                Else
                    Return
                End If
            End If

            ' Down moves to the next lower multiple of the lot, e.g. lot 100 and text 250:
            ' CInt(2.5) rounds half to even to 2, minus 1, times 100 gives 100.
            If e.KeyCode = Keys.Down Then ''DELTA down
                If txtDelta.Text.Trim.Length > 0 Then
                    ' Text equal to one lot is left as is, so Down never goes below a single lot.
                    If CInt(txtDelta.Text) <> quantity Then
                        txtDelta.Text = CInt((CInt((txtDelta.Text)) / quantity) - 1) * quantity
                    End If
                    ' A result below zero, e.g. from text 0 (CInt(0) - 1 = -1, giving -100), is
                    ' reset to one lot.
                    If CInt(txtDelta.Text) < 0 Then
                        txtDelta.Text = quantity
                    End If


                End If

            ElseIf e.KeyCode = Keys.Up Then ''DELTA UP
                ' Up, e.g. lot 100 and text 250: CInt(2.5) = 2, plus 1, times 100 gives 300; empty
                ' or non-numeric text makes the conversion throw, and the empty Catch leaves the
                ' text unchanged.
                txtDelta.Text = CInt((CInt((txtDelta.Text)) / quantity) + 1) * quantity
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        Try
            Dim priceIncremental As Double = 0
            Dim currentPrice As Double = 0
            Dim valueChange As Boolean = False
            Dim isPositive As Boolean = False, isZeroAccepted As Boolean = False
            Dim txtDelta As TextBox
            txtDelta = CType(sender, TextBox)

            If Not IsNothing(mobjRepoOrderEntry.RepoContract) AndAlso CType(mobjRepoOrderEntry.RepoContract, Utilities.ContractBase).Symbol.Trim.ToUpper = ctlRepoContractSelector.Symbol.Trim.ToUpper Then
                ' TickSize is divided by 100 to get the price step, e.g. TickSize "5" gives 0.05;
                ' when the selector shows another symbol a fixed 0.01 step is used.
                priceIncremental = Double.Parse(CType(mobjRepoOrderEntry.RepoContract, Utilities.ContractBase).TickSize) / 100
            Else
                priceIncremental = 0.01
            End If

            ' Empty text or a lone "-" counts as 0, so the arrows can start from a blank box.
            If txtDelta.Text.Trim.Length = 0 OrElse txtDelta.Text.Trim = "-" Then
                currentPrice = 0
            Else
                currentPrice = CType(txtDelta.Text, Double)
            End If

            If Not Math.Abs(currentPrice) = currentPrice Then
                valueChange = True
            End If


            If priceIncremental > 0 AndAlso e.KeyCode = Keys.Down Then ''DELTA down
                txtDelta.Text = CDbl(currentPrice - (priceIncremental))
                ' isZeroAccepted is False throughout this method, so a Down step below zero always
                ' resets the rate to 0.
                If Not isZeroAccepted AndAlso CType(txtDelta.Text.Trim(), Double) < 0 Then
                    txtDelta.Text = "0"
                End If
            ElseIf priceIncremental > 0 AndAlso e.KeyCode = Keys.Up Then ''DELTA UP
                txtDelta.Text = CDbl(currentPrice + (priceIncremental))
            End If

            If String.IsNullOrWhiteSpace(txtDelta.Text) = False Then
                ' After an arrow step a non-zero value is snapped to the nearest step, e.g. 6.12
                ' plus 0.05 is 6.17, 6.17 / 0.05 = 123.4, rounded to 123, times 0.05 gives 6.15; a
                ' result of 0 is left unpadded.
                If CType(txtDelta.Text.Trim, Double) <> 0 AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                    'Last action was price change so round the price to nearest incremental value 
                    txtDelta.Text = Math.Round((Math.Round(CDbl(txtDelta.Text) / priceIncremental, MidpointRounding.AwayFromZero) * priceIncremental), 2)
                    ' Padding keeps two decimals: "6.1" becomes "6.10", and text without a
                    ' separator such as "6" becomes "6.00".
                    If txtDelta.Text.IndexOf(NumberDecimalSeparator) > 0 Then                    '2 decimals
                        If (txtDelta.Text.Trim.Split(NumberDecimalSeparator))(1).Length = 1 Then ''if 1 then add 1 zero
                            txtDelta.Text = txtDelta.Text & "0"
                        End If
                        If (txtDelta.Text.Trim.Split(NumberDecimalSeparator))(1).Length = 0 Then ''if zero then add 2 zeros
                            txtDelta.Text = txtDelta.Text & "00"
                        End If
                    Else
                        txtDelta.Text = txtDelta.Text & ".00"
                    End If
                End If
            End If


        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Allows only digits, the decimal separator and backspace; this filter is attached to the
        ' custodian id box in Load.
        Dim mstrValidKey As String = "0123456789" & NumberDecimalSeparator & ControlChars.Back
        If mstrValidKey.Contains(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only the EX_ZALVITRO entry is offered, and the box stays disabled.
    ''' </summary>
    Private Sub cboExchangeSetting()
        cboExchange.Items.Clear()
        cboExchange.Items.Add(EX_ZALVITRO)
        cboExchange.Enabled = False
    End Sub

    Private Sub PopulateMandatoryControlArray()

        ' Each slot index is the error id the entry returns for that field, so SaveOrder can focus
        ' the field at fault.
        MandatoryControls(5) = Me.ctlRepoContractSelector
        MandatoryControls(9) = Me.txtAmount
        MandatoryControls(10) = Me.txtReporate
        MandatoryControls(17) = Me.ctlBackOfficeId
        MandatoryControls(21) = Me.txtCustodainId
        MandatoryControls(28) = Me.cboClientType
        MandatoryControls(27) = Me.cboOrderType

    End Sub
    Private Sub OrderTypeSetting()
        cboOrderType.Items.Clear()
        cboOrderType.Items.Add(ORDER_TYPE_LIMIT)
        ' Reloading clears the previous choice, so the first (and only) item is selected again.
        cboOrderType.SelectedIndex = 0
    End Sub
    Private Sub cboErtClientTypeSetting()
        cboClientType.Items.Clear()
        cboClientType.Items.Add(OWN)
        cboClientType.Items.Add(CLIENT)
        cboClientType.SelectedIndex = 0
    End Sub
    Private Sub cboErtRetentionTypeSetting()

        cboRetentionType.Items.Clear()
        cboRetentionType.Items.Add(RETENTION_GFD)
        cboRetentionType.SelectedIndex = 0
    End Sub

    Private Sub SetOrderActionText(ByRef objRepoOrderEntry As OrderEntry.RepoOrderEntry)
        ' Swaps the side of the incoming entry: BUY becomes SELL and SELL becomes BUY, while any
        ' other value is left unchanged.
        If objRepoOrderEntry.BuySellIndicator = BUY Then
            objRepoOrderEntry.BuySellIndicator = SELL
        ElseIf objRepoOrderEntry.BuySellIndicator = SELL Then
            objRepoOrderEntry.BuySellIndicator = BUY
        End If
    End Sub
    Private Sub FormBackGroundSetting()
        Me.SuspendLayout()

        Dim sellBackColor As String = "#CC0033" 'Red
        Dim buyBackColor As String = "#0066CC" 'blue

        ' The side compare is case-insensitive; buy gets a blue background and black text and
        ' enables custodian id, sell gets red with white text and disables it.
        If mobjRepoOrderEntry.BuySellIndicator.ToUpper = BUY.ToUpper Then
            If BackColor.Name <> buyBackColor Then
                Me.BackColor = System.Drawing.ColorTranslator.FromHtml(buyBackColor)
                Me.ForeColor = Color.Black
                btnSaveOrder.ForeColor = Color.Black
            End If
            btnSaveOrder.Text = "Buy BC"
            Text = "Repo-Buy Order"
            Me.txtCustodainId.Enabled = True

        ElseIf mobjRepoOrderEntry.BuySellIndicator.ToUpper = SELL.ToUpper Then
            If BackColor.Name <> sellBackColor Then
                Me.BackColor = System.Drawing.ColorTranslator.FromHtml(sellBackColor)
                Me.ForeColor = Color.White
                btnSaveOrder.ForeColor = Color.Black
            End If
            btnSaveOrder.Text = "Sell BC"
            Text = "Repo-Sell Order"
            Me.txtCustodainId.Enabled = False
        End If

        ' In modify mode the title is set again from the side and the button always reads
        ' "Modify", overriding the Buy BC or Sell BC label set above.
        If mobjRepoOrderEntry.Mode = 2 Then
            If mobjRepoOrderEntry.BuySellIndicator = BUY.ToUpper Then
                Text = "Repo-Buy Order"

            Else
                Text = "Repo-Sell Order"

            End If
            btnSaveOrder.Text = "Modify"

        End If

        Me.ResumeLayout()
    End Sub
    Private Sub ResetPriceChangeCheckbox()
        ' Clears the custodian id text and nothing else.
        Me.txtCustodainId.Text = DefaultStr
    End Sub
    Private Sub ClearForm(ByVal pvalue As Boolean)
        ' Every call reloads the combo lists, which resets order type, client type and retention
        ' to their first item.
        cboExchangeSetting()
        OrderTypeSetting()
        cboErtClientTypeSetting()
        cboErtRetentionTypeSetting()

        ' True means the selector already shows this contract, so only amount and rate are
        ' refilled; in new-order mode the amount starts at one board lot.
        If pvalue = True Then

            If mobjRepoOrderEntry.Mode = 1 Then
                txtAmount.Text = CType(mobjRepoOrderEntry.RepoContract, Utilities.ContractBase).BoardLotQuantity
            Else
                txtAmount.Text = mobjRepoOrderEntry.Volume
            End If
            txtReporate.Text = mobjRepoOrderEntry.Price

        Else

            ' False means a full reload: login details are refreshed and SetExchangeMarket
            ' repopulates the contract and every field.
            If Not IsNothing(Connection.UserObject) Then
                ctlBackOfficeId.LoginDetails = Connection.UserObject
            End If
            SetExchangeMarket()
        End If
    End Sub
    Private Sub SetExchangeMarket()
        ' Any exception is swallowed, so a failure stops the remaining steps silently, e.g. a new
        ' order without a contract fails at the first contract read and nothing below it runs.
        Try
            ctlRepoContractSelector.SetExchangeMarket(mobjRepoOrderEntry.ExchangeID, mobjRepoOrderEntry.MarketID)
            cboExchange.Text = mobjRepoOrderEntry.Exchange
            ' New orders take contract attributes from RepoContract; modified orders use the
            ' values stored on the entry itself, since their contract may not be loaded.
            If mobjRepoOrderEntry.Mode = 1 Then
                ctlRepoContractSelector.SecurityType = mobjRepoOrderEntry.RepoContract.SecurityType
                ctlRepoContractSelector.Symbol = mobjRepoOrderEntry.Symbol
                ctlRepoContractSelector.SettlementType = mobjRepoOrderEntry.RepoContract.SettlementType
                ctlRepoContractSelector.RepoType = mobjRepoOrderEntry.RepoContract.Transferable
                ctlRepoContractSelector.RepoTenure = mobjRepoOrderEntry.RepoContract.RepoTenure
                ctlRepoContractSelector.MaturityDate = mobjRepoOrderEntry.RepoContract.DisplayMaturityDate
            Else
                ctlRepoContractSelector.SecurityType = mobjRepoOrderEntry.SecurityType
                ctlRepoContractSelector.Symbol = mobjRepoOrderEntry.Symbol
                ctlRepoContractSelector.SettlementType = mobjRepoOrderEntry.SettlementType
                ctlRepoContractSelector.RepoType = mobjRepoOrderEntry.RepoType
                ctlRepoContractSelector.RepoTenure = mobjRepoOrderEntry.RepoTenure
                ctlRepoContractSelector.MaturityDate = mobjRepoOrderEntry.DisplayMaturityDate
            End If


            txtAmount.Focus()
            ' The current token is populated only after all selector fields above are assigned.
            ctlRepoContractSelector.PopulateCurrentToken()
            If mobjRepoOrderEntry.Mode = 1 Then
                txtAmount.Text = CType(mobjRepoOrderEntry.RepoContract, Utilities.ContractBase).BoardLotQuantity
            Else
                txtAmount.Text = mobjRepoOrderEntry.Volume

            End If
            txtReporate.Text = mobjRepoOrderEntry.Price
            cboClientType.Text = mobjRepoOrderEntry.ClientType
            SetOrderTypeTextInEditMode()
            txtCustodainId.Text = mobjRepoOrderEntry.CustodianCode


            ' Non-pro users with a client order get the remembered back office id for new orders
            ' when one is set, otherwise the entry's own; pro users have the field cleared and
            ' disabled.
            If Connection.IsProUser = False Then
                If mobjRepoOrderEntry.ProClientIndicator = False Then
                    If IsNothing(ctlBackOfficeId.LoginDetails) = False Then
                        If mobjRepoOrderEntry.Mode = 1 AndAlso Connection.m_txtBackOfficeId.Trim.Length > 0 Then
                            ctlBackOfficeId.SetTxtBackOfficeId = Connection.m_txtBackOfficeId
                        Else
                            ctlBackOfficeId.SetTxtBackOfficeId = mobjRepoOrderEntry.BackOfficeId
                        End If
                    End If
                Else
                    ' For own orders an ADMIN login stores "ADMIN" as the back office id on the
                    ' entry only; the control is not changed.
                    If mobjRepoOrderEntry.LoginId.Trim.ToUpper = "ADMIN" Then
                        mobjRepoOrderEntry.BackOfficeId = "ADMIN"
                    End If
                End If
            Else
                ctlBackOfficeId.SetTxtBackOfficeId = DefaultStr
                ctlBackOfficeId.Enabled = False
            End If


            ' New orders always start as OWN, overriding the client type assigned from the entry
            ' above.
            If mobjRepoOrderEntry.Mode = 1 Then
                cboClientType.Text = OWN
            End If

            If Me.ForeColor.Name <> Color.White.Name Then
                Me.ForeColor = Color.White
            End If

            ' In modify mode roll-over is locked and shows the stored flag only for buys; for new
            ' orders it starts unchecked and can be edited only on the buy side.
            If mobjRepoOrderEntry.Mode = 2 Then 'if order is in modify mode
                pnlRollOver.Enabled = False
                If mobjRepoOrderEntry.BuySellIndicator = BUY.ToUpper Then
                    chkRollOver.Checked = mobjRepoOrderEntry.IsRollOver
                Else
                    chkRollOver.Checked = False
                End If
            Else
                chkRollOver.Checked = False

                If mobjRepoOrderEntry.BuySellIndicator = BUY.ToUpper Then
                    pnlRollOver.Enabled = True
                Else
                    pnlRollOver.Enabled = False
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetObjectFromControls()
        ' New orders rebuild the entry from the selector and controls; modified orders copy only
        ' the editable fields and keep symbol, token and back office id as loaded.
        If mobjRepoOrderEntry.Mode = 1 Then


            mobjRepoOrderEntry.Exchange = Connection.UserExchange.GetExchangeString(ctlRepoContractSelector.ExchangeId)
            Dim rc As Utilities.ContractBase = Connection.UserContractManager(ctlRepoContractSelector, mobjRepoOrderEntry.ExchangeID)
            ' With no contract found, the contract and its token are cleared, so SaveOrder
            ' refuses the order instead of sending the previous order's.
            If IsNothing(rc) Then
                mobjRepoOrderEntry.RepoContract = Nothing
                mobjRepoOrderEntry.Token = 0
                Exit Sub
            End If
            mobjRepoOrderEntry.RepoContract = CType(rc, BSEREPOContract)
            mobjRepoOrderEntry.SecurityType = mobjRepoOrderEntry.RepoContract.SecurityType
            ' With an empty selector symbol the entry's symbol is blank even though a contract was
            ' found.
            If IsNothing(ctlRepoContractSelector.Symbol) = False AndAlso ctlRepoContractSelector.Symbol.Trim <> DefaultStr Then
                mobjRepoOrderEntry.Symbol = CType(mobjRepoOrderEntry.RepoContract, ContractBase).Symbol
            Else
                mobjRepoOrderEntry.Symbol = DefaultStr
            End If


            mobjRepoOrderEntry.DisplayMaturityDate = CType(mobjRepoOrderEntry.RepoContract, ContractBase).DisplayExpiryDate
            mobjRepoOrderEntry.SettlementType = mobjRepoOrderEntry.RepoContract.SettlementType
            mobjRepoOrderEntry.RepoType = mobjRepoOrderEntry.RepoContract.Transferable
            mobjRepoOrderEntry.RepoTenure = mobjRepoOrderEntry.RepoContract.RepoTenure

            mobjRepoOrderEntry.Volume = txtAmount.Text.Trim
            mobjRepoOrderEntry.Price = txtReporate.Text.Trim

            ' When the text equals the selected sub-user's detail, that sub-user's back office id
            ' is stored; otherwise the typed text is stored as the id.
            If ctlBackOfficeId.SubUserDetail = ctlBackOfficeId.MyTextData Then
                mobjRepoOrderEntry.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
            Else
                mobjRepoOrderEntry.BackOfficeId = ctlBackOfficeId.MyTextData
            End If

            mobjRepoOrderEntry.UserId = ctlBackOfficeId.SubSelectedUserID
            mobjRepoOrderEntry.AdminUsId = Connection.UserObject.UserId
            mobjRepoOrderEntry.OrderRetentionStatus = cboRetentionType.Text.Trim
            mobjRepoOrderEntry.ClientType = cboClientType.Text.Trim
            ' The pro-client flag is derived only from the client type: OWN sets it, every other
            ' value clears it.
            If mobjRepoOrderEntry.ClientType = OWN Then
                mobjRepoOrderEntry.ProClientIndicator = True
            Else
                mobjRepoOrderEntry.ProClientIndicator = False
            End If

            mobjRepoOrderEntry.MaturityDate = CType(mobjRepoOrderEntry.RepoContract, ContractBase).ExpiryDate
            mobjRepoOrderEntry.OrderType = ConvertOrderTypeControl2Value(cboOrderType.Text.Trim)
            ' The token is taken from the contract Id, so the order goes out for the contract that
            ' was looked up, not for any earlier token.
            mobjRepoOrderEntry.Token = CType(mobjRepoOrderEntry.RepoContract, ContractBase).Id
            mobjRepoOrderEntry.CustodianCode = txtCustodainId.Text.Trim
            mobjRepoOrderEntry.IsRollOver = chkRollOver.Checked

        ElseIf mobjRepoOrderEntry.Mode = 2 Then
            mobjRepoOrderEntry.Volume = txtAmount.Text.Trim
            mobjRepoOrderEntry.Price = txtReporate.Text.Trim
            mobjRepoOrderEntry.OrderRetentionStatus = cboRetentionType.Text.Trim

            ' A modified order looks up its contract only when none is attached; the result may be
            ' Nothing.
            If IsNothing(mobjRepoOrderEntry.RepoContract) Then
                Dim MyContract1 As ContractBase
                MyContract1 = Connection.UserContractManager(ctlRepoContractSelector, mobjRepoOrderEntry.ExchangeID)
                mobjRepoOrderEntry.RepoContract = CType(MyContract1, BSEREPOContract)
            End If
            mobjRepoOrderEntry.ClientType = cboClientType.Text.Trim
            If mobjRepoOrderEntry.ClientType = OWN Then
                mobjRepoOrderEntry.ProClientIndicator = True
            Else
                mobjRepoOrderEntry.ProClientIndicator = False
            End If
            mobjRepoOrderEntry.OrderType = ConvertOrderTypeControl2Value(cboOrderType.Text.Trim)
            mobjRepoOrderEntry.CustodianCode = txtCustodainId.Text.Trim
            mobjRepoOrderEntry.IsRollOver = chkRollOver.Checked

        End If
    End Sub
    Private Sub SetOrderTypeTextInEditMode()
        Dim mstrOrderType As String = String.Empty
        Try

            ' New orders always show LIMIT; modified orders map the stored code back to its label,
            ' and an RL order is shown as LIMIT; any other Mode yields an empty text.
            If mobjRepoOrderEntry.Mode = 1 Then
                mstrOrderType = ORDER_TYPE_LIMIT

            ElseIf mobjRepoOrderEntry.Mode = 2 Then
                mstrOrderType = ConvertOrderTypeValue2Control(mobjRepoOrderEntry.OrderType)
                If mstrOrderType = ORDER_TYPE_RL Then
                    mstrOrderType = ORDER_TYPE_LIMIT
                End If

            End If
        Catch ex As Exception
            mstrOrderType = DefaultStr
        Finally
            ' Runs even after an exception, which leaves DefaultStr in the box.
            cboOrderType.Text = mstrOrderType
        End Try
    End Sub
    Private Shared Function ConvertOrderTypeValue2Control(ByVal pstrvalue As String) As String
        ' Codes without a case, such as the SL value, are returned unchanged, so this mapping is
        ' not the exact inverse of ConvertOrderTypeControl2Value.
        Select Case pstrvalue
            Case ORDER_TYPE_LIMIT_VALUE
                Return ORDER_TYPE_LIMIT
            Case ORDER_TYPE_MKT_VALUE
                Return ORDER_TYPE_MKT
            Case RETEN_IOC_VALUE
                Return RETEN_IOC
            Case ORDER_TYPE_STOPLOSS_CON_VALUE
                Return ORDER_TYPE_STOPLOSS_CONV
            Case ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                Return ORDER_TYPE_STOPLOSS_NONCONV

            Case ORDER_TYPE_RollOver_VALUE
                Return ORDER_TYPE_RollOver
            Case ORDER_TYPE_OCO_VALUE
                Return ORDER_TYPE_OCO
            Case Else
                Return pstrvalue
        End Select

    End Function

    Private Shared Function ConvertOrderTypeControl2Value(ByVal pstrvalue As String) As String
        Try
            ' Matching is trimmed and case-insensitive; RL saves as the LIMIT code; unknown text
            ' and a Nothing input (through the Catch) are returned as given.
            Select Case pstrvalue.Trim.ToUpper
                Case ORDER_TYPE_LIMIT.ToUpper
                    Return ORDER_TYPE_LIMIT_VALUE
                Case ORDER_TYPE_MKT.ToUpper
                    Return ORDER_TYPE_MKT_VALUE
                Case RETEN_IOC.ToUpper
                    Return RETEN_IOC_VALUE
                Case ORDER_TYPE_STOPLOSS_CONV.ToUpper
                    Return ORDER_TYPE_STOPLOSS_CON_VALUE
                Case ORDER_TYPE_STOPLOSS_NONCONV.ToUpper
                    Return ORDER_TYPE_STOPLOSS_NONCONV_VALUE

                Case ORDER_TYPE_RL.ToUpper
                    Return ORDER_TYPE_LIMIT_VALUE
                Case ORDER_TYPE_SL.ToUpper
                    Return ORDER_TYPE_SL_VALUE
                Case ORDER_TYPE_RollOver.ToUpper
                    Return ORDER_TYPE_RollOver_VALUE
                Case ORDER_TYPE_OCO.ToUpper
                    Return ORDER_TYPE_OCO_VALUE
                Case Else
                    Return pstrvalue
            End Select
        Catch ex As Exception
            Return pstrvalue
        End Try

    End Function
    Public Function SaveOrder() As Boolean
        Dim mstrErrorMessage As String = DefaultStr
        Dim mintErrorId As Integer = 0
        Dim isSavedSuccessfully As Boolean = False

        Dim lastChangeControl As Boolean = False

        ' After a successful send, later calls (a double click or a repeated Enter) do nothing and
        ' return False until AddOrder or EditOrder resets the flag.
        If mcurrentscreen = False Then
            Dim mstrcurrentkey As String = Me.CurrentKey
            SetObjectFromControls()
            ' The entry itself validates and sends the order, reporting a message and an error id
            ' through its ByRef arguments.
            isSavedSuccessfully = mobjRepoOrderEntry.SaveOrder(mstrErrorMessage, mintErrorId, False, False, True, False)
            If mobjRepoOrderEntry.OrderEntryState = Utilities.OrderEntryState.OrderSent Then
                mcurrentscreen = True
            End If
            If (Not mstrErrorMessage Is Nothing AndAlso mstrErrorMessage.Length > 0) Then
                ' Error id 0 with a message shows an exclamation icon, and any other id shows an
                ' information icon.
                If mintErrorId = 0 Then
                    ShowInformationMessage(Me, mstrErrorMessage, Connection.M_AppPath, Me.Text, MessageBoxIcon.Exclamation)
                Else
                    ShowInformationMessage(Me, mstrErrorMessage, Connection.M_AppPath, Me.Text, MessageBoxIcon.Information)
                End If

            End If
            If mintErrorId > 0 Then
                If Not MandatoryControls Is Nothing AndAlso MandatoryControls.Length > 0 Then
                    ' Id 90 is not used as an index; any other id focuses the matching field when
                    ' one is registered, e.g. 9 focuses the amount box.
                    If Not mintErrorId = 90 Then
                        If Not MandatoryControls(mintErrorId) Is Nothing Then
                            CType(MandatoryControls(mintErrorId), Control).Focus()
                        End If
                    End If
                End If
            End If

            If mobjRepoOrderEntry.OrderEntryState = Utilities.OrderEntryState.OrderSent Then
                Me.Hide()
                ' After a new order, the visible order window of a PLUSONLINE or FASTRADE terminal
                ' is brought to the front and the method returns early; otherwise the active MDI
                ' child or the MDI form is.
                If Not mobjRepoOrderEntry.Mode = 2 Then
                    If Not Connection.OrderWindowArray Is Nothing Then
                        If Connection.UserTerminal = PLUSONLINE OrElse Connection.UserTerminal = FASTRADE Then
                            Dim drf As cmpForm
                            drf = CType(Connection.OrderWindowArray.Item(Connection.UserTerminal), cmpForm)
                            If Not drf Is Nothing Then
                                If drf.Visible = True Then
                                    If (Not drf.Handle = System.IntPtr.Zero) Then
                                        Connection.SetForegroundWindow(CType(drf.Handle.ToInt64, Long))
                                        Return isSavedSuccessfully
                                    End If
                                End If

                            End If
                        End If

                    End If
                    If (Not frmMDI.ActiveMdiChild Is Nothing) AndAlso frmMDI.ActiveMdiChild.Visible = True AndAlso (Not frmMDI.ActiveMdiChild.Handle = IntPtr.Zero) Then
                        Connection.SetForegroundWindow(CType(frmMDI.ActiveMdiChild.Handle.ToInt64, Long))
                    Else
                        Connection.SetForegroundWindow(CType(frmMDI.Handle.ToInt64, Long))
                    End If
                Else
                    ' After a modification, focus goes back to the order book through
                    ' SetFocusToOrderBook.
                    RaiseEvent SetFocusToOrderBook()
                End If
            End If
        End If
        Return isSavedSuccessfully
    End Function
    Private Sub EnableDisableScreen(ByVal pvalue As Boolean)

        ' Amount, rate, custodian id and roll-over are not touched, so they stay editable when the
        ' rest is locked for modification.
        cboOrderType.Enabled = pvalue
        cboRetentionType.Enabled = pvalue
        ctlBackOfficeId.Enabled = pvalue
        cboClientType.Enabled = pvalue
        cboExchange.Enabled = pvalue
        ctlRepoContractSelector.Enabled = pvalue
    End Sub
    Public Function EditOrder(ByRef pobjRepoOrderEntry As OrderEntry.RepoOrderEntry) As Boolean
        Try
            If Not pobjRepoOrderEntry Is Nothing Then
                ' Mode is set on the passed object before it becomes the form's entry, so every
                ' later step sees modify mode.
                pobjRepoOrderEntry.Mode = 2
                mcurrentscreen = False
                mobjRepoOrderEntry = New OrderEntry.RepoOrderEntry
                mobjRepoOrderEntry = pobjRepoOrderEntry
                ' Removed first so that editing the same entry again does not show each broadcast
                ' message twice.
                RemoveHandler mobjRepoOrderEntry.OrderSent, AddressOf OrderSentShowBroadCastMsg
                AddHandler mobjRepoOrderEntry.OrderSent, AddressOf OrderSentShowBroadCastMsg
                mobjRepoOrderEntry.Mode = 2
                ' Order matters: custodian reset, styling by side, full reload, then locking the
                ' selection controls, which the exchange rule below can tighten further for order
                ' type.
                ResetPriceChangeCheckbox()
                FormBackGroundSetting()
                ClearForm(False)
                EnableDisableScreen(False)
                ' For ZALVITRO, order type stays locked outside the currency market, and for OCO book
                ' types inside it.
                If Connection.UserExchange.GetExchangeId(mobjRepoOrderEntry.Exchange) = EX_ZALVITRO_VALUE Then
                    If Connection.UserExchange.GetMarketId(mobjRepoOrderEntry.Market) <> MKT_CURRENCY_VALUE Then

                        cboOrderType.Enabled = False
                    Else
                        If mobjRepoOrderEntry.BookType = Constants.General.ORDER_TYPE_OCO Then
                            cboOrderType.Enabled = False
                        End If
                    End If
                End If
                ' Returns True once the form is set up, and False for a Nothing entry or any
                ' exception during setup.
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function
    Public Sub AddOrder(ByRef pobjRepoOrderEntry As OrderEntry.RepoOrderEntry)
        ResetPriceChangeCheckbox()
        ' The side is swapped before styling, so the colours and the button follow the swapped
        ' side.
        SetOrderActionText(pobjRepoOrderEntry)
        mcurrentscreen = False
        mobjRepoOrderEntry = pobjRepoOrderEntry
        AddHandler mobjRepoOrderEntry.OrderSent, AddressOf OrderSentShowBroadCastMsg
        mobjRepoOrderEntry.Mode = 1
        FormBackGroundSetting()
        EnableDisableScreen(True)
        ' An entry without a contract gets styling only and no field reload.
        If Not mobjRepoOrderEntry Is Nothing AndAlso Not mobjRepoOrderEntry.RepoContract Is Nothing Then
            ' Same contract as shown: only amount and rate are refilled; Mode was just set to 1,
            ' so the new-order roll-over branch below is the one that runs.
            If CurrentKey = mobjRepoOrderEntry.Key Then
                ClearForm(True)
                If mobjRepoOrderEntry.Mode = 2 Then
                    chkRollOver.Checked = mobjRepoOrderEntry.IsRollOver
                Else
                    chkRollOver.Checked = False
                    If mobjRepoOrderEntry.BuySellIndicator = BUY.ToUpper Then
                        pnlRollOver.Enabled = True
                    Else
                        pnlRollOver.Enabled = False
                    End If
                End If
            Else
                ClearForm(False)
            End If
        End If

    End Sub
    Public Sub OrderSentShowBroadCastMsg(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        frmMDI.OrderSentShowBroadCastMsg(pstrMessage, pstrBuySellIndicator)
    End Sub
    Public Sub setFocusOnControl()
        ' Follows the default-focus setting: PRICE and QUANTITY both focus the amount box, DELTA
        ' the repo rate, CLIENT ID the back office id, UTILIZED the order type; other values leave
        ' focus where it is.
        If Connection.M_txtOrdDefFocus.Trim.ToUpper = "PRICE" OrElse Connection.M_txtOrdDefFocus.Trim.ToUpper = "QUANTITY" Then
            txtAmount.SelectAll()
            txtAmount.Focus()
        ElseIf Connection.M_txtOrdDefFocus.Trim.ToUpper = "DELTA" Then
            txtReporate.Focus()
        ElseIf Connection.M_txtOrdDefFocus.Trim.ToUpper = "CLIENT ID" Then
            ctlBackOfficeId.Focus()
        ElseIf Connection.M_txtOrdDefFocus.Trim.ToUpper = "UTILIZED" Then
            cboOrderType.Focus()

        End If
    End Sub
    Private Sub AddHandlerEnterEntered(ByRef pobjControlCollection As Control.ControlCollection)
        ' Recursive, depth-first, so controls inside panels and user controls get the handler as
        ' well.
        For Each ctrl As Control In pobjControlCollection
            AddHandler ctrl.KeyDown, AddressOf ctlOrderEntry_KeyDown
            If ctrl.Controls.Count > 0 Then
                AddHandlerEnterEntered(ctrl.Controls)
            End If
        Next

    End Sub

    Private Sub ctlOrderEntry_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        SyncLock (mobjLock)
            If e.Handled = True Then Return

            ' Delete is taken by this form and not forwarded; Escape resets the selector token to
            ' -1 and returns focus elsewhere without hiding the form.
            If (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape) Then
                If e.KeyCode = Keys.Escape Then
                    Me.ctlRepoContractSelector.CurrentToken = -1
                    ' Escape prefers the current terminal's visible order window, then the active
                    ' MDI child, then the MDI form itself.
                    If Not Connection.OrderWindowArray Is Nothing Then
                        Dim drf As cmpForm
                        drf = CType(Connection.OrderWindowArray.Item(Connection.UserTerminal), cmpForm)
                        If Not drf Is Nothing Then
                            If drf.Visible = True Then
                                If (Not drf.Handle = System.IntPtr.Zero) Then
                                    Connection.SetForegroundWindow(CType(drf.Handle.ToInt64, Long))
                                    Exit Sub
                                End If
                            End If
                        End If

                    End If
                    If (Not frmMDI.ActiveMdiChild Is Nothing) AndAlso (Not frmMDI.ActiveMdiChild.Handle = IntPtr.Zero) Then
                        Connection.SetForegroundWindow(CType(frmMDI.ActiveMdiChild.Handle.ToInt64, Long))
                    Else
                        Connection.SetForegroundWindow(CType(frmMDI.Handle.ToInt64, Long))
                    End If
                End If
            Else
                ' Ctrl+Tab moves focus to the order form's parent; all other keys go to the MDI
                ' shortcut handler.
                If e.Control AndAlso e.KeyCode = Keys.Tab Then
                    frmMDI.setFocusToOrdFormParent()
                Else
                    frmMDI.frmMDI_KeyDown(sender, e)
                End If

            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Raised with True whenever the form is closed, which only hides it.
    ''' </summary>
    Public Event OrderSent(ByVal pblnOrderSent As Boolean)
    ''' <summary>
    ''' Raised after a modified order is sent, so that the listener can return focus to the order
    ''' book.
    ''' </summary>
    Public Event SetFocusToOrderBook()
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

End Class
