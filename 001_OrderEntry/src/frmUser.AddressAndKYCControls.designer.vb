Imports GUI
Partial Public Class frmUser
    Inherits cmpForm

    Friend WithEvents txtEmail As cmpTextbox
    Friend WithEvents txtCPAN As cmpTextbox
    Friend WithEvents txtTIN As cmpTextbox
    Friend WithEvents txtADDRESS3 As cmpTextbox
    Friend WithEvents txtADDRESS2 As cmpTextbox
    Friend WithEvents txtADDRESS1 As cmpTextbox
    Friend WithEvents txtCITY As cmpTextbox
    Friend WithEvents txtCOUNTRY As cmpTextbox
    Friend WithEvents txtMOBILE As cmpTextbox
    Friend WithEvents txtTELEPHONE As cmpTextbox
    Friend WithEvents txtResidentNumber As cmpTextbox
    Friend WithEvents txtSuffix As cmpTextbox
    Friend WithEvents lblEmail As cmpLabel
    Friend WithEvents lblCPAN As cmpLabel
    Friend WithEvents lblTIN As cmpLabel
    Friend WithEvents lblADDRESS3 As cmpLabel
    Friend WithEvents lblADDRESS2 As cmpLabel
    Friend WithEvents lblADDRESS1 As cmpLabel
    Friend WithEvents lblCITY As cmpLabel
    Friend WithEvents lblCOUNTRY As cmpLabel
    Friend WithEvents lblMOBILE As cmpLabel
    Friend WithEvents lblTELEPHONE As cmpLabel
    Friend WithEvents lblResidentNumber As cmpLabel
    Friend WithEvents lblSuffix As cmpLabel
    Friend WithEvents CmpLabel1 As cmpLabel
    Friend WithEvents CmpLabel2 As cmpLabel
    Friend WithEvents CmpLabel3 As cmpLabel
    Friend WithEvents CmpLabel4 As cmpLabel
    Friend WithEvents CmpLabel5 As cmpLabel
    Friend WithEvents CmpLabel6 As cmpLabel
    Friend WithEvents CmpLabel7 As cmpLabel
    Friend WithEvents CmpLabel8 As cmpLabel
    Friend WithEvents CmpLabel9 As cmpLabel
    Friend WithEvents CmpLabel10 As cmpLabel
    Friend WithEvents CmpLabel11 As cmpLabel
    Friend WithEvents btnReset As cmpButton
    Friend WithEvents btnExit As cmpButton
    Friend WithEvents btnEdit As cmpButton
    Friend WithEvents btnDelete As cmpButton
    Friend WithEvents btnNew As cmpButton
    Friend WithEvents btnSave As cmpButton
    Friend WithEvents cmbSourceIP As cmpCombobox
    Friend WithEvents cmbPortalID As cmpCombobox
    Friend WithEvents cmbBOClientIDType As cmpCombobox
    Friend WithEvents CmpCombobox1 As cmpCombobox
    Friend WithEvents dtpDateOfIRValidationCompletion As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpBOClientIDDateofCreation As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtExpires As cmpTextbox
    Friend WithEvents grpKYCInfo As cmpGroupBox
    Friend WithEvents chkFinancialViolationDeclaration As cmpCheckbox
    Friend WithEvents chkOtherSecuritiesBrokerage As cmpCheckbox
    Friend WithEvents chkHasMoreThanOneBOAccount As cmpCheckbox
    Friend WithEvents ChkCDSCBODeclaration As cmpCheckbox
    Friend WithEvents chkUserScreenBlockedByDidIt As cmpCheckbox
    Friend WithEvents CmpCheckbox1 As cmpCheckbox

End Class
