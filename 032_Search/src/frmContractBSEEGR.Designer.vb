Imports ContractSelector
Imports Utilities
Imports GUI
Imports Search.GlobalVariables
Imports ObjectListView.Implementation

Partial Public Class frmContractBSEEGR
    Inherits cmpForm

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If _indicatorList IsNot Nothing Then
                _indicatorList.Dispose()
            End If

        End If
        MyBase.Dispose(disposing)

    End Sub


    Friend WithEvents TabControl1 As GUI.cmpTabControl
    Friend WithEvents Label14 As GUI.cmpLabel
    Friend WithEvents txtFaceValue As GUI.cmpTextbox
    Friend WithEvents txtSpecial As GUI.cmpTextbox
    Friend WithEvents txtDays15NormalDelHigh As GUI.cmpTextbox
    Friend WithEvents txtDays7NormalDelHigh As GUI.cmpTextbox
    Friend WithEvents txtDays15NormalDelLow As GUI.cmpTextbox
    Friend WithEvents txtDays7NormalDelLow As GUI.cmpTextbox
    Friend WithEvents txtIssueToF As GUI.cmpTextbox
    Friend WithEvents txtIssueFromF As GUI.cmpTextbox
    Friend WithEvents txtIssueFromO As GUI.cmpTextbox
    Friend WithEvents txtMargin As GUI.cmpTextbox
    Friend WithEvents cmdOk As GUI.cmpButton
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents cmdApply As GUI.cmpButton
    Friend WithEvents cmdReset As GUI.cmpButton
    Friend WithEvents dtIssueTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As GUI.cmpLabel
    Friend WithEvents Label14F As GUI.cmpLabel
    Friend WithEvents Label20 As GUI.cmpLabel
    Friend WithEvents Label2 As GUI.cmpLabel
    Friend WithEvents cmdFirst As GUI.cmpButton
    Friend WithEvents cmdLast As GUI.cmpButton
    Friend WithEvents Label17 As GUI.cmpLabel
    Friend WithEvents Label8 As GUI.cmpLabel
    Friend WithEvents grpWarning51 As GUI.cmpGroupBox
    Friend WithEvents chk255815 As GUI.cmpCheckbox
    Friend WithEvents chk223 As GUI.cmpCheckbox
    Friend WithEvents chkBnB As GUI.cmpCheckbox
    Friend WithEvents chkASM As GUI.cmpCheckbox
    Friend WithEvents chkShortEnabled As GUI.cmpCheckbox
    Friend WithEvents Label12 As GUI.cmpLabel
    Friend WithEvents Label11 As GUI.cmpLabel
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents Label18 As GUI.cmpLabel
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents dtIssueFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtShortNamePrefix As GUI.cmpTextbox
    Friend WithEvents txtCurrencyPrefix As GUI.cmpTextbox
    Friend WithEvents txtRiskFree As GUI.cmpTextbox
    Friend WithEvents txtIssueTo As GUI.cmpTextbox
    Friend WithEvents txtIssueToC As GUI.cmpTextbox
    Friend WithEvents txtIssueToBC As GUI.cmpTextbox
    Friend WithEvents txtIssueToBO As GUI.cmpTextbox
    Friend WithEvents txtIssueFrom As GUI.cmpTextbox
    Friend WithEvents txtIssueFromC As GUI.cmpTextbox
    Friend WithEvents txtIssueFromBC As GUI.cmpTextbox
    Friend WithEvents txtIssueFromBO As GUI.cmpTextbox
    Friend WithEvents txtShortName As GUI.cmpTextbox
    Friend WithEvents txtCurrency As GUI.cmpTextbox
    Friend WithEvents txtIssueToO As GUI.cmpTextbox
    Friend WithEvents txtLotSize As GUI.cmpTextbox
    Friend WithEvents txtTickSize As GUI.cmpTextbox
    Friend WithEvents txtMultiplier As GUI.cmpTextbox
    Friend WithEvents txtDescription As GUI.cmpTextbox
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents txtISIN As GUI.cmpTextbox
    Friend WithEvents txtScripCode As GUI.cmpTextbox
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents txtPriceBandHigh As GUI.cmpTextbox
    Friend WithEvents txtPriceBandLow As GUI.cmpTextbox
End Class
