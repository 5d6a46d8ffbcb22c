Partial Class frmUserSettings
    Inherits GUI.cmpForm

    Friend WithEvents txtWsdlLocation As GUI.cmpTextbox

    Friend WithEvents lblWsdlURLWarning As GUI.cmpLabel

    Friend WithEvents chkAccessibility As GUI.cmpCheckbox

    Friend WithEvents txtSelfBuyQty As GUI.cmpTextbox

    Friend WithEvents chkOrdEntPlaySound As GUI.cmpCheckbox

    Friend WithEvents txtMaxSelfTradeAmt As GUI.cmpTextbox

    Friend WithEvents chkShowOddLotConfirm As GUI.cmpCheckbox

    Friend WithEvents chkAllowQuickTrade As GUI.cmpCheckbox

    Friend WithEvents chkStatusBarDepth As GUI.cmpCheckbox

    Friend WithEvents chkStatusBarMsgs As GUI.cmpCheckbox

    Friend WithEvents chkAutoOrderRef As GUI.cmpCheckbox

    Friend WithEvents chkOrderSoundFile As GUI.cmpCheckbox

    Friend WithEvents btnGlobalFont As GUI.cmpButton

    Friend WithEvents txtGlobalFont As GUI.cmpTextbox

    Friend WithEvents chkOddLotConfirm As GUI.cmpCheckbox

    Friend WithEvents chkAllowMultiOrdWnd As GUI.cmpCheckbox

    Friend WithEvents chkMWLtp As GUI.cmpCheckbox

    Friend WithEvents grpAutoOrderRefPrefix As GroupBox

    Friend WithEvents lblAutoOrderRefPrefix As GUI.cmpLabel

    Friend WithEvents lblSelfTradeWarning As GUI.cmpLabel

    Friend WithEvents lblAutoOrderRefMinChars As Label

    Friend WithEvents lblAutoOrderRefMinCharWarning As GUI.cmpLabel

    Friend WithEvents chkUseAbove10000Exchange As GUI.cmpCheckbox

    Friend WithEvents chkConfirmExitBox As GUI.cmpCheckbox
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents lblDays As GUI.cmpLabel
    Friend WithEvents lblWsIdLabel As Label
    Friend WithEvents chkOIOwnQty As GUI.cmpCheckbox
    Friend WithEvents chkCustomOrdersText As GUI.cmpCheckbox
    Friend WithEvents chkWsIntegratedLogin As GUI.cmpCheckbox
    Friend WithEvents chkShowEnablingInternet As GUI.cmpCheckbox
    Friend WithEvents txtWsIntegratedId As GUI.cmpTextbox
    Friend WithEvents lblWsIntegrationHelp As GUI.cmpLabel
    Friend WithEvents lblTooltipInfoLabel As Label
    Friend WithEvents txtRefreshWsData As GUI.cmpTextbox
    Friend WithEvents txtAutoOrderRefMinChars As GUI.cmpTextbox
    Friend WithEvents lblRefreshWsData As GUI.cmpLabel
    Friend WithEvents lblMaxSelfTradeAmt As GUI.cmpLabel
    Friend WithEvents chkWSReconnectOnTickerDisconnection As GUI.cmpCheckbox
    Friend WithEvents chkAutoLTPSync As GUI.cmpCheckbox
    Friend WithEvents chkAutoWsReLoadInTickerChange As GUI.cmpCheckbox
    Friend WithEvents lblTooltipHelp As Label
    Friend WithEvents lblSelfBuyQty As GUI.cmpLabel
    Friend WithEvents chkClearWsDataInTickerChange As GUI.cmpCheckbox
    Friend WithEvents chkAutoCellSelection As GUI.cmpCheckbox
    Friend WithEvents chkEnableMwTooltip As GUI.cmpCheckbox
    Friend WithEvents chkSelectAllTooltipInfoLabels As GUI.cmpCheckbox
    Friend WithEvents chkTotalTradedQty As GUI.cmpCheckbox
    Friend WithEvents chkOpenPriceLow As GUI.cmpCheckbox
    Friend WithEvents grpTooltipInfo As GroupBox
End Class
