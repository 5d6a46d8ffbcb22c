' Turns the first OrderEntry.OrderInfo in a list into two to four filled leg controls, which are
' taken by index from pnlBase. SetDefaultScript resets the height and TotalNoLeg and checks the
' exchange and market. It then fills a locked pair of legs for contracts with Id above 50000000,
' or two legs plus up to two more chosen by the DrpExchange index for other contracts and for
' equity securities. Each filled leg shares one uniqueid key, adds 30 to the height and one to
' TotalNoLeg, and takes its side from that count. The chngExState flag, cleared in Finally, makes
' re-entrant calls return early.
Imports CommonDialog
Imports Constants
Imports GUI
Imports Constants.General

Partial Public Class frmMultilegOrderEntryPanel
    Inherits cmpForm

    ''' <summary>
    ''' The handler fields each hold one delegate, created with the form. Each RemoveHandler and
    ''' AddHandler pair names its handler through the same field, so the pair detaches and
    ''' reattaches one delegate from one place. This delegate goes on leg two's
    ''' ExchangeControl.TextChanged, and only in the path for contracts with Id above 50000000.
    ''' </summary>
    Private mobjExchangeChangedHandler As EventHandler = AddressOf DrpExchange_SelectedValueChanged
    ''' <summary>
    ''' Wired to leg two's ExpBtnDerBrowse.TextChanged in the same Id-above-50000000 path. In that
    ''' path a method of the same name is also called once directly, before leg one is filled.
    ''' </summary>
    Private mobjWatchSelectHandler As EventHandler = AddressOf btnbrowse_Click_WhenSelectFromWatch
    ''' <summary>
    ''' Used in the other contract path and in the equity path, where it is attached to both leg
    ''' two's ExchangeControl.TextChanged and its ExpBtnDerBrowse.TextChanged. Each path detaches
    ''' and reattaches only the delegates it uses itself.
    ''' </summary>
    Private mobjWatchSelectCashHandler As EventHandler = AddressOf btnbrowse_Click_WhenSelectFromWatchCash
    ''' <summary>
    ''' Attached, in the Id-above-50000000 path only, to SelectedIndexChanged of leg two's
    ''' btnbrwsebtn once that member is cast to ComboBox.
    ''' </summary>
    Private mobjLeg1AccGrpHandler As EventHandler = AddressOf leg1Accgrp
    ''' <summary>
    ''' Attached in that same path to SelectedIndexChanged of leg one's btnbrwsebtn, which is cast
    ''' the same way.
    ''' </summary>
    Private mobjLeg2AccGrpHandler As EventHandler = AddressOf leg2accgrp

#Region " Set Default Script(s) "

    ''' <summary>
    ''' Shows failures in a message box instead of throwing to the caller. buysellindicator defaults
    ''' to Nothing, which for an Integer is 0, so leaving it out means alternating sides. Only the
    ''' Id-above-50000000 path reads it; the other contract path and the equity path set sides from
    ''' the running leg count alone. Mode is compared as a string with MultilegModes.Modify, and
    ''' only that match is treated as modify mode.
    ''' </summary>
    Public Sub SetDefaultScript(ByVal pobjScriptInfoHash As ArrayList, Optional ByVal Mode As Char = Nothing, Optional ByVal buysellindicator As Integer = Nothing)
        Try
            ' ChangeLabeltoSubmit runs before any check. It has therefore already run when a call
            ' is refused by the exchange, market or capacity-group checks below.
            If Convert.ToString(Mode) <> MultilegModes.Modify Then
                ChangeLabeltoSubmit()
            End If

            ' The reset has its own Suspend and Resume pair, so the form is resized to the base
            ' height before the re-entry check. A call that returns early, or is refused later,
            ' still leaves the form at 114 with no legs counted.
            Me.SuspendLayout()
            ' The base height is 114 with no legs, and each filled leg adds 30 below. So two legs
            ' give 174, three give 204 and four give 234. TotalNoLeg starts from 0 for the same
            ' reason, since the side choice reads it.
            Me.Height = 114
            Me.ResumeLayout()
            Me.TotalNoLeg = 0
            ' Setting DrpExchange.SelectedIndex below happens with chngExState already True. Any
            ' call into this method made while the flag is set returns here, after the height and
            ' leg count above have been reset but before any leg is filled. The Finally block
            ' clears the flag on every exit, including Exit Sub and this Return.
            If chngExState = True Then
                Return
            End If
            ' A list that is Nothing or empty skips all leg filling and goes straight to the
            ' pro/client handling below.
            If Not pobjScriptInfoHash Is Nothing Then
                If pobjScriptInfoHash.Count > 0 Then

                    ' Only the first entry of the list is read. Any further entries are ignored.
                    Dim k = 0

                    ' Only ZALVITRO and NSE scripts are accepted. Anything else shows the error and
                    ' leaves before any leg is filled.
                    If CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).ExchangeID <> EX_ZALVITRO_VALUE AndAlso CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).ExchangeID <> EX_NSE_VALUE Then
                        ' The exchange check comes before the leg-count test below, so a script
                        ' from another exchange never reaches the account-group refresh in the
                        ' ElseIf branch either. After the message, Exit Sub skips the pro/client
                        ' step at the end, while Finally still clears chngExState.
                        MyMessage.Show(MultilegNSEScriptError, ClientLimitationIssue, Me.Text, CustomDialogIcons.Error_Renamed)
                        Exit Sub
                    End If

                    ' TotalNoLeg was set to 0 above, so this passes whenever MaxNoOfLegsMultiLeg
                    ' is positive. The account-group refresh in the ElseIf branch is reached only
                    ' when it does not pass.
                    If Me.TotalNoLeg < MaxNoOfLegsMultiLeg Then
                        ' Only derivative, currency and equity markets can form legs. Other
                        ' markets show the error and leave.
                        If CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).MarketID <> MKT_DERIVATIVE_VALUE AndAlso _
                        CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).MarketID <> MKT_CURRENCY_VALUE AndAlso _
                        CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).MarketID <> MKT_EQUITY_VALUE Then
                            ' This exit happens before any leg control is rebound from pnlBase.
                            ' The legs therefore keep their previous contents, while TotalNoLeg
                            ' stays 0 and the height stays 114 from the reset.
                            MyMessage.Show(MultilegNoCashError, ClientLimitationIssue, Me.Text, CustomDialogIcons.Error_Renamed)
                            Exit Sub
                        End If

                        ' Derivative and currency scripts share the contract path, which reads
                        ' ContractInfo. Equity goes to the ElseIf further down, which reads
                        ' SecurityInfo. The market check above has already refused every other
                        ' market, so one of the two branches runs for each accepted script.
                        If CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).MarketID = MKT_DERIVATIVE_VALUE OrElse _
                        CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).MarketID = MKT_CURRENCY_VALUE Then

                            ' These calls act on whatever controls the four leg fields held before
                            ' this call. The fields are bound to the pnlBase entries only further
                            ' down, so the first call depends on them already being set.
                            objNewUserControl.Symbolbtnbrowse.SendToBack()
                            objNewUserControl.ExpBtnCashBrowse.SendToBack()
                            objNewUserControlMLEntry.Symbolbtnbrowse.SendToBack()
                            objNewUserControlMLEntry.ExpBtnCashBrowse.SendToBack()
                            objNewUserControlMLEntry2.Symbolbtnbrowse.SendToBack()
                            objNewUserControlMLEntry2.ExpBtnCashBrowse.SendToBack()
                            objNewUserControlMLEntry3.Symbolbtnbrowse.SendToBack()
                            objNewUserControlMLEntry3.ExpBtnCashBrowse.SendToBack()

                            ' For derivative and currency markets the first entry must be an
                            ' OrderEntry.DerivativesOrderInfo. Another type throws here, and the
                            ' Catch below reports it.
                            Dim derscrip = (CType(pobjScriptInfoHash.Item(k), OrderEntry.DerivativesOrderInfo)).ContractInfo

                            ' ContractInfo is viewed as a ContractBase to read Id, ExchangeId,
                            ' MarketId, Group, Token, Token2, Symbol1, Name, the display expiry
                            ' fields and BoardLotQuantity. The object itself, through derscrip,
                            ' becomes ScriptDetail on each leg this path fills.
                            Dim ctIem As Utilities.ContractBase = CType(derscrip, Utilities.ContractBase)
                            ' uniqueid is built once below and handed unchanged to every leg the
                            ' contract path fills, in both of its sub-paths.
                            Dim uniqueid As String
                            ' Market starts blank, but every branch of the Id test below replaces
                            ' it, so the blank value never reaches uniqueid.
                            Dim Market As String = BLANK_SPACE
                            ' The third part of uniqueid comes from the contract Id range rather
                            ' than MarketId. For example, Id 60000000 gives the equity market
                            ' string and Id 80000000 gives the currency string. Ids of exactly
                            ' 50000000 or 70000000, and anything at or below 50000000, fall to
                            ' MarketId.ToString.
                            If (ctIem.Id > 50000000 AndAlso ctIem.Id < 70000000) Then
                                Market = GetMarketString(MKT_EQUITY_VALUE)
                            ElseIf ctIem.Id > 70000000 Then
                                Market = GetMarketString(MKT_CURRENCY_VALUE)
                            Else
                                Market = ctIem.MarketId.ToString
                            End If
                            ' Example: Id 60000005 with ExchangeId E gives "60000005", LSep, "E",
                            ' LSep, then the text of GetMarketString(MKT_EQUITY_VALUE), even
                            ' though the script came in as derivative or currency. The same string
                            ' becomes UniqueIdentifier on each leg of this path. It is also the
                            ' key handed to SetACGroupCombo, to mobjTokenList and, in the other
                            ' contract path, to GetCurrentlySelectedScriptPrice.
                            uniqueid = ctIem.Id.ToString & LSep & ctIem.ExchangeId.ToString & LSep & Market

                            ' The first contract seen fixes CapacityGroup while it is blank. Later
                            ' derivative contracts with another Group are refused at the check
                            ' below, before any leg is touched.
                            If String.IsNullOrWhiteSpace(CapacityGroup) Then
                                CapacityGroup = ctIem.Group
                            End If
                            ' MarketID is set only once, from the first script while it is still
                            ' 0. Later scripts do not change it.
                            If Me.MarketID = 0 Then
                                Me.MarketID = ctIem.MarketId
                            End If

                            ' Contracts whose MarketId is below MKT_DERIVATIVE_VALUE fill no legs
                            ' in this branch. Only the browse buttons above have been moved.
                            If derscrip.MarketId >= MKT_DERIVATIVE_VALUE Then
                                ' This check runs before the SuspendLayout below, so leaving here
                                ' needs no matching ResumeLayout. On a call that finds
                                ' CapacityGroup blank, the group was just copied from this
                                ' contract. The check can therefore fail only when an earlier call
                                ' left a different group set.
                                If Not CapacityGroup = ctIem.Group Then
                                    MyMessage.Show(MultilegCapacityGroupError, ClientLimitationIssue, Me.Text, CustomDialogIcons.Error_Renamed)
                                    Exit Sub
                                End If
                                ' This SuspendLayout is matched by the ResumeLayout at the end of
                                ' this block. The nested Suspend and Resume pairs inside only
                                ' change the suspension count, so layout resumes at the outer
                                ' call.
                                Me.SuspendLayout()
                                ' pnlBase.Controls holds the legs in reverse: index 4 is leg one,
                                ' 3 is leg two, 2 is leg three and 1 is leg four. The panel must
                                ' hold at least five controls, or the Item calls throw
                                ' ArgumentOutOfRangeException.
                                Dim kcont = 4

                                ' Contracts with Id above 50000000 take this fixed two-leg path
                                ' with the exchange drop-down locked at index 1. All other
                                ' contracts take the Else path, where the drop-down index decides
                                ' between two and four legs. The same 50000000 bound also decides
                                ' the market part of uniqueid above.
                                If derscrip.Id > 50000000 Then
                                    ' The flag goes up before the index change on the next line.
                                    ' If that change leads to a nested call of this method, the
                                    ' nested call returns early and its own Finally sets the flag
                                    ' back to False. Code after the change here therefore cannot
                                    ' count on the flag still being True.
                                    chngExState = True
                                    Me.DrpExchange.SelectedIndex = 1
                                    Me.DrpExchange.Enabled = False

                                    ' Both handlers are called directly here without arguments, so
                                    ' they run whether or not the index change above raised an
                                    ' event. They run before leg one is bound from pnlBase on the
                                    ' following lines.
                                    DrpExchange_SelectedValueChanged()
                                    btnbrowse_Click_WhenSelectFromWatch()

                                    ' Leg one is pnlBase item 4, cast to
                                    ' MultiLegOrderEntryControl. A control of another type there
                                    ' throws InvalidCastException, and the Catch shows it after
                                    ' the height reset and the index lock above have already taken
                                    ' effect.
                                    objNewUserControl = CType(Me.pnlBase.Controls.Item(kcont), MultiLegOrderEntryControl)
                                    ' ScriptDetail takes the ContractInfo object itself.
                                    ' IsAddFromMW is set True on each leg this method fills, and
                                    ' leg two gets the same pair below.
                                    objNewUserControl.ScriptDetail = derscrip
                                    objNewUserControl.IsAddFromMW = True
                                    ' DrpEx shows the exchange name for ctIem.ExchangeId. The same
                                    ' text is written again each time a later leg is filled from
                                    ' this contract, so its final value does not change.
                                    Me.DrpEx.Text = GetExchangeString(ctIem.ExchangeId)

                                    ' SymbolControl2 and SymbolControl3 are raised over the other
                                    ' symbol inputs, the same z-order the other contract path
                                    ' gives its generic case. All of these inputs are then
                                    ' disabled a few lines below.
                                    objNewUserControl.SymbolControl2.BringToFront()
                                    objNewUserControl.SymbolControl3.BringToFront()
                                    objNewUserControl.ExpCutControl.SendToBack()
                                    objNewUserControl.SymbolControl1.SendToBack()
                                    objNewUserControl.SymbolControl4.SendToBack()
                                    objNewUserControl.SymbolControl5.SendToBack()
                                    objNewUserControl.SymbolControl6.SendToBack()
                                    objNewUserControl.SymbolControl7.SendToBack()

                                    ' If ctIem.Id does not fit in an Integer this conversion
                                    ' throws, and the Catch below shows the message.
                                    objNewUserControl.Token = CType(ctIem.Id, Integer)
                                    ' ScripId takes Symbol1 here, while the generic case of the
                                    ' other contract path fills ScripId from Name. Keep this in
                                    ' mind when comparing legs filled by the two paths.
                                    objNewUserControl.ScripId = ctIem.Symbol1
                                    ' In this path leg one takes Token2 and DisplayExpiryDate2,
                                    ' while leg two takes Token and DisplayExpiryDate. Both legs
                                    ' share Symbol1, Token and uniqueid. Keep the two legs'
                                    ' sources paired if either one changes.
                                    objNewUserControl.ScripCode = ctIem.Token2
                                    objNewUserControl.UniqueIdentifier = uniqueid
                                    objNewUserControl.Dock = DockStyle.Bottom

                                    objNewUserControl.ExpiryDate = ctIem.DisplayExpiryDate2
                                    ' changeMarket is held False only around the Market assignment
                                    ' and set back to True right after. Keep that pair around any
                                    ' new write to Market on a leg control.
                                    objNewUserControl.changeMarket = False
                                    ' IIf evaluates both arms, so both GetMarketString calls run
                                    ' before one result is chosen. MarketId 200 gives the
                                    ' derivative string and 400 gives the currency string. Any
                                    ' other id, such as 300, is passed through as
                                    ' GetMarketString("300").
                                    If ctIem.MarketId = 200 Then
                                        objNewUserControl.Market = IIf(ctIem.MarketId = 200, GetMarketString(MKT_DERIVATIVE_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                    Else
                                        objNewUserControl.Market = IIf(ctIem.MarketId = 400, GetMarketString(MKT_CURRENCY_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                    End If

                                    objNewUserControl.changeMarket = True

                                    ' Every symbol input on leg one is disabled, so the contract
                                    ' picked from the watch cannot be changed in this path.
                                    objNewUserControl.TriggerControl.Enabled = False
                                    objNewUserControl.SymbolControl2.Enabled = False
                                    objNewUserControl.SymbolControl3.Enabled = False
                                    objNewUserControl.ExpBtnCashBrowse.Enabled = False
                                    objNewUserControl.Symbolbtnbrowse.Enabled = False
                                    objNewUserControl.SymbolControl5.Enabled = False
                                    objNewUserControl.SymbolControl4.Enabled = False
                                    objNewUserControl.ExpCutControl.Enabled = False
                                    objNewUserControl.SymbolControl1.Enabled = False
                                    objNewUserControl.SymbolControl7.Enabled = False
                                    objNewUserControl.SymbolControl6.Enabled = False

                                    ' Each filled leg raises TotalNoLeg by one and the height by
                                    ' 30, and the side choice just below reads the new count.
                                    Me.SuspendLayout()
                                    Me.Height = Me.Height + 30
                                    Me.TotalNoLeg += 1
                                    Me.ResumeLayout()

                                    ' buysellindicator 0 alternates sides by the leg count just
                                    ' raised: count 1 gives BUY and count 2 gives SELL. A value of
                                    ' 1 forces BUY and 2 forces SELL. Any other value leaves
                                    ' BuySell as the control already had it.
                                    If buysellindicator = 0 Then
                                        If TotalNoLeg Mod 2 = 0 Then
                                            objNewUserControl.BuySell = SELL
                                        Else
                                            objNewUserControl.BuySell = BUY
                                        End If
                                    ElseIf buysellindicator = 1 Then
                                        objNewUserControl.BuySell = BUY
                                    ElseIf buysellindicator = 2 Then
                                        objNewUserControl.BuySell = SELL
                                    End If

                                    ' Modify mode takes Volume, Price, BackOfficeId and
                                    ' ParticipantCode from objModifyInfo and locks the header so
                                    ' the order keeps its identity.
                                    If Convert.ToString(Mode) = MultilegModes.Modify Then
                                        ' objModifyInfo is read here but never set in this method.
                                        ' A Modify call therefore depends on it already holding
                                        ' the order being changed. If it is Nothing, the access
                                        ' throws and the Catch shows the message after leg one has
                                        ' been partly filled.
                                        objNewUserControl.Qty = objModifyInfo.Volume
                                        objNewUserControl.Rate = objModifyInfo.Price
                                        Me.ctrlbuyside.SetTxtBackOfficeId = objModifyInfo.BackOfficeId
                                        Me.DrpParticipantCode.Text = objModifyInfo.ParticipantCode

                                        ' btnbrwsebtn is the member that the handler wiring below
                                        ' casts to ComboBox for the account-group handlers. In
                                        ' modify mode, leg one's account-group choice is locked
                                        ' along with the header controls.
                                        objNewUserControl.btnbrwsebtn.Enabled = False

                                        Me.ctrlbuyside.Enabled = False
                                        Me.DrpParticipantCode.Enabled = False
                                        Me.DrpExchange.Enabled = False
                                        Me.DrpEx.Enabled = False
                                        Me.DrpProClient.Enabled = False
                                        Me.btnClear.Enabled = False
                                        Me.btnbrowse.Enabled = False
                                    Else

                                        ' The default quantity is a number of board lots taken
                                        ' from order preferences, used only when setting 17 equals
                                        ' PickfromDefSet. For example, setting 18 of "3" with a
                                        ' BoardLotQuantity of 50 gives 150. CInt rounds to the
                                        ' nearest integer with halves to even, so "2.5" gives 2
                                        ' units, or 100. A blank setting, a value of zero or
                                        ' below, or another choice in setting 17 falls back to one
                                        ' lot. A non-numeric setting throws, and the Catch below
                                        ' shows the message.
                                        If OrderPrefSettings(17) = PickfromDefSet Then
                                            ' The setting is trimmed only for this blank test.
                                            ' CDbl and CInt below read the untrimmed string.
                                            If OrderPrefSettings(18).Trim <> BLANK_SPACE Then

                                                If CDbl(OrderPrefSettings(18)) > 0 Then
                                                    Dim noOfUnits As Integer = CInt(OrderPrefSettings(18))
                                                    objNewUserControl.Qty = CStr(noOfUnits * ctIem.BoardLotQuantity)
                                                Else
                                                    objNewUserControl.Qty = CStr(ctIem.BoardLotQuantity)
                                                End If
                                            Else
                                                objNewUserControl.Qty = CStr(ctIem.BoardLotQuantity)
                                            End If
                                        Else
                                            objNewUserControl.Qty = CStr(ctIem.BoardLotQuantity)
                                        End If
                                        ' A new order starts with cleared back-office text through
                                        ' SetBackOfficeText, while modify mode loads it through
                                        ' SetTxtBackOfficeId above. The two branches use different
                                        ' setters on ctrlbuyside.
                                        Me.ctrlbuyside.SetBackOfficeText = BLANK_SPACE
                                        ' Unlike the modify block, this list does not touch
                                        ' DrpParticipantCode, DrpExchange or DrpEx. DrpExchange
                                        ' stays disabled from the index lock taken earlier in this
                                        ' path.
                                        objNewUserControl.btnbrwsebtn.Enabled = True
                                        Me.ctrlbuyside.Enabled = True
                                        Me.DrpProClient.Enabled = True
                                        Me.btnClear.Enabled = True
                                        Me.btnbrowse.Enabled = True
                                    End If

                                    ' This runs after the mode block and overrides it. A normal
                                    ' user without sub-users can never change pro/client. Any
                                    ' other user can, except in modify mode.
                                    If CurrentUser.HasSubUsers = False AndAlso CurrentUser.UserType = UserBean.USER_TYPE_NORMAL Then
                                        Me.DrpProClient.Enabled = False
                                    Else
                                        If (Not Convert.ToString(Mode) = MultilegModes.Modify) Then
                                            Me.DrpProClient.Enabled = True
                                        End If
                                    End If

                                    ' One Add is made per filled leg, so a uniqueid used by two
                                    ' legs is added twice.
                                    SetACGroupCombo(objNewUserControl.UniqueIdentifier)
                                    ' This method only appends to mobjTokenList and never clears
                                    ' it, so repeated calls keep adding the keys of the legs they
                                    ' fill.
                                    mobjTokenList.Add(objNewUserControl.UniqueIdentifier)

                                    ' Leg two is the control just before leg one in pnlBase and
                                    ' gets the same contract and uniqueid.
                                    objNewUserControlMLEntry = CType(Me.pnlBase.Controls.Item(kcont - 1), MultiLegOrderEntryControl)
                                    ' Leg two gets the same ScriptDetail and IsAddFromMW as leg
                                    ' one. The same z-order and disabling follow, so both legs of
                                    ' this path show the same locked contract.
                                    objNewUserControlMLEntry.ScriptDetail = derscrip
                                    objNewUserControlMLEntry.IsAddFromMW = True

                                    objNewUserControlMLEntry.SymbolControl2.BringToFront()
                                    objNewUserControlMLEntry.SymbolControl3.BringToFront()
                                    objNewUserControlMLEntry.ExpCutControl.SendToBack()
                                    objNewUserControlMLEntry.SymbolControl1.SendToBack()
                                    objNewUserControlMLEntry.SymbolControl4.SendToBack()
                                    objNewUserControlMLEntry.SymbolControl5.SendToBack()
                                    objNewUserControlMLEntry.SymbolControl6.SendToBack()
                                    objNewUserControlMLEntry.SymbolControl7.SendToBack()

                                    objNewUserControlMLEntry.Token = CType(ctIem.Id, Integer)
                                    objNewUserControlMLEntry.ScripId = ctIem.Symbol1
                                    objNewUserControlMLEntry.ScripCode = ctIem.Token
                                    objNewUserControlMLEntry.UniqueIdentifier = uniqueid
                                    objNewUserControlMLEntry.Dock = DockStyle.Bottom
                                    objNewUserControlMLEntry.ExpiryDate = ctIem.DisplayExpiryDate
                                    ' Focus goes to leg two's ExpBtnDerBrowse. The TextChanged
                                    ' event of that control is rewired to the watch-select handler
                                    ' at the end of this block.
                                    objNewUserControlMLEntry.ExpBtnDerBrowse.Focus()
                                    objNewUserControlMLEntry.changeMarket = False
                                    If ctIem.MarketId = 200 Then
                                        objNewUserControlMLEntry.Market = IIf(ctIem.MarketId = 200, GetMarketString(MKT_DERIVATIVE_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                    Else
                                        objNewUserControlMLEntry.Market = IIf(ctIem.MarketId = 400, GetMarketString(MKT_CURRENCY_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                    End If
                                    objNewUserControlMLEntry.changeMarket = True

                                    objNewUserControlMLEntry.TriggerControl.Enabled = False
                                    objNewUserControlMLEntry.SymbolControl2.Enabled = False
                                    objNewUserControlMLEntry.SymbolControl3.Enabled = False
                                    objNewUserControlMLEntry.ExpBtnCashBrowse.Enabled = False
                                    objNewUserControlMLEntry.Symbolbtnbrowse.Enabled = False
                                    objNewUserControlMLEntry.SymbolControl5.Enabled = False
                                    objNewUserControlMLEntry.SymbolControl4.Enabled = False
                                    objNewUserControlMLEntry.ExpCutControl.Enabled = False
                                    objNewUserControlMLEntry.SymbolControl1.Enabled = False
                                    objNewUserControlMLEntry.SymbolControl7.Enabled = False
                                    objNewUserControlMLEntry.SymbolControl6.Enabled = False

                                    Me.SuspendLayout()
                                    Me.Height = Me.Height + 30
                                    Me.TotalNoLeg += 1
                                    ' FixedSingle is set once legs are added, so the user cannot
                                    ' resize the form after it has grown by leg.
                                    Me.FormBorderStyle = FormBorderStyle.FixedSingle
                                    Me.ResumeLayout()

                                    ' Leg two takes the side opposite to leg one for every handled
                                    ' indicator value. With 0 the count is 2, so SELL. With 1 the
                                    ' side is SELL and with 2 it is BUY, and in both cases leg
                                    ' one's Qty and Rate are copied. With 0 this block does not
                                    ' set leg two's Qty or Rate.
                                    If buysellindicator = 0 Then
                                        If TotalNoLeg Mod 2 = 0 Then
                                            objNewUserControlMLEntry.BuySell = SELL
                                        Else
                                            objNewUserControlMLEntry.BuySell = BUY
                                        End If
                                    ElseIf buysellindicator = 1 Then
                                        objNewUserControlMLEntry.BuySell = SELL
                                        ' With 1 or 2, leg two copies leg one's Qty and Rate, so
                                        ' the pair carries one quantity and one price. Leg one's
                                        ' Qty came from the mode block above, as board lots or
                                        ' objModifyInfo.Volume. Outside modify mode, leg one's
                                        ' Rate is whatever the control already held, because this
                                        ' path does not set it.
                                        objNewUserControlMLEntry.Qty = objNewUserControl.Qty
                                        objNewUserControlMLEntry.Rate = objNewUserControl.Rate
                                    ElseIf buysellindicator = 2 Then
                                        objNewUserControlMLEntry.BuySell = BUY
                                        objNewUserControlMLEntry.Qty = objNewUserControl.Qty
                                        objNewUserControlMLEntry.Rate = objNewUserControl.Rate
                                    End If

                                    ' In modify mode both legs carry the same Volume and Price,
                                    ' and this replaces anything the side block above copied.
                                    If Convert.ToString(Mode) = MultilegModes.Modify Then
                                        ' These lines run only in modify mode and before the
                                        ' hidden legs are handled. The same two inputs are
                                        ' disabled again just below in every mode.
                                        objNewUserControl.SymbolControl3.Enabled = False
                                        objNewUserControl.SymbolControl2.Enabled = False
                                        objNewUserControlMLEntry.SymbolControl3.Enabled = False
                                        objNewUserControlMLEntry.SymbolControl2.Enabled = False
                                        objNewUserControl.Qty = objModifyInfo.Volume
                                        objNewUserControl.Rate = objModifyInfo.Price
                                        objNewUserControlMLEntry.Qty = objModifyInfo.Volume
                                        objNewUserControlMLEntry.Rate = objModifyInfo.Price

                                        ' Leg two's account-group combo is locked only in modify
                                        ' mode. Leg one's was locked in the mode block above.
                                        objNewUserControlMLEntry.btnbrwsebtn.Enabled = False
                                    End If

                                    ' This path uses only two legs, so legs three and four are
                                    ' hidden.
                                    Dim cnt = CType(Me.pnlBase.Controls.Item(kcont - 2), MultiLegOrderEntryControl)
                                    ' Hiding legs three and four changes neither TotalNoLeg nor
                                    ' the height. Both counted only the two legs filled here.
                                    cnt.Visible = False
                                    Dim cntrl = CType(Me.pnlBase.Controls.Item(kcont - 3), MultiLegOrderEntryControl)
                                    cntrl.Visible = False

                                    ' These four lines run in every mode, so SymbolControl2 and
                                    ' SymbolControl3 end up disabled on both legs of this path
                                    ' even outside modify mode.
                                    objNewUserControlMLEntry.SymbolControl3.Enabled = False
                                    objNewUserControl.SymbolControl3.Enabled = False
                                    objNewUserControlMLEntry.SymbolControl2.Enabled = False
                                    objNewUserControl.SymbolControl2.Enabled = False

                                    ' Each handler is removed before it is added, so repeated
                                    ' passes through this branch keep one subscription. leg1Accgrp
                                    ' is attached to the combo of the control at index 3, and
                                    ' leg2accgrp to the one at index 4. btnbrwsebtn must be a
                                    ' ComboBox for these casts.
                                    RemoveHandler objNewUserControlMLEntry.ExchangeControl.TextChanged, mobjExchangeChangedHandler
                                    AddHandler objNewUserControlMLEntry.ExchangeControl.TextChanged, mobjExchangeChangedHandler
                                    RemoveHandler objNewUserControlMLEntry.ExpBtnDerBrowse.TextChanged, mobjWatchSelectHandler
                                    AddHandler objNewUserControlMLEntry.ExpBtnDerBrowse.TextChanged, mobjWatchSelectHandler
                                    RemoveHandler CType(objNewUserControlMLEntry.btnbrwsebtn, ComboBox).SelectedIndexChanged, mobjLeg1AccGrpHandler
                                    AddHandler CType(objNewUserControlMLEntry.btnbrwsebtn, ComboBox).SelectedIndexChanged, mobjLeg1AccGrpHandler
                                    RemoveHandler CType(objNewUserControl.btnbrwsebtn, ComboBox).SelectedIndexChanged, mobjLeg2AccGrpHandler
                                    AddHandler CType(objNewUserControl.btnbrwsebtn, ComboBox).SelectedIndexChanged, mobjLeg2AccGrpHandler

                                Else
                                    ' Contracts at or below the Id bound must come from ZALVITRO. Other
                                    ' exchanges get the script error and leave before any leg is
                                    ' filled.
                                    If Not CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).ExchangeID = EX_ZALVITRO_VALUE Then
                                        MyMessage.Show(MultilegNSEScriptError, ClientLimitationIssue, Me.Text, CustomDialogIcons.Error_Renamed)
                                        ' This exit is inside the SuspendLayout taken before the
                                        ' capacity-group check, so ResumeLayout is called first to
                                        ' close it. The three earlier Exit Sub calls happen before
                                        ' that suspension is taken.
                                        Me.ResumeLayout()
                                        Exit Sub
                                    End If
                                    ' DrpExchange is enabled here because an earlier call through
                                    ' the Id-above-50000000 path, or through modify mode, can
                                    ' leave it disabled. This path reads the leg count from its
                                    ' index.
                                    Me.DrpExchange.Enabled = True

                                    ' The exchange drop-down index doubles as the leg count for
                                    ' this path. Indexes 0 to 2 are forced to 2, which gives two
                                    ' legs; 3 adds leg three; 4 adds legs three and four.
                                    ' chngExState is raised first so that a nested call started by
                                    ' the index change returns early.
                                    If Me.DrpExchange.SelectedIndex > 2 Then

                                    Else
                                        ' When no nested call clears it, the flag stays True for
                                        ' the rest of this call and only the Finally block lowers
                                        ' it. Example: index 0 becomes 2, so two legs are filled,
                                        ' while index 4 is kept and gives four legs.
                                        chngExState = True
                                        Me.DrpExchange.SelectedIndex = 2
                                    End If

                                    ' In this path the text of leg two's exchange and browse
                                    ' controls reruns the cash-side watch selection. It is also
                                    ' run once now.
                                    RemoveHandler objNewUserControlMLEntry.ExchangeControl.TextChanged, mobjWatchSelectCashHandler
                                    AddHandler objNewUserControlMLEntry.ExchangeControl.TextChanged, mobjWatchSelectCashHandler
                                    RemoveHandler objNewUserControlMLEntry.ExpBtnDerBrowse.TextChanged, mobjWatchSelectCashHandler
                                    AddHandler objNewUserControlMLEntry.ExpBtnDerBrowse.TextChanged, mobjWatchSelectCashHandler
                                    btnbrowse_Click_WhenSelectFromWatchCash()

                                    ' In this path these header controls are enabled without
                                    ' looking at Mode.
                                    Me.ctrlbuyside.Enabled = True
                                    Me.DrpParticipantCode.Enabled = True
                                    Me.DrpExchange.Enabled = True
                                    Me.DrpProClient.Enabled = True
                                    Me.btnClear.Enabled = True
                                    Me.btnbrowse.Enabled = True

                                    ' For ZALVITRO derivatives only SymbolControl4 and SymbolControl5
                                    ' are enabled and reachable by Tab on all four legs. Every
                                    ' other symbol and browse input is left out of the Tab order.
                                    If (CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).ExchangeID = EX_ZALVITRO_VALUE) AndAlso CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).MarketID = MKT_DERIVATIVE_VALUE Then

                                        ' Only Enabled = True is written, and only for the chosen
                                        ' pair. The other inputs keep whatever Enabled value
                                        ' earlier calls left, and are just taken out of the Tab
                                        ' order.
                                        objNewUserControl.SymbolControl4.Enabled = True
                                        objNewUserControl.SymbolControl5.Enabled = True

                                        objNewUserControlMLEntry.SymbolControl4.Enabled = True
                                        objNewUserControlMLEntry.SymbolControl5.Enabled = True

                                        ' objNewUserControlMLEntry2 and objNewUserControlMLEntry3
                                        ' are bound from pnlBase only further down, and only for
                                        ' indexes 3 and 4. These lines therefore act on whatever
                                        ' the fields already held. A field that is still Nothing
                                        ' throws here, and the Catch shows the message.
                                        objNewUserControlMLEntry2.SymbolControl4.Enabled = True
                                        objNewUserControlMLEntry2.SymbolControl5.Enabled = True

                                        objNewUserControlMLEntry3.SymbolControl4.Enabled = True
                                        objNewUserControlMLEntry3.SymbolControl5.Enabled = True

                                        objNewUserControl.SymbolControl4.TabStop = True
                                        objNewUserControl.SymbolControl5.TabStop = True

                                        objNewUserControlMLEntry.SymbolControl4.TabStop = True
                                        objNewUserControlMLEntry.SymbolControl5.TabStop = True

                                        objNewUserControlMLEntry2.SymbolControl4.TabStop = True
                                        objNewUserControlMLEntry2.SymbolControl5.TabStop = True

                                        objNewUserControlMLEntry3.SymbolControl4.TabStop = True
                                        objNewUserControlMLEntry3.SymbolControl5.TabStop = True

                                        objNewUserControl.SymbolControl3.TabStop = False
                                        objNewUserControl.SymbolControl2.TabStop = False
                                        objNewUserControl.ExpCutControl.TabStop = False
                                        objNewUserControl.SymbolControl1.TabStop = False
                                        objNewUserControl.Symbolbtnbrowse.TabStop = False
                                        objNewUserControl.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControl.SymbolControl6.TabStop = False
                                        objNewUserControl.SymbolControl7.TabStop = False

                                        objNewUserControlMLEntry.SymbolControl3.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl2.TabStop = False
                                        objNewUserControlMLEntry.ExpCutControl.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl1.TabStop = False
                                        objNewUserControlMLEntry.Symbolbtnbrowse.TabStop = False
                                        objNewUserControlMLEntry.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl6.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl7.TabStop = False

                                        objNewUserControlMLEntry2.SymbolControl3.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl2.TabStop = False
                                        objNewUserControlMLEntry2.ExpCutControl.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl1.TabStop = False
                                        objNewUserControlMLEntry2.Symbolbtnbrowse.TabStop = False
                                        objNewUserControlMLEntry2.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl6.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl7.TabStop = False

                                        objNewUserControlMLEntry3.SymbolControl3.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl2.TabStop = False
                                        objNewUserControlMLEntry3.ExpCutControl.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl1.TabStop = False
                                        objNewUserControlMLEntry3.Symbolbtnbrowse.TabStop = False
                                        objNewUserControlMLEntry3.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl6.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl7.TabStop = False
                                    ElseIf (CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).ExchangeID = EX_ZALVITRO_VALUE) AndAlso CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).MarketID = MKT_CURRENCY_VALUE Then
                                        ' For ZALVITRO currency only SymbolControl6 and SymbolControl7
                                        ' are enabled and in the Tab order on all four legs.
                                        objNewUserControl.SymbolControl6.Enabled = True
                                        objNewUserControl.SymbolControl7.Enabled = True

                                        objNewUserControlMLEntry.SymbolControl6.Enabled = True
                                        objNewUserControlMLEntry.SymbolControl7.Enabled = True

                                        objNewUserControlMLEntry2.SymbolControl6.Enabled = True
                                        objNewUserControlMLEntry2.SymbolControl7.Enabled = True

                                        objNewUserControlMLEntry3.SymbolControl6.Enabled = True
                                        objNewUserControlMLEntry3.SymbolControl7.Enabled = True

                                        objNewUserControl.SymbolControl6.TabStop = True
                                        objNewUserControl.SymbolControl7.TabStop = True

                                        objNewUserControlMLEntry.SymbolControl6.TabStop = True
                                        objNewUserControlMLEntry.SymbolControl7.TabStop = True

                                        objNewUserControlMLEntry2.SymbolControl6.TabStop = True
                                        objNewUserControlMLEntry2.SymbolControl7.TabStop = True

                                        objNewUserControlMLEntry3.SymbolControl6.TabStop = True
                                        objNewUserControlMLEntry3.SymbolControl7.TabStop = True

                                        ' The three cases mirror each other. Each case enables one
                                        ' pair on all four legs and turns TabStop off for the
                                        ' other eight symbol and browse inputs.
                                        objNewUserControl.SymbolControl3.TabStop = False
                                        objNewUserControl.SymbolControl2.TabStop = False
                                        objNewUserControl.ExpCutControl.TabStop = False
                                        objNewUserControl.SymbolControl1.TabStop = False
                                        objNewUserControl.Symbolbtnbrowse.TabStop = False
                                        objNewUserControl.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControl.SymbolControl4.TabStop = False
                                        objNewUserControl.SymbolControl5.TabStop = False

                                        objNewUserControlMLEntry.SymbolControl3.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl2.TabStop = False
                                        objNewUserControlMLEntry.ExpCutControl.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl1.TabStop = False
                                        objNewUserControlMLEntry.Symbolbtnbrowse.TabStop = False
                                        objNewUserControlMLEntry.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl4.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl5.TabStop = False

                                        objNewUserControlMLEntry2.SymbolControl3.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl2.TabStop = False
                                        objNewUserControlMLEntry2.ExpCutControl.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl1.TabStop = False
                                        objNewUserControlMLEntry2.Symbolbtnbrowse.TabStop = False
                                        objNewUserControlMLEntry2.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl4.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl5.TabStop = False

                                        objNewUserControlMLEntry3.SymbolControl3.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl2.TabStop = False
                                        objNewUserControlMLEntry3.ExpCutControl.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl1.TabStop = False
                                        objNewUserControlMLEntry3.Symbolbtnbrowse.TabStop = False
                                        objNewUserControlMLEntry3.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl4.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl5.TabStop = False
                                    Else

                                        ' For other contracts SymbolControl2 and SymbolControl3
                                        ' are the enabled, tabbable pair on all four legs.
                                        objNewUserControl.SymbolControl3.Enabled = True
                                        objNewUserControl.SymbolControl2.Enabled = True

                                        objNewUserControlMLEntry.SymbolControl3.Enabled = True
                                        objNewUserControlMLEntry.SymbolControl2.Enabled = True

                                        objNewUserControlMLEntry2.SymbolControl3.Enabled = True
                                        objNewUserControlMLEntry2.SymbolControl2.Enabled = True

                                        objNewUserControlMLEntry3.SymbolControl3.Enabled = True
                                        objNewUserControlMLEntry3.SymbolControl2.Enabled = True

                                        objNewUserControl.SymbolControl3.TabStop = True
                                        objNewUserControl.SymbolControl2.TabStop = True

                                        objNewUserControlMLEntry.SymbolControl3.TabStop = True
                                        objNewUserControlMLEntry.SymbolControl2.TabStop = True

                                        objNewUserControlMLEntry2.SymbolControl3.TabStop = True
                                        objNewUserControlMLEntry2.SymbolControl2.TabStop = True

                                        objNewUserControlMLEntry3.SymbolControl3.TabStop = True
                                        objNewUserControlMLEntry3.SymbolControl2.TabStop = True

                                        objNewUserControl.SymbolControl6.TabStop = False
                                        objNewUserControl.SymbolControl7.TabStop = False
                                        objNewUserControl.ExpCutControl.TabStop = False
                                        objNewUserControl.SymbolControl1.TabStop = False
                                        objNewUserControl.Symbolbtnbrowse.TabStop = False
                                        objNewUserControl.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControl.SymbolControl4.TabStop = False
                                        objNewUserControl.SymbolControl5.TabStop = False

                                        objNewUserControlMLEntry.SymbolControl6.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl7.TabStop = False
                                        objNewUserControlMLEntry.ExpCutControl.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl1.TabStop = False
                                        objNewUserControlMLEntry.Symbolbtnbrowse.TabStop = False
                                        objNewUserControlMLEntry.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl4.TabStop = False
                                        objNewUserControlMLEntry.SymbolControl5.TabStop = False

                                        objNewUserControlMLEntry2.SymbolControl6.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl7.TabStop = False
                                        objNewUserControlMLEntry2.ExpCutControl.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl1.TabStop = False
                                        objNewUserControlMLEntry2.Symbolbtnbrowse.TabStop = False
                                        objNewUserControlMLEntry2.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl4.TabStop = False
                                        objNewUserControlMLEntry2.SymbolControl5.TabStop = False

                                        objNewUserControlMLEntry3.SymbolControl6.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl7.TabStop = False
                                        objNewUserControlMLEntry3.ExpCutControl.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl1.TabStop = False
                                        objNewUserControlMLEntry3.Symbolbtnbrowse.TabStop = False
                                        objNewUserControlMLEntry3.ExpBtnCashBrowse.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl4.TabStop = False
                                        objNewUserControlMLEntry3.SymbolControl5.TabStop = False
                                    End If

                                    ' The leg fields are rebound from pnlBase here, so everything
                                    ' above in this branch acted on the controls they held before.
                                    objNewUserControl = CType(Me.pnlBase.Controls.Item(kcont), MultiLegOrderEntryControl)

                                    ' TriggerControl is enabled on each leg filled here. This
                                    ' undoes the lock that an earlier call through the
                                    ' Id-above-50000000 path may have left on the same pnlBase
                                    ' control.
                                    objNewUserControl.TriggerControl.Enabled = True
                                    objNewUserControl.ScriptDetail = derscrip
                                    objNewUserControl.IsAddFromMW = True
                                    Me.DrpEx.Text = GetExchangeString(ctIem.ExchangeId)

                                    objNewUserControl.Token = CType(ctIem.Id, Integer)
                                    ' Z-order picks which of the symbol inputs is on top for this
                                    ' exchange and market; Visible is not changed. Only the last
                                    ' case fills the symbol list through PopulateSymbols.
                                    If (ctIem.ExchangeId = EX_NSE_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                        objNewUserControl.SymbolControl1.BringToFront()
                                        objNewUserControl.ExpCutControl.BringToFront()

                                        objNewUserControl.SymbolControl2.SendToBack()
                                        objNewUserControl.SymbolControl3.SendToBack()
                                        objNewUserControl.SymbolControl4.SendToBack()
                                        objNewUserControl.SymbolControl5.SendToBack()

                                        objNewUserControl.SymbolControl6.SendToBack()
                                        objNewUserControl.SymbolControl7.SendToBack()
                                    ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                        objNewUserControl.SymbolControl1.SendToBack()
                                        objNewUserControl.ExpCutControl.SendToBack()

                                        objNewUserControl.SymbolControl2.SendToBack()
                                        objNewUserControl.SymbolControl3.SendToBack()
                                        objNewUserControl.SymbolControl4.BringToFront()
                                        objNewUserControl.SymbolControl5.BringToFront()

                                        objNewUserControl.SymbolControl6.SendToBack()
                                        objNewUserControl.SymbolControl7.SendToBack()
                                    ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_CURRENCY_VALUE) Then
                                        objNewUserControl.SymbolControl1.SendToBack()
                                        objNewUserControl.ExpCutControl.SendToBack()

                                        objNewUserControl.SymbolControl2.SendToBack()
                                        objNewUserControl.SymbolControl3.SendToBack()
                                        objNewUserControl.SymbolControl4.SendToBack()
                                        objNewUserControl.SymbolControl5.SendToBack()

                                        objNewUserControl.SymbolControl6.BringToFront()
                                        objNewUserControl.SymbolControl7.BringToFront()

                                    Else
                                        objNewUserControl.SymbolControl2.BringToFront()
                                        objNewUserControl.SymbolControl3.BringToFront()
                                        objNewUserControl.ExpCutControl.SendToBack()
                                        objNewUserControl.SymbolControl1.SendToBack()
                                        objNewUserControl.SymbolControl4.SendToBack()
                                        objNewUserControl.SymbolControl5.SendToBack()
                                        objNewUserControl.SymbolControl6.SendToBack()
                                        objNewUserControl.SymbolControl7.SendToBack()
                                        objNewUserControl.PopulateSymbols(True, False, False)
                                    End If

                                    objNewUserControl.changeMarket = False
                                    If ctIem.MarketId = 200 Then
                                        objNewUserControl.Market = IIf(ctIem.MarketId = 200, GetMarketString(MKT_DERIVATIVE_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                    Else
                                        objNewUserControl.Market = IIf(ctIem.MarketId = 400, GetMarketString(MKT_CURRENCY_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                    End If
                                    objNewUserControl.changeMarket = True
                                    ' The code and name go to the property set that matches the
                                    ' symbol pair brought to front above. Keep both switches in
                                    ' the same case order.
                                    If (ctIem.ExchangeId = EX_NSE_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                        objNewUserControl.DerScripCode = CStr(ctIem.Token)
                                        objNewUserControl.DerScripId = ctIem.Name
                                    ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                        objNewUserControl.ZALVITRODerScripCode = CStr(ctIem.Token)
                                        objNewUserControl.ZALVITRODerScripId = ctIem.Name
                                    ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_CURRENCY_VALUE) Then
                                        objNewUserControl.ZALVITROCurrScripCode = CStr(ctIem.Token)
                                        objNewUserControl.ZALVITROCurrScripId = ctIem.Name

                                    Else
                                        ' The generic case writes ScripCode from Token as text and
                                        ' ScripId from Name. The three exchange-specific cases
                                        ' write to their own code and id properties instead and
                                        ' leave ScripCode untouched.
                                        objNewUserControl.ScripCode = CStr(ctIem.Token)
                                        objNewUserControl.ScripId = ctIem.Name
                                    End If

                                    ' All legs of this path carry the same uniqueid and
                                    ' DisplayExpiryDate. In the other contract path, leg one takes
                                    ' DisplayExpiryDate2 instead.
                                    objNewUserControl.UniqueIdentifier = uniqueid
                                    objNewUserControl.Dock = DockStyle.Bottom
                                    objNewUserControl.ExpiryDate = ctIem.DisplayExpiryDate

                                    ' Here the quantity is always one board lot, whatever Mode or
                                    ' order preferences say.
                                    objNewUserControl.Qty = CStr(ctIem.BoardLotQuantity)

                                    ' This is the first increment in this path, so TotalNoLeg
                                    ' becomes 1 and the height becomes 144. FormBorderStyle is
                                    ' written again, with the same value, for each later leg.
                                    Me.SuspendLayout()
                                    Me.Height = Me.Height + 30
                                    Me.TotalNoLeg += 1
                                    Me.FormBorderStyle = FormBorderStyle.FixedSingle
                                    Me.ResumeLayout()

                                    ' The side alternates with the running leg count after the
                                    ' increment above. The second argument to
                                    ' GetCurrentlySelectedScriptPrice follows the side: 1 goes
                                    ' with BUY and 2 with SELL. With four legs this gives BUY/1,
                                    ' SELL/2, BUY/3 and SELL/4 as count/side pairs, that is, BUY,
                                    ' SELL, BUY, SELL.
                                    If TotalNoLeg Mod 2 = 0 Then
                                        objNewUserControl.BuySell = SELL
                                        objNewUserControl.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 2)
                                    Else
                                        objNewUserControl.BuySell = BUY
                                        objNewUserControl.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 1)
                                    End If

                                    ' Each leg is registered through SetACGroupCombo and
                                    ' mobjTokenList right after its side and rate are set. Every
                                    ' later leg of this path follows the same order.
                                    SetACGroupCombo(objNewUserControl.UniqueIdentifier)

                                    mobjTokenList.Add(objNewUserControl.UniqueIdentifier)

                                    ' Leg two is filled the same way as leg one, from the same
                                    ' contract. When TotalNoLeg reaches 2 below, it becomes SELL
                                    ' and takes the side-2 price.
                                    objNewUserControlMLEntry = CType(Me.pnlBase.Controls.Item(kcont - 1), MultiLegOrderEntryControl)
                                    objNewUserControlMLEntry.TriggerControl.Enabled = True
                                    objNewUserControlMLEntry.ScriptDetail = derscrip
                                    objNewUserControlMLEntry.IsAddFromMW = True
                                    Me.DrpEx.Text = GetExchangeString(ctIem.ExchangeId)

                                    objNewUserControlMLEntry.Token = CType(ctIem.Id, Integer)
                                    If (ctIem.ExchangeId = EX_NSE_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                        objNewUserControlMLEntry.SymbolControl1.BringToFront()
                                        objNewUserControlMLEntry.ExpCutControl.BringToFront()

                                        objNewUserControlMLEntry.SymbolControl2.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl3.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl4.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl5.SendToBack()

                                        objNewUserControlMLEntry.SymbolControl6.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl7.SendToBack()
                                    ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                        objNewUserControlMLEntry.SymbolControl1.SendToBack()
                                        objNewUserControlMLEntry.ExpCutControl.SendToBack()

                                        objNewUserControlMLEntry.SymbolControl2.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl3.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl4.BringToFront()
                                        objNewUserControlMLEntry.SymbolControl5.BringToFront()

                                        objNewUserControlMLEntry.SymbolControl6.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl7.SendToBack()
                                    ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_CURRENCY_VALUE) Then
                                        objNewUserControlMLEntry.SymbolControl1.SendToBack()
                                        objNewUserControlMLEntry.ExpCutControl.SendToBack()

                                        objNewUserControlMLEntry.SymbolControl2.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl3.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl4.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl5.SendToBack()

                                        objNewUserControlMLEntry.SymbolControl6.BringToFront()
                                        objNewUserControlMLEntry.SymbolControl7.BringToFront()
                                    Else

                                        objNewUserControlMLEntry.SymbolControl2.BringToFront()
                                        objNewUserControlMLEntry.SymbolControl3.BringToFront()
                                        objNewUserControlMLEntry.ExpCutControl.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl1.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl4.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl5.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl6.SendToBack()
                                        objNewUserControlMLEntry.SymbolControl7.SendToBack()
                                        objNewUserControlMLEntry.PopulateSymbols(True, False, False)
                                    End If

                                    objNewUserControlMLEntry.changeMarket = False
                                    If ctIem.MarketId = 200 Then
                                        objNewUserControlMLEntry.Market = IIf(ctIem.MarketId = 200, GetMarketString(MKT_DERIVATIVE_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                    Else
                                        objNewUserControlMLEntry.Market = IIf(ctIem.MarketId = 400, GetMarketString(MKT_CURRENCY_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                    End If
                                    objNewUserControlMLEntry.changeMarket = True
                                    If (ctIem.ExchangeId = EX_NSE_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                        objNewUserControlMLEntry.DerScripCode = CStr(ctIem.Token)
                                        objNewUserControlMLEntry.DerScripId = ctIem.Name
                                    ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                        objNewUserControlMLEntry.ZALVITRODerScripCode = CStr(ctIem.Token)
                                        objNewUserControlMLEntry.ZALVITRODerScripId = ctIem.Name
                                    ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_CURRENCY_VALUE) Then
                                        objNewUserControlMLEntry.ZALVITROCurrScripCode = CStr(ctIem.Token)
                                        objNewUserControlMLEntry.ZALVITROCurrScripId = ctIem.Name
                                    Else
                                        objNewUserControlMLEntry.ScripCode = CStr(ctIem.Token)
                                        objNewUserControlMLEntry.ScripId = ctIem.Name
                                    End If

                                    objNewUserControlMLEntry.UniqueIdentifier = uniqueid
                                    objNewUserControlMLEntry.Dock = DockStyle.Bottom
                                    objNewUserControlMLEntry.ExpiryDate = ctIem.DisplayExpiryDate

                                    ' Leg two's quantity is one board lot, like leg one's. No leg
                                    ' in this path reads buysellindicator, objModifyInfo or the
                                    ' order preference settings.
                                    objNewUserControlMLEntry.Qty = CStr(ctIem.BoardLotQuantity)

                                    Me.SuspendLayout()
                                    Me.Height = Me.Height + 30
                                    Me.TotalNoLeg += 1
                                    Me.FormBorderStyle = FormBorderStyle.FixedSingle
                                    Me.ResumeLayout()

                                    If TotalNoLeg Mod 2 = 0 Then
                                        objNewUserControlMLEntry.BuySell = SELL
                                        objNewUserControlMLEntry.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 2)
                                    Else
                                        objNewUserControlMLEntry.BuySell = BUY
                                        objNewUserControlMLEntry.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 1)
                                    End If

                                    SetACGroupCombo(objNewUserControlMLEntry.UniqueIdentifier)
                                    mobjTokenList.Add(objNewUserControlMLEntry.UniqueIdentifier)

                                    ' Legs three and four are cleared and hidden first, then shown
                                    ' again only as the exchange index allows. A smaller choice
                                    ' therefore leaves no stale leg visible. SymbolControl4 and
                                    ' SymbolControl5 must be ComboBoxes for these casts.
                                    Dim cnt = CType(Me.pnlBase.Controls.Item(kcont - 2), MultiLegOrderEntryControl)
                                    CType(cnt.SymbolControl5, ComboBox).Text = BLANK_SPACE
                                    CType(cnt.SymbolControl4, ComboBox).Text = BLANK_SPACE
                                    Dim cntrl = CType(Me.pnlBase.Controls.Item(kcont - 3), MultiLegOrderEntryControl)
                                    CType(cntrl.SymbolControl5, ComboBox).Text = BLANK_SPACE
                                    CType(cntrl.SymbolControl4, ComboBox).Text = BLANK_SPACE

                                    cnt.Visible = False
                                    cntrl.Visible = False

                                    ' Index 3 or higher adds leg three.
                                    If Me.DrpExchange.SelectedIndex >= 3 Then

                                        ' Example: index 3 fills leg three from the same contract.
                                        ' TotalNoLeg becomes 3, and leg three is BUY with the
                                        ' side-1 price.
                                        cnt.Visible = True
                                        ' objNewUserControlMLEntry2 is bound to the same pnlBase
                                        ' item 2 that cnt already holds, so the leg just shown is
                                        ' the one being filled.
                                        objNewUserControlMLEntry2 = CType(Me.pnlBase.Controls.Item(kcont - 2), MultiLegOrderEntryControl)
                                        objNewUserControlMLEntry2.TriggerControl.Enabled = True
                                        ' Leg three gets the same ScriptDetail, token, symbol
                                        ' properties, uniqueid, expiry and board-lot quantity as
                                        ' legs one and two. Only its side and rate differ,
                                        ' following the running count.
                                        objNewUserControlMLEntry2.ScriptDetail = derscrip
                                        objNewUserControlMLEntry2.IsAddFromMW = True
                                        Me.DrpEx.Text = GetExchangeString(ctIem.ExchangeId)

                                        objNewUserControlMLEntry2.Token = CType(ctIem.Id, Integer)
                                        If (ctIem.ExchangeId = EX_NSE_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                            objNewUserControlMLEntry2.SymbolControl1.BringToFront()
                                            objNewUserControlMLEntry2.ExpCutControl.BringToFront()

                                            objNewUserControlMLEntry2.SymbolControl2.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl3.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl4.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl5.SendToBack()

                                            objNewUserControlMLEntry2.SymbolControl6.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl7.SendToBack()
                                        ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                            objNewUserControlMLEntry2.SymbolControl1.SendToBack()
                                            objNewUserControlMLEntry2.ExpCutControl.SendToBack()

                                            objNewUserControlMLEntry2.SymbolControl2.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl3.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl4.BringToFront()
                                            objNewUserControlMLEntry2.SymbolControl5.BringToFront()

                                            objNewUserControlMLEntry2.SymbolControl6.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl7.SendToBack()
                                        ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_CURRENCY_VALUE) Then
                                            objNewUserControlMLEntry2.SymbolControl1.SendToBack()
                                            objNewUserControlMLEntry2.ExpCutControl.SendToBack()

                                            objNewUserControlMLEntry2.SymbolControl2.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl3.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl4.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl5.SendToBack()

                                            objNewUserControlMLEntry2.SymbolControl6.BringToFront()
                                            objNewUserControlMLEntry2.SymbolControl7.BringToFront()
                                        Else
                                            objNewUserControlMLEntry2.SymbolControl2.BringToFront()
                                            objNewUserControlMLEntry2.SymbolControl3.BringToFront()
                                            objNewUserControlMLEntry2.ExpCutControl.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl1.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl4.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl5.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl6.SendToBack()
                                            objNewUserControlMLEntry2.SymbolControl7.SendToBack()
                                            objNewUserControlMLEntry2.PopulateSymbols(True, False, False)
                                        End If

                                        objNewUserControlMLEntry2.changeMarket = False
                                        If ctIem.MarketId = 200 Then
                                            objNewUserControlMLEntry2.Market = IIf(ctIem.MarketId = 200, GetMarketString(MKT_DERIVATIVE_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                        Else
                                            objNewUserControlMLEntry2.Market = IIf(ctIem.MarketId = 400, GetMarketString(MKT_CURRENCY_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                        End If
                                        objNewUserControlMLEntry2.changeMarket = True
                                        If (ctIem.ExchangeId = EX_NSE_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                            objNewUserControlMLEntry2.DerScripCode = CStr(ctIem.Token)
                                            objNewUserControlMLEntry2.DerScripId = ctIem.Name
                                        ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                            objNewUserControlMLEntry2.ZALVITRODerScripCode = CStr(ctIem.Token)
                                            objNewUserControlMLEntry2.ZALVITRODerScripId = ctIem.Name
                                        ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_CURRENCY_VALUE) Then
                                            objNewUserControlMLEntry2.ZALVITROCurrScripCode = CStr(ctIem.Token)
                                            objNewUserControlMLEntry2.ZALVITROCurrScripId = ctIem.Name
                                        Else
                                            objNewUserControlMLEntry2.ScripCode = CStr(ctIem.Token)
                                            objNewUserControlMLEntry2.ScripId = ctIem.Name
                                        End If

                                        objNewUserControlMLEntry2.UniqueIdentifier = uniqueid
                                        objNewUserControlMLEntry2.Dock = DockStyle.Bottom
                                        objNewUserControlMLEntry2.ExpiryDate = ctIem.DisplayExpiryDate

                                        objNewUserControlMLEntry2.Qty = CStr(ctIem.BoardLotQuantity)
                                        Me.SuspendLayout()
                                        Me.Height = Me.Height + 30
                                        Me.TotalNoLeg += 1
                                        Me.FormBorderStyle = FormBorderStyle.FixedSingle
                                        Me.ResumeLayout()

                                        If TotalNoLeg Mod 2 = 0 Then
                                            objNewUserControlMLEntry2.BuySell = SELL
                                            objNewUserControlMLEntry2.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 2)
                                        Else
                                            objNewUserControlMLEntry2.BuySell = BUY
                                            objNewUserControlMLEntry2.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 1)
                                        End If

                                        SetACGroupCombo(objNewUserControlMLEntry2.UniqueIdentifier)
                                        mobjTokenList.Add(objNewUserControlMLEntry2.UniqueIdentifier)

                                    End If

                                    ' Only index 4 adds leg four.
                                    If Me.DrpExchange.SelectedIndex = 4 Then

                                        ' With index 4, the check above has already filled leg
                                        ' three. This leg therefore becomes count 4: SELL with the
                                        ' side-2 price, at a height of 234.
                                        cntrl.Visible = True
                                        objNewUserControlMLEntry3 = CType(Me.pnlBase.Controls.Item(kcont - 3), MultiLegOrderEntryControl)
                                        objNewUserControlMLEntry3.TriggerControl.Enabled = True
                                        objNewUserControlMLEntry3.ScriptDetail = derscrip
                                        objNewUserControlMLEntry3.IsAddFromMW = True
                                        Me.DrpEx.Text = GetExchangeString(ctIem.ExchangeId)

                                        objNewUserControlMLEntry3.Token = CType(ctIem.Id, Integer)
                                        If (ctIem.ExchangeId = EX_NSE_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                            objNewUserControlMLEntry3.SymbolControl1.BringToFront()
                                            objNewUserControlMLEntry3.ExpCutControl.BringToFront()

                                            objNewUserControlMLEntry3.SymbolControl2.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl3.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl4.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl5.SendToBack()
                                        ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                            objNewUserControlMLEntry3.SymbolControl1.SendToBack()
                                            objNewUserControlMLEntry3.ExpCutControl.SendToBack()

                                            objNewUserControlMLEntry3.SymbolControl2.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl3.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl4.BringToFront()
                                            objNewUserControlMLEntry3.SymbolControl5.BringToFront()

                                            objNewUserControlMLEntry3.SymbolControl6.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl7.SendToBack()
                                        ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_CURRENCY_VALUE) Then
                                            objNewUserControlMLEntry3.SymbolControl1.SendToBack()
                                            objNewUserControlMLEntry3.ExpCutControl.SendToBack()

                                            objNewUserControlMLEntry3.SymbolControl2.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl3.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl4.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl5.SendToBack()

                                            objNewUserControlMLEntry3.SymbolControl6.BringToFront()
                                            objNewUserControlMLEntry3.SymbolControl7.BringToFront()
                                        Else
                                            objNewUserControlMLEntry3.SymbolControl2.BringToFront()
                                            objNewUserControlMLEntry3.SymbolControl3.BringToFront()
                                            objNewUserControlMLEntry3.ExpCutControl.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl1.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl4.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl5.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl6.SendToBack()
                                            objNewUserControlMLEntry3.SymbolControl7.SendToBack()
                                            objNewUserControlMLEntry3.PopulateSymbols(True, False, False)
                                        End If

                                        objNewUserControlMLEntry3.changeMarket = False
                                        If ctIem.MarketId = 200 Then
                                            objNewUserControlMLEntry3.Market = IIf(ctIem.MarketId = 200, GetMarketString(MKT_DERIVATIVE_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                        Else
                                            objNewUserControlMLEntry3.Market = IIf(ctIem.MarketId = 400, GetMarketString(MKT_CURRENCY_VALUE), GetMarketString(CStr(ctIem.MarketId)))
                                        End If
                                        objNewUserControlMLEntry3.changeMarket = True
                                        If (ctIem.ExchangeId = EX_NSE_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                            objNewUserControlMLEntry3.DerScripCode = CStr(ctIem.Token)
                                            objNewUserControlMLEntry3.DerScripId = ctIem.Name
                                        ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_DERIVATIVE_VALUE) Then
                                            objNewUserControlMLEntry3.ZALVITRODerScripCode = CStr(ctIem.Token)
                                            objNewUserControlMLEntry3.ZALVITRODerScripId = ctIem.Name
                                        ElseIf (ctIem.ExchangeId = EX_ZALVITRO_VALUE AndAlso ctIem.MarketId = MKT_CURRENCY_VALUE) Then
                                            objNewUserControlMLEntry3.ZALVITROCurrScripCode = CStr(ctIem.Token)
                                            objNewUserControlMLEntry3.ZALVITROCurrScripId = ctIem.Name
                                        Else
                                            objNewUserControlMLEntry3.ScripCode = CStr(ctIem.Token)
                                            objNewUserControlMLEntry3.ScripId = ctIem.Name
                                        End If

                                        objNewUserControlMLEntry3.UniqueIdentifier = uniqueid
                                        objNewUserControlMLEntry3.Dock = DockStyle.Bottom
                                        objNewUserControlMLEntry3.ExpiryDate = ctIem.DisplayExpiryDate

                                        objNewUserControlMLEntry3.Qty = CStr(ctIem.BoardLotQuantity)
                                        Me.SuspendLayout()
                                        Me.Height = Me.Height + 30
                                        Me.TotalNoLeg += 1
                                        Me.FormBorderStyle = FormBorderStyle.FixedSingle
                                        Me.ResumeLayout()

                                        If TotalNoLeg Mod 2 = 0 Then
                                            objNewUserControlMLEntry3.BuySell = SELL
                                            objNewUserControlMLEntry3.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 2)
                                        Else
                                            objNewUserControlMLEntry3.BuySell = BUY
                                            objNewUserControlMLEntry3.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 1)
                                        End If

                                        SetACGroupCombo(objNewUserControlMLEntry3.UniqueIdentifier)
                                        mobjTokenList.Add(objNewUserControlMLEntry3.UniqueIdentifier)

                                    End If

                                End If
                                ' This closes the SuspendLayout taken before the capacity group
                                ' was checked.
                                Me.ResumeLayout()
                            End If

                        ElseIf CType(pobjScriptInfoHash.Item(k), OrderEntry.OrderInfo).MarketID = MKT_EQUITY_VALUE Then
                            ' For equity the exchange index sets the leg count in the same way as
                            ' the contract path: up to 2 is forced to 2, and 3 or 4 add legs.
                            Me.DrpExchange.Enabled = True
                            ' Unlike the contract path, the equity branch has no Id bound and no
                            ' capacity-group check. An accepted equity script reaches the leg
                            ' fills below unless a cast throws.
                            If Me.DrpExchange.SelectedIndex > 2 Then

                            Else
                                chngExState = True
                                Me.DrpExchange.SelectedIndex = 2
                            End If

                            ' As in the contract path, modify mode locks the header, while a new
                            ' order unlocks it.
                            If Convert.ToString(Mode) = MultilegModes.Modify Then
                                Me.ctrlbuyside.Enabled = False
                                Me.DrpParticipantCode.Enabled = False
                                Me.DrpExchange.Enabled = False
                                Me.DrpEx.Enabled = False
                                Me.DrpProClient.Enabled = False
                                Me.btnClear.Enabled = False
                                Me.btnbrowse.Enabled = False
                            Else
                                ' Outside modify mode, six of the seven header controls that
                                ' modify mode locks are enabled again. DrpEx is not re-enabled
                                ' here, and this path applies no user-type check to DrpProClient.
                                Me.ctrlbuyside.Enabled = True
                                Me.DrpParticipantCode.Enabled = True
                                Me.DrpExchange.Enabled = True
                                Me.DrpProClient.Enabled = True
                                Me.btnClear.Enabled = True
                                Me.btnbrowse.Enabled = True
                            End If

                            ' The cash browse buttons go on top of all four legs, and the
                            ' derivative and currency pairs are disabled and sent back.
                            objNewUserControl.Symbolbtnbrowse.BringToFront()
                            objNewUserControl.ExpBtnCashBrowse.BringToFront()

                            ' The leg fields are rebound from pnlBase only further down. These
                            ' lines, and those after them up to leg one's binding, act on the
                            ' controls the fields held when the call began.
                            objNewUserControlMLEntry.Symbolbtnbrowse.BringToFront()
                            objNewUserControlMLEntry.ExpBtnCashBrowse.BringToFront()

                            objNewUserControlMLEntry2.Symbolbtnbrowse.BringToFront()
                            objNewUserControlMLEntry2.ExpBtnCashBrowse.BringToFront()

                            objNewUserControlMLEntry3.Symbolbtnbrowse.BringToFront()
                            objNewUserControlMLEntry3.ExpBtnCashBrowse.BringToFront()

                            ' The derivative pair SymbolControl4 and SymbolControl5 and the
                            ' currency pair SymbolControl6 and SymbolControl7 are disabled on all
                            ' four legs. The cash browse buttons, enabled further down, are the
                            ' symbol inputs this path turns on.
                            objNewUserControl.SymbolControl5.Enabled = False
                            objNewUserControl.SymbolControl4.Enabled = False

                            objNewUserControlMLEntry.SymbolControl5.Enabled = False
                            objNewUserControlMLEntry.SymbolControl4.Enabled = False

                            objNewUserControlMLEntry2.SymbolControl5.Enabled = False
                            objNewUserControlMLEntry2.SymbolControl4.Enabled = False

                            objNewUserControlMLEntry3.SymbolControl5.Enabled = False
                            objNewUserControlMLEntry3.SymbolControl4.Enabled = False

                            objNewUserControl.SymbolControl7.Enabled = False
                            objNewUserControl.SymbolControl6.Enabled = False

                            objNewUserControlMLEntry.SymbolControl7.Enabled = False
                            objNewUserControlMLEntry.SymbolControl6.Enabled = False

                            objNewUserControlMLEntry2.SymbolControl7.Enabled = False
                            objNewUserControlMLEntry2.SymbolControl6.Enabled = False

                            objNewUserControlMLEntry3.SymbolControl7.Enabled = False
                            objNewUserControlMLEntry3.SymbolControl6.Enabled = False

                            ' SymbolControl6 and SymbolControl7 are sent back here. Each leg then
                            ' sends its other symbol inputs back as it is filled.
                            objNewUserControl.SymbolControl7.SendToBack()
                            objNewUserControl.SymbolControl6.SendToBack()

                            objNewUserControlMLEntry.SymbolControl7.SendToBack()
                            objNewUserControlMLEntry.SymbolControl6.SendToBack()

                            objNewUserControlMLEntry2.SymbolControl7.SendToBack()
                            objNewUserControlMLEntry2.SymbolControl6.SendToBack()

                            objNewUserControlMLEntry3.SymbolControl7.SendToBack()
                            objNewUserControlMLEntry3.SymbolControl6.SendToBack()

                            ' In the equity path the text of leg two's exchange and browse
                            ' controls reruns the cash-side watch selection.
                            RemoveHandler objNewUserControlMLEntry.ExchangeControl.TextChanged, mobjWatchSelectCashHandler
                            AddHandler objNewUserControlMLEntry.ExchangeControl.TextChanged, mobjWatchSelectCashHandler
                            RemoveHandler objNewUserControlMLEntry.ExpBtnDerBrowse.TextChanged, mobjWatchSelectCashHandler
                            AddHandler objNewUserControlMLEntry.ExpBtnDerBrowse.TextChanged, mobjWatchSelectCashHandler

                            ' SymbolControl2 and SymbolControl3 are disabled on all four legs. The
                            ' generic case of the other contract path enables this same pair
                            ' instead.
                            objNewUserControl.SymbolControl3.Enabled = False
                            objNewUserControl.SymbolControl2.Enabled = False

                            objNewUserControlMLEntry.SymbolControl3.Enabled = False
                            objNewUserControlMLEntry.SymbolControl2.Enabled = False

                            objNewUserControlMLEntry2.SymbolControl3.Enabled = False
                            objNewUserControlMLEntry2.SymbolControl2.Enabled = False

                            objNewUserControlMLEntry3.SymbolControl3.Enabled = False
                            objNewUserControlMLEntry3.SymbolControl2.Enabled = False

                            ' The two cash browse buttons are enabled on all four legs, including
                            ' legs three and four, which may stay hidden.
                            objNewUserControl.Symbolbtnbrowse.Enabled = True
                            objNewUserControl.ExpBtnCashBrowse.Enabled = True

                            objNewUserControlMLEntry.Symbolbtnbrowse.Enabled = True
                            objNewUserControlMLEntry.ExpBtnCashBrowse.Enabled = True

                            objNewUserControlMLEntry2.Symbolbtnbrowse.Enabled = True
                            objNewUserControlMLEntry2.ExpBtnCashBrowse.Enabled = True

                            objNewUserControlMLEntry3.Symbolbtnbrowse.Enabled = True
                            objNewUserControlMLEntry3.ExpBtnCashBrowse.Enabled = True

                            ' For the equity market the first entry must be an
                            ' OrderEntry.CashOrderInfo. Another type throws here, and the Catch
                            ' below reports it.
                            Dim derscrip = (CType(pobjScriptInfoHash.Item(k), OrderEntry.CashOrderInfo)).SecurityInfo

                            ' The SecurityBase view supplies Id, ExchangeId, MarketId, Token and
                            ' BoardLotQuantity. derscrip itself supplies Symbol and becomes
                            ' ScriptDetail on each equity leg.
                            Dim scrip As Utilities.SecurityBase = CType(derscrip, Utilities.SecurityBase)
                            ' In the security path the third part of uniqueid is MarketId.ToString
                            ' and is not run through GetMarketString as in the contract path. For
                            ' example, Id 123 on exchange E in market M gives "123", LSep, "E",
                            ' LSep, "M".
                            Dim uniqueid As String = scrip.Id.ToString & LSep & scrip.ExchangeId.ToString & LSep & scrip.MarketId.ToString

                            ' As in the contract path, MarketID keeps the first value seen. This
                            ' path neither reads nor sets CapacityGroup.
                            If Me.MarketID = 0 Then
                                Me.MarketID = scrip.MarketId
                            End If

                            ' Same index layout as the contract path: 4 is leg one down to 1 for
                            ' leg four.
                            Dim kj = 4

                            ' Leg one is bound from pnlBase before anything is written to it, so
                            ' the lines below act on the freshly bound control.
                            objNewUserControl = CType(Me.pnlBase.Controls.Item(kj), MultiLegOrderEntryControl)

                            ' TriggerControl is enabled on each equity leg as it is filled. This
                            ' undoes any lock an earlier call through the Id-above-50000000 path
                            ' left on the same control.
                            objNewUserControl.TriggerControl.Enabled = True
                            objNewUserControl.ScriptDetail = derscrip
                            objNewUserControl.IsAddFromMW = True
                            ' DrpEx is set from scrip.ExchangeId through GetExchangeString. It is
                            ' written again, with the same value, for each equity leg filled.
                            Me.DrpEx.Text = GetExchangeString(scrip.ExchangeId)

                            objNewUserControl.changeMarket = False

                            ' Equity legs take the market string directly from
                            ' GetMarketString(scrip.MarketId), with no IIf choice as in the
                            ' contract path. changeMarket is still held False around the write.
                            objNewUserControl.Market = GetMarketString(scrip.MarketId)
                            objNewUserControl.changeMarket = True

                            ' The BSEEQ code and id properties are filled for every equity
                            ' security, whichever of the two exchanges it came from.
                            objNewUserControl.BSEEQScripCode = CStr(scrip.Token)
                            ' SymbolControl1 to SymbolControl5 and ExpCutControl go to the back.
                            ' SymbolControl6 and SymbolControl7 were already sent back above, and
                            ' the cash browse buttons brought to front earlier are not moved
                            ' again.
                            objNewUserControl.SymbolControl2.SendToBack()
                            objNewUserControl.SymbolControl3.SendToBack()
                            objNewUserControl.ExpCutControl.SendToBack()
                            objNewUserControl.SymbolControl1.SendToBack()
                            objNewUserControl.SymbolControl4.SendToBack()
                            objNewUserControl.SymbolControl5.SendToBack()

                            objNewUserControl.BSEEQScripId = derscrip.Symbol
                            ' Token takes scrip.Id converted to Integer. An id outside the Integer
                            ' range throws, and the Catch shows the message, leaving in place
                            ' whatever was filled before.
                            objNewUserControl.Token = CType(scrip.Id, Integer)
                            objNewUserControl.UniqueIdentifier = uniqueid
                            objNewUserControl.Dock = DockStyle.Bottom
                            ' Securities carry no expiry, so the field is left blank on every
                            ' equity leg.
                            objNewUserControl.ExpiryDate = BLANK_SPACE

                            ' Each equity leg starts at one board lot. Order preferences are not
                            ' read here, and modify mode does not load Volume or Price in this
                            ' path, unlike the Id-above-50000000 path.
                            objNewUserControl.Qty = CStr(scrip.BoardLotQuantity)

                            ' As the first leg of the equity path, this brings TotalNoLeg to 1 and
                            ' the height to 144.
                            Me.SuspendLayout()
                            Me.Height = Me.Height + 30
                            Me.TotalNoLeg += 1
                            Me.FormBorderStyle = FormBorderStyle.FixedSingle
                            Me.ResumeLayout()

                            ' With count 1, leg one is BUY and its rate is
                            ' GetCurrentlySelectedScriptPrice(uniqueid, 1).
                            If TotalNoLeg Mod 2 = 0 Then
                                objNewUserControl.BuySell = SELL
                                objNewUserControl.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 2)
                            Else
                                objNewUserControl.BuySell = BUY
                                objNewUserControl.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 1)
                            End If

                            SetACGroupCombo(objNewUserControl.UniqueIdentifier)
                            mobjTokenList.Add(objNewUserControl.UniqueIdentifier)

                            ' Legs three and four have their cash browse and expiry text blanked
                            ' before being hidden, so a later show starts empty. Both members must
                            ' be ComboBoxes for these casts.
                            CType(CType(Me.pnlBase.Controls.Item(kj - 2), MultiLegOrderEntryControl).ExpBtnCashBrowse, ComboBox).Text = BLANK_SPACE
                            CType(CType(Me.pnlBase.Controls.Item(kj - 2), MultiLegOrderEntryControl).ExpCutControl, ComboBox).Text = BLANK_SPACE
                            CType(CType(Me.pnlBase.Controls.Item(kj - 3), MultiLegOrderEntryControl).ExpBtnCashBrowse, ComboBox).Text = BLANK_SPACE
                            CType(CType(Me.pnlBase.Controls.Item(kj - 3), MultiLegOrderEntryControl).ExpCutControl, ComboBox).Text = BLANK_SPACE

                            CType(Me.pnlBase.Controls.Item(kj - 2), MultiLegOrderEntryControl).Visible = False
                            CType(Me.pnlBase.Controls.Item(kj - 3), MultiLegOrderEntryControl).Visible = False

                            ' Leg two is always shown for equity, whatever the exchange index.
                            CType(Me.pnlBase.Controls.Item(kj - 1), MultiLegOrderEntryControl).Visible = True
                            ' Leg two's field is bound to the same pnlBase item whose Visible was
                            ' just set, so the control shown is the one being filled.
                            objNewUserControlMLEntry = CType(Me.pnlBase.Controls.Item(kj - 1), MultiLegOrderEntryControl)

                            objNewUserControlMLEntry.TriggerControl.Enabled = True
                            objNewUserControlMLEntry.ScriptDetail = derscrip
                            objNewUserControlMLEntry.IsAddFromMW = True
                            Me.DrpEx.Text = GetExchangeString(scrip.ExchangeId)

                            objNewUserControlMLEntry.changeMarket = False
                            objNewUserControlMLEntry.Market = GetMarketString(scrip.MarketId)
                            objNewUserControlMLEntry.changeMarket = True

                            objNewUserControlMLEntry.BSEEQScripCode = CStr(scrip.Token)
                            objNewUserControlMLEntry.SymbolControl2.SendToBack()
                            objNewUserControlMLEntry.SymbolControl3.SendToBack()
                            objNewUserControlMLEntry.ExpCutControl.SendToBack()
                            objNewUserControlMLEntry.SymbolControl1.SendToBack()
                            objNewUserControlMLEntry.SymbolControl4.SendToBack()
                            objNewUserControlMLEntry.SymbolControl5.SendToBack()

                            ' BSEEQScripId takes derscrip.Symbol on leg two as well, so every
                            ' equity leg filled by one call shows the same code and symbol.
                            objNewUserControlMLEntry.BSEEQScripId = derscrip.Symbol
                            objNewUserControlMLEntry.Token = CType(scrip.Id, Integer)
                            objNewUserControlMLEntry.UniqueIdentifier = uniqueid
                            objNewUserControlMLEntry.Dock = DockStyle.Bottom
                            objNewUserControlMLEntry.ExpiryDate = BLANK_SPACE

                            objNewUserControlMLEntry.Qty = CStr(scrip.BoardLotQuantity)

                            Me.SuspendLayout()
                            Me.Height = Me.Height + 30
                            Me.TotalNoLeg += 1
                            Me.FormBorderStyle = FormBorderStyle.FixedSingle
                            Me.ResumeLayout()

                            ' The side for leg two is picked after TotalNoLeg is raised for it just
                            ' above, so leg two sees count 2 and gets SELL and the side-2 price.
                            ' Legs three and four then see counts 3 and 4, giving BUY and SELL.
                            If TotalNoLeg Mod 2 = 0 Then
                                objNewUserControlMLEntry.BuySell = SELL
                                objNewUserControlMLEntry.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 2)
                            Else
                                objNewUserControlMLEntry.BuySell = BUY
                                objNewUserControlMLEntry.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 1)
                            End If

                            SetACGroupCombo(objNewUserControlMLEntry.UniqueIdentifier)
                            mobjTokenList.Add(objNewUserControlMLEntry.UniqueIdentifier)

                            ' The blanking and hiding of legs three and four runs a second time
                            ' after leg two is filled. cnt and cntrl then hold those two controls
                            ' for the index checks below.
                            CType(CType(Me.pnlBase.Controls.Item(kj - 2), MultiLegOrderEntryControl).ExpBtnCashBrowse, ComboBox).Text = BLANK_SPACE
                            CType(CType(Me.pnlBase.Controls.Item(kj - 2), MultiLegOrderEntryControl).ExpCutControl, ComboBox).Text = BLANK_SPACE
                            CType(CType(Me.pnlBase.Controls.Item(kj - 3), MultiLegOrderEntryControl).ExpBtnCashBrowse, ComboBox).Text = BLANK_SPACE
                            CType(CType(Me.pnlBase.Controls.Item(kj - 3), MultiLegOrderEntryControl).ExpCutControl, ComboBox).Text = BLANK_SPACE

                            Dim cnt = CType(Me.pnlBase.Controls.Item(kj - 2), MultiLegOrderEntryControl)
                            cnt.Visible = False
                            Dim cntrl = CType(Me.pnlBase.Controls.Item(kj - 3), MultiLegOrderEntryControl)
                            cntrl.Visible = False

                            ' As in the contract path, index 3 or higher shows and fills leg
                            ' three.
                            If Me.DrpExchange.SelectedIndex >= 3 Then

                                ' Example: index 3 shows leg three and fills it with the same
                                ' security. TotalNoLeg becomes 3, the height 204, and leg three is
                                ' BUY with the side-1 price.
                                CType(Me.pnlBase.Controls.Item(kj - 2), MultiLegOrderEntryControl).Visible = True
                                objNewUserControlMLEntry2 = CType(Me.pnlBase.Controls.Item(kj - 2), MultiLegOrderEntryControl)

                                objNewUserControlMLEntry2.TriggerControl.Enabled = True
                                objNewUserControlMLEntry2.ScriptDetail = derscrip
                                objNewUserControlMLEntry2.IsAddFromMW = True
                                Me.DrpEx.Text = GetExchangeString(scrip.ExchangeId)

                                objNewUserControlMLEntry2.changeMarket = False
                                objNewUserControlMLEntry2.Market = GetMarketString(scrip.MarketId)
                                objNewUserControlMLEntry2.changeMarket = True

                                objNewUserControlMLEntry2.BSEEQScripCode = CStr(scrip.Token)
                                objNewUserControlMLEntry2.SymbolControl2.SendToBack()
                                objNewUserControlMLEntry2.SymbolControl3.SendToBack()
                                objNewUserControlMLEntry2.ExpCutControl.SendToBack()
                                objNewUserControlMLEntry2.SymbolControl1.SendToBack()
                                objNewUserControlMLEntry2.SymbolControl4.SendToBack()
                                objNewUserControlMLEntry2.SymbolControl5.SendToBack()

                                objNewUserControlMLEntry2.BSEEQScripId = derscrip.Symbol
                                objNewUserControlMLEntry2.Token = CType(scrip.Id, Integer)
                                objNewUserControlMLEntry2.UniqueIdentifier = uniqueid
                                objNewUserControlMLEntry2.Dock = DockStyle.Bottom
                                objNewUserControlMLEntry2.ExpiryDate = BLANK_SPACE

                                objNewUserControlMLEntry2.Qty = CStr(scrip.BoardLotQuantity)

                                Me.SuspendLayout()
                                Me.Height = Me.Height + 30
                                Me.TotalNoLeg += 1
                                Me.FormBorderStyle = FormBorderStyle.FixedSingle
                                Me.ResumeLayout()

                                If TotalNoLeg Mod 2 = 0 Then
                                    objNewUserControlMLEntry2.BuySell = SELL
                                    objNewUserControlMLEntry2.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 2)
                                Else
                                    objNewUserControlMLEntry2.BuySell = BUY
                                    objNewUserControlMLEntry2.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 1)
                                End If

                                SetACGroupCombo(objNewUserControlMLEntry2.UniqueIdentifier)
                                mobjTokenList.Add(objNewUserControlMLEntry2.UniqueIdentifier)

                            End If

                            ' Only index 4 shows and fills leg four.
                            If Me.DrpExchange.SelectedIndex = 4 Then

                                ' Index 4 has already filled leg three above, so this leg becomes
                                ' count 4: SELL with the side-2 price, at a height of 234.
                                CType(Me.pnlBase.Controls.Item(kj - 3), MultiLegOrderEntryControl).Visible = True
                                objNewUserControlMLEntry3 = CType(Me.pnlBase.Controls.Item(kj - 3), MultiLegOrderEntryControl)

                                objNewUserControlMLEntry3.TriggerControl.Enabled = True
                                objNewUserControlMLEntry3.ScriptDetail = derscrip
                                objNewUserControlMLEntry3.IsAddFromMW = True
                                Me.DrpEx.Text = GetExchangeString(scrip.ExchangeId)

                                objNewUserControlMLEntry3.changeMarket = False
                                objNewUserControlMLEntry3.Market = GetMarketString(scrip.MarketId)
                                objNewUserControlMLEntry3.changeMarket = True

                                objNewUserControlMLEntry3.BSEEQScripCode = CStr(scrip.Token)
                                objNewUserControlMLEntry3.SymbolControl2.SendToBack()
                                objNewUserControlMLEntry3.SymbolControl3.SendToBack()
                                objNewUserControlMLEntry3.ExpCutControl.SendToBack()
                                objNewUserControlMLEntry3.SymbolControl1.SendToBack()
                                objNewUserControlMLEntry3.SymbolControl4.SendToBack()
                                objNewUserControlMLEntry3.SymbolControl5.SendToBack()

                                objNewUserControlMLEntry3.BSEEQScripId = derscrip.Symbol
                                objNewUserControlMLEntry3.Token = CType(scrip.Id, Integer)
                                objNewUserControlMLEntry3.UniqueIdentifier = uniqueid
                                objNewUserControlMLEntry3.Dock = DockStyle.Bottom
                                objNewUserControlMLEntry3.ExpiryDate = BLANK_SPACE

                                objNewUserControlMLEntry3.Qty = CStr(scrip.BoardLotQuantity)

                                Me.SuspendLayout()
                                Me.Height = Me.Height + 30
                                Me.TotalNoLeg += 1
                                Me.FormBorderStyle = FormBorderStyle.FixedSingle
                                Me.ResumeLayout()

                                If TotalNoLeg Mod 2 = 0 Then
                                    objNewUserControlMLEntry3.BuySell = SELL
                                    objNewUserControlMLEntry3.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 2)
                                Else
                                    objNewUserControlMLEntry3.BuySell = BUY
                                    objNewUserControlMLEntry3.Rate = PriceManager.GetCurrentlySelectedScriptPrice(uniqueid, 1)
                                End If

                                SetACGroupCombo(objNewUserControlMLEntry3.UniqueIdentifier)
                                mobjTokenList.Add(objNewUserControlMLEntry3.UniqueIdentifier)

                            End If
                        End If

                    ElseIf CType(btnaccgrp, CheckBox).Checked = True Then
                        ' This refresh runs only when TotalNoLeg is not below MaxNoOfLegsMultiLeg
                        ' after the reset, and btnaccgrp must be a CheckBox for the cast. With
                        ' five panel controls, cnt runs from 1 to 4 and each leg's
                        ' UniqueIdentifier goes to SetACGroupCombo.
                        For cnt = 1 To Me.pnlBase.Controls.Count - 1 Step 1
                            ' The For limit is read once when the loop starts, while
                            ' Controls.Count is read again on each pass. This guard therefore
                            ' stops the Item call from going past the end if the panel holds fewer
                            ' controls by then.
                            If Me.pnlBase.Controls.Count > cnt Then
                                ' Every panel control from index 1 up must be a
                                ' MultiLegOrderEntryControl, or this cast throws. Index 0 is never
                                ' read by this loop.
                                Dim myMLSCriptemp1 As MultiLegOrderEntryControl = CType(Me.pnlBase.Controls.Item(cnt), MultiLegOrderEntryControl)
                                ' SetACGroupCombo gets each control's UniqueIdentifier as it
                                ' stands, including hidden legs. This branch fills no leg itself.
                                SetACGroupCombo(myMLSCriptemp1.UniqueIdentifier)
                            End If
                        Next
                    End If
                End If
            End If

            ' chngpro forces the pro/client choice to PRO before the check below, which then
            ' replays the PRO handling outside modify mode.
            If chngpro = True Then
                ' chngpro is read but not cleared here, so it forces PRO on each call for as long
                ' as it stays True.
                Me.DrpProClient.Text = PRO
            End If
            ' This step is reached only when no early exit happened: the re-entry Return and each
            ' Exit Sub skip it. cmdpro_Click is called with Nothing for both sender and event
            ' arguments.
            If (Not Convert.ToString(Mode) = MultilegModes.Modify) Then
                ' In modify mode, the pro handling is skipped even when DrpProClient reads PRO.
                If DrpProClient.Text = PRO Then
                    cmdpro_Click(Nothing, Nothing)
                End If
            End If
        Catch ex As Exception
            ' Any failure above is shown to the user and not passed to the caller. Legs filled
            ' before the failure stay as they are.
            MyMessage.Show(ex.Message, BLANK_SPACE, Me.Text, CustomDialogIcons.Exception)
        Finally
            ' This runs on every way out of the method: a normal finish, each Exit Sub, the early
            ' Return and a caught exception. The next call therefore always starts with
            ' chngExState False.
            chngExState = False
        End Try
    End Sub

#End Region

End Class
