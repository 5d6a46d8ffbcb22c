Partial Class frmListNetPosition
    Inherits GUI.cmpForm

    Private WithEvents sbpBV As ToolStripStatusLabel
    Private WithEvents sbpSV As ToolStripStatusLabel
    Private WithEvents sbpBQ As ToolStripStatusLabel
    Private WithEvents sbpSQ As ToolStripStatusLabel
    Private WithEvents sbpNetQty As ToolStripStatusLabel
    Friend WithEvents SquareOffALLDisableTimer As System.Windows.Forms.Timer
    Friend WithEvents SquareOffSelectedDisableTimer As System.Windows.Forms.Timer
    Friend WithEvents btnPartialSquareOff As GUI.cmpButton
    Friend WithEvents scNetPosition As SearchControl.SearchControl
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnResetFilters As GUI.cmpButton
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnPositionConversion As GUI.cmpButton
End Class
