' Handles the command buttons of the trading-rights page. OK checks the dealer, exchange, market,
' segment and strike-price choices, copies the chosen script into the detail fields, and sends the
' record to the server. It uses the add service when no trading-right ID is held and the edit
' service otherwise. A failed reply that carries an ID lets the user retry, which loads that right
' through CallRequestForEdit and refills the fields. The strike-price button sets up the
' strike-price picker for the selected exchange, market and segment, while adding a new right and
' leaving the market combo both pass exchange and market IDs to CallForwardRequest.
Imports CommonDialog
Imports GUI
Partial Public Class TradingRights
    Inherits cmpUserControl

    ''' <summary>The window that hosts this page, whose caption and cursor the page uses.</summary>
    Private ReadOnly Property frmTradingRights As Form
        Get
            ' FindForm returns Nothing while the page is not placed on a form, so every caller
            ' that reads Text or sets Cursor through this property needs the page to be hosted
            ' first.
            Return FindForm()
        End Get
    End Property

#Region " Command Button Event Handlers "
    ''' <summary>
    ''' Each check below shows a message and returns on failure, so the server is called only after
    ''' all of them pass.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim arrReponse() As String
        Dim lstrReply As String = a.f.뽓()

        ' Both IDs are held as strings but are compared with numbers below, as in lstrSegmentId =
        ' 0, so VB converts the string to a number for each comparison.
        Dim lstrMarketId As String = UtilityEMS.GetMarketId(CType(cmbMarket, ComboBox))
        Dim lstrSegmentId As String = UtilityEMS.GetSegmentId(CType(cmbSegment, ComboBox))

        ' The account check only shows a message, while the dealer and exchange checks also move
        ' focus to the failing combo.
        If CType(txtAccount, TextBox).Text.Trim = a.f.뽓() Then
            MyMessage.Show(a.f.뾜뽄(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If CType(cmbDealer, ComboBox).Text.Trim = a.f.뽓() Then
            MyMessage.Show(a.f.뼹뾀(), a.f.뽓(), Me.Text, CustomDialogIcons.Exclamation)
            cmbDealer.Focus()
            Exit Sub
        End If

        ' The exchange is refused when its text equals either of two fixed values, one of which is
        ' also used for the market and segment combos further down.
        If CType(cmbExchange, ComboBox).Text.Trim = a.f.뽓() OrElse CType(cmbExchange, ComboBox).Text.Trim = a.f.뾕() Then
            MyMessage.Show(a.f.뼹뾂(), a.f.뽓(), Me.Text, CustomDialogIcons.Exclamation)
            cmbExchange.Focus()
            Exit Sub
        End If

        ' For markets above equity, choosing a strike price or an option type without a segment
        ' (segment ID 0) is refused.
        If lstrMarketId > Constants.General.MKT_EQUITY_VALUE Then
            If (cmbStrikePrice.DisplayStrikePrice > 0 OrElse cmbStrikePrice.OptionType <> a.f.뽓()) AndAlso lstrSegmentId = 0 Then
                MyMessage.Show(a.f.뼹뾖(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        End If

        ' A segment may not be combined with the market whose ID equals a.f.뽷().
        If lstrSegmentId > 0 AndAlso lstrMarketId = a.f.뽷() Then
            MyMessage.Show(a.f.뼹뼰(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' When an option type is set, a segment, instrument and symbol are required. The next
        ' block requires the same three when a strike price is set, plus an expiry and an option
        ' type. Example: a strike price of 100 with the option type unset skips this block because
        ' OptionType still equals the blank value, then fails at the last check of the next block.
        If lstrMarketId > Constants.General.MKT_EQUITY_VALUE AndAlso cmbStrikePrice.OptionType <> a.f.뽓() Then
            If lstrSegmentId <= 0 Then
                MyMessage.Show(a.f.뼹뽨(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
                Exit Sub
            ElseIf cmbStrikePrice.InstrumentName = a.f.뽓() Then
                MyMessage.Show(a.f.뼹뼿(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
                Exit Sub
            ElseIf cmbStrikePrice.Symbol.Trim.Length <= 0 Then
                MyMessage.Show(a.f.뼹뼽(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        End If

        If lstrMarketId > Constants.General.MKT_EQUITY_VALUE AndAlso cmbStrikePrice.DisplayStrikePrice > 0 Then
            If lstrSegmentId <= 0 Then
                MyMessage.Show(a.f.뼹뽨(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
                Exit Sub
            ElseIf cmbStrikePrice.InstrumentName = a.f.뽓() Then
                MyMessage.Show(a.f.뼹뼿(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
                Exit Sub
            ElseIf cmbStrikePrice.Symbol.Trim.Length <= 0 Then
                MyMessage.Show(a.f.뼹뼽(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
                Exit Sub
            ElseIf cmbStrikePrice.ExpiryDate = a.f.뽓() Then
                MyMessage.Show(a.f.뼹뾛(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
                Exit Sub
            ElseIf cmbStrikePrice.OptionType = a.f.뽓() Then
                MyMessage.Show(a.f.뼹뾔(), a.f.뽓(), Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        End If

        ' *** added new code for clear the field because script display for EGR market. specs-19 ***
        If lstrMarketId <> Constants.General.MKT_EGR_VALUE AndAlso (UtilityEMS.GetSegmentId(CType(cmbSegment, ComboBox)) > Constants.General.SGT_EQUITY_VALUE OrElse lstrMarketId > Constants.General.MKT_EQUITY_VALUE) Then
            ' The four script fields are cleared first, so a choice left over from an earlier
            ' submit cannot carry into this record.
            txtExpiry.Text = a.f.뽓()
            txtInstrumentName.Text = a.f.뽓()
            txtStrikePrice.Text = a.f.뽓()
            txtOptType.Text = a.f.뽓()

            ' With no instrument and no expiry chosen, only a placeholder is written: the options
            ' segment gets expiry 0, and the futures segment gets strike -1.
            If cmbStrikePrice.InstrumentName = a.f.뽓() AndAlso cmbStrikePrice.ExpiryDate = a.f.뽓() Then
                If lstrSegmentId = Constants.General.SGT_OPTIONS_VALUE Then
                    txtExpiry.Text = 0
                ElseIf lstrSegmentId = Constants.General.SGT_FUTURES_VALUE Then
                    txtStrikePrice.Text = -1
                End If
            Else
                ' The expiry is converted to its long form using the exchange and market IDs read
                ' again from the combo text.
                txtExpiry.Text = mobjUtilityScript.GetLongExpiryDateForScript(UtilityEMS.GetExchangeId(cmbExchange.Text), cmbStrikePrice.ExpiryDate, UtilityEMS.GetMarketId(cmbMarket.Text))
                txtInstrumentName.Text = cmbStrikePrice.InstrumentName

                ' An actual strike equal to a.f.뽆() is written as blank rather than copied.
                If cmbStrikePrice.ActualStrikePrice = a.f.뽆() Then
                    txtStrikePrice.Text = a.f.뽓()
                Else
                    txtStrikePrice.Text = cmbStrikePrice.ActualStrikePrice
                End If
                txtOptType.Text = cmbStrikePrice.OptionType
            End If
            ' The symbol is cleared and then set from the picker, and the instrument type is
            ' blanked.
            txtSymbol.Text = a.f.뽓()
            cmbInstrumentType.Text = a.f.뽓()
            txtSymbol.Text = cmbStrikePrice.Symbol

        Else
            ' This branch runs when the market is EGR, or when neither the segment nor the market
            ' is above equity. The inner test is true when the segment or the market equals
            ' equity, or the market is EGR, and then the four script fields are cleared.
            If Not (UtilityEMS.GetSegmentId(CType(cmbSegment, ComboBox)) <> Constants.General.SGT_EQUITY_VALUE AndAlso lstrMarketId <> Constants.General.MKT_EQUITY_VALUE) OrElse lstrMarketId = Constants.General.MKT_EGR_VALUE Then
                txtInstrumentName.Text = a.f.뽓()
                txtExpiry.Text = a.f.뽓()
                txtStrikePrice.Text = a.f.뽓()
                txtOptType.Text = a.f.뽓()
            End If
        End If

        ' A blank market is filled in from the segment and instrument name.
        If cmbMarket.Text.Trim.Length = 0 OrElse cmbMarket.Text.Trim = a.f.뾕() Then
            cmbMarket.Text = UtilityEMS.GetMarketString(UtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegmentId, cmbStrikePrice.InstrumentName))
        End If

        ' A segment ID of -1 means no segment, so the segment text is rewritten only for a real
        ' ID.
        If lstrSegmentId <> -1 Then
            cmbSegment.Text = UtilityEMS.GetSegmentString(lstrSegmentId)
        End If

        ' The record helper is built from mstrNAVData only once. PopulateRecord runs after the
        ' helper exists because the column-name and data rows are read from it next.
        If mobjRecordHelper Is Nothing Then
            mobjRecordHelper = New RecordSplitter.RecordHelper(mstrNAVData)
        End If
        PopulateRecord()

        Dim arrColumnCounter() As String = mobjRecordHelper.getRecord(Constants.General.ROW_COLUMN_NAME)
        Dim arrColumnData() As String = mobjRecordHelper.getRecord(Constants.General.ROW_DATA_START)
        ' Each ReDim Preserve raises the upper bound to Length + 2, which adds three elements.
        ' Example: 10 columns become 13, and the new slots hold Nothing.
        ReDim Preserve arrColumnCounter(arrColumnCounter.Length + 2)
        ReDim Preserve arrColumnData(arrColumnData.Length + 2)

        ' A thrown call shows its message and leaves the handler without reading a reply.
        Try
            ' A held ID of 0 means a new right, so the add service is called; any other ID goes to
            ' the edit service.
            If mlngTradingRightsID = 0 Then
                lstrReply = cmiClient.GetDataFromServer(Constants.TradingRights.SERVLET_NAME_ADD_TRADING_RIGHT, arrColumnCounter, arrColumnData, False, Nothing)
            Else
                lstrReply = cmiClient.GetDataFromServer(Constants.TradingRights.SERVLET_NAME_EDIT_TRADING_RIGHT, arrColumnCounter, arrColumnData, False, Nothing)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, a.f.뽓(), frmTradingRights.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End Try

        ' The reply is split on '|'. Field 0 is the status flag and field 1 is the message. On
        ' failure, an optional field 2 may hold an existing trading-right ID.
        arrReponse = lstrReply.Split("|"c)
        If arrReponse(0) <> Constants.General.SUCCESS_FLAG Then
            MyMessage.Show(arrReponse(1).ToString, a.f.뽓(), frmTradingRights.Text, CustomDialogIcons.Exclamation)

            If arrReponse.Length >= 3 Then

                ' Field 2 is read as an ID only when its upper-case form differs from both fixed
                ' values. CLng then converts it, and only a positive result offers the retry
                ' prompt.
                If arrReponse(2).ToUpper <> a.f.뾜뽺() And arrReponse(2).ToUpper <> a.f.뽓() Then

                    mlngTradingRightsID = CLng(arrReponse(2).ToString)

                    If mlngTradingRightsID > 0 Then
                        ' Retry sets the flag to send the save request to the exchange, then loads
                        ' the existing right and refills the page. Cancel clears errors, drops the
                        ' record helper and hides the trading-rights view of the list.
                        Dim loResult As CustomDialogResults = MyMessage.Show(a.f.뾜뽵(), a.f.뽓(), frmTradingRights.Text, CustomDialogButtons.RetryCancel, CustomDialogIcons.Warning)
                        If loResult = CustomDialogResults.Retry Then
                            mblnSaveRequestToExchange = True
                            ClearErrors(Me.Controls)
                            CallRequestForEdit(CInt(mlngTradingRightsID))
                            ' CallRequestForEdit sets mobjRecordHelper to Nothing when its call
                            ' throws, and this test skips the refill in that case.
                            If mobjRecordHelper IsNot Nothing Then
                                Fill_ManageExisting()
                                PopulateDataAtFields()
                            End If

                            ' With the parent-order flag set, colour codes are filled with level 2
                            ' when a dealer is set but the account and exchange are both blank.
                            ' They are filled with level 1 when the account and exchange are both
                            ' set. These tests use And, so every operand is evaluated.
                            If txtDealerCode.Text <> a.f.뽓() And (txtAccount.Text = a.f.뽓() And txtExchange.Text = a.f.뽓()) Then  'Also ParentOrder is true

                                If mblnParentOrder = True Then
                                    Dim loControl As GUI.cmpCombobox = cmbColorCode
                                    FillRelativeComboWithColorCodes(loControl, 2)
                                    ChangeBackColor(loControl)
                                End If
                            Else
                                If txtAccount.Text <> a.f.뽓() And txtExchange.Text <> a.f.뽓() Then  'Also ParentOrder is true
                                    If mblnParentOrder = True Then
                                        Dim loControl As GUI.cmpCombobox = cmbColorCode
                                        FillRelativeComboWithColorCodes(loControl, 1)
                                        ChangeBackColor(loControl)
                                    End If
                                End If
                            End If
                        Else
                            ClearErrors(Me.Controls)
                            mobjRecordHelper = Nothing
                            If mobjDisplayList IsNot Nothing Then
                                mobjDisplayList.ShowTradingRights = False
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' On success, a page opened from another control closes its host form, shows that
            ' control again and flags the list for refresh. Otherwise the list hides the
            ' trading-rights view and reloads its data.
            MyMessage.Show(arrReponse(1).ToString(), a.f.뽓(), frmTradingRights.Text, CustomDialogIcons.Information)

            ClearErrors(Me.Controls)

            If mobjDialogOpenedFromOtherControl IsNot Nothing Then
                frmTradingRights.Close()
                mobjDialogOpenedFromOtherControl.Visible = True

                If mobjDisplayList IsNot Nothing Then
                    mobjDisplayList.DoRefresh = True
                End If
            Else
                If mobjDisplayList IsNot Nothing Then
                    mobjDisplayList.ShowTradingRights = False
                    mobjDisplayList.GetData()
                End If
            End If
        End If
        ' This line is reached only by paths that do not exit early, so the validation and
        ' exception exits above leave the button's Enabled state as it was.
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Only the ID is sent, in slot 0 of four-element arrays, and the other slots stay Nothing. The
    ''' caller converts a Long ID with CInt, so an ID above the Integer range raises an
    ''' OverflowException there. On a thrown call the helper is set to Nothing so the caller can
    ''' tell that nothing was loaded.
    ''' </summary>
    Private Sub CallRequestForEdit(ByVal alngTradeRightId As Integer)
        Dim arrColumnCounter(3) As String
        Dim arrColumnData(3) As String
        Dim lstrReply As String = a.f.뽓()
        arrColumnCounter(0) = Constants.TradingRights.f_Id
        arrColumnData(0) = CStr(alngTradeRightId)

        Try
            lstrReply = cmiClient.GetDataFromServer(Constants.TradingRights.SERVLET_NAME_PRE_EDIT_TRADING_RIGHT, arrColumnCounter, arrColumnData, False, Nothing)
        Catch ex As Exception
            MyMessage.Show(ex.Message, a.f.뽓(), frmTradingRights.Text, CustomDialogIcons.Exclamation)
            mobjRecordHelper = Nothing
            Exit Sub
        End Try

        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrReply)
    End Sub

    ''' <summary>
    ''' Three branches depend on the segment and market text. Equity segment or EGR market fills the
    ''' strike info directly and locks the picker. Futures, options and commodity segments load the
    ''' picker fully. Any other non-equity market loads expiries and instruments but no symbols.
    ''' </summary>
    Private Sub cmdStrikePrice_Click(ByVal aobjSender As Object, ByVal e As EventArgs)
        If CType(cmbSegment, ComboBox).Text.ToUpper = Constants.General.SGT_EQUITY.ToUpper() OrElse UtilityEMS.GetMarketId(cmbMarket.Text) = Constants.General.MKT_EGR_VALUE Then

            PopulateStrikePriceInfoBasedOnExchangeAndMarket(cmbStrikePrice)

            cmbStrikePrice.Enabled = False
            CType(rdbAllStrikePrice, GUI.cmpRadioButton).Enabled = False
            CType(cmbLowerStrikePrice, GUI.cmpCombobox).Enabled = False
            cmdUpperStrikePrice.Enabled = True
            cmdLowerStrikePrice.Enabled = True
        ElseIf CType(cmbSegment, ComboBox).Text.ToUpper = Constants.General.SGT_FUTURES.ToUpper() OrElse CType(cmbSegment, ComboBox).Text.ToUpper = Constants.General.SGT_OPTIONS.ToUpper() OrElse CType(cmbSegment, ComboBox).Text.ToUpper = Constants.General.SGT_COMM_CASH.ToUpper() OrElse CType(cmbSegment, ComboBox).Text.ToUpper = Constants.General.SGT_COMM_FUTURES.ToUpper() OrElse CType(cmbSegment, ComboBox).Text.ToUpper = Constants.General.SGT_COMM_OPTIONS.ToUpper() Then
            If mblnRetainSymbol = False Then
                CType(txtSymbol, TextBox).Text = a.f.뽓()
            End If

            CType(cmbInstrumentType, ComboBox).Text = a.f.뽓()

            cmdUpperStrikePrice.Enabled = False
            cmdLowerStrikePrice.Enabled = False
            cmbStrikePrice.Enabled = True
            cmbStrikePrice.CallFromTradingRightsControl = True
            cmbStrikePrice.SetExchangeMarket(UtilityEMS.GetExchangeId(cmbExchange.Text.Trim()), UtilityEMS.GetMarketId(CType(cmbMarket, ComboBox).Text.Trim()), a.f.뽓())

            ' Symbols load only when a segment other than the first entry is selected. The key is
            ' the first three characters of the segment text. For text containing the a.f.뾜뾁()
            ' marker, the text is split on '-' and the three characters come from the second part,
            ' so "AAA-BBBB" gives "BBB". Text shorter than three characters makes Substring throw.
            If CType(cmbSegment, ComboBox).SelectedIndex > 0 Then
                If CType(cmbSegment, ComboBox).Text.ToUpper = Constants.General.SGT_FUTURES.ToUpper() OrElse CType(cmbSegment, ComboBox).Text.ToUpper = Constants.General.SGT_OPTIONS.ToUpper() Then
                    cmbStrikePrice.PopulateSymbolSegwise(CType(cmbSegment, ComboBox).Text.Substring(0, 3))
                Else
                    If CType(cmbSegment, ComboBox).Text.Trim.Contains(a.f.뾜뾁()) Then
                        Dim larrSegment() As String = CType(cmbSegment, ComboBox).Text.Trim.Split("-"c)
                        cmbStrikePrice.PopulateSymbolSegwise(larrSegment(1).Substring(0, 3))
                    Else
                        cmbStrikePrice.PopulateSymbolSegwise(CType(cmbSegment, ComboBox).Text.Trim.ToUpper)
                    End If

                End If
            End If

            ' Expiry dates use the same three-character segment key as the symbol lookup above.
            If CType(cmbSegment, ComboBox).Text.Trim.Contains(a.f.뾜뾁()) Then
                Dim larrSegment() As String = CType(cmbSegment, ComboBox).Text.Trim.Split("-"c)
                cmbStrikePrice.ExpiryDates = mobjUtilityScript.GetExpiryDatesSegWise(CInt(UtilityEMS.GetExchangeId(cmbExchange.Text.Trim())), CInt(UtilityEMS.GetMarketId(cmbMarket.Text.Trim())), a.f.뽓(), larrSegment(1).Substring(0, 3), False, False)
            Else
                cmbStrikePrice.ExpiryDates = mobjUtilityScript.GetExpiryDatesSegWise(CInt(UtilityEMS.GetExchangeId(cmbExchange.Text.Trim())), CInt(UtilityEMS.GetMarketId(cmbMarket.Text.Trim())), a.f.뽓(), CType(cmbSegment, ComboBox).Text.Trim.Substring(0, 3), False, False)
            End If
            cmbStrikePrice.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(CInt(UtilityEMS.GetExchangeId(cmbExchange.Text.Trim())), CInt(UtilityEMS.GetMarketId(cmbMarket.Text.Trim())), CInt(UtilityEMS.GetSegmentId(CType(cmbSegment, ComboBox).Text.Trim())))

            rdbAllStrikePrice.Enabled = True
            cmbLowerStrikePrice.Enabled = True
            ' The picker's option and strike entries and its symbol are reset so nothing from the
            ' previous segment remains.
            cmbStrikePrice.clear_opt_strikeprice()
            cmbStrikePrice.clear_symbol()

        ElseIf CType(cmbMarket, ComboBox).Text.ToUpper <> Constants.General.MKT_EQUITY.ToUpper() Then

            ' This branch loads expiries and instruments but leaves the all-strike radio button
            ' and the lower strike combo in their current state.
            cmbStrikePrice.Enabled = True
            cmbStrikePrice.CallFromTradingRightsControl = True
            cmbStrikePrice.SetExchangeMarket(UtilityEMS.GetExchangeId(cmbExchange.Text.Trim()), UtilityEMS.GetMarketId(CType(cmbMarket, ComboBox).Text.Trim()), a.f.뽓())

            If CType(cmbSegment, ComboBox).Text.Trim.Contains(a.f.뾜뾁()) Then
                Dim larrSegment() As String = CType(cmbSegment, ComboBox).Text.Trim.Split("-"c)
                cmbStrikePrice.ExpiryDates = mobjUtilityScript.GetExpiryDatesSegWise(CInt(UtilityEMS.GetExchangeId(cmbExchange.Text.Trim())), CInt(UtilityEMS.GetMarketId(cmbMarket.Text.Trim())), a.f.뽓(), larrSegment(1).Substring(0, 3), False, False)
            Else
                cmbStrikePrice.ExpiryDates = mobjUtilityScript.GetExpiryDatesSegWise(CInt(UtilityEMS.GetExchangeId(cmbExchange.Text.Trim())), CInt(UtilityEMS.GetMarketId(cmbMarket.Text.Trim())), a.f.뽓(), CType(cmbSegment, ComboBox).Text.Trim.Substring(0, 3), False, False)
            End If

            cmbStrikePrice.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(CInt(UtilityEMS.GetExchangeId(cmbExchange.Text.Trim())), CInt(UtilityEMS.GetMarketId(cmbMarket.Text.Trim())), CInt(UtilityEMS.GetSegmentId(CType(cmbSegment, ComboBox).Text.Trim())))

            cmbStrikePrice.clear_opt_strikeprice()
            cmbStrikePrice.clear_symbol()
        End If
        ' When a real segment is selected, the button states set above are final. Only an
        ' unselected segment falls through to the market test below.
        If CType(cmbSegment, ComboBox).SelectedIndex > 0 Then
            Exit Sub
        End If

        ' When the segment text equals a.f.뾕() and the market is equity, debt, ITP, OFS or
        ' a.f.뽬뽙(), the upper-strike button is enabled and the picker is disabled. Otherwise the
        ' reverse applies.
        If CType(cmbSegment, ComboBox).Text.ToUpper = a.f.뾕() And (Not (CType(cmbMarket, ComboBox).Text.ToUpper <> Constants.General.MKT_EQUITY.ToUpper() AndAlso CType(cmbMarket, ComboBox).Text.ToUpper <> Constants.General.MKT_DEBT.ToUpper() AndAlso CType(cmbMarket, ComboBox).Text.ToUpper <> Constants.General.MKT_ITP.ToUpper() AndAlso CType(cmbMarket, ComboBox).Text.ToUpper <> Constants.General.MKT_OFS.ToUpper()) OrElse CType(cmbMarket, ComboBox).Text.ToUpper = a.f.뽬뽙().ToUpper()) Then
            CType(cmdUpperStrikePrice, GUI.cmpButton).Enabled = True
            cmbStrikePrice.Enabled = False
        Else
            CType(cmdUpperStrikePrice, GUI.cmpButton).Enabled = False
            cmbStrikePrice.Enabled = True
        End If
    End Sub

    Private Sub cmdAddNewTradingRight_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ' The IDs come from the combo text. A market ID of 0 or equity shows a message instead
            ' of forwarding.
            Dim lstrExchangeId As Integer = CInt(UtilityEMS.GetExchangeId(cmbExchange.Text))
            Dim lstrMarketId As Integer = CInt(UtilityEMS.GetMarketId(cmbMarket.Text))

            If lstrMarketId <> 0 AndAlso lstrMarketId <> Constants.General.MKT_EQUITY_VALUE Then

                CallForwardRequest(lstrExchangeId, lstrMarketId)
            Else
                MyMessage.Show(a.f.뼮(), a.f.뽓(), frmTradingRights.Text, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            ' The cursor is also reset after the Try block, so on an exception it is reset twice.
            frmTradingRights.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, a.f.뽓(), frmTradingRights.Text, CustomDialogIcons.Exclamation)
        End Try
        frmTradingRights.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Leaving the market combo forwards EGR when EGR is chosen. Any other text, including a blank
    ''' one, forwards the equity market ID.
    ''' </summary>
    Private Sub cmbMarket_Leave(sender As Object, e As EventArgs)
        If CType(cmbMarket, ComboBox).Text.Trim = Constants.General.MKT_EGR Then
            CallForwardRequest(CInt(UtilityEMS.GetExchangeId(cmbExchange.Text)), CInt(Constants.General.MKT_EGR_VALUE))
        Else
            CallForwardRequest(CInt(UtilityEMS.GetExchangeId(cmbExchange.Text)), CInt(Constants.General.MKT_EQUITY_VALUE))
        End If
    End Sub
#End Region

End Class
