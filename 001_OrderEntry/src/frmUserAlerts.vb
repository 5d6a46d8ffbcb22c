' Backs a form for creating or viewing a user price alert on either a tradable script or a market
' index. On load, add mode optionally pre-fills the instrument from the `^`-separated Key string.
' Any other alert id fetches the stored alert through a RecordHelper, picks the equity or index
' layout from its index name and loads its details. In both modes the instrument-identity controls
' end up locked. The two radio buttons swap the equity and index panels, and `SelectScript`
' accepts search results only when they were requested by this form.
Imports CommonDialog
Imports Search
Imports RecordSplitter
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Constants.General
Imports Constants.UserAlertBean
Imports Constants.UserAlertDetailBean

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Holds the alert record fetched in edit mode; row 0 carries the status code and message, and
    ''' data rows start at ROW_DATA_START.
    ''' </summary>
    Private m_objUserAlert As RecordHelper
    Private m_UserAlertsForm As frmListUserAlerts
    ''' <summary>
    ''' Compared with ADD_MODE on load to choose between pre-filling a new alert and loading an
    ''' existing one.
    ''' </summary>
    Private m_UserAlertId As Long
    ''' <summary>
    ''' Points to the same RecordHelper instance as `m_objUserAlert` once the form has loaded in
    ''' edit mode.
    ''' </summary>
    Private mobjUserAlertDetail As RecordHelper
    Private mstrIndexName As String
    Private mstrUserID As String
    Private mstrUserLogin As String

    ''' <summary>
    ''' Setup runs in a fixed order: tags are assigned before the four price boxes get the shared
    ''' KeyPress handler, because that handler reads `sender.Tag` to apply the percentage cap.
    ''' </summary>
    Private Sub SetExchangeCombo()
        oUtility_EMS.FillExchangeCombo(cmbexchange, False)
        oUtility_EMS.SetExchangeId(cmbexchange, oUtility_EMS.GetExchangeId(FEDefaultEx))
        oUtility_EMS.FillMarketCombo(cmbMarket, False)
        LoadOperatorComboBox()
        SetTagsForTextBoxes()
        SetPriceTypeTagsForCheckBoxes()
        cmbIndexName.DisplayMember = FCCaptionText
        InitializePanel(grpIndex)
        InitializePanel(grpEquity)
        ClearPanel(grpIndex)
        ClearPanel(grpEquity)
        Dim collControls As Control.ControlCollection = Controls
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(collControls)
        AddHandler ctrlPriceTxtBoxLTPIn.KeyPress, New KeyPressEventHandler(AddressOf m_ValidationKeyEvents_KeyPress)
        AddHandler ctrlPriceTxtBoxLtpOut.KeyPress, New KeyPressEventHandler(AddressOf m_ValidationKeyEvents_KeyPress)
        AddHandler ctrlPricetxtBoxArbitrageOut.KeyPress, New KeyPressEventHandler(AddressOf m_ValidationKeyEvents_KeyPress)
        AddHandler ctrlPricetxtBoxLtpChangeIn.KeyPress, New KeyPressEventHandler(AddressOf m_ValidationKeyEvents_KeyPress)
    End Sub

    ''' <summary>
    ''' Every operator combo gets greater-equal, less-equal and equal, and only the upper-circuit
    ''' and index-change combos also get the range operator. Items are appended without clearing, so
    ''' a second call would list each operator twice.
    ''' </summary>
    Private Sub LoadOperatorComboBox()
        With cmbOperatorLowerCircuit
            .Items.Add(TYPE_GREATER_EQUAL)
            .Items.Add(TYPE_LESS_EQUAL)
            .Items.Add(TYPE_EQUAL)
        End With

        With cmbOperatorUpperCircuit
            .Items.Add(TYPE_GREATER_EQUAL)
            .Items.Add(TYPE_LESS_EQUAL)
            .Items.Add(TYPE_EQUAL)
            .Items.Add(TYPE_RANGE)
        End With

        With cmbOperatorLTP
            .Items.Add(TYPE_GREATER_EQUAL)
            .Items.Add(TYPE_LESS_EQUAL)
            .Items.Add(TYPE_EQUAL)
        End With

        With cmbOperatorIndex
            .Items.Add(TYPE_GREATER_EQUAL)
            .Items.Add(TYPE_LESS_EQUAL)
            .Items.Add(TYPE_EQUAL)
        End With

        With cmbOperatorIndexChange
            .Items.Add(TYPE_GREATER_EQUAL)
            .Items.Add(TYPE_LESS_EQUAL)
            .Items.Add(TYPE_EQUAL)
            .Items.Add(TYPE_RANGE)
        End With

        With cmbOperatorArbitrag
            .Items.Add(TYPE_GREATER_EQUAL)
            .Items.Add(TYPE_LESS_EQUAL)
            .Items.Add(TYPE_EQUAL)
        End With

        With cmbOperatorLTPChange
            .Items.Add(TYPE_GREATER_EQUAL)
            .Items.Add(TYPE_LESS_EQUAL)
            .Items.Add(TYPE_EQUAL)
        End With

        With cmbPricerangeVolume
            .Items.Add(TYPE_GREATER_EQUAL)
            .Items.Add(TYPE_LESS_EQUAL)
            .Items.Add(TYPE_EQUAL)
        End With

        With cmbPriceRangeVolValue
            .Items.Add(TYPE_GREATER_EQUAL)
            .Items.Add(TYPE_LESS_EQUAL)
            .Items.Add(TYPE_EQUAL)
        End With
    End Sub

    Public WriteOnly Property UserID() As String
        Set(ByVal value As String)
            mstrUserID = value
        End Set
    End Property

    Public WriteOnly Property UserLogin() As String
        Set(ByVal value As String)
            mstrUserLogin = value
        End Set
    End Property

    ''' <summary>
    ''' The text round-trips through Long. For example, "42" is stored as 42 and read back as "42",
    ''' and text that CLng cannot convert throws in the setter.
    ''' </summary>
    Public Property UserAlertId() As String
        Get
            Return CStr(m_UserAlertId)
        End Get
        Set(ByVal value As String)
            m_UserAlertId = CLng(value)
        End Set
    End Property

    Public Property ListUserAlertsForm() As frmListUserAlerts
        Get
            Return m_UserAlertsForm
        End Get
        Set(ByVal value As frmListUserAlerts)
            m_UserAlertsForm = value
        End Set
    End Property

    ''' <summary>
    ''' Starts by rejecting the key, then re-allows it. A digit, backspace, "." or Tab passes, a
    ''' second "." is refused once the text already contains one, and a leading "-" is allowed only
    ''' while the box text equals FECEmptyText.
    ''' </summary>
    Private Sub m_ValidationKeyEvents_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        If Not (Not IsNumeric(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "."c) OrElse e.KeyChar = ControlChars.Tab Then
            e.Handled = False
            If e.KeyChar = "."c AndAlso InStr(CType(sender, TextBox).Text, ".") > 0 Then
                e.Handled = True
            End If
        End If
        ' For boxes tagged PERCENTAGE_TAG, the typed digit is appended to the current text and
        ' checked against 100. With text "10", typing "5" gives 105 and is refused, while typing
        ' "0" gives 100 and is kept.
        If (sender.Tag IsNot Nothing) Then
            If Not sender.Text = FECEmptyText AndAlso IsNumeric(e.KeyChar) Then
                If sender.Tag.ToUpper = PERCENTAGE_TAG.ToUpper AndAlso CLng(sender.Text & e.KeyChar) > 100 Then
                    e.Handled = True
                End If
            End If
        End If
        If sender.Text = FECEmptyText Then
            If e.KeyChar = "-"c Then
                e.Handled = False
            End If
        End If
    End Sub

    Private Sub SetTagsForTextBoxes()
        ctrlPriceTxtBoxLtpOut.Tag = AMOUNT_TAG
        ctrlPriceTxtBoxLTPIn.Tag = AMOUNT_TAG
        ctrlPricetxtBoxIndexIn.Tag = AMOUNT_TAG
        ctrlPriceTxtBoxIndexOut.Tag = AMOUNT_TAG
        ctrlPricetxtBoxArbitrageOut.Tag = AMOUNT_TAG
        ctrlPricetxtBoxArbitrageIn.Tag = AMOUNT_TAG
        ctrlPricetxtBoxLtpChangeIn.Tag = AMOUNT_TAG
        ctrlPricetxtBoxLtpChangeOut.Tag = AMOUNT_TAG
        ctrlPricetxtBoxLowerCkt.Tag = AMOUNT_TAG
        ctrlPricetxtBoxUpperCkt.Tag = PERCENTAGE_TAG

        cmbExchangeValue.Tag = AMOUNT_TAG
        cmbExchangePer.Tag = PERCENTAGE_TAG

        cmbValueVol.Tag = AMOUNT_TAG
        cmbPercentVol.Tag = PERCENTAGE_TAG
        AddHandler txtNumericInput.KeyPress, New KeyPressEventHandler(AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress)
    End Sub

    ''' <summary>
    ''' Set by the caller before load in add mode; when not blank it is parsed by
    ''' `AddingSelectedScript` to pre-select a script or index.
    ''' </summary>
    Public Property Key As String

    ''' <summary>
    ''' Each price-type check box carries its PRICETYPE constant in Tag, so code handling a check
    ''' box can identify the alert type from the box itself.
    ''' </summary>
    Public Sub SetPriceTypeTagsForCheckBoxes()
        chkPriceTypeLTP.Tag = PRICETYPE_LTP
        chkPriceTypeLTPChange.Tag = PRICETYPE_LTPCHANGE
        chkPriceTypeMBPBuy.Tag = PRICETYPE_MBPBUY
        chkPriceTypeMBPSell.Tag = PRICETYPE_MBPSELL
        chkPriceTypeTradeVolume.Tag = PRICETYPE_TRADEVOLUME
        chkPriceTypeTradeVolumeValue.Tag = PRICETYPE_TRADEVOLUMEVALUE
        chkPriceTypeArbitrag.Tag = PRICETYPE_ARBITRAG
        chkPriceTypeLowerCircuit.Tag = PRICETYPE_LOWERCIRCUIT
        chkPriceTypeUpperCircuit.Tag = PRICETYPE_UPPERCIRCUIT
        chkPriceTypeIndex.Tag = PRICETYPE_INDEX
        chkPriceTypeIndexChange.Tag = PRICETYPE_INDEXCHANGE
    End Sub

    ''' <summary>
    ''' Search results are broadcast with the requesting form as Caller, and the handle hash
    ''' comparison makes this form ignore results meant for other forms. Only the first script in
    ''' the collection is used.
    ''' </summary>
    Private Sub SelectScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Try
            If Not e Is Nothing AndAlso Not e.Caller Is Nothing Then
                If CType(e.Caller, Form).Handle.GetHashCode.Equals(Handle.GetHashCode) Then
                    Dim collScripts As ScriptCollection = e.Script
                    If collScripts.Count > 0 Then

                        Dim objScript As IScript = collScripts.Item(0)
                        Dim strExchangeId As String
                        Dim strMarketId As String

                        strExchangeId = CType(objScript.ExchangeId, String)
                        strMarketId = CType(objScript.MarketId, String)
                        ' The market ids are strings here, so this is a text comparison rather
                        ' than a numeric one. Markets at or above MKT_DERIVATIVE_VALUE fill the
                        ' contract selector, and the rest fill symbol and series.
                        If strMarketId >= MKT_DERIVATIVE_VALUE Then
                            Dim objContractBaseScript As ContractBase = objScript
                            ContractSelector1.SetExchangeMarket(strExchangeId, strMarketId, FECEmptyText)
                            ContractSelector1.InstrumentName = objContractBaseScript.InstrumentName
                            ContractSelector1.Symbol = objContractBaseScript.Symbol
                            ContractSelector1.ExpiryDate = objContractBaseScript.DisplayExpiryDate
                            ContractSelector1.DisplayStrikePrice = CType(objContractBaseScript.StrikePrice, String)
                            ContractSelector1.OptionType = objContractBaseScript.OptionType
                        Else
                            cmbSymbol.Text = objScript.Symbol
                            txtSeries.Text = CType(objScript, SecurityBase).Series
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failure while reading the script only restores the cursor, so the form is still
            ' shown and activated by the block below.
            Me.Cursor = Cursors.Default
        End Try

        ' Reactivates the search window passed as sender and then this form, and ignores any error
        ' while doing so.
        Try
            If Not sender Is Nothing Then
                sender.Activate()
            End If
            Visible = True
            Activate()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so one toggle raises it twice (once for the button losing the
    ''' check, once for the button gaining it). Each call acts only on whichever button is checked
    ''' at that moment.
    ''' </summary>
    Private Sub rbtnEquity_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbtnEquity.CheckedChanged, rbtnIndex.CheckedChanged
        If rbtnEquity.Checked = True Then
            grpEquity.Visible = True
            pnlScript.Visible = True
            ContractSelector1.Visible = True
            grpIndex.Visible = False
            GridWidth.Visible = False
            lblIndexName.Visible = False
            cmbIndexName.Visible = False
            ' Rerunning the exchange handler refreshes the equity-side controls for the currently
            ' selected exchange.
            cmbexchange_SelectedIndexChanged(sender, e)
            cmbexchange.Enabled = True
            cmbMarket.Enabled = True
        ElseIf rbtnIndex.Checked = True Then
            pnlScript.Visible = False
            ContractSelector1.Visible = False
            grpEquity.Visible = False
            GridWidth.Visible = True
            grpIndex.Visible = True
            lblIndexName.Visible = True
            cmbIndexName.Visible = True
            pnlScript.Enabled = False
            ContractSelector1.Enabled = False
            cmbSymbol.Text = FECEmptyText
            txtSeries.Text = FECEmptyText
            ' Switching to index clears any script choice and reloads the contract selector with
            ' the index contract, so no equity selection survives the switch.
            Dim objContractSelector As ContractSelector.ContractSelector = ContractSelector1
            ResetContractSelector(objContractSelector)
            LoadIndexContract(objContractSelector)
        End If
    End Sub

    Private Sub frmUserAlerts_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        SetBorder()
        LoadIntervalTime()
        If m_UserAlertId = ADD_MODE Then
            pnlScript.Enabled = False
            ContractSelector1.Enabled = False
            If Not String.IsNullOrWhiteSpace(Key) Then
                AddingSelectedScript()
            End If
        Else
            Me.Cursor = Cursors.Default
            ' Edit path: the record returned by `GetUserAlertDetail` is wrapped once and shared by
            ' both record fields.
            m_objUserAlert = New RecordHelper(GetUserAlertDetail)
            mobjUserAlertDetail = m_objUserAlert

            ' A nonzero status in cell (0,0) means the fetch failed; the message in (0,1) is shown
            ' and loading stops before the layout or form-container setup runs.
            If m_objUserAlert.getField(0, 0) <> 0 Then
                MyMessage.Show(m_objUserAlert.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If

            mstrIndexName = m_objUserAlert.getFieldByName(ROW_DATA_START, f_IndexName)

            SetFont(Controls)
            ' A non-empty index name on the form or in the record selects the index layout, and
            ' otherwise the equity layout is used. Setting Checked raises
            ' `rbtnEquity_CheckedChanged` first, so the panels are already switched when details
            ' load into the matching group.
            If cmbIndexName.Text <> FECEmptyText OrElse mstrIndexName <> FECEmptyText Then
                rbtnIndex.Checked = True
            Else
                rbtnEquity.Checked = True
            End If

            If rbtnEquity.Checked Then
                LoadUserAlertDetails(grpEquity)

            ElseIf rbtnIndex.Checked Then
                LoadUserAlertDetails(grpIndex)
            End If
            ' Once an existing alert is loaded, the instrument it watches can no longer be changed
            ' on this form.
            DisableUserEntry()
        End If
        Try
            ' Errors from sizing the form into its container are ignored so the form still opens.
            SetFormContainer(Me, 8.25D)
        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Clearing first keeps repeated loads from duplicating the eleven interval choices. The first
    ''' item, 10, is selected by default.
    ''' </summary>
    Private Sub LoadIntervalTime()
        cmbIntervalTime.Items.Clear()
        cmbIntervalTime.Items.Add(New IntervalItems(10))
        cmbIntervalTime.Items.Add(New IntervalItems(20))
        cmbIntervalTime.Items.Add(New IntervalItems(30))
        cmbIntervalTime.Items.Add(New IntervalItems(40))
        cmbIntervalTime.Items.Add(New IntervalItems(50))
        cmbIntervalTime.Items.Add(New IntervalItems(60))
        cmbIntervalTime.Items.Add(New IntervalItems(120))
        cmbIntervalTime.Items.Add(New IntervalItems(180))
        cmbIntervalTime.Items.Add(New IntervalItems(240))
        cmbIntervalTime.Items.Add(New IntervalItems(300))
        cmbIntervalTime.Items.Add(New IntervalItems(600))
        cmbIntervalTime.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Key is split on "^", and a leading 60 means a script laid out as
    ''' 60^exchange^market^scriptId. For example, "60^1^2^12345" looks up script 12345 in exchange 1
    ''' and market 2. Any other leading number is treated as an index whose id is the second field.
    ''' A non-numeric first field makes CDbl throw, and too few fields cause an index-out-of-range
    ''' error.
    ''' </summary>
    Private Sub AddingSelectedScript()
        Dim strScriptDetails As String() = Key.Split("^"c)

        Select Case CDbl(strScriptDetails(0))
            Case 60 'scripts
                Dim objScript As IScript
                Dim strExchId As String = strScriptDetails(1)
                Dim strMarketId As String = strScriptDetails(2)
                Dim strScriptId As String = strScriptDetails(3)

                objScript = oTables.GetScript(CInt(strExchId), CLng(strScriptId), CInt(strMarketId))

                If objScript IsNot Nothing Then
                    rbtnEquity.Checked = True
                    cmbexchange.Text = oUtility_EMS.GetExchangeString(strExchId)
                    cmbMarket.Text = oUtility_EMS.GetMarketString(strMarketId)

                    ' Equity and EGR markets are identified by symbol and series, while every
                    ' other market goes through the contract selector, including its token.
                    If objScript.MarketId = MKT_EQUITY_VALUE Or objScript.MarketId = MKT_EGR_VALUE Then
                        cmbSymbol.Text = objScript.Symbol
                        txtSeries.Text = CType(objScript, SecurityBase).Series
                    Else
                        ContractSelector1.SetExchangeMarket(CStr(objScript.ExchangeId), CStr(objScript.MarketId), FECEmptyText)
                        ContractSelector1.InstrumentName = CType(objScript, ContractBase).InstrumentName
                        ContractSelector1.Symbol = CType(objScript, ContractBase).Symbol
                        ContractSelector1.CurrentToken = CType(objScript, ContractBase).Id
                        ContractSelector1.ExpiryDate = CType(objScript, ContractBase).DisplayExpiryDate
                        ContractSelector1.DisplayStrikePrice = CStr(CType(objScript, ContractBase).DisplayStrikePrice)
                        ContractSelector1.OptionType = CType(objScript, ContractBase).OptionType
                    End If
                End If

            Case Else 'index
                rbtnIndex.Checked = True
                cmbIndexName.Enabled = True
                cmbIndexName.Items.Clear()

                Dim objScriptIndex As Indices

                ' The index path shows only the looked-up index in the name list. If the id is not
                ' found, the exchange and market combos are left as they were.
                objScriptIndex = CType(oTables.gobjIndicesById.Item(strScriptDetails(1)), Indices)

                If objScriptIndex IsNot Nothing Then
                    cmbexchange.Text = oUtility_EMS.GetExchangeString(objScriptIndex.Source)
                    cmbMarket.Text = oUtility_EMS.GetMarketString(objScriptIndex.Segment)
                    cmbexchange.Enabled = False
                    cmbMarket.Enabled = False
                    ' Adding index to cmbIndexName
                    cmbIndexName.Items.Clear()
                    cmbIndexName.Items.Add(New IndexItem(objScriptIndex.Id, objScriptIndex.Name))
                    cmbIndexName.SelectedIndex = 0
                End If

        End Select
        ' The identity controls are locked in both branches, including when the script or index
        ' lookup returned nothing.
        DisableUserEntry()

    End Sub

    ''' <summary>
    ''' Disables the exchange, market, alert id, contract, symbol, series and index-name controls,
    ''' so the watched instrument stays fixed while the alert conditions remain editable.
    ''' </summary>
    Private Sub DisableUserEntry()
        cmbexchange.Enabled = False
        cmbMarket.Enabled = False
        cmbUserAlertId.Enabled = False
        ContractSelector1.Enabled = False
        cmbSymbol.Enabled = False
        txtSeries.Enabled = False
        cmbIndexName.Enabled = False
    End Sub
End Class
