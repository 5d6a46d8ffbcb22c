Partial Class frmContractNCDEX
    Inherits GUI.cmpForm

    Public Sub New()
        contractData = AppState.Current.GetContractData()
        InitializeComponent()
        InitializeForm()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents btnOK As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splMain As System.Windows.Forms.Splitter
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtDescription As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabDetails As GUI.cmpTabControl
    Friend WithEvents pnlDetails As GUI.cmpPanel
    Friend WithEvents chkOption1 As GUI.cmpCheckbox
    Friend WithEvents chkOption2 As GUI.cmpCheckbox
    Friend WithEvents chkOption3 As GUI.cmpCheckbox
    Friend WithEvents chkOption4 As GUI.cmpCheckbox
    Friend WithEvents txtValue01 As GUI.cmpTextbox
    Friend WithEvents txtValue02 As GUI.cmpTextbox
    Friend WithEvents txtValue03 As GUI.cmpTextbox
    Friend WithEvents txtValue04 As GUI.cmpTextbox
    Friend WithEvents txtValue05 As GUI.cmpTextbox
    Friend WithEvents txtValue06 As GUI.cmpTextbox
    Friend WithEvents txtValue07 As GUI.cmpTextbox
    Friend WithEvents txtValue08 As GUI.cmpTextbox
    Friend WithEvents txtValue09 As GUI.cmpTextbox
    Friend WithEvents txtValue10 As GUI.cmpTextbox
    Friend WithEvents txtValue11 As GUI.cmpTextbox
    Friend WithEvents txtValue12 As GUI.cmpTextbox
    Friend WithEvents txtValue13 As GUI.cmpTextbox
    Friend WithEvents txtValue14 As GUI.cmpTextbox
    Friend WithEvents txtValue15 As GUI.cmpTextbox
    Friend WithEvents txtValue16 As GUI.cmpTextbox
    Friend WithEvents txtValue17 As GUI.cmpTextbox
    Friend WithEvents txtValue18 As GUI.cmpTextbox
    Friend WithEvents txtValue19 As GUI.cmpTextbox
    Friend WithEvents txtValue20 As GUI.cmpTextbox
    Friend WithEvents txtValue21 As GUI.cmpTextbox
    Friend WithEvents txtValue22 As GUI.cmpTextbox
    Friend WithEvents txtValue23 As GUI.cmpTextbox
    Friend WithEvents txtValue24 As GUI.cmpTextbox
    Friend WithEvents txtValue25 As GUI.cmpTextbox
    Friend WithEvents txtValue26 As GUI.cmpTextbox
    Friend WithEvents txtValue27 As GUI.cmpTextbox
    Friend WithEvents txtValue28 As GUI.cmpTextbox
    Friend WithEvents txtValue29 As GUI.cmpTextbox
    Friend WithEvents txtValue30 As GUI.cmpTextbox
    Friend WithEvents txtValue31 As GUI.cmpTextbox
    Friend WithEvents txtValue32 As GUI.cmpTextbox
    Friend WithEvents txtValue33 As GUI.cmpTextbox
    Friend WithEvents txtValue34 As GUI.cmpTextbox
    Friend WithEvents txtValue35 As GUI.cmpTextbox
    Friend WithEvents txtValue36 As GUI.cmpTextbox
    Friend WithEvents txtValue37 As GUI.cmpTextbox
    Friend WithEvents txtValue38 As GUI.cmpTextbox
    Friend WithEvents txtValue39 As GUI.cmpTextbox
    Friend WithEvents txtValue40 As GUI.cmpTextbox
    Friend WithEvents txtValue41 As GUI.cmpTextbox
    Friend WithEvents txtValue42 As GUI.cmpTextbox
    Friend WithEvents txtValue43 As GUI.cmpTextbox
End Class
