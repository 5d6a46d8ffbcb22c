Partial Public Class frmContractMCXCurrency
    Inherits GUI.cmpForm

    Friend WithEvents CmbSymbolCode As GUI.AutoCompleteTextBox
    Friend WithEvents txtInstrumentType As GUI.cmpTextbox
    Friend WithEvents cmbExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents txtContractID As GUI.cmpTextbox
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents tabContractDetails As System.Windows.Forms.ListView
    Friend WithEvents tabSearchPanel As GUI.cmpPanel
    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents pnlTopFiller As GUI.cmpPanel

    ''' <summary>
    ''' The controls the code names that the layout leaves out: the search panel (symbol,
    ''' instrument, expiry, option type, contract id and the button that shows the chosen
    ''' contract), which Load docks beside the contract list, and the panel of the contract's
    ''' details; then the keys are mapped.
    ''' </summary>
    Private Sub InitializeForm()
        Me.CmbSymbolCode = New GUI.AutoCompleteTextBox()
        Me.txtInstrumentType = New GUI.cmpTextbox()
        Me.cmbExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.txtOptionType = New GUI.cmpTextbox()
        Me.txtContractID = New GUI.cmpTextbox()
        Me.btnAdd = New GUI.cmpButton()
        Me.tabContractDetails = New System.Windows.Forms.ListView()
        Me.tabSearchPanel = New GUI.cmpPanel()
        Me.pnlTop = New GUI.cmpPanel()
        Me.pnlTopFiller = New GUI.cmpPanel()
        Me.pnlTop.Controls.AddRange(New Control() {Me.btnAdd, Me.txtContractID, Me.txtOptionType, Me.cmbExpiryDate, Me.txtInstrumentType, Me.CmbSymbolCode})
        For Each lobjControl As Control In Me.pnlTop.Controls
            lobjControl.Dock = DockStyle.Top
        Next
        Me.tabContractDetails.View = View.Details
        Me.tabContractDetails.FullRowSelect = True
        Me.tabContractDetails.Dock = DockStyle.Fill
        Me.pnlTopFiller.Controls.Add(Me.tabContractDetails)
        Me.Controls.Add(Me.pnlTopFiller)
        KeyReleased()
    End Sub
End Class
