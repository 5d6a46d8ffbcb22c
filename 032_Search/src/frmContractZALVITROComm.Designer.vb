Partial Class frmContractZALVITROComm
    Inherits GUI.cmpForm

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlHint As GUI.cmpPanel
    Friend WithEvents btnDetails As GUI.cmpButton
    Friend WithEvents btnAll As GUI.cmpButton
    Friend WithEvents tbTrdSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splTop As System.Windows.Forms.Splitter
    Friend WithEvents btnclear As GUI.cmpButton
    Friend WithEvents lbl5 As GUI.cmpLabel
    Friend WithEvents tbQty As GUI.cmpTextbox
    Friend WithEvents dtcExpiry As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabTRD As GUI.cmpTabControl
    Friend WithEvents pnlTRD As GUI.cmpPanel
    Friend WithEvents lsvTRD As System.Windows.Forms.ListView
    Friend WithEvents lblGuide As GUI.cmpLabel
    Friend WithEvents lblTrdInfo As GUI.cmpLabel
    Friend WithEvents tbFullName As GUI.cmpTextbox
    Friend WithEvents lblTrdName As GUI.cmpLabel
    Friend WithEvents tbTrdName As GUI.cmpTextbox
    Friend WithEvents pagZALVITROComm As GUI.cmpTabPage
    Friend WithEvents lblZALVITROSqOffSybm As GUI.cmpLabel
    Friend WithEvents tbZALVITROSqOffSymbol As GUI.cmpTextbox
    Friend WithEvents tbZALVITROSqOffExSybol As GUI.cmpTextbox
    Friend WithEvents lblZALVITROSqOffExSybol As GUI.cmpLabel
    Friend WithEvents tbZALVITROFutMltpl As GUI.cmpTextbox
    Friend WithEvents lblZALVITROFutMltpl As GUI.cmpLabel
    Friend WithEvents tbZALVITROSqoffUC As GUI.cmpTextbox
    Friend WithEvents lblZALVITROSqoffUC As GUI.cmpLabel
    Friend WithEvents tbZALVITROSqoffOE As GUI.cmpTextbox
    Friend WithEvents tbZALVITROSqoffOI As GUI.cmpTextbox
    Friend WithEvents tbZALVITROOptMltpl As GUI.cmpTextbox
    Friend WithEvents tbNextSqOffZALVITROOptVal As GUI.cmpTextbox
    Friend WithEvents tbNxtSqoffZALVITROFutVal As GUI.cmpTextbox
    Friend WithEvents tbCurSqOffZALVITROOptVal As GUI.cmpTextbox
    Friend WithEvents tbCurSqOffZALVITROFutVal As GUI.cmpTextbox
    Friend WithEvents tbNextZALVITROOptMultiplier As GUI.cmpTextbox
    Friend WithEvents tbZALVITROOptVal As GUI.cmpTextbox
    Friend WithEvents tbChakraNumZALVITROComm As GUI.cmpTextbox
    Friend WithEvents tbNumLotZalvitroComm As GUI.cmpTextbox
    Friend WithEvents lblZALVITROSqoffOI As GUI.cmpLabel
    Friend WithEvents tbZALVITROTickSize As GUI.cmpTextbox
    Friend WithEvents lblZALVITROSqoffOE As GUI.cmpLabel
    Friend WithEvents chkZALVITROActive As GUI.cmpCheckbox
    Friend WithEvents lblZALVITROOptMltpl As GUI.cmpLabel
    Friend WithEvents lblNextZALVITROOptVal As GUI.cmpLabel
    Friend WithEvents lblCurSqOffZALVITROOptVal As GUI.cmpLabel
    Friend WithEvents lblNxtSqoffZALVITROFutVal As GUI.cmpLabel
    Friend WithEvents lblCurSqOffZALVITROFutVal As GUI.cmpLabel
    Friend WithEvents lblNextZALVITROOptMultiplier As GUI.cmpLabel
    Friend WithEvents lblChakraNumZALVITROComm As GUI.cmpLabel
    Friend WithEvents lblNumLotZalvitroComm As GUI.cmpLabel
    Friend WithEvents tbZALVITROMinQty As GUI.cmpTextbox
    Friend WithEvents tbZALVITROMaxQty As GUI.cmpTextbox
    Friend WithEvents tbZALVITROLotSize As GUI.cmpTextbox
    Friend WithEvents tbZALVITROPriceUnit As GUI.cmpTextbox
    Friend WithEvents tbZALVITROQtyUnit As GUI.cmpTextbox
    Friend WithEvents tbZALVITROStrikeGap As GUI.cmpTextbox
    Friend WithEvents tbZALVITROMargin As GUI.cmpTextbox
    Friend WithEvents tbZALVITROExposure As GUI.cmpTextbox
    Friend WithEvents lblZALVITROMargin As GUI.cmpLabel
    Friend WithEvents tbZALVITRODeliveryUnit As GUI.cmpTextbox
End Class
