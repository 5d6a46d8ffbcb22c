Partial Class frmContractZALVITROComm
    Inherits GUI.cmpForm

    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents tpgContSearch As GUI.cmpPanel
    Friend WithEvents cmbSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents txtInstrument As GUI.cmpTextbox
    Friend WithEvents cmbExpirDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents cmdGetInfo As GUI.cmpButton
    Friend WithEvents TitleStrip As GUI.cmpPanel
    Friend WithEvents tpgResult As GUI.cmpTabPage
    Friend WithEvents tpgDetails As GUI.cmpTabPage
    Friend WithEvents lsvContracts As System.Windows.Forms.ListView
    ''' <summary>The caption of the search panel.</summary>
    Private ReadOnly txttitleText As String = "Find"
    Private Const NULL_STRING As String = ""
    ''' <summary>The first character of a failure reply ("1|message|0").</summary>
    Private Const ERROR_IDENTIFIER As String = "1"
    ''' <summary>The end of a reply's status record, and the transaction code put after it.</summary>
    Private Const RECORD_DELIMITER As String = "~"
    Private Const custToken As String = "0"

    ''' <summary>
    ''' The layout the code names: the search panel (symbol, instrument, expiry, option type, token
    ''' and the button that shows the chosen contract), which Load docks beside the tabs of the
    ''' contract list and of the chosen contract's details.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlMain = New GUI.cmpPanel(Me.components)
        Me.tpgContSearch = New GUI.cmpPanel(Me.components)
        Me.cmbSymbol = New GUI.AutoCompleteTextBox()
        Me.txtInstrument = New GUI.cmpTextbox(Me.components)
        Me.cmbExpirDate = New ExpiryDateControl.ExpiryDateControl()
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.cmdGetInfo = New GUI.cmpButton(Me.components)
        Me.TitleStrip = New GUI.cmpPanel(Me.components)
        Me.tpgResult = New GUI.cmpTabPage(Me.components)
        Me.tpgDetails = New GUI.cmpTabPage(Me.components)
        Me.lsvContracts = New System.Windows.Forms.ListView()
        Me.tpgContSearch.Controls.AddRange(New Control() {Me.cmdGetInfo, Me.txtToken, Me.txtOptionType, Me.cmbExpirDate, Me.txtInstrument, Me.cmbSymbol})
        For Each lobjControl As Control In Me.tpgContSearch.Controls
            lobjControl.Dock = DockStyle.Top
        Next
        Me.tpgContSearch.Dock = DockStyle.Fill
        Me.pnlMain.Controls.Add(Me.tpgContSearch)
        Me.lsvContracts.View = View.Details
        Me.lsvContracts.FullRowSelect = True
        Me.lsvContracts.Dock = DockStyle.Fill
        Me.tpgResult.Controls.Add(Me.lsvContracts)
        Dim lobjTabs As New GUI.cmpTabControl(Me.components)
        lobjTabs.Dock = DockStyle.Fill
        lobjTabs.Controls.Add(Me.tpgResult)
        lobjTabs.Controls.Add(Me.tpgDetails)
        Me.TitleStrip.Controls.Add(lobjTabs)
        Me.Controls.Add(Me.TitleStrip)
    End Sub

    Private Sub InitializeForm()
        ChildFormKeyDown()
    End Sub
End Class
