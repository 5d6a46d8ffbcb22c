' Loads a derivatives order into the buy/sell futures control as a new, modified or arbitrage
' entry, resets its inputs, fills contract expiry dates, and builds the label and value arrays
' shown by the order-details popup. AddOrder, EditOrder and AddArbitrageOrder each wrap the
' incoming DerivativesOrderInfo in a new DerivativesOrderEntry held in m_objOrderEntry and stamp a
' mode of 1, 2 or 3. The add and edit paths also copy stored preferences keyed by exchange, market
' and side, and build m_objChangedOrderDetails from the loaded entry. ChangeOrderDetails later
' fills m_strOrderDetails with labels and m_strOrderBookDetails with values, index by index.
' Outside view 1 it also passes frmOrderDetails the indices that differ from
' m_objChangedOrderDetails. GrpContract_Enter rewires key and text handlers each time the contract
' group is entered, and TextBox_UtilityKeyEvents filters price keystrokes by exchange, market and
' contract.
Option Strict Off
Option Explicit On

Imports Constants.General

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Declarations"

    ''' <summary>
    ''' Variable to Store Data Manager Object 
    ''' </summary>
    ''' <remarks></remarks>
    ''' 
    Private m_objDataManager As Utilities.BusinessLogic = gobjBusinessLogic

    ''' <summary>
    ''' Variable to store instance of Order Entry
    ''' </summary>
    ''' <remarks></remarks>
    Private m_objOrderEntry As DerivativesOrderEntry

    ''' <summary>
    ''' Variable to store the changed orderdetails
    ''' </summary>
    ''' <remarks></remarks>
    Private m_objChangedOrderDetails As ChangedOrderDetails

    ''' <summary>
    ''' Variable to store member code for modify window
    ''' </summary>
    ''' <remarks></remarks>
    Private m_strMemberCode As String

    ''' <summary>
    ''' Defines whether Pro Client Code is activated or not
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared PRO_CLIENT_INDICATOR As Boolean

    ''' <summary>
    ''' Read by AddOrder: when True, or when the price box is disabled, the order-type controls are
    ''' re-enabled for the new order.
    ''' </summary>
    Private IsFirstTimeFlag As Boolean

    ''' <summary>
    ''' Set to False by each of AddOrder, EditOrder and AddArbitrageOrder whenever a new order is
    ''' loaded.
    ''' </summary>
    Private IS_CONTRACTCONTROL_SETTINGS_CHANGED As Boolean

    ''' <summary>
    ''' True only while ResetControl blanks the expiry, volume, disclosed volume, price and trigger
    ''' boxes; it is lowered before the remaining inputs are cleared.
    ''' </summary>
    Private m_blnIsResetting As Boolean


#End Region

#Region "Modify Window"

    ''' <summary>
    ''' Labels for the modify popup, filled by SetOrderDetails; slot n names the value held in slot
    ''' n of m_strOrderBookDetails, and labels that do not apply are set to EMPTY_STRING. It must
    ''' hold at least 15 elements, since index 14 is written.
    ''' </summary>
    Private m_strOrderDetails() As String
    ''' <summary>
    ''' Values for the modify popup, filled by PopulateModifyWindow from the current order and
    ''' compared by GetChangedItems against m_objChangedOrderDetails.
    ''' </summary>
    Private m_strOrderBookDetails() As String

#Region "Declared as part of the modify window"

    ''' <summary>
    ''' populates the order details ODE to modify details
    ''' </summary>
    ''' <remarks></remarks>
    Private m_frmOrderDetailsPopUp As frmOrderDetails

#End Region

#Region "Modify Window Methods"

    ''' <summary>
    ''' Sets the order details like script depth, client type, good till cancel
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetOrderDetails()

        ' Fixed labels are assigned first; slots 5, 6, 9 and 11 are decided below by what the
        ' contract control shows and which inputs are enabled.
        m_strOrderDetails(0) = BUYSELLINDICATOR
        m_strOrderDetails(1) = EXCHG
        m_strOrderDetails(2) = SYMBOL
        m_strOrderDetails(3) = INSTRUMENTNAME
        m_strOrderDetails(4) = EXPDATE
        m_strOrderDetails(7) = VOLUME
        m_strOrderDetails(8) = VALIDITY_7
        m_strOrderDetails(10) = PRICETYPE
        m_strOrderDetails(12) = SUBUSER
        m_strOrderDetails(13) = ORDERTYPE

        ' The strike price is labelled only when the contract control shows it and the order's
        ' strike is neither -1 nor 0; for example, a strike of 0 or -1 leaves slot 5 as
        ' EMPTY_STRING.
        If ContractControl.ShowStrikePrice AndAlso CDbl(m_objOrderEntry.StrikePrice) <> -1 AndAlso Not (CDbl(m_objOrderEntry.StrikePrice) = 0) Then
            m_strOrderDetails(5) = STRIKEPRICE
        Else
            m_strOrderDetails(5) = EMPTY_STRING
        End If

        If ContractControl.ShowOptionType Then
            m_strOrderDetails(6) = OPTIONTYPE
        Else
            m_strOrderDetails(6) = EMPTY_STRING
        End If

        ' The disclosed volume and trigger price labels follow the Enabled state of their text
        ' boxes, so a disabled field yields an empty label in slot 9 or 11.
        If txtDisclosedVolume.Enabled Then
            m_strOrderDetails(9) = DISCVOL
        Else
            m_strOrderDetails(9) = EMPTY_STRING
        End If

        If txtTriggerPrice.Enabled Then
            m_strOrderDetails(11) = TRIGGERPRICE
        Else
            m_strOrderDetails(11) = EMPTY_STRING
        End If

        m_strOrderDetails(14) = CLIENT_TYPE

    End Sub

    ''' <summary>
    ''' Populates the Modify Window
    ''' </summary>
    ''' <remarks></remarks>
    ''' 
    Private Sub PopulateModifyWindow(ByVal pobjDerivativesOrder As DerivativesOrderEntry)

        Array.Clear(m_strOrderBookDetails, 0, m_strOrderBookDetails.Length - 1)

        If pobjDerivativesOrder IsNot Nothing Then
            ' Each value index matches the label index set by SetOrderDetails; for example, slot 7
            ' holds Volume under the VOLUME label.
            m_strOrderBookDetails(0) = pobjDerivativesOrder.BuySellIndicator
            m_strOrderBookDetails(1) = pobjDerivativesOrder.Exchange
            m_strOrderBookDetails(2) = pobjDerivativesOrder.Symbol
            m_strOrderBookDetails(3) = pobjDerivativesOrder.InstrumentName
            m_strOrderBookDetails(4) = pobjDerivativesOrder.ExpiryDate
            m_strOrderBookDetails(5) = pobjDerivativesOrder.StrikePrice
            m_strOrderBookDetails(6) = pobjDerivativesOrder.OptionType
            m_strOrderBookDetails(7) = pobjDerivativesOrder.Volume
            m_strOrderDetails(8) = pobjDerivativesOrder.GoodTillCancel
            ' Slot 8 takes the date part of dtpExpiryDate rather than a field of the order.
            ' GetChangedItems compares it untrimmed against GoodTillDate, so both must use the
            ' same date text format.
            m_strOrderBookDetails(8) = CStr(dtpExpiryDate.Value.Date)
            m_strOrderBookDetails(9) = pobjDerivativesOrder.DisclosedVolume

            'Condition for FX Derivatives placing Market Order as price is not allowed for market orders.
            If CStr(pobjDerivativesOrder.Price) = 0 Then
                m_strOrderBookDetails(10) = ""
            Else
                m_strOrderBookDetails(10) = CStr(pobjDerivativesOrder.Price)
            End If


            m_strOrderBookDetails(11) = pobjDerivativesOrder.TriggerPrice
            ' The sub-user value comes from the sub-user combo, not from the order.
            m_strOrderBookDetails(12) = cmbSubUser.SubUserDetail
            ' Order type codes map to labels as 1 market, 2 NCR and 8 OCO; any other code leaves
            ' slot 13 unset by this method.
            If pobjDerivativesOrder.OrderType = 1 Then
                m_strOrderBookDetails(13) = ORDER_TYPE_MARKET
            ElseIf pobjDerivativesOrder.OrderType = 2 Then
                m_strOrderBookDetails(13) = ORDER_TYPE_NCR
            ElseIf pobjDerivativesOrder.OrderType = 8 Then
                m_strOrderBookDetails(13) = ORDER_TYPE_OCO
            End If
            m_strOrderBookDetails(14) = pobjDerivativesOrder.ClientType


        End If

    End Sub

    ''' <summary>
    ''' Calls the modify window and populates it with the order that is to be changed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeOrderDetails(ByVal intView As Integer)

        ' Both arrays are rebuilt on every call from the current m_objOrderEntry and control
        ' state, so the popup reflects the latest inputs.
        SetOrderDetails()
        PopulateModifyWindow(m_objOrderEntry)
        Dim arrChanged() As Integer

        ' View 1 passes Nothing as the changed list, so no rows are flagged. Any other view flags
        ' the indices where the current values differ from m_objChangedOrderDetails, which is
        ' built when the order is loaded.
        If intView = 1 Then
            m_frmOrderDetailsPopUp = New frmOrderDetails(m_strOrderDetails, m_strOrderBookDetails, Nothing)
        Else
            arrChanged = GetChangedItems(m_objChangedOrderDetails)
            m_frmOrderDetailsPopUp = New frmOrderDetails(m_strOrderDetails, m_strOrderBookDetails, arrChanged)
        End If

        ' The popup becomes an MDI child of the form hosting this control, is placed at a fixed
        ' 300,300, and SetSize is called after Show.
        m_frmOrderDetailsPopUp.MdiParent = Me.ParentForm
        m_frmOrderDetailsPopUp.Location = New Point(300, 300)
        m_frmOrderDetailsPopUp.Show()
        m_frmOrderDetailsPopUp.SetSize()


    End Sub

#Region "Copied from the frmOrderDetails popup"

    ''' <summary>
    ''' Returns the a List of changed items which is then used for changing values for a particular record in OE
    ''' </summary>
    ''' <param name="pobjChangedDetails"></param>
    ''' <returns>Array</returns>
    ''' <remarks></remarks>
    Private Function GetChangedItems(ByVal pobjChangedDetails As ChangedOrderDetails) As Integer()

        ' Each differing field adds its value index in the check order 7, 10, 9, 13, 11, 8. For
        ' example, a change to only price and volume yields {7, 10}.
        Dim objChangedValues As New ArrayList

        If m_strOrderBookDetails(7).Trim <> pobjChangedDetails.Volume.Trim Then
            objChangedValues.Add(7)
        End If

        If m_strOrderBookDetails(10).Trim <> pobjChangedDetails.Price.Trim Then
            objChangedValues.Add(10)
        End If

        If m_strOrderBookDetails(9).Trim <> pobjChangedDetails.DisclosedVolume.Trim Then
            objChangedValues.Add(9)
        End If

        ' Order type is compared after trimming and upper-casing, so "market" and " MARKET" count
        ' as equal.
        If m_strOrderBookDetails(13).Trim.ToUpper <> pobjChangedDetails.OrderType.Trim.ToUpper OrElse m_strOrderBookDetails(13).Trim.ToUpper <> pobjChangedDetails.OrderType.Trim.ToUpper Then
            objChangedValues.Add(13)
        End If

        ' The trigger price counts only while its box is enabled, so a trigger difference on a
        ' disabled box is not flagged.
        If txtTriggerPrice.Enabled = True Then
            If m_strOrderBookDetails(11).Trim <> pobjChangedDetails.TriggerPrice.Trim Then
                objChangedValues.Add(11)
            End If
        End If

        ' Validity is flagged when either the good-till date or the good-till-cancel value
        ' differs; the date is compared without trimming.
        If m_strOrderBookDetails(8) <> pobjChangedDetails.GoodTillDate OrElse m_strOrderDetails(8) <> pobjChangedDetails.GoodTillCancel Then
            objChangedValues.Add(8)
        End If

        ' ArrayList.ToArray(Type) turns the boxed indices into an Integer array; with no
        ' differences it returns an empty array, not Nothing.
        Return objChangedValues.ToArray(GetType(Integer))

    End Function

#End Region

#End Region

#End Region

#Region "Initialize and Reset Properties of the Control"

    ''' <summary>
    ''' Resets the various combos, contract and text box controls.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetControl()

        ' m_blnIsResetting brackets only this first group of boxes; the sub-user, validity,
        ' good-till-cancel, portfolio and good-till-date inputs are reset after the flag drops.
        m_blnIsResetting = True
        cmbExpiryDate.Text = EMPTY_STRING
        txtVolume.Text = EMPTY_STRING
        txtDisclosedVolume.Text = EMPTY_STRING
        txtPrice.Text = EMPTY_STRING
        txtTriggerPrice.Text = EMPTY_STRING
        m_blnIsResetting = False

        cmbSubUser.ResetControlDisplay = True
        cmbValidity.Text = EMPTY_STRING
        chkGoodTillCancel.Checked = False
        cmbPortfolio.Text = EMPTY_STRING
        txtGoodTillDate.Text = EMPTY_STRING

    End Sub

    ''' <summary>
    ''' Initializes the control according to the order entry mode.
    ''' </summary>
    ''' <returns>False</returns>
    ''' <remarks></remarks>
    Public Function InitializeControl() As Boolean

        ' Modes 1 and 3, as set by AddOrder and AddArbitrageOrder, load script info and enable the
        ' inputs. Any other mode, such as 2 from EditOrder, disables them. The function returns
        ' False in every case.
        ResetControl()
        If m_objOrderEntry.Mode = 1 OrElse m_objOrderEntry.Mode = 3 Then
            m_objOrderEntry.SetScriptInfoDetails()
            SetControlState(True)
        Else
            SetControlState(False)
        End If
        Return False

    End Function

    ''' <summary>
    ''' Sets the exchange, market and expiry dates of the contract control.
    ''' </summary>
    ''' <param name="strExchange">Exchange</param>
    ''' <param name="strMarket">Market</param>
    ''' <remarks></remarks>
    Private Sub SetContractExpiryDates(ByVal strExchange As String, ByVal strMarket As String)

        ' A null or blank exchange resets the contract control to exchange and market 0 with no
        ' expiry dates.
        If strExchange Is Nothing OrElse strExchange.Trim = EMPTY_STRING Then
            ContractControl.ExpiryDates = Nothing
            ContractControl.SetExchangeMarket(CStr(0), CStr(0), EMPTY_STRING)
        End If

        Dim strExchangeId As String = objEMS.GetExchangeId(strExchange)
        Dim strMarketId As String = objEMS.GetMarketId(strMarket)

        ' Expiry dates load when the data manager has script details or the global
        ' objScriptDetails exists. The global copy is used whenever blnUseGlobalScriptDetails or
        ' blnGlobalScriptDetailsLoaded is set; otherwise the data manager's copy is used.
        If Not (m_objDataManager Is Nothing OrElse m_objDataManager.ScriptDetails Is Nothing) OrElse objScriptDetails IsNot Nothing Then
            ContractControl.SetExchangeMarket(strExchangeId, strMarketId, EMPTY_STRING)
            If blnUseGlobalScriptDetails OrElse blnGlobalScriptDetailsLoaded Then
                ContractControl.ExpiryDates = objScriptDetails.FetchScriptExpiryDates(strExchangeId, strMarketId)
            Else
                ContractControl.ExpiryDates = m_objDataManager.ScriptDetails.FetchScriptExpiryDates(strExchangeId, strMarketId)
            End If
        End If

    End Sub

#End Region

#Region "P2:Eureka Beta GUI Interface "
    ''' <summary>
    ''' Started each time the contract group is entered in GrpContract_Enter.
    ''' </summary>
    Dim StopWatch As System.Diagnostics.Stopwatch
#End Region

#Region "Initialize and Reset Properties of the Control"

#Region "For Add, Modify and AddArbitrageOrder"
    ''' <summary>
    ''' Function to add order details to the order control
    ''' </summary>
    ''' <param name="pobjDerivativesOrderInfo">[!Optional] Derivatives order type, if null populate defaults in order control</param>
    ''' <param name="pstrErrorMessage">Error Message</param>
    ''' <param name="pblnPrcNQty">[Default:False] Only Price and Quantity Field will be reset</param>
    ''' <returns>
    ''' True - If minimum Data is Specified
    ''' Else False
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function AddOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, _
                                       ByRef pstrErrorMessage As String, _
                                       Optional ByVal pblnPrcNQty As Boolean = False) As Boolean

        Try
            ' Double buffering reduces flicker while many inputs are repopulated below.
            DoubleBuffered = True


            ' A null order skips everything and returns False with pstrErrorMessage untouched; any
            ' exception returns False with the exception's message.
            If pobjDerivativesOrderInfo IsNot Nothing Then

                m_objOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)
                ' The CP-code combo's source is dropped first so the previous order's binding is
                ' not kept while the new codes are rebuilt below.
                cmbInternalCPCode.DataSource = Nothing

                ' Mode 1 is written to both the new entry and the caller's info object, so the
                ' caller sees the add mode too.
                m_objOrderEntry.Mode = 1
                pobjDerivativesOrderInfo.Mode = 1

                ' With pblnPrcNQty True, ResetControl is skipped and the inputs keep their current
                ' values.
                If pblnPrcNQty = False Then ResetControl()

                IS_CONTRACTCONTROL_SETTINGS_CHANGED = False

                SetOrderPrefrences()
                Me.Invalidate()

                ' The preference key is ExchangeID, separator, MarketID, separator, then BUY_VALUE
                ' or SELL_VALUE. For example, exchange 1, market 2 on the buy side gives "1",
                ' separator, "2", separator, BUY_VALUE.
                Dim strPopulateDefaults As String = pobjDerivativesOrderInfo.ExchangeID & EXCHANGE_MARKET_SEPERATOR & _
                                pobjDerivativesOrderInfo.MarketID & EXCHANGE_MARKET_SEPERATOR
                If pobjDerivativesOrderInfo.BuySellIndicator = BUY Then
                    strPopulateDefaults &= BUY_VALUE
                Else
                    strPopulateDefaults &= SELL_VALUE
                End If

                ' Copies the first 31 preference entries stored under that key into the order's
                ' OrderPrefSettings; any exception here is caught below and returns False with its
                ' message.
                m_objOrderEntry.OrderPrefSettings.Copy(htOrderPreferences(strPopulateDefaults), m_objOrderEntry.OrderPrefSettings, 31)

                ' Removing before adding guarantees a single OrderSent subscription to
                ' OrderSentHandler.
                RemoveHandler m_objOrderEntry.OrderSent, AddressOf OrderSentHandler
                AddHandler m_objOrderEntry.OrderSent, AddressOf OrderSentHandler
                m_objOrderEntry.BusinessLogic = m_objDataManager

                Dim strBackOfficeOrderEntryPrefix As String = EMPTY_STRING
                ' Preference slot 22 holds the back-office account prefix. A non-blank value is
                ' set and shown on the login back-office control; otherwise the prefix is cleared
                ' and hidden.
                If Not String.IsNullOrEmpty(Me.m_objOrderEntry.OrderPrefSettings(22).Trim()) Then
                    strBackOfficeOrderEntryPrefix = Me.m_objOrderEntry.OrderPrefSettings(22).Trim()
                End If
                If strBackOfficeOrderEntryPrefix.Trim().Length > 0 Then
                    LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = strBackOfficeOrderEntryPrefix
                    LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = True
                Else
                    LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = EMPTY_STRING
                    LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = False
                End If

                ' Order-type controls are re-enabled on a first load or when the price box was
                ' left disabled, and a LIMIT selection then disables the trigger price.
                If IsFirstTimeFlag OrElse txtPrice.Enabled = False Then
                    EnableOrderTypeControls(True)
                    If Not IsNothing(cboOrderType.SelectedItem) Then
                        If cboOrderType.SelectedItem.ToString = ORDER_TYPE_LIMIT Then txtTriggerPrice.Enabled = False
                    End If
                End If

                ContractControl.ChangeStrikeNOptionOnExpiryDate = COMBOTYPE_VALUE_OP
                ' This reads the mode of the order entry created above.
                If m_objOrderEntry.Mode = 2 Then
                    EnableDisablePanel(True, False)
                Else
                    EnableDisablePanel(True, pblnPrcNQty)
                    If m_objOrderEntry.Mode = 1 Then
                        If GLOBAL_OrderCPCodes IsNot Nothing Then

                            ' CP codes are refreshed from objEMS.dtInternalCPCodes when that table
                            ' exists; the combo is rebuilt only when a sub-user is selected.
                            If objEMS.dtInternalCPCodes IsNot Nothing Then
                                GLOBAL_OrderCPCodes = objEMS.dtInternalCPCodes
                            End If

                            If cmbSubUser.SubUserDetail <> EMPTY_STRING And GLOBAL_OrderCPCodes IsNot Nothing Then
                                ' Two filters run on the CP-code table. Rows for this exchange,
                                ' market and sub-user back-office ID fill the combo, and rows
                                ' matching IS_DEFAULT with that ID supply the default. Both filter
                                ' strings are built by concatenation and closed with a quote.
                                Dim rowAssignedRules() As DataRow = GLOBAL_OrderCPCodes.Select(EXCHANGE_ID & CStr(m_objOrderEntry.ExchangeID) & MARKET_ID & CStr(m_objOrderEntry.MarketID) & SUB_USER_ID & cmbSubUser.SubUserBackOfficeId & "'")
                                Dim defaultParticipantCode As String = EMPTY_STRING
                                Dim rowDefaultCode() As DataRow = GLOBAL_OrderCPCodes.Select(EXCHANGE_ID & CStr(m_objOrderEntry.ExchangeID) & MARKET_ID & CStr(m_objOrderEntry.MarketID) & IS_DEFAULT & cmbSubUser.SubUserBackOfficeId & "'")
                                ' Clone copies only the schema, so dta and CpCodeTable start empty
                                ' and receive only the imported rows.
                                Dim dta As DataTable = GLOBAL_OrderCPCodes.Clone
                                Dim rowDefault As DataRow
                                For Each rowDefault In rowDefaultCode
                                    dta.ImportRow(rowDefault)
                                Next

                                Dim CpCodeTable As DataTable = GLOBAL_OrderCPCodes.Clone
                                Dim drChangedRow As DataRow() = Nothing
                                'Temporary code as property was not set properly from instant order placement popup window.
                                CpCodeTable.Rows.Add(EMPTY_STRING)

                                For Each row As DataRow In rowAssignedRules
                                    CpCodeTable.ImportRow(row)
                                Next


                                cmbInternalCPCode.DataSource = Nothing
                                ' Wrapping the table in a BindingSource binds the combo to it, and
                                ' both the display and value use the DISPLAY_MEMBER column.
                                cmbInternalCPCode.DataSource = New BindingSource(CpCodeTable, Nothing)
                                cmbInternalCPCode.DisplayMember = DISPLAY_MEMBER
                                cmbInternalCPCode.ValueMember = DISPLAY_MEMBER

                                ' The first default row's DISPLAY_MEMBER value is selected; with
                                ' no default row, the combo keeps its initial selection.
                                If dta.Rows.Count > 0 Then
                                    defaultParticipantCode = dta.Rows(0).Item(DISPLAY_MEMBER)
                                End If

                                If defaultParticipantCode <> EMPTY_STRING Then
                                    cmbInternalCPCode.SelectedValue = defaultParticipantCode
                                End If
                            ElseIf cmbSubUser.SubUserDetail <> EMPTY_STRING Then
                                cmbInternalCPCode.DataSource = GLOBAL_OrderCPCodes
                                If GLOBAL_OrderCPCodes IsNot Nothing Then
                                    cmbInternalCPCode.DisplayMember = GLOBAL_OrderCPCodes.Columns(DISPLAY_MEMBER).ToString
                                    cmbInternalCPCode.ValueMember = GLOBAL_OrderCPCodes.Columns(DISPLAY_MEMBER).ToString
                                End If
                            End If
                        End If
                    End If

                End If


                ' Built from the freshly loaded entry; GetChangedItems later compares the
                ' modify-window values against it.
                m_objChangedOrderDetails = New ChangedOrderDetails(m_objOrderEntry)

                ' The leave handler is invoked directly, with a null sender and null args, once
                ' loading is done.
                GrpContract_Leave(Nothing, Nothing)
                Return True

            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Function to set the change order details
    ''' </summary>
    ''' <param name="pobjDerivativesOrderInfo">Derivatives order types</param>
    ''' <param name="pstrErrorMessage">Error Message</param>
    ''' <returns>
    ''' True - If minimum Data is Specified
    ''' Else False
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function EditOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, _
                                        ByRef pstrErrorMessage As String) As Boolean

        Try
            If pobjDerivativesOrderInfo IsNot Nothing Then
                ' Mode 2 marks a modification; unlike AddOrder, no ResetControl runs here, so the
                ' inputs keep what they held.
                pobjDerivativesOrderInfo.Mode = 2
                IS_CONTRACTCONTROL_SETTINGS_CHANGED = False
                m_objOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)


                RemoveHandler m_objOrderEntry.OrderSent, AddressOf OrderSentHandler
                AddHandler m_objOrderEntry.OrderSent, AddressOf OrderSentHandler

                m_objOrderEntry.Mode = 2

                m_objOrderEntry.BusinessLogic = m_objDataManager

                ' The order's participant code is kept as the member code for the modify window.
                m_strMemberCode = m_objOrderEntry.ParticipantCode

                Dim strPopulateDefaults As String = pobjDerivativesOrderInfo.ExchangeID & EXCHANGE_MARKET_SEPERATOR & _
                                pobjDerivativesOrderInfo.MarketID & EXCHANGE_MARKET_SEPERATOR
                If pobjDerivativesOrderInfo.BuySellIndicator = BUY Then
                    strPopulateDefaults &= BUY_VALUE
                Else
                    strPopulateDefaults &= SELL_VALUE
                End If

                ' Uses the same key format and the same 31-entry preference copy as AddOrder.
                m_objOrderEntry.OrderPrefSettings.Copy(htOrderPreferences(strPopulateDefaults), m_objOrderEntry.OrderPrefSettings, 31)

                SetOrderPrefrences()
                ' The panel and the order-type controls are disabled for editing, and
                ' SetFirstTimeFlag(True) is called before the change-tracking object is built.
                EnableDisablePanel(False, False)
                Me.EnableOrderTypeControls(False)
                SetFirstTimeFlag(True)
                m_objChangedOrderDetails = New ChangedOrderDetails(m_objOrderEntry)
                Return True

            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Function to add arbitrage orders
    ''' </summary>
    ''' <param name="pobjDerivativesOrderInfo">Derivatives order types</param>
    ''' <param name="pstrErrorMessage">Error Message</param>
    ''' <returns>
    ''' True - If minimum Data is Specified
    ''' Else False
    ''' </returns>
    ''' <remarks></remarks>

    Public Function AddArbitrageOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, _
                                    ByRef pstrErrorMessage As String) As Boolean

        Try
            If pobjDerivativesOrderInfo IsNot Nothing Then
                ' Mode 3 is set on the info object. This path attaches no OrderSent handler,
                ' copies no preferences and builds no ChangedOrderDetails.
                pobjDerivativesOrderInfo.Mode = 3
                IS_CONTRACTCONTROL_SETTINGS_CHANGED = False
                ResetControl()
                m_objOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)

                m_objOrderEntry.BusinessLogic = m_objDataManager

                SetOrderPrefrences()
                ' The order-type controls are enabled, and a LIMIT selection disables the trigger
                ' price, as in AddOrder.
                EnableOrderTypeControls(True)
                ' Disabling Order Type Limit - Trigger Price should be default cleared / blank
                If Not IsNothing(cboOrderType.SelectedItem) Then
                    If cboOrderType.SelectedItem.ToString = ORDER_TYPE_LIMIT Then txtTriggerPrice.Enabled = False
                End If
                EnableDisablePanel(True, False)
                Return True
            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try
        Return False


    End Function

#End Region
#End Region

#Region "Contract Control"

    ''' <summary>
    ''' Turns off the expiry combo and the contract control together.
    ''' </summary>
    Private Sub DisableContractControlAndExpiry()
        cmbExpiryDate.Enabled = False
        ContractControl.Enabled = False
    End Sub

    Private Sub GrpContract_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Each Remove before Add keeps one subscription per handler however often the group is
        ' entered. Volume, cover price, minimum fill and disclosed volume use the numeric-only
        ' filter, while price and trigger use TextBox_UtilityKeyEvents.
        RemoveHandler txtVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtCoverOrderPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtCoverOrderPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtTriggerPrice.KeyPress, AddressOf TextBox_UtilityKeyEvents
        AddHandler txtTriggerPrice.KeyPress, AddressOf TextBox_UtilityKeyEvents
        RemoveHandler txtPrice.KeyPress, AddressOf TextBox_UtilityKeyEvents
        AddHandler txtPrice.KeyPress, AddressOf TextBox_UtilityKeyEvents
        RemoveHandler txtMinFillVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMinFillVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtPrice.TextChanged, AddressOf txtPrice_TextChanged
        AddHandler txtPrice.TextChanged, AddressOf txtPrice_TextChanged
        RemoveHandler txtDisclosedVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDisclosedVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' Control handlers are detached and re-attached with HandleControlEvent, and then every
        ' control in this control's collection is registered.
        DetachControlHandlers(New ControlHandlerDelegate(AddressOf HandleControlEvent))
        AttachControlHandlers(New ControlHandlerDelegate(AddressOf HandleControlEvent))
        Dim colControls As Control.ControlCollection = Me.Controls
        RegisterControls(colControls)

        'GUI was not showing up properly on opening an order for editing from Order Book the second time.
        SetExchangeMarket(m_objOrderEntry.Exchange, m_objOrderEntry.Market)
        ' The first expiry date is not auto-selected, and this control takes ownership of the
        ' contract selector.
        ContractControl.SelectFirstExpiryDate = False
        ContractControl.SetContractSelectorOwner = True
        ' For new orders, the product combo and expiry picker are disabled when the exchange ID is
        ' EX_NMCE_VALUE, EX_ZALVITRO_VALUE or the ID of EX_USE.
        If m_objOrderEntry.Mode = 1 Then
            'FO-Product
            If Not (objEMS.GetExchangeId(m_objOrderEntry.Exchange) <> EX_NMCE_VALUE AndAlso objEMS.GetExchangeId(m_objOrderEntry.Exchange) <> EX_ZALVITRO_VALUE) OrElse objEMS.GetExchangeId(m_objOrderEntry.Exchange) = objEMS.GetExchangeId(EX_USE) Then
                cmbProduct.Enabled = False
                dtpExpiryDate.Enabled = False
            End If
        End If

        'SUBUSER-BACKOFFICE
        ShowSubUser()

        ' Outside edit mode, the portfolio combo is enabled only when the shared
        ' PRO_CLIENT_INDICATOR is set.
        If Not m_objOrderEntry.Mode = 2 Then
            cmbPortfolio.Enabled = PRO_CLIENT_INDICATOR
        End If

        cmbSubUser.IS_INOrderEntryPanel = True
        cmbSubUser.CheckInstrumentFlag = False   ''Purpose:Instrument wise Caching
        StopWatch.Start()

        ' BindCombobox runs on each expiry change and is wired through remove then add to keep a
        ' single subscription.
        RemoveHandler ContractControl.ExpiryDateValueChanged, AddressOf BindCombobox
        AddHandler ContractControl.ExpiryDateValueChanged, AddressOf BindCombobox
        ' With no bound source, leftover items are cleared; the combo is enabled either way.
        If cmbInternalCPCode.DataSource Is Nothing Then cmbInternalCPCode.Items.Clear()
        cmbInternalCPCode.Enabled = True
    End Sub

    Private Sub TextBox_UtilityKeyEvents(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The Else branch sets the flag when the exchange is USE or ZALVITRO, the market is currency or
        ' commodities, and the contract is a spread contract. In the true branch the flag depends
        ' on the nested test below.
        Dim FOExchangeCheck As Boolean
        If m_objDataManager.EMS.GetExchangeId(m_objOrderEntry.Exchange) <> EX_USE_VALUE AndAlso m_objDataManager.EMS.GetExchangeId(m_objOrderEntry.Exchange) <> EX_ZALVITRO_VALUE OrElse (m_objDataManager.EMS.GetMarketId(m_objOrderEntry.Market) <> MKT_CURRENCY_VALUE AndAlso m_objDataManager.EMS.GetMarketId(m_objOrderEntry.Market) <> MKT_COMMODITIES_VALUE OrElse m_objOrderEntry.ContractInfo Is Nothing OrElse Not m_objOrderEntry.ContractInfo.IsSpreadContract) Then
            'Purpose:To provide the control for minor,seperator,negative Price.
            If m_objDataManager.EMS.GetExchangeId(m_objOrderEntry.Exchange) <> EX_ZALVITRO_VALUE OrElse m_objDataManager.EMS.GetMarketId(m_objOrderEntry.Market) <> MKT_DERIVATIVE_VALUE OrElse (String.IsNullOrEmpty(m_objOrderEntry.Symbol.Trim()) OrElse Not m_objOrderEntry.Symbol.Trim().ToUpper.EndsWith(ZALVITRO_IDXFUTURE)) AndAlso (m_objOrderEntry.ContractInfo Is Nothing OrElse Not m_objOrderEntry.ContractInfo.IsSpreadContract) Then
                'Purpose:To provide the control for negative Price for TOM,SPT
                FOExchangeCheck = m_objDataManager.EMS.GetMarketId(m_objOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (Not (m_objOrderEntry.ContractInfo Is Nothing) AndAlso Not (m_objOrderEntry.ContractInfo.NegativeFlag Is Nothing) AndAlso m_objOrderEntry.ContractInfo.NegativeFlag = NEGATIVE_FLAG_YES)
            Else
                FOExchangeCheck = True
            End If
        Else
            FOExchangeCheck = True
        End If

        ' With the flag set, digits, backspace, character 46, tab, slash and minus are let
        ' through, but a minus is blocked when the box already contains a dot. For example, "12"
        ' accepts '-', while "12.5" rejects it.
        If FOExchangeCheck = True Then
            ' A key already marked handled elsewhere is left alone; otherwise it is rejected by
            ' default and re-allowed only if it matches the accepted list.
            If e.Handled = False Then
                e.Handled = True

                If (IsNumeric(e.KeyChar) OrElse e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) OrElse e.KeyChar = Microsoft.VisualBasic.ChrW(46) OrElse e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) OrElse e.KeyChar = "/"c) OrElse e.KeyChar = "-"c Then
                    e.Handled = False
                    'Purpose:To provide the control for negative Price
                    If (ContractControl.Symbol.Length < 6) AndAlso Not (e.KeyChar = "-"c) Then
                        e.Handled = False
                        If e.KeyChar = "-"c AndAlso (InStr(CType(sender, System.Windows.Forms.TextBox).Text, ".") > 0) Then
                            'Negative Price should accept if and only if contract is selected
                            e.Handled = True
                        End If
                    Else
                        If e.KeyChar = "-"c AndAlso (InStr(CType(sender, System.Windows.Forms.TextBox).Text, ".") > 0) Then
                            'Negative Price should accept if and only if contract is selected
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        Else
            ' Without the flag, the same keys except minus are accepted, so negative prices cannot
            ' be typed.
            If e.Handled = False Then
                e.Handled = True

                If (IsNumeric(e.KeyChar) OrElse e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) OrElse e.KeyChar = Microsoft.VisualBasic.ChrW(46) OrElse e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab)) OrElse e.KeyChar = "/"c Then

                    e.Handled = False

                End If
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
