Partial Public Class frmContractDGCX
    Inherits GUI.cmpForm

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents btnSearch As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents txtContract As GUI.AutoCompleteTextBox
    Friend WithEvents splMain As System.Windows.Forms.Splitter
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents lblContract As GUI.cmpLabel
    Friend WithEvents txtDescription As GUI.cmpTextbox
    Friend WithEvents ctlExpiry As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabMain As GUI.cmpTabControl
    Friend WithEvents pnlList As GUI.cmpPanel
    Friend WithEvents lvwContracts As System.Windows.Forms.ListView
    Friend WithEvents lblDetail1 As GUI.cmpLabel
    Friend WithEvents lblDetail2 As GUI.cmpLabel
    Friend WithEvents txtDetail1 As GUI.cmpTextbox
    Friend WithEvents lblDetail3 As GUI.cmpLabel
    Friend WithEvents txtDetail2 As GUI.cmpTextbox
    Friend WithEvents pnlDetails As GUI.cmpPanel
    Friend WithEvents txtDetail3 As GUI.cmpTextbox
    Friend WithEvents txtDetail4 As GUI.cmpTextbox
    Friend WithEvents txtDetail5 As GUI.cmpTextbox
    Friend WithEvents txtDetail6 As GUI.cmpTextbox
    Friend WithEvents tabPageDetails As GUI.cmpTabPage
    Friend WithEvents txtDetail7 As GUI.cmpTextbox
    Friend WithEvents txtDetail8 As GUI.cmpTextbox
    Friend WithEvents lblDetail4 As GUI.cmpLabel
    Friend WithEvents lblDetail5 As GUI.cmpLabel
    Friend WithEvents lblDetail6 As GUI.cmpLabel
    Friend WithEvents lblDetail7 As GUI.cmpLabel
    Friend WithEvents lblDetail8 As GUI.cmpLabel
    Friend WithEvents lblDetail9 As GUI.cmpLabel
    Friend WithEvents lblDetail10 As GUI.cmpLabel
    Friend WithEvents txtDetail9 As GUI.cmpTextbox
    Friend WithEvents lblDetail11 As GUI.cmpLabel
    Friend WithEvents txtDetail10 As GUI.cmpTextbox
    Friend WithEvents lblDetail12 As GUI.cmpLabel
    Friend WithEvents txtDetail11 As GUI.cmpTextbox
    Friend WithEvents lblDetail13 As GUI.cmpLabel
    Friend WithEvents lblDetail14 As GUI.cmpLabel
    Friend WithEvents txtDetail12 As GUI.cmpTextbox
    Friend WithEvents txtDetail13 As GUI.cmpTextbox
    Friend WithEvents txtDetail14 As GUI.cmpTextbox
    Friend WithEvents lblDetail15 As GUI.cmpLabel
    Friend WithEvents lblDetail16 As GUI.cmpLabel
    Friend WithEvents lblDetail17 As GUI.cmpLabel
    Friend WithEvents lblDetail18 As GUI.cmpLabel
    Friend WithEvents lblDetail19 As GUI.cmpLabel
    Friend WithEvents txtDetail15 As GUI.cmpTextbox
    Friend WithEvents txtDetail16 As GUI.cmpTextbox
    Friend WithEvents txtDetail17 As GUI.cmpTextbox
    Friend WithEvents txtDetail18 As GUI.cmpTextbox
    Friend WithEvents lblDetail20 As GUI.cmpLabel
    Friend WithEvents txtDetail19 As GUI.cmpTextbox
    Friend WithEvents txtDetail20 As GUI.cmpTextbox
    Friend WithEvents lblDetail21 As GUI.cmpLabel
    Friend WithEvents lblDetail22 As GUI.cmpLabel
    Friend WithEvents lblDetail23 As GUI.cmpLabel
End Class
