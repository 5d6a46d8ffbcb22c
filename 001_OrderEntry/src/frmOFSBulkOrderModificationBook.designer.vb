Partial Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm

    Friend WithEvents pnlSeperator As GUI.cmpPanel
    Friend WithEvents lblTrades As System.Windows.Forms.Label
    Private WithEvents sbpTradesTotal As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpPendingQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpTradedValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitterDtls As System.Windows.Forms.Splitter
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents lblOFSPrice As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
End Class
