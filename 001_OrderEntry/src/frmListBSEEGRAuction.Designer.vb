Imports Utilities
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListBSEEGRAuction
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents cboFind As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents cboExchanges As GUI.cmpCombobox
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnAuctionMBP As System.Windows.Forms.Button
    Friend WithEvents lblSeries As GUI.cmpLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.btnAuctionMBP = New System.Windows.Forms.Button
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.btnModify = New System.Windows.Forms.Button
        Me.txtSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.cboExchanges = New GUI.cmpCombobox(Me.components)
        Me.cboFind = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.btnAuctionMBP = New System.Windows.Forms.Button
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.btnAuctionMBP)
        Me.pnlSearch.Controls.Add(Me.lblSeries)
        Me.pnlSearch.Controls.Add(Me.btnModify)
        Me.pnlSearch.Controls.Add(Me.txtSymbol)
        Me.pnlSearch.Controls.Add(Me.txtSeries)
        Me.pnlSearch.Controls.Add(Me.lblSymbol)
        Me.pnlSearch.Controls.Add(Me.cboExchanges)
        Me.pnlSearch.Controls.Add(Me.cboFind)
        Me.pnlSearch.Controls.Add(Me.btnCancel)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font(ScreensConstants.DefaultFontFamilyName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = ScreensConstants.PanelSearch
        Me.pnlSearch.Size = New System.Drawing.Size(245, 451)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 2
        Me.pnlSearch.TabStop = True
        '
        'btnAuctionMBP
        '
        Me.btnAuctionMBP.BackColor = System.Drawing.Color.FromArgb(CType(CType(BOLT.MyGlobal.BtnBackColorRed, Byte), Integer), CType(CType(BOLT.MyGlobal.BtnBackColorGreen, Byte), Integer), CType(CType(BOLT.MyGlobal.BtnBackColorBlue, Byte), Integer))
        Me.btnAuctionMBP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAuctionMBP.Font = New System.Drawing.Font(ScreensConstants.DefaultFontFamilyName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAuctionMBP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAuctionMBP.Location = New System.Drawing.Point(143, 80)
        Me.btnAuctionMBP.Name = ScreensConstants.TextBtnAuctionMBP
        Me.btnAuctionMBP.Size = New System.Drawing.Size(91, 19)
        Me.btnAuctionMBP.TabIndex = 5
        Me.btnAuctionMBP.Text = TextConstants.TEXT_BTN_AUCTION_MBP
        Me.btnAuctionMBP.UseVisualStyleBackColor = False
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font(ScreensConstants.DefaultFontFamilyName, 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(8, 33)
        Me.lblSeries.Name = ScreensConstants.LabelSeries
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = MarketWatchConstants.TEXT_LABEL_SERIES
        Me.lblSeries.Visible = False
        '
        'btnModify
        '
        Me.btnModify.BackColor = System.Drawing.Color.FromArgb(CType(CType(BOLT.MyGlobal.BtnBackColorRed, Byte), Integer), CType(CType(BOLT.MyGlobal.BtnBackColorGreen, Byte), Integer), CType(CType(BOLT.MyGlobal.BtnBackColorBlue, Byte), Integer))
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnModify.Font = New System.Drawing.Font(ScreensConstants.DefaultFontFamilyName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnModify.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnModify.Location = New System.Drawing.Point(82, 80)
        Me.btnModify.Name = ScreensConstants.TextBtnModify
        Me.btnModify.Size = New System.Drawing.Size(57, 19)
        Me.btnModify.TabIndex = 4
        Me.btnModify.Text = TextConstants.TEXT_BTN_MODIFY
        Me.btnModify.UseVisualStyleBackColor = False
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymbol.Font = New System.Drawing.Font(ScreensConstants.DefaultFontFamilyName, 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(56, 8)
        Me.txtSymbol.MaxLength = 25
        Me.txtSymbol.Name = ScreensConstants.TextBoxSymbol
        Me.txtSymbol.Size = New System.Drawing.Size(150, 20)
        Me.txtSymbol.TabIndex = 0
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.Font = New System.Drawing.Font(ScreensConstants.DefaultFontFamilyName, 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(56, 32)
        Me.txtSeries.MaxLength = 2
        Me.txtSeries.Name = ScreensConstants.TextBoxSeries
        Me.txtSeries.Size = New System.Drawing.Size(150, 20)
        Me.txtSeries.TabIndex = 1
        Me.txtSeries.Visible = False
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font(ScreensConstants.DefaultFontFamilyName, 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.Name = ScreensConstants.LabelSymbol
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = MarketWatchConstants.TEXT_LABEL_SYMBOL_COLUMN
        '
        'cboExchanges
        '
        Me.cboExchanges.BackColor = System.Drawing.Color.White
        Me.cboExchanges.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchanges.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchanges.Font = New System.Drawing.Font(ScreensConstants.DefaultFontFamilyName, 8.25!)
        Me.cboExchanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchanges.IS_ReadOnly = False
        Me.cboExchanges.Location = New System.Drawing.Point(56, 56)
        Me.cboExchanges.Name = ScreensConstants.ComboBoxExchanges
        Me.cboExchanges.Size = New System.Drawing.Size(55, 21)
        Me.cboExchanges.TabIndex = 2
        Me.cboExchanges.Visible = False
        '
        'cboFind
        '
        Me.cboFind.BackColor = System.Drawing.Color.FromArgb(CType(CType(BOLT.MyGlobal.BtnBackColorRed, Byte), Integer), CType(CType(BOLT.MyGlobal.BtnBackColorGreen, Byte), Integer), CType(CType(BOLT.MyGlobal.BtnBackColorBlue, Byte), Integer))
        Me.cboFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboFind.Font = New System.Drawing.Font(ScreensConstants.DefaultFontFamilyName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cboFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboFind.Location = New System.Drawing.Point(6, 80)
        Me.cboFind.Name = ScreensConstants.TextBtnFind
        Me.cboFind.Size = New System.Drawing.Size(72, 19)
        Me.cboFind.TabIndex = 3
        Me.cboFind.Text = TextConstants.TEXT_BTN_FIND
        Me.cboFind.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(BOLT.MyGlobal.BtnBackColorRed, Byte), Integer), CType(CType(BOLT.MyGlobal.BtnBackColorGreen, Byte), Integer), CType(CType(BOLT.MyGlobal.BtnBackColorBlue, Byte), Integer))
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font(ScreensConstants.DefaultFontFamilyName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.Location = New System.Drawing.Point(6, 105)
        Me.btnCancel.Name = ScreensConstants.TextBtnCancel
        Me.btnCancel.Size = New System.Drawing.Size(72, 20)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = TextConstants.TEXT_BTN_CANCEL
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(BOLT.MyGlobal.ScreenBackColorRed, Byte), Integer), CType(CType(BOLT.MyGlobal.ScreenBackColorGreen, Byte), Integer), CType(CType(BOLT.MyGlobal.ScreenBackColorBlue, Byte), Integer))
        Me.ctlInheritedList.CheckBoxes = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(245, 0)
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = ScreensConstants.ControlInheritedList
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = AllScreens.AllScreenIdConstants.SCREEN_LIST_AUCTIONS
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(475, 451)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 1
        Me.ctlInheritedList.Title = TextConstants.TEXT_EMPTY_STRING
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'frmListBSEEGRAuction
        '
        Me.AcceptButton = Me.cboFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(720, 473)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(728, 368)
        Me.MyText = TextConstants.TEXT_LIST_AUCTION
        Me.Name = ScreensConstants.ScreenListAuction
        Me.Text = TextConstants.TEXT_LIST_AUCTION
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
