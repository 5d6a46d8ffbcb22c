Partial Public Class frmContractMCX
    Inherits GUI.cmpForm

    Friend WithEvents cmbScriptName As GUI.AutoCompleteTextBox
    Friend WithEvents cntlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents txtContractLimit As GUI.cmpTextbox
    Friend WithEvents btnExerciseOption As GUI.cmpButton
    Friend WithEvents lvwContracts As System.Windows.Forms.ListView
    Friend WithEvents pnlSearchCriteria As GUI.cmpPanel
    Friend WithEvents stsSearch As GUI.cmpPanel
    Friend WithEvents statusDockPanel As GUI.cmpPanel

    ''' <summary>
    ''' The rest of the layout, which the code names and the layout above leaves out: the search
    ''' panel (symbol, instrument, expiry, option type, token and the button that shows the chosen
    ''' contract), which Load docks beside the contract list, and the panel of the contract's details.
    ''' </summary>
    Private Sub InitializeComponent2()
        Me.cmbScriptName = New GUI.AutoCompleteTextBox()
        Me.txtInstrumentName = New GUI.cmpTextbox(components)
        Me.cntlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.txtOptionType = New GUI.cmpTextbox(components)
        Me.txtContractLimit = New GUI.cmpTextbox(components)
        Me.btnExerciseOption = New GUI.cmpButton(components)
        Me.lvwContracts = New System.Windows.Forms.ListView()
        Me.pnlSearchCriteria = New GUI.cmpPanel(components)
        Me.stsSearch = New GUI.cmpPanel(components)
        Me.statusDockPanel = New GUI.cmpPanel(components)
        Me.stsSearch.Controls.AddRange(New Control() {Me.btnExerciseOption, Me.txtContractLimit, Me.txtOptionType, Me.cntlExpiryDate, Me.txtInstrumentName, Me.cmbScriptName})
        For Each lobjControl As Control In Me.stsSearch.Controls
            lobjControl.Dock = DockStyle.Top
        Next
        Me.lvwContracts.View = View.Details
        Me.lvwContracts.FullRowSelect = True
        Me.lvwContracts.Dock = DockStyle.Fill
        Me.statusDockPanel.Controls.Add(Me.lvwContracts)
        Me.Controls.Add(Me.statusDockPanel)
    End Sub
End Class
