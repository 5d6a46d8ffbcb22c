Imports System.Windows.Forms
Imports GUI
Imports Utilities
Imports Utilities.UtilitiesHelper

Namespace ContractSelector

    ''' <summary>The contract selector of the script-add screen, which puts the caret in the symbol.</summary>
    Public Class ContractSelectorNew
        Inherits ContractSelector

        Public Sub SetFocusToSymbol()
            cboSymbol.Focus()
        End Sub
    End Class

    ''' <summary>The contract selector of the securities lending and borrowing market.</summary>
    Public Class SLBContractSelector
        Inherits ContractSelector
    End Class

    ''' <summary>
    ''' Picks a repo contract: its security type, symbol and maturity date come from the masters
    ''' (as instrument, symbol and expiry date); the settlement type, repo type and tenure are
    ''' chosen with it.
    ''' </summary>
    Public Class REPOContractSelector
        Inherits ContractSelector

        Private ReadOnly cboSettlementType As New cmpCombobox()
        Private ReadOnly cboRepoType As New cmpCombobox()
        Private ReadOnly cboRepoTenure As New cmpCombobox()

        Public Sub New()
            SetLabel(0, "Security Type")
            SetLabel(2, "Maturity Date")
            ShowStrikePrice = False
            ShowOptionType = False
            AddField("Settlement Type", cboSettlementType)
            AddField("Repo Type", cboRepoType)
            AddField("Repo Tenure", cboRepoTenure)
        End Sub

        ''' <summary>True while the selector serves the contract search screen.</summary>
        Public Property blnIsSearchContracts As Boolean

        ''' <summary>The lists of the repo search: its symbols, settlement types, repo types, tenures and maturity dates.</summary>
        Public WriteOnly Property SymbolChoice() As String()
            Set(ByVal value As String())
                Fill(cboSymbol, value, False)
            End Set
        End Property

        Public WriteOnly Property SetSettlementType() As String()
            Set(ByVal value As String())
                Fill(cboSettlementType, value, False)
            End Set
        End Property

        Public WriteOnly Property SetRepoType() As String()
            Set(ByVal value As String())
                Fill(cboRepoType, value, False)
            End Set
        End Property

        Public WriteOnly Property SetRepoTenure() As String()
            Set(ByVal value As String())
                Fill(cboRepoTenure, value, False)
            End Set
        End Property

        Public WriteOnly Property SetExpiryDates() As String()
            Set(ByVal value As String())
                ExpiryDates = value
            End Set
        End Property

        Public Property SecurityType() As String
            Get
                Return InstrumentName
            End Get
            Set(ByVal value As String)
                InstrumentName = value
            End Set
        End Property

        Public Property MaturityDate() As String
            Get
                Return ExpiryDate
            End Get
            Set(ByVal value As String)
                ExpiryDate = value
            End Set
        End Property

        Public Property SettlementType() As String
            Get
                Return cboSettlementType.Text
            End Get
            Set(ByVal value As String)
                cboSettlementType.Text = value
            End Set
        End Property

        Public Property RepoType() As String
            Get
                Return cboRepoType.Text
            End Get
            Set(ByVal value As String)
                cboRepoType.Text = value
            End Set
        End Property

        Public Property RepoTenure() As String
            Get
                Return cboRepoTenure.Text
            End Get
            Set(ByVal value As String)
                cboRepoTenure.Text = value
            End Set
        End Property

        Public Sub SelectFirstSecurityType()
            SelectFirstInstrumentName()
        End Sub

        ''' <summary>The stored maturity date of the shown one, 0 when there is none.</summary>
        Public Function GetIntMaturityDate() As Long
            Return mobjUtilityScip.GetLongExpiryDateForScript(ExchangeId, MaturityDate, MarketId)
        End Function

        Protected Overrides Function FindContract() As IScript
            Return mobjUtilityScip.GetScript(ExchangeId, MarketId, Symbol, SecurityType, CStr(GetIntMaturityDate()), "", "")
        End Function
    End Class

    ''' <summary>
    ''' Picks an equity contract by symbol, or by its ZALVITRO scrip code typed in the scrip-code
    ''' layout (Enter or leaving the box): the contract's series (the series layout) or scrip code
    ''' (the scrip-code layout) and its company name are shown with it.
    ''' </summary>
    Public Class EQContractSelector
        Inherits cmpUserControl

        Private ReadOnly cboSymbol As New cmpCombobox()
        Private ReadOnly cboSeries As New cmpCombobox()
        Private ReadOnly txtScripCode As New cmpTextbox()
        Private ReadOnly lblCompanyName As New cmpLabel()
        Private mintExchangeId As Integer
        Private mintMarketId As Integer
        Private mlngCurrentToken As Long

        Public Property DoNotFireAnyEvents As Boolean
        Public Property ChangeStrikeNOptionOnExpiryDate As String
        Public Property ContractSelectorResize As Boolean
        Public Property ContractSymbol As String()
        Public Property ShowNameInSymbol As Boolean

        Public Sub New()
            Dim lobjFields As New FlowLayoutPanel()
            lobjFields.Dock = DockStyle.Fill
            lobjFields.WrapContents = False
            lobjFields.Controls.AddRange(New Control() {txtScripCode, cboSymbol, cboSeries, lblCompanyName})
            lblCompanyName.AutoSize = True
            Controls.Add(lobjFields)
            AddHandler cboSymbol.SelectedIndexChanged, Sub() If Not DoNotFireAnyEvents Then ShowContract(mobjUtilityScip.GetScript(mintExchangeId, mintMarketId, Symbol, "", "", "", ""))
            AddHandler txtScripCode.Leave, Sub() ShowScripCode()
            SetNSETabIndex()
        End Sub

        Private Shared ReadOnly Property mobjUtilityScip() As UtilityScript
            Get
                Return ContractSelector.mobjUtilityScip
            End Get
        End Property

        ''' <summary>Takes an exchange and market and lists their symbols.</summary>
        Public Sub SetExchangeMarket(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            mintExchangeId = pintExchangeId
            mintMarketId = pintMarketId
            cboSymbol.Items.Clear()
            cboSymbol.Items.AddRange(mobjUtilityScip.GetScriptSymbols(pintExchangeId, pintMarketId))
            ResetSelections()
        End Sub

        Public Sub ResetSelections()
            cboSymbol.Text = String.Empty
            cboSeries.Text = String.Empty
            txtScripCode.Text = String.Empty
            lblCompanyName.Text = String.Empty
            mlngCurrentToken = 0
        End Sub

        Private Sub ShowContract(ByVal pobjScript As IScript)
            Dim lobjContract As SecurityBase = TryCast(pobjScript, SecurityBase)
            If lobjContract Is Nothing Then Return
            mlngCurrentToken = lobjContract.Token
            cboSymbol.Text = lobjContract.Symbol
            cboSeries.Text = lobjContract.Series
            txtScripCode.Text = CStr(lobjContract.Token)
            lblCompanyName.Text = If(lobjContract.CompanyName, lobjContract.Name)
        End Sub

        ''' <summary>The ZALVITRO scrip code typed in its box shows its contract, as a symbol picked does.</summary>
        Private Sub ShowScripCode()
            If Not DoNotFireAnyEvents Then ShowContract(mobjUtilityScip.GetSecurityWithZalvitroScripCode(ScripCode))
        End Sub

        ''' <summary>Enter in the scrip code box shows its contract before the screen takes the key.</summary>
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            If keyData = Keys.Enter AndAlso msg.HWnd = txtScripCode.Handle Then ShowScripCode()
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Public Property Symbol() As String
            Get
                Return cboSymbol.Text
            End Get
            Set(ByVal value As String)
                cboSymbol.Text = value
            End Set
        End Property

        Public Property Series() As String
            Get
                Return cboSeries.Text
            End Get
            Set(ByVal value As String)
                cboSeries.Text = value
            End Set
        End Property

        Public Property ScripCode() As String
            Get
                Return txtScripCode.Text
            End Get
            Set(ByVal value As String)
                txtScripCode.Text = value
            End Set
        End Property

        ''' <summary>The token of the contract shown; setting it shows that contract.</summary>
        Public Property CurrentToken() As Long
            Get
                Return mlngCurrentToken
            End Get
            Set(ByVal value As Long)
                mlngCurrentToken = value
                If value <> 0 Then ShowContract(mobjUtilityScip.GetScript(mintExchangeId, value, mintMarketId))
            End Set
        End Property

        ''' <summary>The series layout: symbol and series.</summary>
        Public Sub SetNSETabIndex()
            txtScripCode.Visible = False
            cboSeries.Visible = True
            cboSymbol.TabIndex = 0
            cboSeries.TabIndex = 1
        End Sub

        ''' <summary>The scrip-code layout: scrip code and symbol.</summary>
        Public Sub SetZALVITROTabIndex()
            txtScripCode.Visible = True
            cboSeries.Visible = False
            txtScripCode.TabIndex = 0
            cboSymbol.TabIndex = 1
        End Sub

        Public WriteOnly Property ShowNSESymbol() As Boolean
            Set(ByVal value As Boolean)
                If value Then cboSymbol.Visible = True
            End Set
        End Property

        Public WriteOnly Property ShowZALVITROSymbol() As Boolean
            Set(ByVal value As Boolean)
                If value Then cboSymbol.Visible = True
            End Set
        End Property

        Public WriteOnly Property ShowEGRSymbol() As Boolean
            Set(ByVal value As Boolean)
                If value Then cboSymbol.Visible = True
            End Set
        End Property

        Public WriteOnly Property ShowNSECmpNm() As Boolean
            Set(ByVal value As Boolean)
                If value Then lblCompanyName.Visible = True
            End Set
        End Property

        Public WriteOnly Property ShowZALVITROCmpNm() As Boolean
            Set(ByVal value As Boolean)
                If value Then lblCompanyName.Visible = True
            End Set
        End Property

        Public WriteOnly Property ShowEGRCmpNm() As Boolean
            Set(ByVal value As Boolean)
                If value Then lblCompanyName.Visible = True
            End Set
        End Property
    End Class

    ''' <summary>One contract of a search result list: its id, then its instrument, symbol, maturity date, issuer, series and token.</summary>
    Public Class SearchResultLVItem
        Inherits ListViewItem

        Public Sub New(ByVal pstrId As String, ByVal ParamArray pstrColumns() As String)
            MyBase.New(pstrId)
            SubItems.AddRange(pstrColumns)
        End Sub

        Public ReadOnly Property ID() As String
            Get
                Return Text
            End Get
        End Property
    End Class

End Namespace
