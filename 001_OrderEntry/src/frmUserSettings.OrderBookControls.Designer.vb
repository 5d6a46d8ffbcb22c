Partial Class frmUserSettings
    Inherits GUI.cmpForm

    Friend WithEvents cboBackOfficeIdctl As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents lblFocusOnDecFrac As GUI.cmpLabel
    Friend WithEvents lblDefDQInPerc As GUI.cmpLabel
    Friend WithEvents chkBeepOnReject As GUI.cmpCheckbox
    Friend WithEvents tbUserSearchSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents chkOpenInTab As GUI.cmpCheckbox
    Friend WithEvents chkFixAddScripWindow As GUI.cmpCheckbox
    Friend WithEvents GrpDefClient As GUI.cmpGroupBox
    Friend WithEvents RadDefClientId As GUI.cmpRadioButton
    Friend WithEvents RadAccountPrefix As GUI.cmpRadioButton
    Friend WithEvents cmpChkDisableNetposRefreshOnMenuClk As GUI.cmpCheckbox
    Friend WithEvents chkIsOrdbkOwnOnF3 As GUI.cmpCheckbox
    Friend WithEvents chkIsTrdbkOwnOnF8 As GUI.cmpCheckbox
    Friend WithEvents chkOrderQtyBlnkOnOpen As GUI.cmpCheckbox
    Friend WithEvents chkDisableSymInOrderEntry As GUI.cmpCheckbox
    Friend WithEvents btnReset As GUI.cmpButton
    Friend WithEvents CmpButton1 As GUI.cmpButton
    Friend WithEvents chkDefaultProAuction As GUI.cmpCheckbox
    Friend WithEvents txtAvgPrcDec As GUI.cmpTextbox
    Friend WithEvents lblAvgPrcDec As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents txtFilterTimeout As GUI.cmpTextbox
    Friend WithEvents chkAlwaysOpenAllInNetPos As GUI.cmpCheckbox
    Friend WithEvents chkRetainLastOrdDetailsOnSubmit As GUI.cmpCheckbox
    Friend WithEvents chkOpenAllInLogin As GUI.cmpCheckbox
    Friend WithEvents chkSetFocusonOrdBookOnNewOrder As GUI.cmpCheckbox
    Friend WithEvents chkAllowMultiF6 As GUI.cmpCheckbox
    Friend WithEvents chkTruncatePolicy As GUI.cmpCheckbox
    Friend WithEvents chkThousSeparator As GUI.cmpCheckbox
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents lblNSEBackColor As System.Windows.Forms.Label
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents lblZALVITROBackColor As System.Windows.Forms.Label
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpGroupBox3 As GUI.cmpGroupBox
    Friend WithEvents lblNSEForeColor As System.Windows.Forms.Label
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents lblZALVITROForeColor As System.Windows.Forms.Label
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
End Class
