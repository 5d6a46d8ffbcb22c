''' <summary>
''' The rest of the NSE currency contract screen: the controls its code names that its layout leaves
''' out, made before the layout and laid out plainly (the search panel Load docks beside the
''' contract list and the tab of the chosen contract's details), and the texts and reply marks it
''' reads.
''' </summary>
Partial Public Class frmContractNseCurrency
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Each control field below is created in InitializeMembers and stays Nothing until that runs,
    ''' so any code that touches them must run after it.
    ''' </summary>
    Friend WithEvents pnlTopLevel As GUI.cmpPanel
    Friend WithEvents LeftOptionPanel As GUI.cmpPanel
    Friend WithEvents NCCSymbolChoice As GUI.AutoCompleteTextBox
    Friend WithEvents NCCExpiryDateControl As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents NCCScriptToken As GUI.cmpTextbox
    Friend WithEvents NCCSearchButton As GUI.cmpButton
    Friend WithEvents NCCGoButton As GUI.cmpButton
    Friend WithEvents NCCSearchPanel As GUI.cmpPanel
    Friend WithEvents NCCDetailsTab As GUI.cmpTabPage
    Friend WithEvents NCCMinPriceTextBox As GUI.cmpTextbox
    Friend WithEvents NCCMaxPriceTextBox As GUI.cmpTextbox
    Friend WithEvents NCCPriceInPaiseTextBox As GUI.cmpTextbox
    Friend WithEvents NCCPriceInRupeesTextBox As GUI.cmpTextbox
    Friend WithEvents NCCPriceBandPercentTextBox As GUI.cmpTextbox
    Friend WithEvents NCCOpenPriceQuoteTextBox As GUI.cmpTextbox
    Friend WithEvents NCCClosePriceQuoteTextBox As GUI.cmpTextbox
    Friend WithEvents NCCHighLowTextBox As GUI.cmpTextbox
    Friend WithEvents NCCMinTickTextBox As GUI.cmpTextbox
    Friend WithEvents NCCMinQuantityTextBox As GUI.cmpTextbox
    Friend WithEvents NCCMaxQuantityTextBox As GUI.cmpTextbox
    Friend WithEvents NCCExercisePriceTextBox As GUI.cmpTextbox
    Friend WithEvents NCCBookClosureRateTextBox As GUI.cmpTextbox
    Friend WithEvents NCCAmountTextBox As GUI.cmpTextbox
    Friend WithEvents NCCImpactCostTextBox As GUI.cmpTextbox

    ''' <summary>The first character of a failure reply ("1|message|0").</summary>
    Private Const ERROR_STARTCHAR As String = "1"
    ''' <summary>Characters 2 to 5 of a reply that found no record ("1|No records").</summary>
    Private Const CONST_NORECORDREPONSECODE As String = "NO R"
    ''' <summary>The field after which the search reply's additional-data flag is put.</summary>
    Private Const FIELD_DELIMITER As String = RecordSplitter.Delimiters.FieldDelimiter
    Private Const ScripIdString As String = "Id"
    Private Const SymbolString As String = "Symbol"
    Private Const InstrumentNameString As String = "Instrument"
    Private Const ExpiryDateString As String = "Expiry Date"
    Private Const StrikePriceString As String = "Strike Price"
    Private Const OptionTypeString As String = "Option Type"
    Private Const IndexNameString As String = "Index Name"

    ''' <summary>
    ''' Creates every control first, because the Stack and AddRange calls below read these fields
    ''' and a field that is still Nothing would make them throw. It then stacks the option controls
    ''' and the detail boxes, and docks the contract list above a tab control inside the search
    ''' panel.
    ''' </summary>
    Private Sub InitializeMembers()
        Me.pnlTopLevel = New GUI.cmpPanel()
        Me.LeftOptionPanel = New GUI.cmpPanel()
        Me.NCCSymbolChoice = New GUI.AutoCompleteTextBox()
        Me.NCCInstrumentName = New GUI.cmpLabel()
        Me.NCCExpiryDateControl = New ExpiryDateControl.ExpiryDateControl()
        Me.NCCOptionType = New GUI.cmpLabel()
        Me.NCCScriptToken = New GUI.cmpTextbox()
        Me.NCCSearchButton = New GUI.cmpButton()
        Me.NCCGoButton = New GUI.cmpButton()
        Me.NCCSearchPanel = New GUI.cmpPanel()
        Me.lstContract = New System.Windows.Forms.ListView()
        Me.NCCDetailsTab = New GUI.cmpTabPage()
        Me.NCCMinPriceTextBox = New GUI.cmpTextbox()
        Me.NCCMaxPriceTextBox = New GUI.cmpTextbox()
        Me.NCCPriceInPaiseTextBox = New GUI.cmpTextbox()
        Me.NCCPriceInRupeesTextBox = New GUI.cmpTextbox()
        Me.NCCPriceBandPercentTextBox = New GUI.cmpTextbox()
        Me.NCCOpenPriceQuoteTextBox = New GUI.cmpTextbox()
        Me.NCCClosePriceQuoteTextBox = New GUI.cmpTextbox()
        Me.NCCHighLowTextBox = New GUI.cmpTextbox()
        Me.NCCMinTickTextBox = New GUI.cmpTextbox()
        Me.NCCMinQuantityTextBox = New GUI.cmpTextbox()
        Me.NCCMaxQuantityTextBox = New GUI.cmpTextbox()
        Me.NCCExercisePriceTextBox = New GUI.cmpTextbox()
        Me.NCCBookClosureRateTextBox = New GUI.cmpTextbox()
        Me.NCCAmountTextBox = New GUI.cmpTextbox()
        Me.NCCImpactCostTextBox = New GUI.cmpTextbox()
        ' Stack keeps the argument order on screen: the symbol box ends up at the top of the left
        ' panel and the Go button at the bottom.
        Stack(Me.LeftOptionPanel, Me.NCCSymbolChoice, Me.NCCInstrumentName, Me.NCCExpiryDateControl, Me.NCCOptionType, Me.NCCScriptToken, _
              Me.NCCSearchButton, Me.NCCGoButton)
        ' The detail text boxes are stacked in the same way on the details tab, minimum price
        ' first and impact cost last.
        Stack(Me.NCCDetailsTab, Me.NCCMinPriceTextBox, Me.NCCMaxPriceTextBox, Me.NCCPriceInPaiseTextBox, Me.NCCPriceInRupeesTextBox, _
              Me.NCCPriceBandPercentTextBox, Me.NCCOpenPriceQuoteTextBox, Me.NCCClosePriceQuoteTextBox, Me.NCCHighLowTextBox, _
              Me.NCCMinTickTextBox, Me.NCCMinQuantityTextBox, Me.NCCMaxQuantityTextBox, Me.NCCExercisePriceTextBox, _
              Me.NCCBookClosureRateTextBox, Me.NCCAmountTextBox, Me.NCCImpactCostTextBox)
        ' The tab control is local and is held only by the search panel's Controls. It fills
        ' whatever space the contract list leaves.
        Dim lobjTabs As New GUI.cmpTabControl()
        lobjTabs.Dock = DockStyle.Fill
        lobjTabs.Controls.Add(Me.NCCDetailsTab)
        Me.lstContract.View = View.Details
        Me.lstContract.FullRowSelect = True
        Me.lstContract.Dock = DockStyle.Top
        ' The order matters. WinForms docks the control with the highest index first, so the list,
        ' added after the tabs, takes the top band and the Fill tabs get the rest. Swapping the
        ' two would change that layout.
        Me.NCCSearchPanel.Controls.AddRange(New Control() {lobjTabs, Me.lstContract})
        Me.pnlTopLevel.Dock = DockStyle.Top
        ' By the same rule, pnlTopLevel, added after the search panel, is docked first and keeps
        ' the top of the form.
        Me.Controls.AddRange(New Control() {Me.NCCSearchPanel, Me.pnlTopLevel})
    End Sub

    ''' <summary>Puts the controls one under another at the top of the container.</summary>
    Private Shared Sub Stack(ByVal pobjContainer As Control, ByVal ParamArray pobjControls() As Control)
        ' Walking backwards adds the last control first. Because the highest index docks first,
        ' the first argument lands on top. For Stack(p, A, B, C) the adds go C, B, A, so A is on
        ' top, then B, then C.
        For lintIndex As Integer = pobjControls.Length - 1 To 0 Step -1
            pobjControls(lintIndex).Dock = DockStyle.Top
            pobjContainer.Controls.Add(pobjControls(lintIndex))
        Next
    End Sub
End Class
