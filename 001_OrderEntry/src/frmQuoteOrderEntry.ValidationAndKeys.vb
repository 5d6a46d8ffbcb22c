' Validates quote strategy order input, handles this form's keys and up/down stepping of quantity
' and price boxes, and starts or resumes Strategy objects on their own threads. The send path runs
' from HotKeyPressed or btnPlaceOrder_Click into PlaceQuoteOrderCall. That method builds a key
' from CStrategy_Key and the security fields, and stores each started Strategy in the shared
' gStrategyColl under that key. The Strategy raises round, quantity and validation events that
' update this form's text boxes. cmbordertype_SelectedIndexChanged reads the status text, sets the
' Start, Stop and Suspend buttons, updates frmQuoteStrategies.TokenColl and reports the status
' through the StrategyStatusChanged event.
#Region "Imports"

Imports System.Threading
Imports Constants
Imports ZALRORO
Imports Utilities
Imports Infrastructure
Imports CommonDialog
Imports Constants.General

#End Region

''' <summary>
''' Quote strategy order entry form. Does not inherit cmpFormOrderEntry.
''' </summary>
''' <remarks></remarks>
Partial Public Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

#Region "Private Variables"
    ''' <summary>
    ''' Security code, market type and m_ExpiryDate are joined to form the security part of the
    ''' strategy key used in PlaceQuoteOrderCall and cmbordertype_SelectedIndexChanged.
    ''' </summary>
    Private m_SecurityCode As Integer
    ''' <summary>
    ''' Selects the validation branch in ValidateOE and how m_ObjScript is cast (SecurityBase for
    ''' equity, ContractBase otherwise) in the up/down handlers.
    ''' </summary>
    Private m_MarketType As Integer
    Private m_Security As String
    Private m_OrderTypeString As String
    Private m_ExpiryMonth As String
    Private m_ExpiryYear As String
    Private m_StrikePrice As String
    Private m_PutOrCall As String
    Private m_ExpiryDate As Long
    ''' <summary>
    ''' Script object for the chosen security; when Nothing, both up/down key handlers do nothing.
    ''' </summary>
    Private m_ObjScript As IScript
    ''' <summary>
    ''' Order entry data handed to each Strategy; when Nothing, PlaceQuoteOrderCall places nothing
    ''' and shows C_MSG_STRATEGY_IN_MEMORY.
    ''' </summary>
    Private m_OrderEntryObject As ArrayList
    ''' <summary>
    ''' When False, ValidateOE also checks the add-position, add-amount and strategy name inputs.
    ''' </summary>
    Dim m_PositionsCreated As Boolean
    ''' <summary>
    ''' PlaceQuoteOrderCall acts only on 1, 2 or 4; 1 and 4 may create a new Strategy, 2 only reuses
    ''' a stored one unless none is found.
    ''' </summary>
    Private m_ComboBuySell As Short
    ''' <summary>
    ''' Details object assigned to each Strategy started or updated by PlaceQuoteOrderCall.
    ''' </summary>
    Private m_StrategyDetails As ZALRORO.StrategyDetails
    ''' <summary>
    ''' Number of orders sent through the hotkeys of the form.
    ''' </summary>
    ''' <remarks></remarks>
    Private m_HotKeySentOrderCount As Integer
    ''' <summary>
    ''' 1 routes the send hotkey to btnOrderFormSend_Click and 2 to btnMarketWatchSend_Click; any
    ''' other value sends nothing.
    ''' </summary>
    Private m_HotKeyPressedInOrderForm As Integer

#End Region

#Region "SetFocus WinAPI"


#End Region


#Region "Validation"

    ''' <summary>
    ''' Checks run in a fixed order and the first failure sets p_Msg and returns False, so only one
    ''' message is reported at a time. Text boxes are compared straight to numbers, which relies on
    ''' VB's implicit string-to-number conversion; non-numeric text there raises a cast exception
    ''' rather than returning False.
    ''' </summary>
    Private Function ValidateOE(ByRef p_Msg As String) As Boolean
        If mainChild.SubUserBackOfficeId.Trim.Length = 0 Then
            p_Msg = C_MSG_USER_ID_EMPTY
            Return False
        End If
        If Me.m_Security.Trim.Length = 0 Then
            p_Msg = C_MSG_SECURITY_EMPTY
            Return False
        End If
        ' Quantity must be non-blank and greater than zero; blank is tested first so the numeric
        ' comparison never sees an empty string.
        If CType(txtQuantity, System.Windows.Forms.TextBox).Text.Trim.Length = 0 OrElse Not CType(txtQuantity, System.Windows.Forms.TextBox).Text > 0 Then
            p_Msg = C_MSG_QTY_EMPTY
            Return False
        End If
        If CType(txtLimitPrice, System.Windows.Forms.TextBox).Text.Trim.Length = 0 Then
            p_Msg = C_MSG_LIMIT_PRICE_EMPTY
            Return False
        End If

        ' A blank limit price is reset to 0 on leaving the box (txtLimitPrice_Leave), so it
        ' usually fails here rather than at the empty check.
        If CType(txtLimitPrice, System.Windows.Forms.TextBox).Text = 0 Then
            p_Msg = C_MSG_LIMIT_PRICE_ZERO
            Return False
        End If

        If CType(txtStopPrice, System.Windows.Forms.TextBox).Text.Trim.Length = 0 Then
            p_Msg = C_MSG_STOP_PRICE_EMPTY
            Return False
        End If

        If CType(txtStopPrice, System.Windows.Forms.TextBox).Text = 0 Then
            p_Msg = C_MSG_STOP_PRICE_ZERO
            Return False
        End If

        ' Equity needs only the order type string; other markets need expiry month, expiry year
        ' and strike price.
        If Me.m_MarketType = MKT_EQUITY_VALUE Then
            If m_OrderTypeString.Trim.Length = 0 Then
                p_Msg = C_MSG_EXPIRY_YEAR_EMPTY
                Return False
            End If
        Else
            If Me.m_ExpiryMonth.Trim.Length = 0 Then
                p_Msg = C_MSG_EXPIRY_MONTH_EMPTY
                Return False
            End If
            If Me.m_ExpiryYear.Trim.Length = 0 Then
                p_Msg = C_MSG_EXPIRY_YEAR_EMPTY
                Return False
            End If
            If Me.m_StrikePrice.Trim.Length = 0 Then
                p_Msg = C_MSG_STRIKE_PRICE_EMPTY
                Return False
            End If
        End If

        ' With either data link connected the live script store validates the security, otherwise
        ' the offline store does; both may fill the passed fields.
        If gDL1Connected OrElse gDL2Connected Then
            If Not gobjUtilityScript.ValidateScript(m_SecurityCode, m_MarketType, m_ExpiryMonth, m_ExpiryYear, m_StrikePrice, m_PutOrCall, Me.m_Security, m_OrderTypeString) Then
                p_Msg = C_MSG_INCORRECT_SECURITY
                Return False
            End If
        Else
            If Not objOfflineScript.ValidateScript(m_SecurityCode, m_MarketType, m_ExpiryMonth, m_ExpiryYear, m_StrikePrice, m_PutOrCall, Me.m_Security, m_OrderTypeString, Nothing) Then
                p_Msg = C_MSG_INCORRECT_SECURITY
                Return False
            End If
        End If
        ' These checks are skipped once positions exist, so an existing strategy can be resent
        ' without re-entering them.
        If Not m_PositionsCreated Then
            If CType(cmbOrderType, System.Windows.Forms.ComboBox).Text.Trim.ToUpper = C_ADD_POS_VALUE.Trim.ToUpper AndAlso CType(txtAddPosition, System.Windows.Forms.TextBox).Text <= 0 Then
                p_Msg = C_MSG_ADD_POS_EMPTY
                Return False
            End If

            If CType(cmbOrderType, System.Windows.Forms.ComboBox).Text.Trim.ToUpper = C_ADD_AMT_VALUE.Trim.ToUpper AndAlso CType(txtAddAmount, System.Windows.Forms.TextBox).Text <= 0 Then
                p_Msg = C_MSG_ADD_AMT_EMPTY
                Return False
            End If

            If CType(CStrategy_Name, System.Windows.Forms.TextBox).Text.Trim.Length = 0 Then
                p_Msg = C_MSG_DURATION_EMPTY
                Return False
            End If
        End If
        Return True
    End Function

#End Region

#Region "Event Control Handlers"

    ''' <summary>
    ''' Checked switches the back office id to the default institution and locks the control.
    ''' Unchecked restores the user's own id and swaps in C_DEFAULT_USER_ID when the restored value
    ''' still matches the default institution.
    ''' </summary>
    Private Sub chkbxOptAccount_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

        If CType(chkbxOptAccount, System.Windows.Forms.CheckBox).Checked Then
            mainChild.SetTxtBackOfficeId = gDefaultInstitution
            CType(mainChild, System.Windows.Forms.Control).Enabled = False
        Else
            mainChild.SetTxtBackOfficeId = gUserConfig.UserBackOfficeId
            If mainChild.SubUserBackOfficeId.Trim.ToUpper = gDefaultInstitution OrElse CType(mainChild, System.Windows.Forms.UserControl).Text.Trim.ToUpper = gDefaultInstitution Then
                mainChild.SetTxtBackOfficeId = C_DEFAULT_USER_ID
            End If

            CType(mainChild, System.Windows.Forms.Control).Enabled = True
            mainChild.ResetControlDisplay = True
        End If

    End Sub

    ''' <summary>
    ''' Keeps stop price equal to limit price plus the book value; for example limit 100.5 and book
    ''' 2 give a stop price of 102.5. The stop price is left unchanged while the book box is blank.
    ''' </summary>
    Private Sub txtLimitPrice_Leave(ByVal sender As Object, ByVal e As EventArgs)
        If CType(txtLimitPrice, System.Windows.Forms.TextBox).Text.Trim.Length = 0 Then
            CType(txtLimitPrice, System.Windows.Forms.TextBox).Text = 0
        End If

        If CType(txtBook, System.Windows.Forms.TextBox).Text.Trim.Length > 0 Then

            CType(txtStopPrice, System.Windows.Forms.TextBox).Text = CDbl(CType(txtLimitPrice, System.Windows.Forms.TextBox).Text) + CDbl(CType(txtBook, System.Windows.Forms.TextBox).Text)

        End If
    End Sub

    ''' <summary>
    ''' Escape hides the form rather than closing it, so its fields and any running strategy stay in
    ''' place; HotKeyPressed also handles Escape for child controls.
    ''' </summary>
    Private Sub frmOrderEntry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyData = Keys.Escape Then
            Me.Hide()
        End If

    End Sub

#Region "Up Down Key Press Events"

    ''' <summary>
    ''' Steps the quantity by one board lot. With a lot of 100, Up on 250 gives 350 and Down gives
    ''' 150. Down on exactly 100 leaves it unchanged, and Down on 50 gives -50, which the negative
    ''' check resets to 100. Non-numeric text raises an exception that is caught and ignored,
    ''' leaving the box as it was.
    ''' </summary>
    Private Sub UD_Box_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim a_tempBoardLot As Long
        Dim lTxtBox As TextBox
        Try
            If Not m_ObjScript Is Nothing Then
                a_tempBoardLot = 0I
                lTxtBox = CType(sender, TextBox)
                If Me.m_MarketType = MKT_EQUITY_VALUE Then
                    a_tempBoardLot = CType(m_ObjScript, SecurityBase).BoardLotQuantity
                Else
                    a_tempBoardLot = CType(m_ObjScript, ContractBase).BoardLotQuantity
                End If

                If e.KeyCode = Keys.Down Then
                    If CInt(lTxtBox.Text) = a_tempBoardLot Then
                    Else
                        lTxtBox.Text = CInt(lTxtBox.Text) - a_tempBoardLot
                    End If

                    If CInt(lTxtBox.Text) < 0 Then
                        lTxtBox.Text = a_tempBoardLot
                    End If

                ElseIf e.KeyCode = Keys.Up Then
                    lTxtBox.Text = CInt(lTxtBox.Text) + a_tempBoardLot
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Buy and sell price boxes both rerun the limit price recalculation on each change.
    ''' </summary>
    Private Sub buy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        txtLimitPrice_TextChanged()
    End Sub

    Private Sub Sell_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        txtLimitPrice_TextChanged()
        Dim lTxt As TextBox = CType(sender, System.Windows.Forms.TextBox)
        ' For currency, once the text is longer than five characters the last
        ' gDigitsAfterDecimalPoint characters are selected so typing replaces the decimal part.
        ' For example "1.23456" with 4 digits selects "3456". In every other case the box just
        ' takes focus.
        If Me.m_MarketType = MKT_CURRENCY_VALUE Then
            If lTxt.Text.Length > 5 Then
                If lTxt.Text.Length > 5 AndAlso gDigitsAfterDecimalPoint > 0 AndAlso lTxt.Text.Length >= gDigitsAfterDecimalPoint Then
                    lTxt.Select(lTxt.Text.Length - gDigitsAfterDecimalPoint, gDigitsAfterDecimalPoint)
                Else
                    lTxt.Focus()
                End If
            Else
                lTxt.Focus()
            End If
        Else
            lTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Steps the price by one tick. The raw TickSize is divided by 100 for equity and other
    ''' non-currency markets, and by 10000000 for currency. For example a TickSize of 5 on equity
    ''' gives a tick of 0.05, so Up on 1.00 gives 1.05.
    ''' </summary>
    Private Sub UD_Price_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim Tick As Double = 0
        Dim lTxtBox As TextBox = CType(sender, TextBox)
        Try
            If Not m_ObjScript Is Nothing Then

                If m_MarketType = MKT_EQUITY_VALUE Then
                    Tick = Double.Parse(CType(m_ObjScript, SecurityBase).TickSize.ToString) / 100
                Else
                    If m_MarketType = MKT_CURRENCY_VALUE Then
                        Tick = Double.Parse(CType(m_ObjScript, ContractBase).TickSize.ToString) / 10000000
                    Else
                        Tick = Double.Parse(CType(m_ObjScript, ContractBase).TickSize.ToString) / 100
                    End If
                End If
                Dim Price As Double
                ' A blank box or the combo placeholder text counts as price 0, so Up starts from
                ' one tick.
                If lTxtBox.Text.Trim.Length = 0 OrElse lTxtBox.Text.Trim = C_COMBO_SELECT Then
                    Price = 0.0
                Else
                    Price = CDbl(lTxtBox.Text)
                End If

                ' Down on a price equal to one tick leaves it unchanged. A price below one tick,
                ' such as 0.03 with tick 0.05, would go negative and is set to STR_ZERO instead.
                If Tick > 0 AndAlso e.KeyCode = Keys.Down Then
                    If Price = Tick Then
                    Else
                        lTxtBox.Text = Price - Tick
                    End If
                    If Price - Tick < 0 Then
                        lTxtBox.Text = STR_ZERO
                    End If
                ElseIf Tick > 0 AndAlso e.KeyCode = Keys.Up Then
                    lTxtBox.Text = Price + Tick
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            ' Failures are logged together with the computed tick so a bad TickSize value can be
            ' traced.
            Logger.WriteLog(C_MSG_PRICE_TICK & ex.Message)
            Logger.WriteLog(C_MSG_PRICE_1 & Tick)
        End Try
    End Sub

#End Region

#End Region

#Region "Strategy Calculations"

    ''' <summary>
    ''' Re-raises ForceFullOrderSent so listeners of this form receive the sub book id and order
    ''' number.
    ''' </summary>
    Private Sub OnForceFullOrderSent(ByVal a_SubBookId As String, ByVal a_BOOrderNo As String)
        RaiseEvent ForceFullOrderSent(a_SubBookId, a_BOOrderNo)
    End Sub

    ''' <summary>
    ''' Sets the key handler to the child control also
    ''' </summary>
    ''' <param name="p_Controls"></param>
    ''' <remarks></remarks>
    Private Sub SetKeyHandler(ByRef p_Controls As Control.ControlCollection)
        ' Walks the whole control tree so every nested control routes its KeyDown to
        ' HotKeyPressed. Calling this again on the same controls adds a second handler, and each
        ' key is then handled twice.
        For Each c As Control In p_Controls
            AddHandler c.KeyDown, AddressOf HotKeyPressed
            If c.Controls.Count > 0 Then
                SetKeyHandler(c.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles the hotkeys pressed on the form and its child controls
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HotKeyPressed(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim a_frmOE As System.Windows.Forms.Form
        Dim l_HndPrevFrm As IntPtr
        ' Outside full screen, fixed keys send: Enter in mode 1, or Ctrl in mode 2 when
        ' CONTROL_ON_ORDER_ENTRY is set. In full screen, the configured key names are compared
        ' with e.KeyCode.ToString, and neither is used unless both are configured.
        If Not gFullScreen Then
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.ControlKey Then
                If (e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Enter) AndAlso m_HotKeyPressedInOrderForm = 1 Then

                    btnOrderFormSend_Click()

                ElseIf e.KeyCode = Keys.ControlKey AndAlso m_HotKeyPressedInOrderForm = 2 AndAlso CONTROL_ON_ORDER_ENTRY Then

                    btnMarketWatchSend_Click()
                End If
            End If
        Else

            If gHotkeyOrderForm.Trim.Length > 0 AndAlso gHotkeyMarketWatch.Trim.Length > 0 Then

                If e.KeyCode.ToString = gHotkeyOrderForm AndAlso m_HotKeyPressedInOrderForm = 1 Then
                    m_HotKeySentOrderCount += 1
                    Logger.WriteLog(C_SEND_CLICK_COUNT & m_HotKeySentOrderCount)
                    btnOrderFormSend_Click()
                ElseIf e.KeyCode.ToString = gHotkeyMarketWatch AndAlso m_HotKeyPressedInOrderForm = 2 Then
                    m_HotKeySentOrderCount += 1
                    Logger.WriteLog(C_SEND_CLICK_COUNT & m_HotKeySentOrderCount)
                    btnMarketWatchSend_Click()
                End If

            End If

        End If


        ' This key routing runs after any send above. Escape hides the form and returns focus to
        ' the visible order detail form, else to the active MDI child, else to the MDI window.
        ' Delete stops here. Ctrl+Tab focuses the order form parent, and any other key is passed
        ' on to the MDI key handler.
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
            If e.KeyCode = Keys.Escape Then
                Me.Visible = False
                If gOrderFormRht IsNot Nothing Then
                    a_frmOE = CType(gOrderFormRht.Item(gOrderDetailForm), GUI.cmpForm)
                    If Not a_frmOE Is Nothing AndAlso a_frmOE.Visible AndAlso Not a_frmOE.Handle = IntPtr.Zero Then
                        l_HndPrevFrm = a_frmOE.Handle
                        SetFocus(CType(l_HndPrevFrm.ToInt64(), System.IntPtr))
                        Exit Sub
                    End If
                End If
                If mainMDI.ActiveMdiChild IsNot Nothing AndAlso mainMDI.ActiveMdiChild.Visible AndAlso Not mainMDI.ActiveMdiChild.Handle = IntPtr.Zero Then
                    l_HndPrevFrm = mainMDI.ActiveMdiChild.Handle
                    SetFocus(CType(l_HndPrevFrm.ToInt64(), System.IntPtr))
                Else
                    l_HndPrevFrm = mainMDI.Handle
                    SetFocus(CType(l_HndPrevFrm.ToInt64(), System.IntPtr))
                End If
            End If
        Else
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                mainMDI.setFocusToOrdFormParent()
            Else
                mainMDI.frmMDI_KeyDown(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles buttonpressed click event
    ''' <para>Called from order form on place order button pressed event</para>
    ''' </summary>
    ''' <remarks>Calls order placement function</remarks>
    Private Function btnPlaceOrder_Click() As Boolean
        Dim a_returnStatus As Boolean = True
        ' Dispatches on the order type text. The add-position value goes to PlaceQuoteOrderCall's
        ' second argument (p_Duration) and the add-amount value to its first (p_Rounds). An
        ' unrecognised type places nothing and returns True.
        If CType(cmbOrderType, System.Windows.Forms.ComboBox).Text.Trim.ToUpper = C_COMBO_NORMAL.ToUpper() Then
            a_returnStatus = PlaceQuoteOrderCall()
        ElseIf CType(cmbOrderType, System.Windows.Forms.ComboBox).Text.Trim.ToUpper = C_ADD_POS_VALUE.Trim.ToUpper Then
            If CInt(CType(txtAddPosition, System.Windows.Forms.TextBox).Text) > 0 Then
                a_returnStatus = PlaceQuoteOrderCall(, CInt(CType(txtAddPosition, System.Windows.Forms.TextBox).Text))
                If a_returnStatus Then
                    ' The created time is stamped only for a successful add-position placement.
                    Me.lblCreatedTime.Text = Now.ToString
                End If
            Else
                a_returnStatus = False
                MyMessage.Show(C_MSG_ADD_POS_EMPTY, gCommonMsg, Me.Text, CustomDialogIcons.Information)
            End If
        ElseIf CType(cmbOrderType, System.Windows.Forms.ComboBox).Text.Trim.ToUpper = C_ADD_AMT_VALUE.Trim.ToUpper Then
            If CInt(CType(txtAddAmount, System.Windows.Forms.TextBox).Text) > 0 Then
                a_returnStatus = PlaceQuoteOrderCall(CInt(CType(txtAddAmount, System.Windows.Forms.TextBox).Text))
            Else
                a_returnStatus = False

                MyMessage.Show(C_MSG_ADD_AMT_EMPTY, gCommonMsg, Me.Text, CustomDialogIcons.Information)
            End If
        End If
        Return a_returnStatus
    End Function

    ''' <summary>
    ''' places the order by filling strategy details and calling strategy run
    ''' </summary>
    ''' <param name="p_Rounds">number of rounds</param>
    ''' <param name="p_Duration">strategy duration</param>
    ''' <returns>returns true if order is placed</returns>
    ''' <remarks>called by place order click event handler</remarks>
    Private Function PlaceQuoteOrderCall(Optional ByVal p_Rounds As Long = 0, _
                                             Optional ByVal p_Duration As Double = 0) As Boolean
        Dim l_Status As Boolean = True
        If Not m_OrderEntryObject Is Nothing Then
            Dim l_Strategy As Strategy = Nothing
            Dim l_Msg As String = String.Empty
            Dim l_SecDetStr As String
            Dim l_StrategyKey As String
            ' Builds the key as strategy key, security code, market type and expiry date, each
            ' joined by C_TOKEN_SEPERATOR; for example "Q1", 500, 1 and 123 give "Q1", "500", "1",
            ' "123" with separators between them.
            l_SecDetStr = CStr(m_SecurityCode) & C_TOKEN_SEPERATOR & CStr(m_MarketType) & C_TOKEN_SEPERATOR & CStr(m_ExpiryDate)
            l_StrategyKey = CStrategy_Key.Text & C_TOKEN_SEPERATOR & l_SecDetStr
            ' Values 1 and 4 build and start a new Strategy only when none is stored under the
            ' same key. Otherwise the stored one is updated and resumed or restarted as for 2.
            If (m_ComboBuySell = 1 OrElse m_ComboBuySell = 4) AndAlso Not gStrategyColl.Contains(l_StrategyKey) Then
                l_Strategy = New Strategy(m_OrderEntryObject, CType(CStrategy_Name, System.Windows.Forms.TextBox).Text.Trim, p_Rounds, p_Duration, CLng(CType(txtQuantity, System.Windows.Forms.TextBox).Text.Trim), l_SecDetStr, CDbl(CType(txtBook, System.Windows.Forms.TextBox).Text))

                AddHandler l_Strategy.Event_ExecutedRoundsChanged, AddressOf SetExecutedRounds
                AddHandler l_Strategy.Event_PendingRoundsChanged, AddressOf SetPendingRounds
                AddHandler l_Strategy.Event_ExecutedQtyChanged, AddressOf SetExecutedQuantity
                AddHandler l_Strategy.Event_PendingQtyChanged, AddressOf SetPendingQuantity
                AddHandler l_Strategy.ValidationFailed, AddressOf ValidationFailed

                ' Each Strategy runs on its own thread, named with the strategy name plus the key
                ' so it can be told apart in logs and debuggers.
                Dim l_Thread As New Thread(AddressOf l_Strategy.Run)
                l_Thread.Name = CType(CStrategy_Name, System.Windows.Forms.TextBox).Text.Trim & C_TOKEN_SEPERATOR & l_StrategyKey
                l_Strategy.StrategyDetails = m_StrategyDetails
                l_Strategy.StrategyThread = l_Thread
                l_Strategy.OrderEntryForm = Me
                l_Strategy.StartThread(l_Msg)
            ElseIf m_ComboBuySell = 1 OrElse m_ComboBuySell = 2 OrElse m_ComboBuySell = 4 Then
                l_Strategy = CType(gStrategyColl(l_StrategyKey), Strategy)
                If Not l_Strategy Is Nothing Then
                    ' The stored strategy is suspended before its details, rounds and duration are
                    ' replaced, so Run does not read them half-updated.
                    l_Strategy.SuspendThread()
                    l_Strategy.StrategyDetails = m_StrategyDetails
                    l_Strategy.OrderEntry = m_OrderEntryObject
                    l_Strategy.NoOfRounds = p_Rounds
                    l_Strategy.Duration = p_Duration
                    ' A stopped .NET thread cannot be restarted, so a fresh thread is made for
                    ' Run; otherwise the suspended thread is resumed.
                    If l_Strategy.ThreadState = Threading.ThreadState.Stopped Then
                        Dim l_Thread As New Thread(AddressOf l_Strategy.Run)
                        l_Thread.Name = CType(CStrategy_Name, System.Windows.Forms.TextBox).Text.Trim & C_TOKEN_SEPERATOR & l_StrategyKey
                        l_Strategy.StrategyThread = l_Thread
                        l_Strategy.StartThread(l_Msg)
                    Else
                        l_Strategy.ResumeThread()
                    End If
                Else
                    ' Reached when the collection has no Strategy under this key. A new one is
                    ' built and started, and StrategyStarted is set on success so the next status
                    ' change reports it as newly started.
                    l_Strategy = New Strategy(m_OrderEntryObject, CType(CStrategy_Name, System.Windows.Forms.TextBox).Text.Trim, p_Rounds, p_Duration, CLng(CType(txtQuantity, System.Windows.Forms.TextBox).Text.Trim), l_SecDetStr, CDbl(CType(txtBook, System.Windows.Forms.TextBox).Text))
                    AddHandler l_Strategy.Event_ExecutedRoundsChanged, AddressOf SetExecutedRounds
                    AddHandler l_Strategy.Event_PendingRoundsChanged, AddressOf SetPendingRounds
                    AddHandler l_Strategy.Event_ExecutedQtyChanged, AddressOf SetExecutedQuantity
                    AddHandler l_Strategy.Event_PendingQtyChanged, AddressOf SetPendingQuantity
                    AddHandler l_Strategy.ValidationFailed, AddressOf ValidationFailed
                    Dim l_Thread As Thread
                    l_Thread = New Thread(AddressOf l_Strategy.Run)
                    l_Thread.Name = CType(CStrategy_Name, System.Windows.Forms.TextBox).Text.Trim & C_TOKEN_SEPERATOR & l_StrategyKey
                    l_Strategy.StrategyThread = l_Thread
                    l_Strategy.OrderEntryForm = Me
                    l_Strategy.StrategyDetails = m_StrategyDetails
                    l_Strategy.OrderEntry = m_OrderEntryObject
                    l_Strategy.NoOfRounds = p_Rounds
                    l_Strategy.Duration = p_Duration
                    l_Strategy.StartThread(l_Msg)
                    If l_Msg Is Nothing OrElse l_Msg.Trim.Length = 0 Then
                        l_Strategy.StrategyStarted = True
                    End If
                End If
            End If
            ' Any message from StartThread means the start failed: it is shown and False is
            ' returned. Otherwise the strategy is stored the first time under its key, and
            ' StartTime is set only then.
            If Not l_Msg Is Nothing AndAlso l_Msg.Trim.Length > 0 Then
                l_Status = False
                MyMessage.Show(l_Msg, gCommonMsg, Me.Text, CustomDialogIcons.Information)
            Else
                If Not gStrategyColl.Contains(l_StrategyKey) Then
                    gStrategyColl.Add(l_StrategyKey, l_Strategy)
                    l_Strategy.StartTime = Now
                End If
            End If
        Else
            l_Status = False
            MyMessage.Show(C_MSG_STRATEGY_IN_MEMORY, gCommonMsg, Me.Text, CustomDialogIcons.Information)
        End If
        Return l_Status
    End Function

    ''' <summary>
    ''' Event handlers for Strategy progress; BUY_VALUE updates the buy box and any other side value
    ''' updates the sell box.
    ''' </summary>
    Private Sub SetExecutedRounds(ByVal a_BuySell As Short, ByVal p_Rounds As Long)
        If a_BuySell = BUY_VALUE Then
            txtBuyExecutedRounds.Text = p_Rounds
        Else
            txtSellExecutedRounds.Text = p_Rounds
        End If
    End Sub

    Private Sub SetPendingRounds(ByVal a_BuySell As Short, ByVal p_Rounds As Long)
        If a_BuySell = BUY_VALUE Then
            txtBuyPendingRounds.Text = p_Rounds
        Else
            txtSellPendingRounds.Text = p_Rounds
        End If
    End Sub

    Private Sub SetExecutedQuantity(ByVal a_BuySell As Short, ByVal p_Qty As Long)
        If a_BuySell = BUY_VALUE Then
            txtBuyExecutedQty.Text = p_Qty
        Else
            txtSellExecutedQty.Text = p_Qty
        End If
    End Sub

    Private Sub SetPendingQuantity(ByVal a_BuySell As Short, ByVal p_Qty As Long)
        If a_BuySell = BUY_VALUE Then
            txtBuyPendingQty.Text = p_Qty
        Else
            txtSellPendingQty.Text = p_Qty
        End If
    End Sub

    ''' <summary>
    ''' Shows the failure, adding the reason when one is given, and puts the status text back to
    ''' Active so the start button is offered again.
    ''' </summary>
    Private Sub ValidationFailed(ByVal Reason As String)
        If Reason Is Nothing OrElse Reason.Trim.Length = 0 Then
            MyMessage.Show(C_MSG_STRATEGY_VALIDATION_FAILED, gCommonMsg, Me.Text, CustomDialogIcons.Information)
        Else
            MyMessage.Show(C_MSG_STRATEGY_VALIDATION_FAILED & Reason, gCommonMsg, Me.Text, CustomDialogIcons.Information)
        End If
        txtstatus.Text = GetStatusString(C_STATUS_ACTIVE)
    End Sub

    Private Sub cmbordertype_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim a_TokenSecurity As String
        Dim a_TokenStrategy As String
        ' The security token and the strategy key use the same layout as in PlaceQuoteOrderCall so
        ' the same Strategy is found. a_SecStrat orders the parts differently (expiry, code, type)
        ' and is the form used in frmQuoteStrategies.TokenColl.
        a_TokenSecurity = CStr(m_SecurityCode) & C_TOKEN_SEPERATOR & CStr(m_MarketType) & C_TOKEN_SEPERATOR & CStr(m_ExpiryDate)
        a_TokenStrategy = CStrategy_Key.Text & C_TOKEN_SEPERATOR & a_TokenSecurity
        Dim a_SecStrat As String = CStr(m_ExpiryDate) & C_TOKEN_SEPERATOR & CStr(m_SecurityCode) & C_TOKEN_SEPERATOR & CStr(m_MarketType)
        ' Active allows only Start and drops the token; Suspended allows Stop and Suspend and adds
        ' the token; Stopped allows Start and Suspend and leaves the token list alone.
        If GetStatusID(txtstatus.Text) = C_STATUS_ACTIVE Then
            CType(btnStartStrategy, System.Windows.Forms.Control).Enabled = True
            CType(btnStopStrategy, System.Windows.Forms.Control).Enabled = False
            CType(btnSuspendStrategy, System.Windows.Forms.Control).Enabled = False
            If frmQuoteStrategies.TokenColl.Contains(a_SecStrat) Then
                frmQuoteStrategies.TokenColl.Remove(a_SecStrat)
            End If
        ElseIf GetStatusID(txtstatus.Text) = C_STATUS_SUSPENDED Then
            CType(btnStopStrategy, System.Windows.Forms.Control).Enabled = True
            CType(btnSuspendStrategy, System.Windows.Forms.Control).Enabled = True
            CType(btnStartStrategy, System.Windows.Forms.Control).Enabled = False
            If Not frmQuoteStrategies.TokenColl.Contains(a_SecStrat) Then
                frmQuoteStrategies.TokenColl.Add(a_SecStrat)
            End If
        ElseIf GetStatusID(txtstatus.Text) = C_STATUS_STOPPED Then
            CType(btnStopStrategy, System.Windows.Forms.Control).Enabled = False
            CType(btnStartStrategy, System.Windows.Forms.Control).Enabled = True
            CType(btnSuspendStrategy, System.Windows.Forms.Control).Enabled = True
        End If
        If gStrategyColl.Count > 0 Then
            Dim l_Strategy As Strategy = CType(gStrategyColl(a_TokenStrategy), Strategy)
            If Not l_Strategy Is Nothing Then
                Dim l_StrategyDetails As ZALRORO.StrategyDetails = l_Strategy.StrategyDetails
                If Not l_StrategyDetails Is Nothing Then
                    ' The status text is copied into the strategy details before the event is
                    ' raised. The StrategyStarted flag is reported once as True and then cleared,
                    ' so later changes report False.
                    l_StrategyDetails.Status = Me.txtstatus.Text.Trim
                    If l_Strategy.StrategyStarted Then
                        RaiseEvent StrategyStatusChanged(l_StrategyDetails, True)
                        l_Strategy.StrategyStarted = False
                    Else
                        RaiseEvent StrategyStatusChanged(l_StrategyDetails, False)
                    End If
                End If
            End If
        End If
    End Sub

#End Region

End Class
