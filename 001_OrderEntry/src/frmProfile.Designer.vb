Partial Class frmProfile
    Inherits GUI.cmpForm

    Public Sub New()
        InitializeComponent()
        InitializeControls()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lvwProfile As System.Windows.Forms.ListView
    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents pnlList As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lblFilter As GUI.cmpLabel
    Friend WithEvents txtFilter As GUI.cmpTextbox
    Friend WithEvents splMain As System.Windows.Forms.Splitter
    Friend WithEvents splDetails As System.Windows.Forms.Splitter
    Friend WithEvents pnlDetails As GUI.cmpPanel
    Friend WithEvents ctlUserConfigurationDetails As UserConfiguration.UserConfigurationDetails
    Friend WithEvents chkOption1 As GUI.cmpCheckbox
    Friend WithEvents txtField1 As GUI.cmpTextbox
    Friend WithEvents txtField2 As GUI.cmpTextbox
    Friend WithEvents cboOption1 As GUI.cmpCombobox
    Friend WithEvents grpGroup1 As GUI.cmpGroupBox
    Friend WithEvents lblLabel1 As GUI.cmpLabel
    Friend WithEvents txtField3 As GUI.cmpTextbox
    Friend WithEvents chkOption2 As GUI.cmpCheckbox
    Friend WithEvents grpGroup2 As GUI.cmpGroupBox
    Friend WithEvents lblLabel2 As GUI.cmpLabel
    Friend WithEvents txtField4 As GUI.cmpTextbox
    Friend WithEvents lblLabel3 As GUI.cmpLabel
    Friend WithEvents txtField5 As GUI.cmpTextbox
    Friend WithEvents lblLabel4 As GUI.cmpLabel
    Friend WithEvents txtField6 As GUI.cmpTextbox
    Friend WithEvents lblLabel5 As GUI.cmpLabel
    Friend WithEvents txtField7 As GUI.cmpTextbox
    Friend WithEvents txtField8 As GUI.cmpTextbox
    Friend WithEvents txtField9 As GUI.cmpTextbox
    Friend WithEvents txtField10 As GUI.cmpTextbox
    Friend WithEvents txtField11 As GUI.cmpTextbox
    Friend WithEvents txtField12 As GUI.cmpTextbox
    Friend WithEvents txtField13 As GUI.cmpTextbox
    Friend WithEvents txtField14 As GUI.cmpTextbox
    Friend WithEvents lblLabel6 As GUI.cmpLabel
    Friend WithEvents lblLabel7 As GUI.cmpLabel
    Friend WithEvents cboOption2 As GUI.cmpCombobox
    Friend WithEvents lblLabel8 As GUI.cmpLabel
    Friend WithEvents chkOption3 As GUI.cmpCheckbox
    Friend WithEvents chkOption4 As GUI.cmpCheckbox
    Friend WithEvents grpGroup3 As GUI.cmpGroupBox
    Friend WithEvents txtField15 As GUI.cmpTextbox
    Friend WithEvents txtField16 As GUI.cmpTextbox
    Friend WithEvents lblLabel9 As GUI.cmpLabel
    Friend WithEvents lblLabel10 As GUI.cmpLabel
    Friend WithEvents btnAction1 As GUI.cmpButton
    Friend WithEvents lblLabel11 As GUI.cmpLabel
    Friend WithEvents lblLabel12 As GUI.cmpLabel
    Friend WithEvents lblLabel13 As GUI.cmpLabel
    Friend WithEvents lblLabel14 As GUI.cmpLabel
    Friend WithEvents lblLabel15 As GUI.cmpLabel
    Friend WithEvents btnAction2 As GUI.cmpButton
    Friend WithEvents chkOption5 As GUI.cmpCheckbox
    Friend WithEvents lblLabel16 As GUI.cmpLabel
    Friend WithEvents txtField17 As GUI.cmpTextbox
End Class
