''' <summary>
''' The controls that the screen's code works with and that no designer file of it declares, each
''' made when the screen is.
''' </summary>
Partial Public Class frmListBankTransactions

    ''' <summary>
    ''' Each control given New here is created while the form is constructed, before the
    ''' constructor's InitializeComponent call runs, and WithEvents lets Handles clauses attach to
    ''' whatever object the field holds.
    ''' </summary>
    Friend WithEvents btnList As New GUI.cmpButton
    Friend WithEvents btnQuit As New GUI.cmpButton
    Friend WithEvents btnRedraw As New GUI.cmpButton
    Friend WithEvents btnRefresh As New GUI.cmpButton
    Friend WithEvents cmbBranchIds As New GUI.cmpCombobox
    Friend WithEvents cmbUserIds As New GUI.cmpCombobox
    ''' <summary>
    ''' The screen's status filter: the cmbTrnsStatus and ddlstStatus properties both return this
    ''' box, so renaming it means changing those properties too.
    ''' </summary>
    Friend WithEvents cmpCombobox3 As New GUI.cmpCombobox
    ''' <summary>
    ''' Declared without New, so it stays Nothing until something assigns it, and any use before
    ''' then raises NullReferenceException; Label1 and lblSortingInfo are the same.
    ''' </summary>
    Friend WithEvents cmpLabel1 As System.Windows.Forms.Label
    Friend WithEvents cmpPanel10 As New GUI.cmpPanel
    Friend WithEvents cmpPanel11 As New TableLayoutPanel
    Friend WithEvents cmpPanel14 As New GUI.cmpPanel
    Friend WithEvents cmpPanel3 As New GUI.cmpPanel
    Friend WithEvents cmpTextbox8 As New GUI.cmpLabel
    Friend WithEvents grdList As New InheritedList.InheritedVirtualListfast
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGrossAmount As New GUI.cmpLabel
    Friend WithEvents lblGrossQuantity As New GUI.cmpLabel
    Friend WithEvents lblHoldingCount As New GUI.cmpLabel
    Friend WithEvents lblNetQuantity As New GUI.cmpLabel
    Friend WithEvents lblSortingInfo As System.Windows.Forms.Label
    Friend WithEvents lblStatus As New GUI.cmpLabel
    Friend WithEvents lblTrnsStatus As New GUI.cmpLabel
    ''' <summary>
    ''' Separate from listView, which lvBankTrans, lvOrders and CombinedListView return, so rows
    ''' placed here are not seen through those properties.
    ''' </summary>
    Friend WithEvents lvTrades As New InheritedList.InheritedVirtualListfast
    Friend WithEvents lvTransaction As New InheritedList.InheritedVirtualListfast
    Friend WithEvents lvwBankScrip As New InheritedList.InheritedVirtualListfast
    Friend WithEvents lvwScrips As New InheritedList.InheritedVirtualListfast
    Friend WithEvents msgBranchAndUserId As New GUI.cmpLabel
    Friend WithEvents msgPendingQty As New GUI.cmpLabel
    Friend WithEvents msgTotalQty As New GUI.cmpLabel
    Friend WithEvents msgTotalValue As New GUI.cmpLabel
    Friend WithEvents panel10 As New GUI.cmpPanel
    Friend WithEvents panel8 As New GUI.cmpPanel
    Friend WithEvents PanelBorder1 As New GUI.cmpPanel
    Friend WithEvents PanelBorder3 As New GUI.cmpPanel
    Friend WithEvents pnlBottom As New GUI.cmpPanel
    Friend WithEvents pnlContent As New GUI.cmpPanel
    Friend WithEvents pnlListBankOrder As New GUI.cmpPanel
    Friend WithEvents pnlSearchDock As New GUI.cmpPanel
    Friend WithEvents pnlTop As New GUI.cmpPanel
    Friend WithEvents Splitter1 As New Splitter
    ''' <summary>
    ''' The status strip is read through properties: panel 1 as sbarCount, and panels 6, 5, 4 and 3
    ''' as sbarSpring, sbarVolume, sbarTurnover and sbarValue.
    ''' </summary>
    Friend WithEvents statusBarPnl1 As New ToolStripStatusLabel
    Friend WithEvents statusBarPnl3 As New ToolStripStatusLabel
    Friend WithEvents statusBarPnl4 As New ToolStripStatusLabel
    Friend WithEvents statusBarPnl5 As New ToolStripStatusLabel
    Friend WithEvents statusBarPnl6 As New ToolStripStatusLabel

End Class
