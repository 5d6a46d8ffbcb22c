Imports GUI

Partial Class frmUser
    Inherits cmpForm

    Friend WithEvents chkUseSpanExposure As cmpRadioButton
    Friend WithEvents lblUSFIELD4 As cmpLabel
    Friend WithEvents chkAllowTradeModify As cmpCheckbox
    Friend WithEvents chkDontCheckDepositForUser As cmpCheckbox
    Friend WithEvents txtTrdCode As cmpTextbox
    Friend WithEvents lblAccessControl As cmpLabel
    Friend WithEvents cboAccessMode As cmpCombobox
    Friend WithEvents chkInstitutionClient As cmpCheckbox
    Friend WithEvents txtUSMobileNumber As cmpTextbox
    Friend WithEvents chkAllowBTST As cmpCheckbox
End Class
