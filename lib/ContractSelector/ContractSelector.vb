Imports System.Drawing
Imports System.Windows.Forms
Imports GUI
Imports Utilities
Imports Utilities.UtilitiesHelper

Namespace ContractSelector

    ''' <summary>
    ''' Picks a derivative contract of one exchange and market from the masters database: its
    ''' instrument, symbol, expiry date, strike price and option type, each a list that the one
    ''' before narrows (instrument gives the symbols, symbol the expiry dates, expiry the strikes).
    ''' The screens read the chosen parts, or the contract's token, and look the contract up.
    ''' </summary>
    Public Class ContractSelector
        Inherits cmpUserControl

        ''' <summary>The masters look-ups every selector and the rights screens share.</summary>
        Public Shared mobjUtilityScip As UtilityScript = UtilityScript.GetInstance

        ''' <summary>The parts of a contract that the order screens hand to a worker thread.</summary>
        Public Structure structScripDetails
            Public Thread_Instr As String
            Public Thread_Symbol As String
            Public Thread_ExpiryDate As String
            Public Thread_OptionType As String
            Public Thread_StrikePrice As String
        End Structure

        Protected ReadOnly cboInstrumentName As New cmpCombobox()
        Protected ReadOnly cboSymbol As New cmpCombobox()
        Protected ReadOnly cboExpiryDate As New cmpCombobox()
        Protected ReadOnly cboStrikePrice As New cmpCombobox()
        Protected ReadOnly cboOptionType As New cmpCombobox()
        Private ReadOnly mobjLabels As New List(Of Label)
        Private ReadOnly mobjFields As New FlowLayoutPanel()

        Private mintExchangeId As Integer
        Private mintMarketId As Integer
        Private mlngCurrentToken As Long
        Private mblnMakeLablesBold As Boolean

#Region "Set by the screens' designers"
        Public Property ByPassSymChange As Boolean
        Public Property CallFromSetControl As Boolean
        ''' <summary>"True" reloads the strike prices when the expiry date changes.</summary>
        Public Property ChangeStrikeNOptionOnExpiryDate As String
        Public Property ContractDetail As Object
        Public Property ContractSelectorResize As Boolean
        Public Property ContractSymbol As String()
        Public Property MCFMNF As String
        Public Property RollOver As String
        Public Property SetContractSelectorOwner As Boolean
        Public Property ShowNameInSymbol As Boolean
        Public Property ShowMultipleStrikePrice As Boolean
        ''' <summary>True puts a blank first entry in the expiry dates.</summary>
        Public Property IsBlankExpiryAllow As Boolean
        ''' <summary>True chooses the first expiry date whenever the list is filled.</summary>
        Public Property SelectFirstExpiryDate As Boolean
        ''' <summary>The symbol chosen when the list is filled; -1 chooses none.</summary>
        Public Property SelectFirstSymbol As Integer = -1
        ''' <summary>True changes the parts without filling the lists that follow them.</summary>
        Public Property DoNotFireAnyEvents As Boolean
        ''' <summary>The token of the chosen parts, found by PopulateCurrentToken.</summary>
        Public Property NewToken As Long
#End Region

        Public Sub New()
            mobjFields.Dock = DockStyle.Fill
            mobjFields.WrapContents = False
            Controls.Add(mobjFields)
            AddField("Instrument", cboInstrumentName)
            AddField("Symbol", cboSymbol)
            AddField("Expiry Date", cboExpiryDate)
            AddField("Strike Price", cboStrikePrice)
            AddField("Option Type", cboOptionType)
            Size = New Size(500, 40)
            AddHandler cboInstrumentName.SelectedIndexChanged, Sub() FillSymbols()
            AddHandler cboSymbol.SelectedIndexChanged, Sub() FillExpiryDates()
            AddHandler cboExpiryDate.SelectedIndexChanged, Sub() ExpiryDateChanged()
        End Sub

        ''' <summary>Renames the label of the field at pintIndex (in the order they were added).</summary>
        Protected Sub SetLabel(ByVal pintIndex As Integer, ByVal pstrLabel As String)
            mobjLabels(pintIndex).Text = pstrLabel
        End Sub

        Protected Sub AddField(ByVal pstrLabel As String, ByVal pobjCombo As ComboBox)
            Dim lobjPanel As New Panel()
            lobjPanel.Size = New Size(95, 38)
            lobjPanel.Margin = New Padding(0)
            Dim lobjLabel As New Label()
            lobjLabel.Text = pstrLabel
            lobjLabel.Dock = DockStyle.Top
            lobjLabel.Height = 16
            pobjCombo.Dock = DockStyle.Bottom
            lobjPanel.Controls.Add(pobjCombo)
            lobjPanel.Controls.Add(lobjLabel)
            mobjLabels.Add(lobjLabel)
            mobjFields.Controls.Add(lobjPanel)
        End Sub

        Public ReadOnly Property ExchangeId() As Integer
            Get
                Return mintExchangeId
            End Get
        End Property

        Public ReadOnly Property MarketId() As Integer
            Get
                Return mintMarketId
            End Get
        End Property

        ''' <summary>Takes an exchange and market and lists their instruments, choosing pstrInstrumentName if it is one.</summary>
        Public Overridable Sub SetExchangeMarket(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pstrInstrumentName As String = "")
            mintExchangeId = pintExchangeId
            mintMarketId = pintMarketId
            InstrumentNames = mobjUtilityScip.FetchInstrumentNames(pintExchangeId, pintMarketId)
            If Not String.IsNullOrEmpty(pstrInstrumentName) AndAlso cboInstrumentName.Items.Contains(pstrInstrumentName) Then InstrumentName = pstrInstrumentName
        End Sub

        Public Sub SelectFirstInstrumentName()
            If cboInstrumentName.Items.Count > 0 Then cboInstrumentName.SelectedIndex = 0
        End Sub

#Region "The lists"
        Public Property InstrumentNames() As String()
            Get
                Return Items(cboInstrumentName)
            End Get
            Set(ByVal value As String())
                Fill(cboInstrumentName, value, False)
            End Set
        End Property

        Public Property ExpiryDates() As String()
            Get
                Return Items(cboExpiryDate)
            End Get
            Set(ByVal value As String())
                Fill(cboExpiryDate, value, IsBlankExpiryAllow)
                If SelectFirstExpiryDate AndAlso cboExpiryDate.Items.Count > 0 Then cboExpiryDate.SelectedIndex = 0
            End Set
        End Property

        Public Property StrikePrices() As String()
            Get
                Return Items(cboStrikePrice)
            End Get
            Set(ByVal value As String())
                Fill(cboStrikePrice, value, False)
            End Set
        End Property

        Private Shared Function Items(ByVal pobjCombo As ComboBox) As String()
            Return pobjCombo.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
        End Function

        Protected Sub Fill(ByVal pobjCombo As ComboBox, ByVal pstrValues() As String, ByVal pblnBlankFirst As Boolean)
            Dim lblnQuiet As Boolean = DoNotFireAnyEvents
            DoNotFireAnyEvents = True
            pobjCombo.Items.Clear()
            If pblnBlankFirst Then pobjCombo.Items.Add(String.Empty)
            If pstrValues IsNot Nothing Then pobjCombo.Items.AddRange(pstrValues)
            pobjCombo.Text = String.Empty
            DoNotFireAnyEvents = lblnQuiet
        End Sub

        ''' <summary>The symbols of the chosen instrument.</summary>
        Private Sub FillSymbols()
            If DoNotFireAnyEvents Then Return
            Fill(cboSymbol, mobjUtilityScip.GetScriptSymbols(mintExchangeId, mintMarketId, InstrumentName), False)
            If SelectFirstSymbol >= 0 AndAlso SelectFirstSymbol < cboSymbol.Items.Count Then cboSymbol.SelectedIndex = SelectFirstSymbol
        End Sub

        ''' <summary>The expiry dates of the chosen symbol and instrument.</summary>
        Private Sub FillExpiryDates()
            If DoNotFireAnyEvents Then Return
            ExpiryDates = mobjUtilityScip.GetExpiryDates(mintExchangeId, mintMarketId, Symbol, InstrumentName)
        End Sub

        ''' <summary>Raised when the chosen expiry date changes.</summary>
        Public Event ExpiryDateValueChanged As EventHandler

        Private Sub ExpiryDateChanged()
            If Not DoNotFireAnyEvents Then RaiseEvent ExpiryDateValueChanged(Me, EventArgs.Empty)
            If DoNotFireAnyEvents OrElse Not String.Equals(ChangeStrikeNOptionOnExpiryDate, "True", StringComparison.OrdinalIgnoreCase) Then Return
            SetStrikePrices()
        End Sub

        ''' <summary>Lists the strike prices of the chosen symbol, instrument and expiry date.</summary>
        Public Sub SetStrikePrices()
            StrikePrices = mobjUtilityScip.GetStrikePrices(mintExchangeId, Symbol, InstrumentName, ExpiryDate, mintMarketId)
        End Sub
#End Region

#Region "The chosen parts"
        Public Property InstrumentName() As String
            Get
                Return cboInstrumentName.Text
            End Get
            Set(ByVal value As String)
                Choose(cboInstrumentName, value)
            End Set
        End Property

        Public Property Symbol() As String
            Get
                Return cboSymbol.Text
            End Get
            Set(ByVal value As String)
                Choose(cboSymbol, value)
            End Set
        End Property

        ''' <summary>The symbol, under the name the market-movement screen sets it by.</summary>
        Public Property strSymNAME() As String
            Get
                Return Symbol
            End Get
            Set(ByVal value As String)
                Symbol = value
            End Set
        End Property

        ''' <summary>The shown expiry date (as the masters show it, e.g. 29-Apr-2019).</summary>
        Public Property ExpiryDate() As String
            Get
                Return cboExpiryDate.Text
            End Get
            Set(ByVal value As String)
                Choose(cboExpiryDate, value)
            End Set
        End Property

        ''' <summary>The shown strike price; ActualStrikePrice is the stored one.</summary>
        Public Property DisplayStrikePrice() As String
            Get
                Return cboStrikePrice.Text
            End Get
            Set(ByVal value As String)
                Choose(cboStrikePrice, value)
            End Set
        End Property

        Public ReadOnly Property ActualStrikePrice() As String
            Get
                Return UtilityScript.GetActualStrikePrice(DisplayStrikePrice, mintMarketId)
            End Get
        End Property

        Public Property OptionType() As String
            Get
                Return cboOptionType.Text
            End Get
            Set(ByVal value As String)
                Choose(cboOptionType, value)
            End Set
        End Property

        Public WriteOnly Property SetOptionType() As String
            Set(ByVal value As String)
                OptionType = value
            End Set
        End Property

        ''' <summary>Shows a value: the list's entry when it has one (which fills the lists that follow), else the text.</summary>
        Protected Shared Sub Choose(ByVal pobjCombo As ComboBox, ByVal pstrValue As String)
            pstrValue = If(pstrValue, String.Empty)
            Dim lintIndex As Integer = pobjCombo.FindStringExact(pstrValue)
            If lintIndex >= 0 AndAlso pstrValue.Length > 0 Then
                pobjCombo.SelectedIndex = lintIndex
            Else
                pobjCombo.Text = pstrValue
            End If
        End Sub
#End Region

#Region "The contract"
        ''' <summary>The token of the contract shown; setting it shows that contract's parts.</summary>
        Public Property CurrentToken() As Long
            Get
                Return mlngCurrentToken
            End Get
            Set(ByVal value As Long)
                mlngCurrentToken = value
                If value = 0 Then Return
                Dim lobjContract As Contract = TryCast(mobjUtilityScip.GetScript(mintExchangeId, value, mintMarketId), Contract)
                If lobjContract Is Nothing Then Return
                If cboInstrumentName.Items.Count = 0 Then InstrumentNames = mobjUtilityScip.FetchInstrumentNames(mintExchangeId, mintMarketId)
                InstrumentName = lobjContract.InstrumentName
                Symbol = lobjContract.Symbol
                ExpiryDate = lobjContract.DisplayExpiryDate
                If cboStrikePrice.Items.Count = 0 Then SetStrikePrices()
                DisplayStrikePrice = ContractBase.GetDisplayStrikePrice(CStr(mintMarketId), CStr(lobjContract.StrikePrice))
                OptionType = lobjContract.OptionType
            End Set
        End Property

        ''' <summary>The contract of the chosen parts, Nothing when the masters hold none.</summary>
        Protected Overridable Function FindContract() As IScript
            Return mobjUtilityScip.GetScript(mintExchangeId, mintMarketId, Symbol, InstrumentName, _
                CStr(mobjUtilityScip.GetLongExpiryDateForScript(mintExchangeId, ExpiryDate, mintMarketId)), ActualStrikePrice, OptionType)
        End Function

        ''' <summary>The contract of the chosen parts, Nothing when the masters hold none.</summary>
        Public ReadOnly Property CurrentContract() As IScript
            Get
                Return FindContract()
            End Get
        End Property

        ''' <summary>Finds the token of the chosen parts (0 when no contract has them) into NewToken and CurrentToken.</summary>
        Public Sub PopulateCurrentToken()
            Dim lobjContract As IScript = FindContract()
            NewToken = If(lobjContract Is Nothing, 0, lobjContract.Token)
            mlngCurrentToken = NewToken
        End Sub

        ''' <summary>An empty text when the chosen parts name a contract of the masters, else what is wrong.</summary>
        Public Function IsValidContract() As String
            If Symbol.Trim.Length = 0 Then Return "Select a symbol."
            If FindContract() Is Nothing Then Return "No contract has the chosen symbol, expiry date, strike price and option type."
            Return String.Empty
        End Function
#End Region

#Region "What is shown"
        Public Property MakeLablesBold() As Boolean
            Get
                Return mblnMakeLablesBold
            End Get
            Set(ByVal value As Boolean)
                mblnMakeLablesBold = value
                For Each lobjLabel As Label In mobjLabels
                    lobjLabel.Font = New Font(lobjLabel.Font, If(value, FontStyle.Bold, FontStyle.Regular))
                Next
            End Set
        End Property

        Public Property ShowInstrumentName() As Boolean
            Get
                Return cboInstrumentName.Parent.Visible
            End Get
            Set(ByVal value As Boolean)
                cboInstrumentName.Parent.Visible = value
            End Set
        End Property

        Public Property ShowSymbol() As Boolean
            Get
                Return cboSymbol.Parent.Visible
            End Get
            Set(ByVal value As Boolean)
                cboSymbol.Parent.Visible = value
            End Set
        End Property

        Public Property ShowExpiryDate() As Boolean
            Get
                Return cboExpiryDate.Parent.Visible
            End Get
            Set(ByVal value As Boolean)
                cboExpiryDate.Parent.Visible = value
            End Set
        End Property

        Public Property ShowStrikePrice() As Boolean
            Get
                Return cboStrikePrice.Parent.Visible
            End Get
            Set(ByVal value As Boolean)
                cboStrikePrice.Parent.Visible = value
            End Set
        End Property

        Public Property ShowOptionType() As Boolean
            Get
                Return cboOptionType.Parent.Visible
            End Get
            Set(ByVal value As Boolean)
                cboOptionType.Parent.Visible = value
            End Set
        End Property
#End Region
    End Class

End Namespace
