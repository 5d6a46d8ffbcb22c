Partial Class frmContractNseCurrency
    Inherits GUI.cmpForm

    Public Sub New()
        InitializeMembers()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents btnSelect As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splMain As System.Windows.Forms.Splitter
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtStrike As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabDetails As GUI.cmpTabControl
    Friend WithEvents pnlDetails As GUI.cmpPanel
    Friend WithEvents tabPageDetails As GUI.cmpTabPage
    Friend WithEvents txtField01 As GUI.cmpTextbox
    Friend WithEvents txtField02 As GUI.cmpTextbox
    Friend WithEvents txtField03 As GUI.cmpTextbox
    Friend WithEvents txtField04 As GUI.cmpTextbox
    Friend WithEvents txtField05 As GUI.cmpTextbox
    Friend WithEvents txtField06 As GUI.cmpTextbox
    Friend WithEvents txtField07 As GUI.cmpTextbox
    Friend WithEvents txtField08 As GUI.cmpTextbox
    Friend WithEvents txtField09 As GUI.cmpTextbox
    Friend WithEvents txtField10 As GUI.cmpTextbox
    Friend WithEvents txtField11 As GUI.cmpTextbox
    Friend WithEvents txtField12 As GUI.cmpTextbox
    Friend WithEvents txtField13 As GUI.cmpTextbox
    Friend WithEvents txtField14 As GUI.cmpTextbox
    Friend WithEvents txtField15 As GUI.cmpTextbox
    Friend WithEvents txtField16 As GUI.cmpTextbox
    Friend WithEvents txtField17 As GUI.cmpTextbox
    Friend WithEvents txtField18 As GUI.cmpTextbox
    Friend WithEvents txtField19 As GUI.cmpTextbox
    Friend WithEvents txtField20 As GUI.cmpTextbox
    Friend WithEvents txtField21 As GUI.cmpTextbox
    Friend WithEvents txtField22 As GUI.cmpTextbox
    Friend WithEvents txtField23 As GUI.cmpTextbox
    Friend WithEvents txtField24 As GUI.cmpTextbox
    Friend WithEvents txtField25 As GUI.cmpTextbox
    Friend WithEvents txtField26 As GUI.cmpTextbox
    Friend WithEvents txtField27 As GUI.cmpTextbox
    Friend WithEvents txtField28 As GUI.cmpTextbox
    Friend WithEvents txtField29 As GUI.cmpTextbox
    Friend WithEvents txtField30 As GUI.cmpTextbox
    Friend WithEvents txtField31 As GUI.cmpTextbox
    Friend WithEvents lblField01 As GUI.cmpLabel
    Friend WithEvents lblField02 As GUI.cmpLabel
    Friend WithEvents lblField03 As GUI.cmpLabel
    Friend WithEvents lblField04 As GUI.cmpLabel
    Friend WithEvents lblField05 As GUI.cmpLabel
    Friend WithEvents lblField06 As GUI.cmpLabel
    Friend WithEvents lblField07 As GUI.cmpLabel
    Friend WithEvents lblField08 As GUI.cmpLabel
    Friend WithEvents lblField09 As GUI.cmpLabel
    Friend WithEvents lblField10 As GUI.cmpLabel
    Friend WithEvents lblField11 As GUI.cmpLabel
    Friend WithEvents lblField12 As GUI.cmpLabel
    Friend WithEvents lblField13 As GUI.cmpLabel
    Friend WithEvents lblField14 As GUI.cmpLabel
End Class
