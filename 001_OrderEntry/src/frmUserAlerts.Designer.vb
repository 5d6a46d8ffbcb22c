Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region "Objects"

    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents lblLtp As GUI.cmpLabel
    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents cboCriteria As GUI.cmpCombobox
    Friend WithEvents cboFilter As GUI.cmpCombobox
    Friend WithEvents cboInstrument As GUI.cmpCombobox
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents txtInstrument As GUI.cmpTextbox
    Friend WithEvents txtValue As GUI.cmpTextbox
    Friend WithEvents txtTime As GUI.cmpTextbox
    Friend WithEvents txtEmail As GUI.cmpTextbox
    Friend WithEvents txtSms As GUI.cmpTextbox
    Friend WithEvents txtNote As GUI.cmpTextbox
    Friend WithEvents pnlBottom As GUI.cmpPanel
    Friend WithEvents lblSms As GUI.cmpLabel
    Friend WithEvents lblEmailSubject As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnReset As GUI.cmpButton
    Friend WithEvents lblEmail As GUI.cmpLabel
    Friend WithEvents cboEmail As GUI.cmpCombobox
    Friend WithEvents cboAlertType As GUI.cmpCombobox
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboSms As GUI.cmpCombobox
    Friend WithEvents txtSearchText As GUI.cmpTextbox
    Friend WithEvents lblInstrumentCat As GUI.cmpLabel
    Friend WithEvents optPrice As GUI.cmpRadioButton
    Friend WithEvents optVolume As GUI.cmpRadioButton
    Friend WithEvents pnlCriteria As GUI.cmpPanel
    Friend WithEvents chkWDay As GUI.cmpCheckbox
    Friend WithEvents chkWTime As GUI.cmpCheckbox
    Friend WithEvents chkEndBDay As GUI.cmpCheckbox
    Friend WithEvents chkEndBTime As GUI.cmpCheckbox
    Friend WithEvents chkStartBDay As GUI.cmpCheckbox
    Friend WithEvents chkStartBTime As GUI.cmpCheckbox
    Friend WithEvents chkAllDays As GUI.cmpCheckbox
    Friend WithEvents cmbSpecificTime As GUI.cmpCombobox
    Friend WithEvents txtEmailSuffix As GUI.cmpTextbox
    Friend WithEvents grpTime As GUI.cmpGroupBox
    Friend WithEvents lblFlashTime As GUI.cmpLabel
    Friend WithEvents lblBroadcastEnd As GUI.cmpLabel
    Friend WithEvents lblBroadcastStart As GUI.cmpLabel
    Friend WithEvents lblValidUntil As GUI.cmpLabel
    Friend WithEvents lblValidity As GUI.cmpLabel
    Friend WithEvents lblFlash As GUI.cmpLabel
    Friend WithEvents lblDate As GUI.cmpLabel
    Friend WithEvents lblEvery As GUI.cmpLabel
    Friend WithEvents rdbAlways As GUI.cmpRadioButton
    Friend WithEvents rdbAsperTime As GUI.cmpRadioButton
    Friend WithEvents chkSpecificTime As GUI.cmpCheckbox
    Friend WithEvents rdbOnce As GUI.cmpRadioButton

#End Region

End Class
