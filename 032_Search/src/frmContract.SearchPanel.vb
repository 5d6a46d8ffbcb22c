''' <summary>
''' The rest of the NSE contract screen: its construction, and the controls its code names that its
''' layout leaves out, laid out plainly (the search panel Load docks beside the contract list and
''' the tab of the chosen contract's details).
''' </summary>
Partial Public Class frmContract
    Inherits GUI.cmpForm

    ''' <summary>
    ''' These fields are assigned only by InitializeSearchLayout, so they are Nothing until the
    ''' constructor has run it; WithEvents lets handlers in the class attach to them with Handles.
    ''' </summary>
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents cboSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents txtSearchInstrument As GUI.cmpTextbox
    Friend WithEvents txtSearchOptionType As GUI.cmpTextbox
    Friend WithEvents txtSearchContractId As GUI.cmpTextbox
    Friend WithEvents cmdBtnSearch As GUI.cmpButton
    Friend WithEvents btnSelect As GUI.cmpButton
    Friend WithEvents pnlResult As GUI.cmpPanel
    Friend WithEvents lvwContracts As System.Windows.Forms.ListView
    Friend WithEvents tpDetails As GUI.cmpTabPage
    Friend WithEvents txtExpiryDate As GUI.cmpTextbox
    Friend WithEvents ctExchange As GUI.cmpTextbox
    Friend WithEvents txtIndustry As GUI.cmpTextbox
    Friend WithEvents txtGroup As GUI.cmpTextbox
    Friend WithEvents txtHighPrice As GUI.cmpTextbox
    Friend WithEvents txtLowPrice As GUI.cmpTextbox
    Friend WithEvents txtOpenPrice As GUI.cmpTextbox
    Friend WithEvents txtSecurityName As GUI.cmpTextbox
    Friend WithEvents txtASSETMIN As GUI.cmpTextbox
    Friend WithEvents txtASSETMAX As GUI.cmpTextbox
    Friend WithEvents txtLCMIN As GUI.cmpTextbox
    Friend WithEvents txtLCMAX As GUI.cmpTextbox

    ''' <summary>
    ''' Order matters: InitializeComponent comes first, then InitializeSearchLayout builds these
    ''' controls, so they already exist when ClearSearchPanel is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeSearchLayout()
        ClearSearchPanel()
    End Sub

    Private Sub InitializeSearchLayout()
        ' Every control is created before any Stack or Controls call below, so no container ever
        ' receives a control that is still Nothing.
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.cboSymbol = New GUI.AutoCompleteTextBox()
        Me.txtSearchInstrument = New GUI.cmpTextbox(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.txtSearchOptionType = New GUI.cmpTextbox(Me.components)
        Me.txtSearchContractId = New GUI.cmpTextbox(Me.components)
        Me.cmdBtnSearch = New GUI.cmpButton(Me.components)
        Me.btnSelect = New GUI.cmpButton(Me.components)
        Me.pnlResult = New GUI.cmpPanel(Me.components)
        Me.lvwContracts = New System.Windows.Forms.ListView()
        Me.tpDetails = New GUI.cmpTabPage(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.txtExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.ctExchange = New GUI.cmpTextbox(Me.components)
        Me.txtIndustry = New GUI.cmpTextbox(Me.components)
        Me.txtGroup = New GUI.cmpTextbox(Me.components)
        Me.txtHighPrice = New GUI.cmpTextbox(Me.components)
        Me.txtLowPrice = New GUI.cmpTextbox(Me.components)
        Me.txtOpenPrice = New GUI.cmpTextbox(Me.components)
        Me.txtSecurityName = New GUI.cmpTextbox(Me.components)
        Me.txtASSETMIN = New GUI.cmpTextbox(Me.components)
        Me.txtASSETMAX = New GUI.cmpTextbox(Me.components)
        Me.txtLCMIN = New GUI.cmpTextbox(Me.components)
        Me.txtLCMAX = New GUI.cmpTextbox(Me.components)
        ' Stack keeps argument order from top to bottom, so cboSymbol sits at the top of pnlSearch
        ' and btnSelect at its bottom.
        Stack(Me.pnlSearch, Me.cboSymbol, Me.txtSearchInstrument, Me.ctlExpiryDate, Me.txtSearchOptionType, Me.txtSearchContractId, _
              Me.cmdBtnSearch, Me.btnSelect)
        Stack(Me.tpDetails, Me.txtSymbol, Me.txtToken, Me.txtInstrumentName, Me.txtExpiryDate, Me.txtOptionType, Me.ctExchange, _
              Me.txtIndustry, Me.txtGroup, Me.txtHighPrice, Me.txtLowPrice, Me.txtOpenPrice, Me.txtSecurityName, Me.txtASSETMIN, _
              Me.txtASSETMAX, Me.txtLCMIN, Me.txtLCMAX)
        ' The tab control fills whatever space in pnlResult the top-docked list leaves.
        Dim lobjTabs As New GUI.cmpTabControl(Me.components)
        lobjTabs.Dock = DockStyle.Fill
        lobjTabs.Controls.Add(Me.tpDetails)
        ' FullRowSelect only takes effect in Details view, so both settings go together.
        Me.lvwContracts.View = View.Details
        Me.lvwContracts.FullRowSelect = True
        Me.lvwContracts.Dock = DockStyle.Top
        ' Docking is laid out from the last control in the collection back to the first, so
        ' lvwContracts claims its top strip first and lobjTabs fills only what remains.
        Me.pnlResult.Controls.AddRange(New Control() {lobjTabs, Me.lvwContracts})
        Me.Controls.Add(Me.pnlResult)
    End Sub

    ''' <summary>Puts the controls one under another at the top of the container.</summary>
    Private Shared Sub Stack(ByVal pobjContainer As Control, ByVal ParamArray pobjControls() As Control)
        ' The loop runs backwards because docking lays out the last-added control first: for
        ' Stack(p, a, b, c), c is added first and a last, so a is docked at the very top, then b,
        ' then c. An empty list gives Length - 1 = -1, and the loop does not run.
        For lintIndex As Integer = pobjControls.Length - 1 To 0 Step -1
            pobjControls(lintIndex).Dock = DockStyle.Top
            pobjContainer.Controls.Add(pobjControls(lintIndex))
        Next
    End Sub
End Class
