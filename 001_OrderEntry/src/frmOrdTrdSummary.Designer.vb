<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrdTrdSummary
    Inherits GUI.cmpForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.ctlSearchControl = New SearchControl.SearchControl()
        Me.plnSearchControlExtraControls = New GUI.cmpPanel(Me.components)
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblfrmname = New System.Windows.Forms.Label()
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.pnlSearchResult = New GUI.cmpPanel(Me.components)
        Me.pnlOrder = New GUI.cmpPanel(Me.components)
        Me.sbpPendingQty = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpExecQty = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlSearch.SuspendLayout()
        Me.plnSearchControlExtraControls.SuspendLayout()
        Me.pnlSearchResult.SuspendLayout()
        Me.pnlOrder.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = False
        Me.cmdFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Font = New System.Drawing.Font(fn.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(0, 0)
        Me.cmdFind.Name = fn.CmdFindName
        Me.cmdFind.OverrideForeColor = False
        Me.cmdFind.Size = New System.Drawing.Size(65, 18)
        Me.cmdFind.TabIndex = 0
        Me.cmdFind.Text = fn.CmdFindText
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font(fn.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = fn.PnlSearchName
        Me.pnlSearch.Size = New System.Drawing.Size(245, 384)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 0
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = fn.[Empty]
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.DisableBuyIntra = True
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlSearchControl.Font = New System.Drawing.Font(fn.FontName, 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlSearchControl.LoginDetails = Nothing
        Me.ctlSearchControl.Name = fn.CtlSearchControlName
        Me.ctlSearchControl.SelectedAccount = fn.[Empty]
        Me.ctlSearchControl.SelectedBuySell = fn.[Null]
        Me.ctlSearchControl.SelectedDisplayExpiryDate = fn.[Empty]
        Me.ctlSearchControl.SelectedDisplayStrikePrice = fn.[Empty]
        Me.ctlSearchControl.selectedExchange = fn.[Empty]
        Me.ctlSearchControl.SelectedExchangeId = fn.[Null]
        Me.ctlSearchControl.SelectedId = fn.[Empty]
        Me.ctlSearchControl.SelectedInstrumentName = fn.[Empty]
        Me.ctlSearchControl.selectedMarket = fn.[Empty]
        Me.ctlSearchControl.SelectedMarketId = fn.[Null]
        Me.ctlSearchControl.SelectedOptionType = fn.[Empty]
        Me.ctlSearchControl.selectedSegment = fn.[Empty]
        Me.ctlSearchControl.SelectedSegmentId = fn.[Empty]
        Me.ctlSearchControl.SelectedSeries = fn.[Empty]
        Me.ctlSearchControl.SelectedSymbol = fn.[Empty]
        Me.ctlSearchControl.ShowAccount = True
        Me.ctlSearchControl.ShowAggregate = False
        Me.ctlSearchControl.ShowBackOfficeNProfile = True
        Me.ctlSearchControl.ShowBuySell = True
        Me.ctlSearchControl.ShowExchange = True
        Me.ctlSearchControl.ShowExpiryDate = True
        Me.ctlSearchControl.ShowId = False
        Me.ctlSearchControl.ShowInstrumentType = True
        Me.ctlSearchControl.ShowIntraDay = True
        Me.ctlSearchControl.ShowIntraDayBuySell = True
        Me.ctlSearchControl.ShowOptionType = True
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = True
        Me.ctlSearchControl.ShowStrikePrice = True
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = False
        Me.ctlSearchControl.Size = New System.Drawing.Size(245, 333)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'plnSearchControlExtraControls
        '
        Me.plnSearchControlExtraControls.BackColor = System.Drawing.SystemColors.Control
        Me.plnSearchControlExtraControls.Controls.Add(Me.lblNote)
        Me.plnSearchControlExtraControls.Controls.Add(Me.lblfrmname)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnCancel)
        Me.plnSearchControlExtraControls.Controls.Add(Me.cmdFind)
        Me.plnSearchControlExtraControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.plnSearchControlExtraControls.Font = New System.Drawing.Font(fn.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.plnSearchControlExtraControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.plnSearchControlExtraControls.Location = New System.Drawing.Point(0, 0)
        Me.plnSearchControlExtraControls.Name = fn.PnlExtraControlsName
        Me.plnSearchControlExtraControls.Size = New System.Drawing.Size(627, 18)
        Me.plnSearchControlExtraControls.SkipBackColorOverride = False
        Me.plnSearchControlExtraControls.SkipForeColorOverride = False
        Me.plnSearchControlExtraControls.TabIndex = 0
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNote.Font = New System.Drawing.Font(fn.FontName, 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(ctxMain.NoteColorRed, Byte), Integer), CType(CType(ctxMain.NoteColorGreen, Byte), Integer), CType(CType(ctxMain.NoteColorBlue, Byte), Integer))
        Me.lblNote.Location = New System.Drawing.Point(130, 0)
        Me.lblNote.Name = fn.LblNoteName
        Me.lblNote.Size = New System.Drawing.Size(331, 13)
        Me.lblNote.TabIndex = 17
        Me.lblNote.Text = fn.LblNoteText
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblfrmname
        '
        Me.lblfrmname.AutoSize = True
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(498, 0)
        Me.lblfrmname.Name = fn.LblFrmNameName
        Me.lblfrmname.Size = New System.Drawing.Size(129, 13)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = fn.FormTitle
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font(fn.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(65, 0)
        Me.btnCancel.Name = fn.BtnCancelName
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 18)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = fn.BtnCancelText
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(247, 247, 247)
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.LabelEdit = True
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.Name = fn.CtlInheritedListName
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = fn.ListScreenId
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(627, 366)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 2
        Me.ctlInheritedList.Title = fn.[Empty]
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchResult.Controls.Add(Me.pnlOrder)
        Me.pnlSearchResult.Controls.Add(Me.plnSearchControlExtraControls)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font(fn.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchResult.Location = New System.Drawing.Point(245, 0)
        Me.pnlSearchResult.Name = fn.PnlSearchResultName
        Me.pnlSearchResult.Size = New System.Drawing.Size(627, 384)
        Me.pnlSearchResult.SkipBackColorOverride = False
        Me.pnlSearchResult.SkipForeColorOverride = False
        Me.pnlSearchResult.TabIndex = 1
        '
        'pnlOrder
        '
        Me.pnlOrder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrder.Controls.Add(Me.ctlInheritedList)
        Me.pnlOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOrder.Font = New System.Drawing.Font(fn.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrder.Location = New System.Drawing.Point(0, 18)
        Me.pnlOrder.Name = fn.PnlOrderName
        Me.pnlOrder.Size = New System.Drawing.Size(627, 366)
        Me.pnlOrder.SkipBackColorOverride = False
        Me.pnlOrder.SkipForeColorOverride = False
        Me.pnlOrder.TabIndex = 1
        '
        'sbpPendingQty
        '
        Me.sbpPendingQty.Name = fn.SbpPendingQtyName
        Me.sbpPendingQty.Size = New System.Drawing.Size(0, 17)
        '
        'sbpExecQty
        '
        Me.sbpExecQty.Name = fn.SbpExecQtyName
        Me.sbpExecQty.Size = New System.Drawing.Size(0, 17)
        '
        'frmOrdTrdSummary
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(872, 406)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = fn.FormTitle
        Me.Name = fn.FormName
        Me.ShowInTaskbar = False
        Me.Text = fn.FormTitle
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.plnSearchControlExtraControls.ResumeLayout(False)
        Me.plnSearchControlExtraControls.PerformLayout()
        Me.pnlSearchResult.ResumeLayout(False)
        Me.pnlOrder.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents plnSearchControlExtraControls As GUI.cmpPanel
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents pnlOrder As GUI.cmpPanel
    Private WithEvents sbpPendingQty As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Private WithEvents sbpExecQty As System.Windows.Forms.ToolStripStatusLabel
End Class
