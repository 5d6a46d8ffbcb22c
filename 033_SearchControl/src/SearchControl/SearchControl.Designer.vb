Namespace SearchControl
    Partial Public Class SearchControl

        ' The child controls that InitializeComponent creates and lays out.
        Friend WithEvents pnlControlHolder As System.Windows.Forms.Panel
        Friend WithEvents tbpControlHolder As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents cboFilterBy As GUI.cmpCombobox
        Friend WithEvents lblFilterBy As GUI.cmpLabel
        Friend WithEvents txtSubAccountNo As GUI.cmpTextbox
        Friend WithEvents pnlAccountNo As GUI.cmpPanel
        Friend WithEvents pnlSubAccountNo As GUI.cmpPanel
        Friend WithEvents tblpnlSubAccountNo As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents pnlSubAccountValue As GUI.cmpPanel
        Friend WithEvents tblpnlSubAccountValue As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblSubAccountNo As GUI.cmpLabel
        Friend WithEvents pnlQtyOptions As GUI.cmpPanel
        Friend WithEvents rdoQtyPercent As GUI.cmpRadioButton
        Friend WithEvents rdoExecutedQty As GUI.cmpRadioButton
        Friend WithEvents chkTime As GUI.cmpCheckbox
        Friend WithEvents pnlOrderType As GUI.cmpPanel
        Friend WithEvents tblpnlOrderType As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents pnlExchangeFlag As GUI.cmpPanel
        Friend WithEvents tblpnlExchangeFlag As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblExchangeFlag As GUI.cmpLabel
        Friend WithEvents cboExchangeFlag As GUI.cmpCombobox
        Friend WithEvents pnlSession As GUI.cmpPanel
        Friend WithEvents tblpnlSession As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents cboSession As GUI.cmpCombobox
        Friend WithEvents lblSession As GUI.cmpLabel
        Friend WithEvents pnlExchangeDetails As GUI.cmpPanel
        Friend WithEvents pnlMaturityMonthYear As System.Windows.Forms.Panel
        Friend WithEvents tblpnlMaturityMonthYear As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblMaturityMonthYear As GUI.cmpLabel
        Friend WithEvents ExpiryDateControl1 As ExpiryDateControl.ExpiryDateControl
        Friend WithEvents pnlExchangeSeqNumber As System.Windows.Forms.Panel
        Friend WithEvents tblpnlExchangeSeqNumber As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblExchangeSeqNumber As GUI.cmpLabel
        Friend WithEvents cboExchangeSeqNumber As GUI.cmpCombobox
        Friend WithEvents pnlReportingEntity As System.Windows.Forms.Panel
        Friend WithEvents tblpnlReportingEntity As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblReportingEntity As GUI.cmpLabel
        Friend WithEvents cboReportingEntity As GUI.cmpCombobox
        Friend WithEvents pnlStation As System.Windows.Forms.Panel
        Friend WithEvents tblpnlStation As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblStation As GUI.cmpLabel
        Friend WithEvents cboStation As GUI.cmpCombobox
        Friend WithEvents pnlDeliveringCP As GUI.cmpPanel
        Friend WithEvents tblpnlDeliveringCP As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents cboDeliveringCP As GUI.AutoCompleteTextBox
        Friend WithEvents lblDeliveringCP As GUI.cmpLabel
        Friend WithEvents pnlCurrency As System.Windows.Forms.Panel
        Friend WithEvents tblpnlCurrency As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents ddlCurrency As GUI.cmpCombobox
        Friend WithEvents lblCurrency As GUI.cmpLabel
        Friend WithEvents pnlOrderDetails As GUI.cmpPanel
        Friend WithEvents pnlOrderSource As System.Windows.Forms.Panel
        Friend WithEvents tblpnlOrderSource As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblOrderSource As GUI.cmpLabel
        Friend WithEvents cboOrderSource As GUI.cmpCombobox
        Friend WithEvents pnlExpireDate As System.Windows.Forms.Panel
        Friend WithEvents tblpnlExpireDate As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblExpireDate As GUI.cmpLabel
        Friend WithEvents cmpDateExpiry As ExpiryDateControl.ExpiryDateControl
        Friend WithEvents cboExpiryDate As GUI.cmpCombobox
        Friend WithEvents pnlSequenceNumber As GUI.cmpPanel
        Friend WithEvents pnlSequence As System.Windows.Forms.Panel
        Friend WithEvents tblpnlSequence As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents txtSequenceNumber As GUI.cmpTextbox
        Friend WithEvents lblSequenceNumber As GUI.cmpLabel
        Friend WithEvents pnlCounterparty As GUI.cmpPanel
        Friend WithEvents tblpnlCounterparty As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents txtAccount As GUI.cmpTextbox
        Friend WithEvents pnlCounterpartyList As GUI.cmpPanel
        Friend WithEvents cboCounterparty1 As GUI.AutoCompleteTextBox
        Friend WithEvents cboCounterparty2 As GUI.AutoCompleteTextBox
        Friend WithEvents lblAccount As GUI.cmpLabel
        Friend WithEvents lblCounterparty As GUI.cmpLabel
        Friend WithEvents tblpnlSender As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents cmpBackOffice As LoginBackOfficeIdControl.BackOffice
        Friend WithEvents lblSender As GUI.cmpLabel
        Friend WithEvents pnlSender As GUI.cmpPanel
        Friend WithEvents pnlSenderHolder As GUI.cmpPanel
        Friend WithEvents tblpnlSecurityCode As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents cboCCP As GUI.cmpCombobox
        Friend WithEvents lblCCP As GUI.cmpLabel
        Friend WithEvents cboTrueCurrency As GUI.cmpCombobox
        Friend WithEvents cboBackOfficeID As GUI.cmpCombobox
        Friend WithEvents lblBackOfficeID As GUI.cmpLabel
        Friend WithEvents lblTrueCurrency As GUI.cmpLabel
        Friend WithEvents pnlSecurityCode As GUI.cmpPanel
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker


        ' The fields of the other parts under the names their code reads them by: each is the
        ' field of the same purpose that the class declares, joined to it by InitializeSearchFields.
        Friend cmbExchange, cmbExchangeSearch, cmbScriptExchange As GUI.cmpCombobox
        Friend cmbMainMarkets, cmbScriptMarket As GUI.cmpCombobox
        Friend cmbSegment, cmbMarkets, cmbScriptSegment As GUI.cmpCombobox
        Friend cmbStrikePrice, cmbExpDate As GUI.cmpCombobox
        Friend cntExpDate, cntMaturityDate, pnlExpiryDateRepo As ExpiryDateControl.ExpiryDateControl
        Friend pnlExpiry As Panel
        Friend cmbZALVITROScript, cmbZALVITROSymbol, cmbRepoSymbol As GUI.AutoCompleteTextBox
        Friend cmbSecurityType, cmbSettlementType, cmbRepoType, cmbTenure As GUI.cmpCombobox
        Friend cntConfirmation, pnlAdvanceScriptSearch, pnlScriptSearch, pnlScripSegment As GUI.cmpPanel
        Friend txtFOSymbol, cmbFOInstrument As GUI.cmpTextbox
        Friend lblInstrumentType, lblBuySellName As GUI.cmpLabel
        Friend cmbDay, cmbBuySellIntraDay, cmbBuySellForIntraDayName, cmbBuySellName As GUI.cmpCombobox
        Friend lblBuySellIntraDayName As GUI.cmpPanel
        Friend rbGroup, rbIndividual As GUI.cmpRadioButton
        Friend chkAggregate As GUI.cmpCheckbox
        Friend pnlType, pnlClient As GUI.cmpPanel
        Friend BackOffice As LoginBackOfficeIdControl.BackOffice
        Friend bgwSearchControlNSE As System.ComponentModel.BackgroundWorker
        Friend tp As System.Windows.Forms.ToolTip

        ' Fields only the other parts name.
        Friend WithEvents cmbSymbol As GUI.AutoCompleteTextBox
        Friend WithEvents cmbSeries As GUI.cmpCombobox
        Friend WithEvents cmbDeliveryType As GUI.cmpCombobox
        Friend WithEvents cmbInstrumentType As GUI.cmpCombobox
        Friend WithEvents cmbInstrumentName As GUI.cmpCombobox

        ''' <summary>
        ''' Creates the scrip selector's fields, one row of caption and field each, above the
        ''' panels of InitializeComponent: exchange, market, segment, symbol, series, instrument,
        ''' option type, expiry and strike (the repo fields in their place for the repo market),
        ''' buy/sell and validity, id, group or individual, and the client.
        ''' </summary>
        Private Sub InitializeSearchFields()
            Me.pnlSeach = New GUI.cmpPanel
            Me.pnlContract = New GUI.cmpPanel
            Me.pnlRepoContract = New GUI.cmpPanel
            Me.pnlBuySellIntraDay = New GUI.cmpPanel
            Me.pnlUserExchange = New GUI.cmpPanel
            Me.pnlExchangeMktSegment = New GUI.cmpPanel
            Me.pnlIdGroup = New GUI.cmpPanel
            Me.pnlSymbol = New GUI.cmpPanel
            Me.pnlSecurity = New GUI.cmpPanel
            Me.pnlInstrumentName = New Panel
            Me.pnlOptionType = New Panel
            Me.pnlExpiryDate = New Panel
            Me.pnlStrikePrice = New Panel
            Me.pnlSecurityType = New Panel
            Me.pnlRepoSymbol = New GUI.cmpPanel
            Me.pnlSettlementType = New Panel
            Me.pnlRepoType = New Panel
            Me.pnlRepoTenure = New Panel
            Me.pnlMaturityDate = New Panel
            Me.pnlBuySell = New GUI.cmpPanel
            Me.pnlIntraDay = New GUI.cmpPanel
            Me.pnlId = New GUI.cmpPanel
            Me.pnlUserTypes = New GUI.cmpPanel
            Me.pnlBackOfficeId = New GUI.cmpPanel
            Me.lblExchange = New GUI.cmpLabel
            Me.lblMarket = New GUI.cmpLabel
            Me.lblSegment = New GUI.cmpLabel
            Me.lblSymbol = New GUI.cmpLabel
            Me.lblSeries = New GUI.cmpLabel
            Me.lblInstrumentName = New GUI.cmpLabel
            Me.lblOptionType = New GUI.cmpLabel
            Me.lblExpiryDate = New GUI.cmpLabel
            Me.lblStrikePrice = New GUI.cmpLabel
            Me.lblSecurityType = New GUI.cmpLabel
            Me.lblRepoSymbol = New GUI.cmpLabel
            Me.lblSettlementType = New GUI.cmpLabel
            Me.lblRepoType = New GUI.cmpLabel
            Me.lblRepoTenure = New GUI.cmpLabel
            Me.lblMaturityDate = New GUI.cmpLabel
            Me.lblBuySell = New GUI.cmpLabel
            Me.lblIntraday = New GUI.cmpLabel
            Me.lblId = New GUI.cmpLabel
            Me.lblLoginId = New GUI.cmpLabel
            Me.cmbExchanges = New GUI.cmpCombobox
            Me.cmbMarket = New GUI.cmpCombobox
            Me.cmbSegments = New GUI.cmpCombobox
            Me.cmbSymbol = New GUI.AutoCompleteTextBox
            Me.txtSymbolZALVITRO = New GUI.AutoCompleteTextBox
            Me.txtSymbol = New GUI.AutoCompleteTextBox
            Me.txtSeries = New GUI.cmpTextbox
            Me.cmbSeries = New GUI.cmpCombobox
            Me.txtInstrumentName = New GUI.cmpTextbox
            Me.cmbInstrumentType = New GUI.cmpCombobox
            Me.cmbInstrumentName = New GUI.cmpCombobox
            Me.cmbOptionType = New GUI.cmpCombobox
            Me.ctlExpiryDateControl = New ExpiryDateControl.ExpiryDateControl
            Me.cmbExpiryDate = New GUI.cmpCombobox
            Me.cboStrikePrice = New GUI.cmpCombobox
            Me.cboSecurityType = New GUI.cmpCombobox
            Me.txtRepoSymbol = New GUI.AutoCompleteTextBox
            Me.cboSettlementType = New GUI.cmpCombobox
            Me.cboRepoType = New GUI.cmpCombobox
            Me.cboRepoTenure = New GUI.cmpCombobox
            Me.ctlMaturityDate = New ExpiryDateControl.ExpiryDateControl
            Me.cmbDeliveryType = New GUI.cmpCombobox
            Me.cmbBuySell = New GUI.cmpCombobox
            Me.cmbIntraday = New GUI.cmpCombobox
            Me.txtId = New GUI.cmpTextbox
            Me.optGroup = New GUI.cmpRadioButton
            Me.optIndividual = New GUI.cmpRadioButton
            Me.chkGroupAggregate = New GUI.cmpCheckbox
            Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice
            Me.tlpTip = New System.Windows.Forms.ToolTip(Me.components)
            Me.BkgrdWrk_PopulateSYM = New System.ComponentModel.BackgroundWorker

            Me.cmbExchange = Me.cmbExchanges : Me.cmbExchangeSearch = Me.cmbExchanges : Me.cmbScriptExchange = Me.cmbExchanges
            Me.cmbMainMarkets = Me.cmbMarket : Me.cmbScriptMarket = Me.cmbMarket
            Me.cmbSegment = Me.cmbSegments : Me.cmbMarkets = Me.cmbSegments : Me.cmbScriptSegment = Me.cmbSegments
            Me.cmbZALVITROScript = Me.txtSymbolZALVITRO : Me.cmbZALVITROSymbol = Me.txtSymbolZALVITRO
            Me.txtFOSymbol = Me.txtInstrumentName : Me.cmbFOInstrument = Me.txtInstrumentName : Me.lblInstrumentType = Me.lblInstrumentName
            Me.cntExpDate = Me.ctlExpiryDateControl : Me.cmbExpDate = Me.cmbExpiryDate : Me.pnlExpiry = Me.pnlExpiryDate
            Me.cmbStrikePrice = Me.cboStrikePrice
            Me.cntConfirmation = Me.pnlRepoContract : Me.pnlAdvanceScriptSearch = Me.pnlContract
            Me.pnlScriptSearch = Me.pnlSecurity : Me.pnlScripSegment = Me.pnlExchangeMktSegment
            Me.cmbSecurityType = Me.cboSecurityType : Me.cmbRepoSymbol = Me.txtRepoSymbol : Me.cmbSettlementType = Me.cboSettlementType
            Me.cmbRepoType = Me.cboRepoType : Me.cmbTenure = Me.cboRepoTenure
            Me.cntMaturityDate = Me.ctlMaturityDate : Me.pnlExpiryDateRepo = Me.ctlMaturityDate
            Me.cmbBuySellName = Me.cmbBuySell : Me.cmbDay = Me.cmbIntraday : Me.cmbBuySellIntraDay = Me.cmbIntraday
            Me.cmbBuySellForIntraDayName = Me.cmbIntraday : Me.lblBuySellName = Me.lblIntraday : Me.lblBuySellIntraDayName = Me.pnlBuySellIntraDay
            Me.rbGroup = Me.optGroup : Me.rbIndividual = Me.optIndividual : Me.chkAggregate = Me.chkGroupAggregate : Me.pnlType = Me.pnlUserTypes
            Me.BackOffice = Me.ctlBackOffice : Me.pnlClient = Me.pnlBackOfficeId
            Me.bgwSearchControlNSE = Me.BkgrdWrk_PopulateSYM : Me.tp = Me.tlpTip
            AddHandler Me.BkgrdWrk_PopulateSYM.DoWork, AddressOf bgwSearchControlNSE_DoWork
            AddHandler Me.BkgrdWrk_PopulateSYM.RunWorkerCompleted, AddressOf bgwSearchControlNSE_RunWorkerCompleted

            For Each lobjCombo As ComboBox In New ComboBox() {cmbExchanges, cmbMarket, cmbSegments, cmbOptionType, cboStrikePrice, _
                    cboSecurityType, cboSettlementType, cboRepoType, cboRepoTenure, cmbBuySell, cmbIntraday}
                lobjCombo.DropDownStyle = ComboBoxStyle.DropDownList
            Next
            Me.optGroup.Text = "Group"
            Me.optIndividual.Text = "Individual"
            Me.chkGroupAggregate.Text = "Aggregate"
            For Each lobjOption As Control In New Control() {optGroup, optIndividual, chkGroupAggregate}
                lobjOption.Dock = DockStyle.Left
                lobjOption.Width = 78
            Next
            Me.pnlRepoContract.Visible = False

            AddSearchRow(pnlContract, pnlUserExchange, lblExchange, "Exchange :", cmbExchanges)
            AddSearchRow(pnlContract, pnlExchangeMktSegment, lblMarket, "Market :", cmbMarket)
            AddSearchRow(pnlContract, pnlIdGroup, lblSegment, "Segment :", cmbSegments)
            AddSearchRow(pnlContract, pnlSymbol, lblSymbol, "Symbol :", txtSymbolZALVITRO, cmbSymbol)
            AddSearchRow(pnlContract, pnlSecurity, lblSeries, "Series :", txtSeries)
            AddSearchRow(pnlContract, pnlInstrumentName, lblInstrumentName, "Instrument :", txtInstrumentName)
            AddSearchRow(pnlContract, pnlOptionType, lblOptionType, "Option Type :", cmbOptionType)
            AddSearchRow(pnlContract, pnlExpiryDate, lblExpiryDate, "Expiry Date :", ctlExpiryDateControl)
            AddSearchRow(pnlContract, pnlStrikePrice, lblStrikePrice, "Strike Price :", cboStrikePrice)
            AddSearchRow(pnlRepoContract, pnlSecurityType, lblSecurityType, "Security Type :", cboSecurityType)
            AddSearchRow(pnlRepoContract, pnlRepoSymbol, lblRepoSymbol, "Symbol :", txtRepoSymbol)
            AddSearchRow(pnlRepoContract, pnlSettlementType, lblSettlementType, "Settlement :", cboSettlementType)
            AddSearchRow(pnlRepoContract, pnlRepoType, lblRepoType, "Repo Type :", cboRepoType)
            AddSearchRow(pnlRepoContract, pnlRepoTenure, lblRepoTenure, "Tenure :", cboRepoTenure)
            AddSearchRow(pnlRepoContract, pnlMaturityDate, lblMaturityDate, "Maturity :", ctlMaturityDate)
            AddSearchRow(pnlBuySellIntraDay, pnlBuySell, lblBuySell, "Buy/Sell :", cmbBuySell)
            AddSearchRow(pnlBuySellIntraDay, pnlIntraDay, lblIntraday, "Validity :", cmbIntraday)
            AddSearchRow(pnlSeach, pnlContract, Nothing, Nothing)
            AddSearchRow(pnlSeach, pnlRepoContract, Nothing, Nothing)
            AddSearchRow(pnlSeach, pnlBuySellIntraDay, Nothing, Nothing)
            AddSearchRow(pnlSeach, pnlId, lblId, "Id :", txtId)
            AddSearchRow(pnlSeach, pnlUserTypes, Nothing, Nothing, optGroup, optIndividual, chkGroupAggregate)
            AddSearchRow(pnlSeach, pnlBackOfficeId, lblLoginId, "Client :", ctlBackOffice)
            Me.pnlSeach.AutoSize = True
            Me.pnlSeach.Dock = DockStyle.Top
            Me.pnlSeach.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
            ' Added last, so it is docked first: the fields lie above the panels of InitializeComponent.
            Me.pnlAccountNo.Controls.Add(Me.pnlSeach)
        End Sub

        ''' <summary>
        ''' Puts a row under the rows already in pobjHolder: the caption at its left and the fields
        ''' filling the rest (several fields share one place, a later one in front). A row without
        ''' caption or fields is a group of rows and takes their height.
        ''' </summary>
        Private Sub AddSearchRow(ByVal pobjHolder As Control, ByVal pobjRow As Panel, ByVal pobjCaption As Label, _
                                 ByVal pstrCaption As String, ByVal ParamArray pobjFields() As Control)
            Dim lobjFieldHolder As Control = pobjRow
            If pobjFields.Length > 1 AndAlso pobjCaption IsNot Nothing Then
                lobjFieldHolder = New Panel With {.Dock = DockStyle.Fill}
                pobjRow.Controls.Add(lobjFieldHolder)
            End If
            For Each lobjField As Control In pobjFields
                If lobjField.Dock = DockStyle.None Then lobjField.Dock = DockStyle.Fill
                lobjFieldHolder.Controls.Add(lobjField)
                lobjField.BringToFront()
            Next
            If pobjCaption IsNot Nothing Then
                pobjCaption.Text = pstrCaption
                pobjCaption.Dock = DockStyle.Left
                pobjCaption.Width = 75
                pobjCaption.TextAlign = ContentAlignment.MiddleLeft
                pobjRow.Controls.Add(pobjCaption)
            End If
            If pobjFields.Length = 0 AndAlso pobjCaption Is Nothing Then
                pobjRow.AutoSize = True
                pobjRow.AutoSizeMode = AutoSizeMode.GrowAndShrink
            Else
                pobjRow.Height = 27
                pobjRow.Padding = New Padding(0, 3, 0, 3)
            End If
            pobjRow.Dock = DockStyle.Top
            pobjHolder.Controls.Add(pobjRow)
            pobjRow.BringToFront()
        End Sub

    End Class
End Namespace
