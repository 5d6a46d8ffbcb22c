' Runs the cash buy/sell order-entry panel. The public AddOrder, EditOrder and AddArbitrageOrder
' each stamp a mode (1, 2 or 3) on the caller's CashOrderInfo, wrap it in a new CashOrderEntry,
' clear the fields, apply preference settings, re-attach the OrderSent handler and set which
' controls are usable. That entry, held in m_objCashOrderEntry, is the shared state. Most other
' methods read its OrderPrefSettings slots, Mode or SecurityInfo, so one of the entry points must
' replace it before the panel is used. The Load handler wires key filters and fills
' m_objOrderEntryControls, which ValidateOrder uses to move focus to the field named by a
' validation error number.
#Region "Namespace"

Imports Constants
Imports CommonDialog
Imports Utilities
Imports System.Runtime.InteropServices
Imports System.Configuration
Imports System.ComponentModel
Imports Constants.General


#End Region

Namespace OrderEntry
    Partial Public Class BuySellCashControl
        Inherits BuySellControlBase

#Region "Class Variables"

        ''' <summary>
        ''' Taken from the global business logic when the control is built. It is handed to each new
        ''' CashOrderEntry and used for exchange id lookups.
        ''' </summary>
        Private m_BusinessLogic As Utilities.BusinessLogic = gobjBusinessLogic
        ''' <summary>
        ''' Starts as an empty entry. Each public entry point replaces it, and ResetControls, the
        ''' key handlers and ValidateOrder all read whichever entry is current.
        ''' </summary>
        Private m_objCashOrderEntry As New CashOrderEntry
        ''' <summary>
        ''' Set only at the end of EditOrder, from the fully prepared entry.
        ''' </summary>
        Private m_objOrderDetails As ChangedOrderDetails
        ''' <summary>
        ''' Has 41 slots (0 to 40) because VB sizes arrays by upper bound. Slots are indexed by the
        ''' error number that validation returns. InitialiseOrderEntryControls fills only some of
        ''' them, and the rest stay Nothing, which ValidateOrder skips.
        ''' </summary>
        Private m_objOrderEntryControls(40) As Object

        ''' <summary>
        ''' Held False while ResetControls and the Load handler change control contents, then set
        ''' back to True.
        ''' </summary>
        Private m_booComboChangeEventDisabled As Boolean
        ''' <summary>
        ''' Reset to False by each public entry point.
        ''' </summary>
        Private m_booChkProring As Boolean
        ''' <summary>
        ''' Started once by the Load handler.
        ''' </summary>
        Private PerformanceStopwatchCashOrderEntry As New Stopwatch

        ''' <summary>
        ''' Holds the participant code as it was loaded in EditOrder.
        ''' </summary>
        Private m_strInitialParticipantCode As String

#End Region

#Region " Class functions"


        ''' <summary>
        ''' Blanks the entry fields. The day combo falls back to preference slot 27 of the current
        ''' entry when that slot is not blank. Callers run this before or after replacing
        ''' m_objCashOrderEntry, and that order decides whose slot 27 is read.
        ''' </summary>
        Private Sub ResetControls()
            m_booComboChangeEventDisabled = False

            cmbExchange.Text = EMPTY_STRING
            Exchange.Text = EMPTY_STRING
            cmbSegment.Text = EMPTY_STRING
            CompName.Text = EMPTY_STRING
            QTY.Text = EMPTY_STRING
            PRC.Text = EMPTY_STRING
            cmbInstrument.Text = EMPTY_STRING
            cmbBackOffice.SetBackOfficeText = EMPTY_STRING
            cmbOrgOrderType.Text = EMPTY_STRING
            AVGVAL.Text = EMPTY_STRING
            TRIGVAL.Text = EMPTY_STRING
            Dim defaultValue As String = EMPTY_STRING

            ' A slot holding only spaces trims to empty, so the day combo is then cleared rather
            ' than set.
            If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(27).Trim()) Then defaultValue = m_objCashOrderEntry.OrderPrefSettings(27).Trim()
            If defaultValue.Trim() <> EMPTY_STRING Then
                cmbDay.Text = defaultValue
            Else
                cmbDay.Text = EMPTY_STRING
            End If

            btnBackOfficeRefId.Text = EMPTY_STRING

            cmbOrgOrderType.Text = EMPTY_STRING

            ' The flag is restored before the reference id, sub-broker code and CP code area are
            ' cleared.
            m_booComboChangeEventDisabled = True
            ARB_OrderRefID.Text = EMPTY_STRING

            txtSubBrokerCode.Text = EMPTY_STRING

            cmbCPCodeArea.Text = EMPTY_STRING
        End Sub

#End Region

#Region " Interface Functions "

        ''' <summary>
        ''' Returns True once setup finishes for a non-null order. It returns False with
        ''' pstrErrorMessage set if any step throws, and returns False without touching the message
        ''' when the order is Nothing. With pblnPrcNQty True the existing field values are kept and
        ''' only the back office text is cleared. The flag is also passed on to
        ''' CreateModifyOrderControlsSettings.
        ''' </summary>
        Public Function AddOrder(ByVal pobjCashOrderInfo As CashOrderInfo, ByRef pstrErrorMessage As String, Optional ByVal pblnPrcNQty As Boolean = False) As Boolean

            Try
                Me.DoubleBuffered = True

                If Not pobjCashOrderInfo Is Nothing Then
                    ' Unbinds the CP code list first, so the add-mode branch below can rebind it
                    ' from fresh rows.
                    cmbCPCodeArea.DataSource = Nothing
                    ' The mode is written onto the caller's object before the entry is built from
                    ' it.
                    pobjCashOrderInfo.Mode = 1
                    m_objCashOrderEntry = New CashOrderEntry(pobjCashOrderInfo)

                    If pblnPrcNQty = False Then
                        ' lbInitialiseControls is held False only while the fields are cleared.
                        lbInitialiseControls = False
                        ResetControls()
                        lbInitialiseControls = True
                    Else
                        cmbBackOffice.SetBackOfficeText = EMPTY_STRING
                    End If

                    InitialisePreferenceSettings()
                    Me.Invalidate()

                    Me.m_booChkProring = False

                    ' Builds the key from exchange, VERTICAL_BAR, market, VERTICAL_BAR and then
                    ' BUY_VALUE or SELL_VALUE. For example, exchange 1, market 2 on a buy gives 1,
                    ' bar, 2, bar, BUY_VALUE, so each exchange, market and side has its own
                    ' profile.
                    Dim key As String = pobjCashOrderInfo.ExchangeID & VERTICAL_BAR & pobjCashOrderInfo.MarketID & VERTICAL_BAR
                    If pobjCashOrderInfo.BuySellIndicator = BUY Then
                        key = key & BUY_VALUE
                    Else
                        key = key & SELL_VALUE
                    End If

                    ' Uses the shared Array.Copy to copy the first 31 entries of that profile into
                    ' OrderPrefSettings, overwriting slots 0 to 30. Slots 10, 21, 22 and 30, read
                    ' later, therefore come from the profile. Slot 27, used by ResetControls
                    ' above, was read before this copy.
                    m_objCashOrderEntry.OrderPrefSettings.Copy(OrderPrefVoiceRecoSetting(key), m_objCashOrderEntry.OrderPrefSettings, 31)
                    Dim strExchOrdTypes As String = EMPTY_STRING
                    ' A non-blank slot 22 becomes the back office account prefix and turns its
                    ' display on. A blank slot clears the prefix and hides it.
                    If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(22).Trim()) Then strExchOrdTypes = m_objCashOrderEntry.OrderPrefSettings(22).Trim()

                    If strExchOrdTypes.Trim().Length > 0 Then

                        LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = strExchOrdTypes
                        LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = True
                    Else
                        LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = EMPTY_STRING
                        LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = False

                    End If

                    ' Removing first keeps exactly one subscription. RemoveHandler on a handler
                    ' that is not attached does nothing.
                    RemoveHandler m_objCashOrderEntry.OrderSent, AddressOf cmpButton_Enter
                    AddHandler m_objCashOrderEntry.OrderSent, AddressOf cmpButton_Enter

                    m_objCashOrderEntry.BusinessLogic = m_BusinessLogic
                    ControlsEnable(True)

                    ' Both branches enable the same three controls. Taken together, Exchange,
                    ' cmbSegment and CompName are enabled when the market is not MKT_EGR_VALUE and
                    ' any one of these holds: ShowCreateAlert is False, the entry is for bulk
                    ' orders, or it is a DP order. Otherwise they are disabled.
                    If (ShowCreateAlert = False OrElse m_objCashOrderEntry.UsedForBulkOrders = True) AndAlso m_objCashOrderEntry.MarketID <> MKT_EGR_VALUE Then
                        Exchange.Enabled = True
                        cmbSegment.Enabled = True
                        CompName.Enabled = True
                    ElseIf (ShowCreateAlert = False OrElse m_objCashOrderEntry.DPOrder = True) AndAlso m_objCashOrderEntry.MarketID <> MKT_EGR_VALUE Then
                        Exchange.Enabled = True
                        cmbSegment.Enabled = True
                        CompName.Enabled = True
                    Else
                        Exchange.Enabled = False
                        cmbSegment.Enabled = False
                        CompName.Enabled = False
                    End If

                    ' This reads the mode of the order entry created above.
                    If m_objCashOrderEntry.Mode = 2 Then
                        ' In mode 2 the second argument is False whatever pblnPrcNQty was.
                        CreateModifyOrderControlsSettings(True, False)
                    Else
                        CreateModifyOrderControlsSettings(True, pblnPrcNQty)
                        If m_objCashOrderEntry.Mode = 1 Then
                            ' The global CP code table is refreshed from DTDetails only when both
                            ' are non-null. A Nothing global table skips the whole CP code setup.
                            If g_dtInternalCPCodes IsNot Nothing Then
                                If DTDetails.dtInternalCPCodes IsNot Nothing Then
                                    g_dtInternalCPCodes = DTDetails.dtInternalCPCodes
                                End If
                                If cmbBackOffice.SubUserDetail <> EMPTY_STRING And g_dtInternalCPCodes IsNot Nothing Then

                                    ' The first query collects rows for this exchange and segment
                                    ' whose backOfficeId is the sub-user's id. The second collects
                                    ' rows where that id is the defaultSubUser. The first feeds
                                    ' the list and the second picks the preselected value.
                                    Dim foundSubUserSeg() As DataRow = g_dtInternalCPCodes.Select(EXCHANGE_ID & CStr(m_objCashOrderEntry.ExchangeID) & SEGMENT_ID & CStr(m_objCashOrderEntry.MarketID) & " and backOfficeId = '" & cmbBackOffice.SubUserBackOfficeId & "'")
                                    Dim strDefaultSubUser As String = EMPTY_STRING
                                    Dim foundDefaultSubUser() As DataRow = g_dtInternalCPCodes.Select(EXCHANGE_ID & CStr(m_objCashOrderEntry.ExchangeID) & SEGMENT_ID & CStr(m_objCashOrderEntry.MarketID) & " and defaultSubUser = '" & cmbBackOffice.SubUserBackOfficeId & "'")

                                    ' Clone copies only the schema, so ImportRow can take matching
                                    ' rows without touching the global table.
                                    Dim dtFiltered As DataTable = g_dtInternalCPCodes.Clone()
                                    For Each dataRow As DataRow In foundDefaultSubUser
                                        dtFiltered.ImportRow(dataRow)
                                    Next

                                    Dim dtFinal As DataTable = g_dtInternalCPCodes.Clone()
                                    Dim dr As DataRow() = Nothing

                                    ' A blank first row lets the combo offer no CP code area at
                                    ' index 0.
                                    dtFinal.Rows.Add(EMPTY_STRING)
                                    For Each dataRow As DataRow In foundSubUserSeg
                                        dtFinal.ImportRow(dataRow)
                                    Next

                                    cmbCPCodeArea.DataSource = Nothing

                                    cmbCPCodeArea.DataSource = New BindingSource(dtFinal, Nothing)

                                    cmbCPCodeArea.DisplayMember = TERM_CPCodeArea
                                    cmbCPCodeArea.ValueMember = TERM_CPCodeArea
                                    ' When several default rows match, the first one's CP code
                                    ' area is preselected. With none, strDefaultSubUser stays
                                    ' empty and the selection is left as binding set it.
                                    If dtFiltered.Rows.Count > 0 Then
                                        strDefaultSubUser = CStr(dtFiltered.Rows(0)(TERM_CPCodeArea))
                                    End If
                                    If strDefaultSubUser <> EMPTY_STRING Then
                                        cmbCPCodeArea.SelectedValue = strDefaultSubUser
                                    End If

                                ElseIf cmbBackOffice.SubUserDetail <> EMPTY_STRING Then
                                    cmbCPCodeArea.DataSource = g_dtInternalCPCodes

                                    If g_dtInternalCPCodes IsNot Nothing Then
                                        cmbCPCodeArea.DisplayMember = g_dtInternalCPCodes.Columns(TERM_CPCodeArea).ToString()
                                        cmbCPCodeArea.ValueMember = g_dtInternalCPCodes.Columns(TERM_CPCodeArea).ToString()
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Calls the order type change handler directly, with Nothing arguments, so
                    ' price and trigger fields match the current order type after setup.
                    cmbOrderType_SelectedIndexChanged(Nothing, Nothing)
                    Return True
                End If
            Catch ex As Exception
                ' Errors are reported through the ByRef message and are not rethrown. Any steps
                ' that already ran stay applied.
                pstrErrorMessage = ex.Message
                Return False
            End Try
            ' Reached only when the order info is Nothing.
            Return False
        End Function

        ''' <summary>
        ''' Edit mode. ResetControls runs before the new entry is created, so its day default comes
        ''' from the previous entry. ControlsEnable(False) then locks the panel, and
        ''' EnableControlsOnDecision(True) reopens quantity, price, order types, AVGVAL and the back
        ''' button. Exchange, segment and CompName stay disabled because Mode is 2.
        ''' </summary>
        Public Function EditOrder(ByVal pobjCashOrderInfo As CashOrderInfo, ByRef pstrErrorMessage As String) As Boolean

            Try
                If Not pobjCashOrderInfo Is Nothing Then
                    pobjCashOrderInfo.Mode = 2
                    ResetControls()
                    Me.m_booChkProring = False
                    m_objCashOrderEntry = New CashOrderEntry(pobjCashOrderInfo)
                    RemoveHandler m_objCashOrderEntry.OrderSent, AddressOf cmpButton_Enter
                    AddHandler m_objCashOrderEntry.OrderSent, AddressOf cmpButton_Enter
                    ' Mode is set again after construction, so the entry is in mode 2 whatever the
                    ' constructor did.
                    m_objCashOrderEntry.Mode = 2
                    m_objCashOrderEntry.BusinessLogic = Me.m_BusinessLogic
                    ''' Store Participant Code Edit Mode
                    m_strInitialParticipantCode = m_objCashOrderEntry.ParticipantCode

                    InitialisePreferenceSettings()

                    CreateModifyOrderControlsSettings(False, False)
                    Me.ControlsEnable(False)

                    ' For ZALVITRO equity, the CP code is locked once any volume has been filled today.
                    ' Otherwise it is unlocked only for non-pro orders. A pro order keeps the
                    ' disabled state set by ControlsEnable(False).
                    If m_objCashOrderEntry.ExchangeID = EX_ZALVITRO_VALUE AndAlso m_objCashOrderEntry.MarketID = MKT_EQUITY_VALUE Then
                        ' For example, a VolumeFilledToday of 150 locks the CP code. An empty
                        ' value or ZERO_STRING counts as nothing filled.
                        If m_objCashOrderEntry.VolumeFilledToday <> EMPTY_STRING AndAlso m_objCashOrderEntry.VolumeFilledToday <> ZERO_STRING Then
                            cmbCPCodeArea.Enabled = False
                        Else
                            If m_objCashOrderEntry.ProClientIndicator = False Then
                                cmbCPCodeArea.Enabled = True
                            End If
                        End If
                    End If

                    ' Must follow ControlsEnable(False), because it re-enables only the editable
                    ' subset.
                    EnableControlsOnDecision(True)

                    QTY.Focus()

                    ' Built after the entry is fully set up.
                    m_objOrderDetails = New ChangedOrderDetails(m_objCashOrderEntry)
                    Return True
                End If
            Catch ex As Exception
                pstrErrorMessage = ex.Message
                Return False
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Mode 3 setup. Unlike AddOrder, it does not copy the profile into OrderPrefSettings, does
        ''' not rebind the CP code list and does not apply the Exchange, segment and CompName rules.
        ''' It returns the same True/False results as AddOrder.
        ''' </summary>
        Public Function AddArbitrageOrder(ByVal pobjCashOrderInfo As CashOrderInfo, ByRef pstrErrorMessage As String) As Boolean
            Try
                If Not pobjCashOrderInfo Is Nothing Then
                    pobjCashOrderInfo.Mode = 3
                    m_objCashOrderEntry = New CashOrderEntry(pobjCashOrderInfo)
                    m_objCashOrderEntry.BusinessLogic = Me.m_BusinessLogic
                    ResetControls()
                    Me.m_booChkProring = False
                    InitialisePreferenceSettings()
                    RemoveHandler m_objCashOrderEntry.OrderSent, AddressOf cmpButton_Enter
                    AddHandler m_objCashOrderEntry.OrderSent, AddressOf cmpButton_Enter
                    CreateModifyOrderControlsSettings(True, False)
                    ControlsEnable(True)
                    Return True
                End If
            Catch ex As Exception
                pstrErrorMessage = ex.Message
                Return False
            End Try
            Return False
        End Function

#End Region

#Region " Control setting functions "

        Private Sub ControlsEnableForEdit()
            cmbExchange.Enabled = False
            CompName.Enabled = False
        End Sub

        ''' <summary>
        ''' Handles both Load and KeyDown, so this body runs again on each KeyDown the control
        ''' raises. Each RemoveHandler/AddHandler pair leaves its handler attached once.
        ''' </summary>
        Private Sub BuySellCashControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load, Me.KeyDown
            m_booComboChangeEventDisabled = False
            Dim appReader As New AppSettingsReader()

            ' Configures the original order type combo only when no entry is held.
            If m_objCashOrderEntry Is Nothing Then
                ModifyLimitOrder(cmbOrgOrderType)
            End If

            CompName.CharacterCasing = CharacterCasing.Upper

            ' QTY, AVGVAL and txtTriggerPrice use the shared numeric filter. TRIGVAL and PRC use
            ' TextBox_Numeric_KeyPress_Decimal below, which also lets a dot through.
            RemoveHandler QTY.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler QTY.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

            RemoveHandler AVGVAL.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler AVGVAL.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

            RemoveHandler TRIGVAL.KeyPress, AddressOf TextBox_Numeric_KeyPress_Decimal
            AddHandler TRIGVAL.KeyPress, AddressOf TextBox_Numeric_KeyPress_Decimal

            RemoveHandler PRC.KeyPress, AddressOf TextBox_Numeric_KeyPress_Decimal
            AddHandler PRC.KeyPress, AddressOf TextBox_Numeric_KeyPress_Decimal

            RemoveHandler PRC.TextChanged, AddressOf PRC_TextChanged
            AddHandler PRC.TextChanged, AddressOf PRC_TextChanged

            RemoveHandler txtTriggerPrice.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtTriggerPrice.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

            ' Both events pass a Boolean straight to EnableControlsOnDecision.
            AddHandler Me.ControlsDecisionTaken, AddressOf EnableControlsOnDecision
            AddHandler Me.OrderDecisionTaken, AddressOf EnableControlsOnDecision

            RemoveHandler txtSubBrokerCode.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress_ForQty
            AddHandler txtSubBrokerCode.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress_ForQty
            ''' Avoid any special char. in Client name
            AddHandler CompName.KeyPress, AddressOf UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress

            SetDefaultControlSettings(Controls)

            ' Fills the error-number map. Slot 5 depends on the exchange text at the time this
            ' runs.
            InitialiseOrderEntryControls()
            cmbBackOffice.IS_INOrderEntryPanel = True
            Me.PerformanceStopwatchCashOrderEntry.Start()
            m_booComboChangeEventDisabled = True
            ' Empties the CP code items. AddOrder later fills the combo through DataSource
            ' instead.
            cmbCPCodeArea.Items.Clear()
        End Sub

        Private Sub SelectPriceText()
            PRC.SelectAll()
        End Sub
        Private Sub SelectQuantityText()
            QTY.SelectAll()
        End Sub
        ''' <summary>
        ''' Reads slot 30 and compares it case-insensitively with COMPANY, PRICE, BACKOFFICEIDVAL
        ''' and CP_CODE_AREA. A blank or unmatched value focuses CompName with its text selected. A
        ''' price setting moves to txtTriggerPrice when PRC is disabled.
        ''' </summary>
        Public Sub setFocusOnControl()
            Dim strDefaultCursor As String = EMPTY_STRING
            If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(30).Trim()) Then strDefaultCursor = m_objCashOrderEntry.OrderPrefSettings(30).Trim()
            If strDefaultCursor.Trim().ToUpper() = COMPANY.Trim().ToUpper Then
                CompName.Focus()
                CompName.SelectAll()
            ElseIf strDefaultCursor.Trim().ToUpper() = PRICE.Trim().ToUpper Then
                If PRC.Enabled = False Then
                    txtTriggerPrice.Focus()
                Else
                    PRC.Focus()
                End If
            ElseIf strDefaultCursor.Trim().ToUpper() = BACKOFFICEIDVAL.Trim().ToUpper Then
                cmbBackOffice.Focus()
            ElseIf strDefaultCursor.Trim().ToUpper() = CP_CODE_AREA.Trim().ToUpper Then
                cmbCPCodeArea.Focus()
            Else
                CompName.SelectAll()
                CompName.Focus()
            End If

        End Sub
        ''' <summary>
        ''' Acts only on keys no earlier handler has handled. It first blocks the key, then lets
        ''' through digits, Backspace, '.', Tab and '/'. Repeated dots are not stopped here;
        ''' PRC_TextChanged trims them for PRC.
        ''' </summary>
        Public Sub TextBox_Numeric_KeyPress_Decimal(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
            If (e.Handled = False) Then

                e.Handled = True

                If Not (Not (IsNumeric(e.KeyChar)) And e.KeyChar <> ControlChars.Back And e.KeyChar <> "."c And e.KeyChar <> ControlChars.Tab) OrElse e.KeyChar = "/"c Then
                    e.Handled = False
                End If
            End If
        End Sub
        Private Sub PRC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            If PRC.Text.Trim() <> EMPTY_DATESTRING Then
                ' A second dot makes Split return three parts. For example, "12.5." drops its last
                ' character to give "12.5", and the caret goes to the end.
                If PRC.Text.Length <> 0 AndAlso PRC.Text.Split("."c).Length > 2 Then
                    PRC.Text = PRC.Text.Substring(0, PRC.Text.Length - 1)
                    PRC.Select(PRC.Text.Length, PRC.Text.Length)
                End If
            End If

            ' For order types other than SL and block deal, the trigger field is enabled in these
            ' cases: the price is a numeric zero, MKT_STRING, ZERO_STRING, blank, or a lone dot.
            ' CDbl runs only when IsNumeric passed, because of OrElse. For example, "0" enables it
            ' with a default, while "101.5" clears and disables it.
            If cmbOrderType.Text <> ORDER_TYPE_SL AndAlso cmbOrderType.Text <> ORDER_TYPE_BLOCKDEAL Then
                If Not ((IsNumeric(PRC.Text) = False OrElse CDbl(PRC.Text) <> 0) AndAlso (PRC.Text <> MKT_STRING AndAlso PRC.Text <> ZERO_STRING AndAlso PRC.Text.Trim().Length <> 0)) OrElse PRC.Text.Trim() = DOT Then
                    Dim strDefaultSetting As String = EMPTY_STRING
                    If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(21).Trim()) Then strDefaultSetting = m_objCashOrderEntry.OrderPrefSettings(21).Trim()

                    If Not m_objCashOrderEntry.SecurityInfo Is Nothing Then
                        ' SecurityInfo.defaultProtPer wins when it is numeric, non-zero and
                        ' IsDefaultOrdSettings is set. Otherwise slot 21 is used if not blank. If
                        ' neither applies, the existing trigger text stays.
                        If Not String.IsNullOrWhiteSpace(m_objCashOrderEntry.SecurityInfo.defaultProtPer) AndAlso IsNumeric(m_objCashOrderEntry.SecurityInfo.defaultProtPer) AndAlso CDec(m_objCashOrderEntry.SecurityInfo.defaultProtPer) <> 0 AndAlso m_objCashOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                            txtTriggerPrice.Text = m_objCashOrderEntry.SecurityInfo.defaultProtPer
                        Else
                            If (strDefaultSetting <> EMPTY_STRING) Then
                                txtTriggerPrice.Text = strDefaultSetting
                            End If
                        End If
                    Else
                        If (strDefaultSetting <> EMPTY_STRING) Then
                            txtTriggerPrice.Text = strDefaultSetting
                        End If
                    End If
                    txtTriggerPrice.Enabled = True
                Else
                    txtTriggerPrice.Text = EMPTY_STRING
                    txtTriggerPrice.Enabled = False
                End If
            Else
                ' SL and block deal orders always clear and disable the trigger field here.
                txtTriggerPrice.Text = EMPTY_STRING
                txtTriggerPrice.Enabled = False
            End If
        End Sub

        Private Sub AVGVAL_GotFocus(sender As Object, e As EventArgs)
            AVGVAL.SelectAll()
        End Sub

        ''' <summary>
        ''' Sets one enabled state for most entry controls, with exceptions. PRC is left alone for
        ''' market orders. The back office display is reset only when enabling. btnBackOfficeRefId
        ''' visibility changes only when OrderEntryState is not 2 or the entry is for bulk orders.
        ''' btnBack is hidden on enable and left as is on disable. Exchange, cmbSegment and CompName
        ''' are not touched here.
        ''' </summary>
        Private Sub ControlsEnable(ByVal blnEnabledFlag As Boolean)
            cmbExchange.Enabled = blnEnabledFlag
            QTY.Enabled = blnEnabledFlag
            If cmbOrderType.Text <> ORDER_TYPE_MKT Then
                PRC.Enabled = blnEnabledFlag
            End If
            cmbOrgOrderType.Enabled = blnEnabledFlag
            AVGVAL.Enabled = blnEnabledFlag
            Me.cmbBackOffice.Enabled = blnEnabledFlag

            If blnEnabledFlag Then
                cmbBackOffice.ResetControlDisplay = True
            End If
            cmbCPCodeArea.Enabled = blnEnabledFlag

            If (m_objCashOrderEntry.OrderEntryState <> 2 OrElse m_objCashOrderEntry.UsedForBulkOrders = True) Then
                btnBackOfficeRefId.Visible = blnEnabledFlag
            End If
            If blnEnabledFlag Then
                btnBack.Visible = Not blnEnabledFlag
            End If

            cmbOrderType.Enabled = blnEnabledFlag

            ARB_OrderRefID.Enabled = blnEnabledFlag
            cmbOrgOrderType.Enabled = blnEnabledFlag

            cmbDay.Enabled = blnEnabledFlag
            cmbInstrument.Enabled = blnEnabledFlag

            txtSubBrokerCode.Enabled = blnEnabledFlag

        End Sub

        ''' <summary>
        ''' Maps validation error numbers to controls. For example, 7 is QTY, 8 is PRC, 23 is the CP
        ''' code area and 40 is the sub-broker code. Slot 5 is Exchange for ZALVITRO and cmbSegment
        ''' otherwise.
        ''' </summary>
        Private Sub InitialiseOrderEntryControls()
            m_objOrderEntryControls(3) = cmbExchange
            If cmbExchange.Text = EX_ZALVITRO Then
                m_objOrderEntryControls(5) = Exchange
            Else
                m_objOrderEntryControls(5) = cmbSegment
            End If
            m_objOrderEntryControls(7) = QTY
            m_objOrderEntryControls(8) = PRC
            m_objOrderEntryControls(9) = TRIGVAL
            m_objOrderEntryControls(10) = AVGVAL
            m_objOrderEntryControls(11) = cmbBackOffice
            m_objOrderEntryControls(22) = cmbInstrument
            m_objOrderEntryControls(23) = cmbCPCodeArea
            m_objOrderEntryControls(40) = txtSubBrokerCode
        End Sub

#End Region

#Region " Control change processing"

        Private Sub cmbExchange_SelectedIndexChanged(ByVal selectedExchange As String)
            ' Only NSE and ZALVITRO change the layout. NSE brings the segment combo forward; ZALVITRO brings
            ' Exchange forward and shows the original order type combo.
            If m_BusinessLogic.EMS.GetExchangeId(selectedExchange) = EX_NSE_VALUE Then
                cmbSegment.BringToFront()
                Exchange.SendToBack()
            ElseIf m_BusinessLogic.EMS.GetExchangeId(selectedExchange) = EX_ZALVITRO_VALUE Then
                cmbOrgOrderType.Visible = True
                cmbSegment.SendToBack()
                Exchange.BringToFront()
            End If

        End Sub

        ''' <summary>
        ''' Slot 10 must hold text that CType can turn into a Boolean, such as True or False, or
        ''' this throws.
        ''' </summary>
        Private Sub EnableControlsOnDecision(ByVal blnEnabledFlag As Boolean)
            QTY.Enabled = blnEnabledFlag
            PRC.Enabled = blnEnabledFlag
            cmbOrderType.Enabled = blnEnabledFlag
            cmbOrgOrderType.Enabled = blnEnabledFlag
            AVGVAL.Enabled = blnEnabledFlag

            Dim opc As Boolean = False

            If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(10).Trim()) Then opc = CType(m_objCashOrderEntry.OrderPrefSettings(10).Trim(), Boolean)

            ' In edit mode with slot 10 true, disabling leaves the back button exactly as it was.
            If opc AndAlso m_objCashOrderEntry.Mode = 2 AndAlso Not blnEnabledFlag Then
            Else
                ' Otherwise, in edit mode the back button is only shown and enabled, never hidden.
                ' In other modes it follows the flag both ways.
                If (m_objCashOrderEntry.Mode = 2) Then
                    If blnEnabledFlag = True Then
                        btnBack.Enabled = blnEnabledFlag
                        btnBack.Visible = blnEnabledFlag
                    End If
                Else
                    btnBack.Enabled = blnEnabledFlag
                    btnBack.Visible = blnEnabledFlag

                End If
            End If

            ' Edit mode keeps Exchange, cmbSegment and CompName disabled whatever the flag.
            If (m_objCashOrderEntry.Mode = 2) Then
                Exchange.Enabled = False
                cmbSegment.Enabled = False
                CompName.Enabled = False
            End If


        End Sub

#End Region

#Region " Control key press processing"

        Private Sub QTY_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
            QTY.SelectAll()
        End Sub

#End Region

#Region "Order Validation"

        ''' <summary>
        ''' Time and sales data is fetched before the entry validates itself. A message is shown as
        ''' a warning when the error number is 0 and as information otherwise. A positive error
        ''' number focuses the mapped control; for example, 8 focuses PRC. Error numbers map only to
        ''' slots 0 to 40.
        ''' </summary>
        Public Function ValidateOrder() As Boolean
            Dim strErrorMessage As String = EMPTY_STRING
            Dim iErrorNo As Integer = 0
            GetTimeAndSalesData()
            Dim blnIsValidOrder As Boolean = m_objCashOrderEntry.ValidateOrder(strErrorMessage, iErrorNo, False)
            If Not strErrorMessage Is Nothing AndAlso strErrorMessage.Length > 0 Then
                If iErrorNo = 0 Then
                    MyMessage.Show(strErrorMessage, g_strMessageBoxTitle, g_strMessageBoxTitle, CustomDialogIcons.Warning)
                Else
                    MyMessage.Show(strErrorMessage, g_strMessageBoxTitle, g_strMessageBoxTitle, CustomDialogIcons.Information)
                End If
            End If
            If iErrorNo > 0 Then
                If Not m_objOrderEntryControls Is Nothing AndAlso m_objOrderEntryControls.Length > 0 Then
                    If Not m_objOrderEntryControls(iErrorNo) Is Nothing Then
                        CType(m_objOrderEntryControls(iErrorNo), Control).Focus()
                    End If
                End If
            End If
            ' The message box and the focus change do not affect the returned result.
            Return blnIsValidOrder

        End Function

#End Region

    End Class

End Namespace
