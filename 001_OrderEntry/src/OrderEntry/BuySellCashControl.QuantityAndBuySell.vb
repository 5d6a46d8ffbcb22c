' Manages the quantity, disclosed quantity, buy/sell side, client/pro choice and back-office id of
' a cash order entry control, and resolves the chosen symbol into a security record on the shared
' order object. Keyboard handlers step the quantity by the board lot and derive a disclosed
' quantity from a percentage preference. The Buy and Sell clicks store the side on the order, then
' recolour the control from it. Back-office id and quantity changes are exchanged with other
' controls through events, and a flag makes the control ignore a back-office id change it raised
' itself. DoFullOrderEntry and LoadScriptDetails act only while mblnControlHasFocus is True; both
' gate the lookup through ForceFullOrder and store the token and security on the order, and
' LoadScriptDetails also fills the series, script code, order defaults and a suggested limit
' price.
Imports GUI
Imports System.Text.RegularExpressions
Imports Utilities
Imports ZALRORO
Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl
#Region "Public Variables"
    ''' <summary>The order of the row, which its other parts keep as m_objCashOrderEntry.</summary>
    Private ReadOnly Property m_CashOrderEntry As CashOrderEntry
        Get
            ' Every handler below reads and writes the order through this property without
            ' checking for Nothing, so the field must be set before any of them fire.
            Return m_objCashOrderEntry
        End Get
    End Property
#End Region

#Region "Private Variables"
    ''' <summary>
    ''' Token of the last script resolved by DoFullOrderEntry or LoadScriptDetails; DoFullOrderEntry
    ''' sets it to 0 when its lookup returns nothing.
    ''' </summary>
    Private mintScriptToken As Integer
    ''' <summary>
    ''' Gate for DoFullOrderEntry and LoadScriptDetails: while it is False, both return without
    ''' looking up a script.
    ''' </summary>
    Private mblnControlHasFocus As Boolean
#End Region


#Region "Private Functions"

#Region "Events To Increment/Decrement Quantity"
    ''' <summary>
    ''' Steps the quantity box by one board lot on the Up or Down key. The lot size comes from
    ''' SecurityInfo; if SecurityInfo is absent it is loaded first, and if it is still absent the
    ''' step is 0. A conversion error, such as non-numeric text, is swallowed by the empty Catch and
    ''' leaves the text as it was.
    ''' </summary>
    Private Sub UpDown_OnKeyDown(sender As Object, e As KeyEventArgs)
        Dim text As TextBox
        Try
            Dim intBoardLotSize As Long = 0
            text = DirectCast(sender, TextBox)
            If Not m_CashOrderEntry.SecurityInfo Is Nothing Then
                intBoardLotSize = m_CashOrderEntry.SecurityInfo.BoardLotQuantity
            Else
                ' Fills SecurityInfo on the order so that the lot size can already be read on the
                ' first keypress.
                m_CashOrderEntry.SetScriptInfoDetails()
                If Not m_CashOrderEntry.SecurityInfo Is Nothing Then
                    intBoardLotSize = m_CashOrderEntry.SecurityInfo.BoardLotQuantity
                End If
            End If

            ' Down subtracts a lot unless the text already equals one lot. Example with a lot of
            ' 50: 120 becomes 70, then 20; 20 minus 50 gives -30, which the check below resets to
            ' 50, and from then on the value stays at 50.
            If (e.KeyCode = Keys.Down) Then
                If Not CInt(text.Text) = intBoardLotSize Then
                    text.Text = (CInt(text.Text) - intBoardLotSize).ToString
                End If
                If CInt(text.Text) < 0 Then
                    text.Text = intBoardLotSize
                End If
            ElseIf (e.KeyCode = Keys.Up) Then
                ' Up adds a lot with no upper bound; if CInt overflows, the Catch drops the
                ' change.
                text.Text = (CInt(text.Text) + intBoardLotSize).ToString
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' On each key down, recomputes the disclosed quantity from the percentage held in
    ''' OrderPrefSettings(19), rounding up. Example: a quantity of 250 at 10 percent gives 25, and a
    ''' quantity of 7 at 10 percent gives Ceiling(0.7) = 1.
    ''' </summary>
    Private Sub Disclosed_Qty_KeyDown(sender As Object, e As KeyEventArgs)
        Dim intPercent As Double = 0
        Dim intQty As Integer = 0
        ' A blank quantity counts as 0; non-numeric text makes CInt throw, and nothing here
        ' catches it.
        If txtQty.Text.Trim <> "" Then
            intQty = CInt(txtQty.Text)
        End If

        ' An empty entry at index 19 leaves the percentage at 0, which turns off the automatic
        ' calculation.
        If Not String.IsNullOrEmpty(m_CashOrderEntry.OrderPrefSettings(19).Trim()) Then
            intPercent = CDbl(m_CashOrderEntry.OrderPrefSettings(19).Trim())
        End If
        If intPercent > 0 AndAlso intQty > 0 Then
            Dim intDisclosedQty As Integer = 0
            intDisclosedQty = CInt(Math.Ceiling(intQty * intPercent / 100))
            If (intDisclosedQty > 0) Then
                txtDisclosedQty.Text = intDisclosedQty
            Else
                txtDisclosedQty.Text = ""
            End If
        Else
            ' Without a percentage, a positive quantity keeps a positive numeric disclosed value
            ' the user typed and clears anything else; the box is always cleared when the quantity
            ' is not positive.
            If intQty > 0 Then
                If IsNumeric(txtDisclosedQty.Text) AndAlso CLng(txtDisclosedQty.Text) > 0 Then
                Else
                    txtDisclosedQty.Text = ""
                End If
            Else
                txtDisclosedQty.Text = ""
            End If
        End If
        ' Pressing Shift selects the whole quantity text.
        If e.KeyValue = Keys.ShiftKey Then
            txtQty.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' On leaving the box, splits the text at '.' and '-' and joins only the numeric pieces, so the
    ''' separators are dropped. Example: "12.5" becomes "125" and "-40" becomes "40".
    ''' </summary>
    Private Sub txtQty_Leave(sender As Object, e As EventArgs)
        Dim addoofset As Char() = New Char() {"."c, "-"c}
        Dim sboutput As New System.Text.StringBuilder
        sboutput.Append("")
        Dim txt As TextBox = sender

        Dim str As String() = txt.Text.Split(addoofset)

        For int As Integer = 0 To str.Length - 1
            If IsNumeric(str(int)) Then
                sboutput.Append(str(int))
            End If
        Next
        txt.Text = sboutput.ToString()
    End Sub

    Private Sub Buy_Click(sender As Object, e As EventArgs)
        SetBuySellIndicator(Constants.General.BUY)
    End Sub

    Private Sub Sell_Click(sender As Object, e As EventArgs)
        SetBuySellIndicator(Constants.General.SELL)
    End Sub
    ''' <summary>
    ''' Stores the side on the order before repainting, because setBuySellDisplayImage reads the
    ''' side back from the order.
    ''' </summary>
    Public Sub SetBuySellIndicator(ByVal pstrBuySellIndicator As String)
        m_CashOrderEntry.BuySellIndicator = pstrBuySellIndicator
        setBuySellDisplayImage()
    End Sub

    ''' <summary>
    ''' For BUY or SELL (compared case-insensitively), copies the button's back colour onto the
    ''' control and sets the button caption from the resource lookup; any other indicator changes
    ''' nothing.
    ''' </summary>
    Private Sub setBuySellDisplayImage()
        Dim strHexColor As String
        If m_CashOrderEntry.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper() Then
            strHexColor = GUI.CommonFunctions.ConvertColorToHex(Me.btnBuySell.BackColor)
            If Not Me.BackColor.Name = strHexColor Then
                Me.BackColor = ColorTranslator.FromHtml(strHexColor)
            End If
            btnBuySell.Text = GUI.CommonFunctions.GetResourceString()
        ElseIf m_CashOrderEntry.BuySellIndicator.ToUpper() = Constants.General.SELL.ToUpper() Then
            strHexColor = GUI.CommonFunctions.ConvertColorToHex(Me.btnBuySell.BackColor)
            ' For SELL, the colour is skipped only when the control's colour name is already Red.
            If Not Me.BackColor.Name = Color.Red.Name Then
                Me.BackColor = ColorTranslator.FromHtml(strHexColor)
            End If
            btnBuySell.Text = GUI.CommonFunctions.GetResourceString()
        End If
    End Sub

#Region "Search image click"


    ''' <summary>
    ''' Opens the user search of ctlBackOfficeId.
    ''' </summary>
    Private Sub oSearchSymbol_Click(sender As Object, e As EventArgs)
        ctlBackOfficeId.SearchUser()
    End Sub


    ''' <summary>
    ''' When a broker is picked, it is passed to the back-office id control and the id text is
    ''' cleared, so an id tied to the previous broker is not kept. A SelectedIndex of -1 (nothing
    ''' selected) is ignored.
    ''' </summary>
    Private Sub btnSearchBackOfficeId_ComboIndexChanged(sender As Object, e As EventArgs)
        If cmbBackOfficeId.SelectedIndex > -1 Then
            ctlBackOfficeId.CurrentDMA_Broker = cmbBackOfficeId.Text

            ctlBackOfficeId.SetTxtBackOfficeId = ""
        End If
    End Sub
#End Region

#Region "Back Office Id Change Set"
    Public Event BackOfficeIdChanged As IBuySellControl.BackOfficeIdChangedEventHandler Implements IBuySellControl.BackOfficeIdChanged
    ''' <summary>
    ''' True only while ControlSelected raises BackOfficeIdChanged, so ReceiveBackOfficeIdChange
    ''' ignores any id that arrives during that span.
    ''' </summary>
    Private mblnIsTraderBackOfficeIdChangeSet As Boolean
    ''' <summary>
    ''' Applies a back-office id broadcast by another control, and skips it when it equals the
    ''' current id so the text is not rewritten.
    ''' </summary>
    Public Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String) Implements IBuySellControl.ReceiveBackOfficeIdChange
        If Not mblnIsTraderBackOfficeIdChangeSet Then
            If Not pstrBackOfficeId = ctlBackOfficeId.SubUserBackOfficeId Then
                ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' In mode 3, broadcasts this row's back-office id. When OrderPrefSettings(23) is true, copies
    ''' the sub-user detail into OrderPrefSettings(24). Both steps are skipped whenever the current
    ''' stack trace text contains PAGE_LOGON. Afterwards, rebinds the sub-user details combo from
    ''' the approval table.
    ''' </summary>
    Private Sub ControlSelected()
        Dim m_StackTrace As New StackTrace
        If m_StackTrace.ToString.IndexOf(Constants.General.PAGE_LOGON) = -1 Then
            If m_CashOrderEntry.Mode = 3 Then
                ' The flag surrounds the RaiseEvent, so if a handler echoes the id back into
                ' ReceiveBackOfficeIdChange on this same control, the echo is ignored.
                mblnIsTraderBackOfficeIdChangeSet = True
                RaiseEvent BackOfficeIdChanged(Me, ctlBackOfficeId.SubUserBackOfficeId)
                mblnIsTraderBackOfficeIdChangeSet = False
            End If

            Dim isDetailApprovalRequired As Boolean = False

            If Not String.IsNullOrEmpty(m_CashOrderEntry.OrderPrefSettings(23).Trim()) Then
                ' CBool accepts True/False or numeric text; any other text throws, and nothing
                ' here catches it.
                isDetailApprovalRequired = CBool(m_CashOrderEntry.OrderPrefSettings(23).Trim())
            End If

            If isDetailApprovalRequired Then
                ' The detail is stored only when it is not blank and differs from the default
                ' professional value.
                If (Not String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserDetail) AndAlso ctlBackOfficeId.SubUserDetail.Trim <> AllMasters.DefaultProfessional) Then
                    m_CashOrderEntry.OrderPrefSettings(24) = ctlBackOfficeId.SubUserDetail
                End If
            End If
        End If

        ' Nothing below runs while apApprovalDetails is Nothing; when the internal CP codes exist,
        ' they replace the approval table before binding.
        If AllMasters.apApprovalDetails IsNot Nothing Then
            If AllMasters.Masters.dtInternalCPCodes IsNot Nothing Then
                AllMasters.apApprovalDetails = AllMasters.Masters.dtInternalCPCodes
            End If
            cmbSubUserDetails.DataSource = Nothing
            ' When a sub-user detail is present, two filtered views are built. Rows whose PRO
            ' matches the back-office id fill the combo, and the first row whose CLIENT matches
            ' supplies the value to preselect. Single quotes in the id are doubled so the
            ' DataTable filter expression stays valid.
            If ctlBackOfficeId.SubUserDetail <> "" And AllMasters.apApprovalDetails IsNot Nothing Then
                Dim proRowDetails As DataRow() = AllMasters.apApprovalDetails.Select("ExchangeID=" + m_CashOrderEntry.ExchangeID.ToString + " AND MarketID=" + m_CashOrderEntry.MarketID.ToString + " AND PRO='" + Replace(ctlBackOfficeId.SubUserBackOfficeId, "'", "''") + "'")
                Dim selvalue As String = ""
                Dim cliRowDetails As DataRow() = AllMasters.apApprovalDetails.Select("ExchangeID=" + m_CashOrderEntry.ExchangeID.ToString + " AND MarketID=" + m_CashOrderEntry.MarketID.ToString + " AND CLIENT='" + Replace(ctlBackOfficeId.SubUserBackOfficeId, "'", "''") + "'")
                Dim dtClientsList As DataTable = AllMasters.apApprovalDetails.Clone
                For Each proR As DataRow In cliRowDetails
                    dtClientsList.ImportRow(proR)
                Next
                Dim dtProDetails As DataTable = AllMasters.apApprovalDetails.Clone
                Dim dwCliDefault As DataRow() = Nothing
                ' A blank row is added first, so the combo offers an empty choice above the
                ' matched PRO rows.
                dtProDetails.Rows.Add("")
                For Each proR As DataRow In proRowDetails
                    dtProDetails.ImportRow(proR)
                Next
                cmbSubUserDetails.DataSource = Nothing
                ' The combo is bound only when at least one PRO row matched; otherwise it stays
                ' unbound, even though the blank row exists.
                If proRowDetails.Length > 0 Then
                    cmbSubUserDetails.DataSource = New BindingSource(dtProDetails, Nothing)
                Else
                    cmbSubUserDetails.DataSource = Nothing
                End If
                cmbSubUserDetails.DisplayMember = Constants.General.DefaultSubUserDetail
                cmbSubUserDetails.ValueMember = Constants.General.DefaultSubUserDetail
                If dtClientsList.Rows.Count > 0 Then
                    selvalue = dtClientsList.Rows(0).Item(Constants.General.DefaultSubUserDetail)
                End If
                ' Preselection happens only when a matching CLIENT row gives a non-empty value.
                If selvalue <> "" Then
                    cmbSubUserDetails.SelectedValue = selvalue
                End If
            Else
                ' With no sub-user detail, the whole approval table is bound to the combo.
                If ctlBackOfficeId.SubUserDetail = "" Then
                    cmbSubUserDetails.DataSource = AllMasters.apApprovalDetails
                    If AllMasters.apApprovalDetails IsNot Nothing Then
                        cmbSubUserDetails.DisplayMember = AllMasters.apApprovalDetails.Columns(Constants.General.DefaultSubUserDetail).ToString
                        cmbSubUserDetails.ValueMember = AllMasters.apApprovalDetails.Columns(Constants.General.DefaultSubUserDetail).ToString
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub ControleLeave()
    End Sub

#End Region

#Region "Receive Quantity Change"
    Public Event QuantityChanged As IBuySellControl.QuantityChangedEventHandler Implements IBuySellControl.QuantityChanged
    ''' <summary>
    ''' Overwrites the quantity box with a value broadcast by another control, without any
    ''' validation.
    ''' </summary>
    Public Sub ReceiveQuantityChange(ByVal pstrQuantity As String) Implements IBuySellControl.ReceiveQuantityChange
        txtQty.Text = pstrQuantity
    End Sub

    ''' <summary>
    ''' Broadcasts the quantity only in mode 3, the same mode in which ControlSelected broadcasts
    ''' the back-office id.
    ''' </summary>
    Private Sub QuantityChange(sender As Object, e As EventArgs)
        If m_CashOrderEntry.Mode = 3 Then
            RaiseEvent QuantityChanged(Me, txtQty.Text)
        End If
    End Sub
#End Region

    Private Sub CPCodeSelection_Changed(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Choosing PRO forces the default professional id, locks the id control, and clears and
    ''' disables the sub-user combo. Choosing anything else restores the id held in
    ''' mstrTempBackOfficeId once and then empties it, clears an id still equal to the professional
    ''' default, re-enables the id control unless the mode is 2, and asks the control to reset its
    ''' display.
    ''' </summary>
    Private Sub proClientChange(sender As Object, e As EventArgs)
        If cmbClientOrPro.Text = Constants.General.PRO Then
            ctlBackOfficeId.SetTxtBackOfficeId = AllMasters.DefaultProfessional
            ctlBackOfficeId.Enabled = False
            cmbSubUserDetails.Enabled = False
            cmbSubUserDetails.DataSource = Nothing
            cmbSubUserDetails.Text = ""
        Else
            If mstrTempBackOfficeId IsNot Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlBackOfficeId.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""
            End If
            ' The current id is trimmed and upper-cased before it is compared with
            ' DefaultProfessional.
            If (ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper() = AllMasters.DefaultProfessional) Then
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
            If m_CashOrderEntry.Mode <> 2 Then
                If ctlBackOfficeId.Enabled = False Then
                    ctlBackOfficeId.Enabled = True
                End If
            End If
            ctlBackOfficeId.ResetControlDisplay = True
        End If
        If cmbClientOrPro.Text <> Constants.General.PRO Then
            cmbSubUserDetails.Enabled = True
        End If
    End Sub

    Private Sub txtQty_GotFocus(sender As Object, e As EventArgs)
        txtQty.Focus()
    End Sub


    Private Sub GetTickData(sender As Object, e As KeyPressEventArgs)
        ' For ZALVITRO limit orders, or when no order type is chosen, a digit is rejected if appending
        ' it would push the price above 100. For example, "10" followed by "5" gives 105 and is
        ' blocked, while "9" followed by "9" gives 99 and is allowed.
        If AllMasters.Masters.GetExchangeId(m_CashOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE Then
            If (cmbOrderType.Text.Trim.Length = 0 OrElse cmbOrderType.Text = Constants.General.ORDER_TYPE_LIMIT) Then
                If (txtPrice.Text.Trim.Length > 0 AndAlso IsNumeric(txtPrice.Text) AndAlso IsNumeric(e.KeyChar)) Then
                    ' A negative current price blocks every digit; keys that are not digits, such
                    ' as Backspace, skip this check entirely.
                    If (CLng(txtPrice.Text) < 0 OrElse CLng((txtPrice.Text & e.KeyChar)) > 100) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

#Region "Do Full Order Entry"

    ''' <summary>
    ''' Wraps RaiseEvent ForceFullOrderSent so it can be called with a side and an order type.
    ''' </summary>
    Private Sub RaiseForceFullOrderSent(ByVal pstrBuySellIndicator As String, ByVal pstrOrderType As String)
        RaiseEvent ForceFullOrderSent(pstrBuySellIndicator, pstrOrderType)
    End Sub

    ''' <summary>
    ''' When the control has focus and ForceFullOrder accepts the exchange, symbol and series,
    ''' fetches the script and stores its token and SecurityInfo on the order. A failed lookup sets
    ''' both tokens to 0 but leaves SecurityInfo as it was. Exceptions are logged and not rethrown.
    ''' </summary>
    Private Sub DoFullOrderEntry()
        If Not mblnControlHasFocus Then
            Exit Sub
        End If
        Dim oScript As SecurityBase
        Dim iExchangeID As Integer = CInt(AllMasters.Masters.GetExchangeId(cmbExchange.Text))
        Try
            Dim strSeries As String

            ' For ZALVITRO the symbol comes from the segment list and the series is forced to the
            ' equity description. Other exchanges use the market combo text and the series box.
            If ForceFullOrder(iExchangeID, IIf(iExchangeID = CDbl(Constants.General.EX_ZALVITRO_VALUE), cmbMarketSegmentList.Text, cmbMarket.Text), txtSeries.Text) Then
                strSeries = txtSeries.Text
                If (iExchangeID = CDbl(Constants.General.EX_ZALVITRO_VALUE)) Then
                    strSeries = Constants.General.MKT_EQUITY_DESCRIPTION

                End If

                ' Equity is the default market; any other MarketID switches to EGR and empties the
                ' series, so the lookup then runs without a series.
                Dim marketSegment As String = Constants.General.MKT_EQUITY_VALUE

                If m_CashOrderEntry IsNot Nothing Then
                    If (m_CashOrderEntry.MarketID = CDbl(Constants.General.MKT_EQUITY_VALUE)) Then
                        marketSegment = Constants.General.MKT_EQUITY_VALUE
                    Else
                        marketSegment = Constants.General.MKT_EGR_VALUE
                        strSeries = ""
                    End If
                End If
                ' When IsEquity or IsComm is set, the script is read from scripDetails; otherwise
                ' it is read from adminDL with the same arguments.
                If AllMasters.IsEquity OrElse AllMasters.IsComm Then
                    oScript = DirectCast(AllMasters.scripDetails.GetScript(iExchangeID, CInt(marketSegment), IIf(iExchangeID = CDbl(Constants.General.EX_ZALVITRO_VALUE), cmbMarketSegmentList.Text, cmbMarket.Text), strSeries), SecurityBase)
                Else
                    oScript = DirectCast(AllMasters.adminDL.GetScript(iExchangeID, CInt(marketSegment), IIf(iExchangeID = CDbl(Constants.General.EX_ZALVITRO_VALUE), cmbMarketSegmentList.Text, cmbMarket.Text), strSeries), SecurityBase)
                End If

                If oScript IsNot Nothing Then
                    mintScriptToken = CInt(oScript.Id)
                    m_CashOrderEntry.Token = oScript.Id
                    m_CashOrderEntry.SecurityInfo = oScript
                Else
                    mintScriptToken = 0
                    m_CashOrderEntry.Token = 0
                End If

            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(Constants.General.ERROR_Full_Order_Entry_Exception & ex.Message)
            Infrastructure.Logger.WriteLog(Constants.General.ERROR_Full_Order_Entry_Exception & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the selected symbol into a script and fills the row from it: symbol, token,
    ''' SecurityInfo, series display, script code, optional order defaults and a suggested limit
    ''' price. The series starts as the equity description, or as the order's own series in mode 2.
    ''' In mode 2, ForceFullOrder is still called, but nothing is then loaded. Exceptions are logged
    ''' with an empty prefix and swallowed.
    ''' </summary>
    Private Sub LoadScriptDetails()
        If mblnControlHasFocus Then
            Dim oScript As SecurityBase
            Dim iExchangeID As Integer = CInt(AllMasters.Masters.GetExchangeId(cmbExchange.Text))
            Try
                Dim strSeries As String = Constants.General.MKT_EQUITY_DESCRIPTION
                If m_CashOrderEntry.Mode = 2 Then
                    strSeries = m_CashOrderEntry.Series
                End If
                If ForceFullOrder(iExchangeID, IIf(iExchangeID = CDbl(Constants.General.EX_ZALVITRO_VALUE), cmbMarketSegmentList.Text, cmbMarket.Text), strSeries) Then
                    If Not m_CashOrderEntry.Mode = 2 Then
                        If AllMasters.IsEquity OrElse AllMasters.IsComm Then
                            oScript = DirectCast(AllMasters.scripDetails.GetScript(iExchangeID, CInt(Constants.General.MKT_EQUITY_VALUE), IIf(iExchangeID = CDbl(Constants.General.EX_ZALVITRO_VALUE), cmbMarketSegmentList.Text, cmbMarket.Text), strSeries), SecurityBase)
                        Else
                            ' Outside equity and commodity builds, the order's MarketID selects
                            ' the equity or EGR market for the lookup.
                            If m_CashOrderEntry.MarketID = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                                oScript = DirectCast(AllMasters.adminDL.GetScript(iExchangeID, CInt(Constants.General.MKT_EQUITY_VALUE), IIf(iExchangeID = CDbl(Constants.General.EX_ZALVITRO_VALUE), cmbMarketSegmentList.Text, cmbMarket.Text), strSeries), SecurityBase)
                            Else
                                oScript = DirectCast(AllMasters.adminDL.GetScript(iExchangeID, CInt(Constants.General.MKT_EGR_VALUE), IIf(iExchangeID = CDbl(Constants.General.EX_ZALVITRO_VALUE), cmbMarketSegmentList.Text, cmbMarket.Text), strSeries), SecurityBase)
                            End If
                        End If

                        ' For exchanges other than ZALVITRO, a failed lookup is retried with an empty
                        ' series.
                        If iExchangeID <> CDbl(Constants.General.EX_ZALVITRO_VALUE) AndAlso oScript Is Nothing Then
                            If AllMasters.IsEquity OrElse AllMasters.IsComm Then
                                oScript = DirectCast(AllMasters.scripDetails.GetScript(iExchangeID, CInt(Constants.General.MKT_EQUITY_VALUE), cmbMarket.Text, ""), SecurityBase)
                            Else
                                If m_CashOrderEntry.MarketID = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                                    oScript = DirectCast(AllMasters.adminDL.GetScript(iExchangeID, CInt(Constants.General.MKT_EQUITY_VALUE), cmbMarket.Text, ""), SecurityBase)
                                Else
                                    oScript = DirectCast(AllMasters.adminDL.GetScript(iExchangeID, CInt(Constants.General.MKT_EGR_VALUE), cmbMarket.Text, ""), SecurityBase)
                                End If
                            End If
                        Else
                            ' Reached for ZALVITRO, or when the first lookup succeeded. It reloads
                            ' SecurityInfo by token only if it is missing and the exchange, market
                            ' and a positive token are all known.
                            If m_CashOrderEntry.SecurityInfo Is Nothing AndAlso m_CashOrderEntry.Exchange <> "" AndAlso m_CashOrderEntry.Market <> "" AndAlso m_CashOrderEntry.Token > 0 Then
                                m_CashOrderEntry.SecurityInfo = DirectCast(AllMasters.ScripMaster.ScriptDetails.GetScript(Integer.Parse(AllMasters.Masters.GetExchangeId(m_CashOrderEntry.Exchange)), m_CashOrderEntry.Token, Integer.Parse(AllMasters.Masters.GetMarketId(m_CashOrderEntry.Market))), SecurityBase)
                            End If
                        End If

                        If oScript IsNot Nothing Then
                            mintScriptToken = CInt(oScript.Id)
                            m_CashOrderEntry.Symbol = oScript.Symbol
                            m_CashOrderEntry.SecurityInfo = oScript
                            m_CashOrderEntry.Token = oScript.Id
                            ' The order's price is cleared before defaults are applied, so the
                            ' last fallback below uses only a price set afterwards, by
                            ' SetScriptInfoDetails or SetOrderDefaults.
                            m_CashOrderEntry.Price = ""
                            ' ZALVITRO shows the security group in the series box, cast by market:
                            ' ZALVITROSecurity for equity and BSEEGR otherwise.
                            If iExchangeID = CDbl(Constants.General.EX_ZALVITRO_VALUE) Then
                                If m_CashOrderEntry.MarketID = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                                    txtSeries.Text = DirectCast(oScript, ZALVITROSecurity).Group
                                Else
                                    txtSeries.Text = DirectCast(oScript, BSEEGR).Group
                                End If
                            Else
                                txtSeries.Text = oScript.Series
                            End If
                            ' The script code box shows oScript.Token, while the order's Token was
                            ' taken from oScript.Id.
                            txtScriptCode.Text = CStr(oScript.Token)
                            m_CashOrderEntry.SetScriptInfoDetails()
                            ' SetOrderDefaults(True) runs unless the global SkipOrderDefaults is
                            ' set.
                            If Not AllMasters.SkipOrderDefaults Then
                                SetOrderDefaults(True)
                            End If
                            ' Only the LIMIT and SL order types get a suggested price. A buy takes
                            ' the ask price and anything else takes the bid price; each quote is
                            ' fetched twice and used only when it is positive.
                            If cmbOrderType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_LIMIT.ToUpper OrElse cmbOrderType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_SL.ToUpper Then
                                Dim dblPrice As Double = 0
                                If m_CashOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then
                                    If CDbl(AllMasters.MarketData.GetAskPriceFromHash(CStr(m_CashOrderEntry.Token), CStr(m_CashOrderEntry.ExchangeID), CStr(m_CashOrderEntry.MarketID))) > 0 Then
                                        dblPrice = CDbl(AllMasters.MarketData.GetAskPriceFromHash(CStr(m_CashOrderEntry.Token), CStr(m_CashOrderEntry.ExchangeID), CStr(m_CashOrderEntry.MarketID)))
                                    End If
                                Else
                                    If CDbl(AllMasters.MarketData.GetBidPriceFromHash(CStr(m_CashOrderEntry.Token), CStr(m_CashOrderEntry.ExchangeID), CStr(m_CashOrderEntry.MarketID))) > 0 Then
                                        dblPrice = CDbl(AllMasters.MarketData.GetBidPriceFromHash(CStr(m_CashOrderEntry.Token), CStr(m_CashOrderEntry.ExchangeID), CStr(m_CashOrderEntry.MarketID)))
                                    End If
                                End If
                                ' Priority: a non-zero numeric defaultPrice when
                                ' IsDefaultOrdSettings is set, then the market quote, then a
                                ' positive order price, otherwise blank. Example: a defaultPrice
                                ' of "0" with an ask of 101.5 fails the first test, so the box
                                ' gets "101.5".
                                If m_CashOrderEntry.SecurityInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(m_CashOrderEntry.SecurityInfo.defaultPrice) AndAlso IsNumeric(m_CashOrderEntry.SecurityInfo.defaultPrice) AndAlso CDec(m_CashOrderEntry.SecurityInfo.defaultPrice) <> 0 AndAlso m_CashOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                    txtLimitPrice.Text = m_CashOrderEntry.SecurityInfo.defaultPrice
                                ElseIf dblPrice > 0 Then
                                    txtLimitPrice.Text = CStr(dblPrice)
                                ElseIf IsNumeric(m_CashOrderEntry.Price) AndAlso CDbl(m_CashOrderEntry.Price) > 0 Then
                                    txtLimitPrice.Text = m_CashOrderEntry.Price
                                Else
                                    txtLimitPrice.Text = ""
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("" & ex.Message)
                Infrastructure.Logger.WriteLog("" & ex.StackTrace)
            End Try
        End If
    End Sub
#End Region

End Class
End Namespace
