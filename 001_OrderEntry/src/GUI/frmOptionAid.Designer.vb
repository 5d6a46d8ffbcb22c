Imports GUI
Partial Class frmOptionAid
    Inherits GUI.cmpForm

#Region "Graph Option Controls"

    Friend WithEvents tabGraphOption As cmpTabControl
    Friend WithEvents tabOptionPayOff As cmpTabPage
    Friend WithEvents grpParam As cmpGroupBox
    Friend WithEvents lblSecurities As cmpLabel
    Friend WithEvents lblOptNo As cmpLabel
    Friend WithEvents lblExp As cmpLabel
    Friend WithEvents lblCall As cmpLabel
    Friend WithEvents lblEntry As cmpLabel
    Friend WithEvents tblSecurities As TableLayoutPanel
    Friend WithEvents txtUnderlyingAsset As cmpTextbox
    Friend WithEvents numStrike As NumericUpDown
    Friend WithEvents numEntry As NumericUpDown
    Friend WithEvents numExp As NumericUpDown
    Friend WithEvents numOptNo As NumericUpDown
    Friend WithEvents tbSpot As TrackBar
    Friend WithEvents tbIV As TrackBar
    Friend WithEvents tbDTE As TrackBar
    Friend WithEvents tbInterestRate As TrackBar
    Friend WithEvents grpDateTime As cmpGroupBox
    Friend WithEvents tblDateTime As TableLayoutPanel
    Friend WithEvents lblDateTIme As cmpLabel
    Friend WithEvents lblOptionDT As cmpLabel
    Friend WithEvents lblLastUpdate As Label
    Friend WithEvents lblPrice As Label
    Friend WithEvents lblLastUpdateLabel As Label
    Friend WithEvents lblPriceLabel As Label
    Friend WithEvents lblChange As Label
    Friend WithEvents lblChangeLabel As Label
    Friend WithEvents lblPrevPrice As cmpLabel
    Friend WithEvents tblButtom As TableLayoutPanel
    Friend WithEvents tblLegends As TableLayoutPanel
    Friend WithEvents lblSpotPriceAtExpiration As cmpLabel
    Friend WithEvents lblVolitility As cmpLabel
    Friend WithEvents lblZeroDTE As cmpLabel
    Friend WithEvents lblLegendExpiry As Label
    Friend WithEvents lblLegendToday As Label
    Friend WithEvents lblLegendSpot As Label
    Friend WithEvents lblLegendBreakEven As Label
    Friend WithEvents lblLegendStrike As Label
    Friend WithEvents rdoCall As cmpRadioButton
    Friend WithEvents rdoPut As cmpRadioButton
    Friend WithEvents rdoShort As cmpRadioButton
    Friend WithEvents rdoLong As cmpRadioButton
    Friend WithEvents rdoBoth As cmpRadioButton
    Friend WithEvents lblLS As Label
    Friend WithEvents lblOptionType As cmpLabel
    Friend WithEvents lblPosition As cmpLabel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblUnderlyingAssetPrice As cmpLabel
    Friend WithEvents txtUnderlyingAssetPrice As cmpLabel
    Friend WithEvents lblEvalUnderlyingPrice As cmpLabel
    Friend WithEvents cmdEvaluate As cmpButton

#End Region

End Class
