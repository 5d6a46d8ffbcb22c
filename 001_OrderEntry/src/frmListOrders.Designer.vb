Partial Class frmListOrders
    Inherits GUI.cmpForm

    Friend WithEvents pnlOrder As GUI.cmpPanel
    Friend WithEvents pnlTrade As GUI.cmpPanel
    Friend WithEvents ctlTradeInheritedListview As InheritedList.InheritedVirtualListfast

    Friend WithEvents chkShowCombinedBook As GUI.cmpCheckbox
    Friend WithEvents pnlSeperator As GUI.cmpPanel
    Friend WithEvents lblTrades As System.Windows.Forms.Label
    Private WithEvents sbpTradesTotal As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpPendingQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpTradedValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitterDtls As System.Windows.Forms.Splitter
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkDoNotShowSLOrders As GUI.cmpCheckbox
    Friend WithEvents dtOrderFromTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtOrderToTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtFromTime As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnResetFilters As GUI.cmpButton
End Class
