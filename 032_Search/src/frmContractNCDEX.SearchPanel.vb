''' <summary>
''' The rest of the NCDEX contract screen: the contract data it takes at construction, and the
''' controls its code names that its layout leaves out, laid out plainly (the search panel Load
''' docks beside the contract list, and the page of the chosen contract's details), with its title.
''' </summary>
Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Panel that the Load handler passes to AddDockingContent as the docked search panel; Stack
    ''' fills it with the symbol, instrument, expiry, option type and contract id inputs and the
    ''' fetch button.
    ''' </summary>
    Friend WithEvents cntxtMnuNCDEXBSE As GUI.cmpPanel
    Friend WithEvents fillScripts As GUI.AutoCompleteTextBox
    Friend WithEvents cboInstrument As GUI.cmpCombobox
    Friend WithEvents ucExpiry As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents txtOptType As GUI.cmpTextbox
    Friend WithEvents txtContractId As GUI.cmpTextbox
    Friend WithEvents btnFetchRecords As GUI.cmpButton
    Friend WithEvents lsvNCDEX As System.Windows.Forms.ListView
    Friend WithEvents pnlInput As GUI.cmpTabPage
    ''' <summary>
    ''' The detail text boxes are on pnlInput; DisplayTitle sets each one's Tag to NUMERIC_TAG, and
    ''' LoadControlValues fills them from objRecord.
    ''' </summary>
    Friend WithEvents txtceLastTradedPrice As GUI.cmpTextbox
    Friend WithEvents txtceBuyPrice As GUI.cmpTextbox
    Friend WithEvents txtceSellPrice As GUI.cmpTextbox
    Friend WithEvents txtceVolumeTradedTotal As GUI.cmpTextbox
    Friend WithEvents txtceOpenInterest As GUI.cmpTextbox
    Friend WithEvents txtceNoOfTrades As GUI.cmpTextbox
    Friend WithEvents txtceTickValue As GUI.cmpTextbox
    Friend WithEvents txtcePriceOpen As GUI.cmpTextbox
    Friend WithEvents txtcePriceHigh As GUI.cmpTextbox
    Friend WithEvents txtcePriceLow As GUI.cmpTextbox
    Friend WithEvents txtcePriceClose As GUI.cmpTextbox
    Friend WithEvents txtceExtensionOpenInterest As GUI.cmpTextbox
    Friend WithEvents txtceMarketWidePosLimitPct As GUI.cmpTextbox
    Friend WithEvents txtceCOVLimitPct As GUI.cmpTextbox

    ''' <summary>The NCDEX commodity contracts of the masters, as the screen takes them when made.</summary>
    Private contractData As Utilities.ScriptCollection
    ''' <summary>
    ''' MapFieldsBoolean checks a box only when the trimmed text equals one of these two values.
    ''' </summary>
    Private Const MSG_Y As String = "Y"
    Private Const MSG_SMALL_y As String = "y"
    ''' <summary>The first character of a failure reply.</summary>
    Private Const MSG_SMALL_n As String = "n"
    ''' <summary>Characters 2 to 5 of a reply that reports a connection error.</summary>
    Private Const ERROR_CONNECTION As String = "ERRO"
    ''' <summary>
    ''' Being Const, these need the RecordSplitter delimiters to be compile-time constants too;
    ''' FillListView uses them to split the leading text of a search reply into its own record.
    ''' </summary>
    Private Const COLUMN_DELIMITER As String = RecordSplitter.Delimiters.FieldDelimiter
    Private Const RECORD_DELIMITER As String = RecordSplitter.Delimiters.RecordDelimiter

    ''' <summary>The state of the running program that the screens read.</summary>
    Private NotInheritable Class AppState
        ''' <summary>
        ''' The Shared initializer creates a single instance, and every read of Current returns it.
        ''' </summary>
        Friend Shared ReadOnly Property Current As New AppState

        ''' <summary>
        ''' Asks the script utility for NCDEX commodity scripts with an empty third argument; the
        ''' exchange and market values are converted with CInt first.
        ''' </summary>
        Friend Function GetContractData() As Utilities.ScriptCollection
            Return Utilities.UtilitiesHelper.UtilityScript.GetInstance.SearchScripts(CInt(Constants.General.EX_NCDEX_VALUE), _
                                                                                   CInt(Constants.General.MKT_COMMODITIES_VALUE), "")
        End Function
    End Class

    Private Sub InitializeForm()
        Me.cntxtMnuNCDEXBSE = New GUI.cmpPanel(Me.components)
        Me.fillScripts = New GUI.AutoCompleteTextBox()
        Me.cboInstrument = New GUI.cmpCombobox(Me.components)
        Me.ucExpiry = New ExpiryDateControl.ExpiryDateControl()
        Me.txtOptType = New GUI.cmpTextbox(Me.components)
        Me.txtContractId = New GUI.cmpTextbox(Me.components)
        Me.btnFetchRecords = New GUI.cmpButton(Me.components)
        Me.lsvNCDEX = New System.Windows.Forms.ListView()
        Me.pnlInput = New GUI.cmpTabPage(Me.components)
        Me.txtceLastTradedPrice = New GUI.cmpTextbox(Me.components)
        Me.txtceBuyPrice = New GUI.cmpTextbox(Me.components)
        Me.txtceSellPrice = New GUI.cmpTextbox(Me.components)
        Me.txtceVolumeTradedTotal = New GUI.cmpTextbox(Me.components)
        Me.txtceOpenInterest = New GUI.cmpTextbox(Me.components)
        Me.txtceNoOfTrades = New GUI.cmpTextbox(Me.components)
        Me.txtceTickValue = New GUI.cmpTextbox(Me.components)
        Me.txtcePriceOpen = New GUI.cmpTextbox(Me.components)
        Me.txtcePriceHigh = New GUI.cmpTextbox(Me.components)
        Me.txtcePriceLow = New GUI.cmpTextbox(Me.components)
        Me.txtcePriceClose = New GUI.cmpTextbox(Me.components)
        Me.txtceExtensionOpenInterest = New GUI.cmpTextbox(Me.components)
        Me.txtceMarketWidePosLimitPct = New GUI.cmpTextbox(Me.components)
        Me.txtceCOVLimitPct = New GUI.cmpTextbox(Me.components)
        Me.txtNCDAssetGradeSpec = New GUI.cmpTextbox(Me.components)
        ' The search controls go into the panel in the order listed, top to bottom. The panel
        ' itself is not added to the form here, because Load docks it.
        Stack(Me.cntxtMnuNCDEXBSE, Me.fillScripts, Me.cboInstrument, Me.ucExpiry, Me.txtOptType, Me.txtContractId, Me.btnFetchRecords)
        Stack(Me.pnlInput, Me.txtceLastTradedPrice, Me.txtceBuyPrice, Me.txtceSellPrice, Me.txtceVolumeTradedTotal, Me.txtceOpenInterest, _
              Me.txtceNoOfTrades, Me.txtceTickValue, Me.txtcePriceOpen, Me.txtcePriceHigh, Me.txtcePriceLow, Me.txtcePriceClose, _
              Me.txtceExtensionOpenInterest, Me.txtceMarketWidePosLimitPct, Me.txtceCOVLimitPct, Me.txtNCDAssetGradeSpec)
        ' The tab control docks at the bottom and hosts pnlInput, the details page that
        ' ClearControls empties and LoadControlValues fills.
        Dim lobjTabs As New GUI.cmpTabControl(Me.components)
        lobjTabs.Dock = DockStyle.Bottom
        lobjTabs.Controls.Add(Me.pnlInput)
        Me.lsvNCDEX.View = View.Details
        Me.lsvNCDEX.FullRowSelect = True
        Me.Controls.AddRange(New Control() {Me.lsvNCDEX, lobjTabs})
        ' This must run last because DisplayTitle sets the Tag of every detail text box outside
        ' its Try. If any of them were still Nothing, the call would throw.
        DisplayTitle()
    End Sub

    ''' <summary>Puts the controls one under another at the top of the container.</summary>
    Private Shared Sub Stack(ByVal pobjContainer As Control, ByVal ParamArray pobjControls() As Control)
        ' Docking lays out the controls added last first, so adding them in reverse puts the first
        ' argument at the top. For Stack(p, a, b, c), the loop adds c, b, a, and the result is a
        ' above b above c.
        For lintIndex As Integer = pobjControls.Length - 1 To 0 Step -1
            pobjControls(lintIndex).Dock = DockStyle.Top
            pobjContainer.Controls.Add(pobjControls(lintIndex))
        Next
    End Sub
End Class
