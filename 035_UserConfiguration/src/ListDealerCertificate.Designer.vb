Imports GUI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListDealerCertificate
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmdClose As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents ctlInheritedList As SearchControl.SearchControl
    Friend WithEvents ctlSearchControl As InheritedList.InheritedList
    Friend WithEvents pnlDealerCertificate As GUI.cmpPanel
    Friend WithEvents ctlDealerCertificate As UserConfiguration.DealerCertificate
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents pnlButtons As GUI.cmpPanel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdClose = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.ctlSearchControl = New InheritedList.InheritedList()
        Me.ctlInheritedList = New SearchControl.SearchControl()
        Me.pnlDealerCertificate = New GUI.cmpPanel(Me.components)
        Me.ctlDealerCertificate = New UserConfiguration.DealerCertificate()
        Me.pnlFind.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlDealerCertificate.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.ChangeBackGroundImageAtRunTime = False
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdClose.ForeColor = System.Drawing.Color.White
        Me.cmdClose.Location = New System.Drawing.Point(160, 89)
        Me.cmdClose.Name = enText.ec("嬻媧渫娮掞弾")
        Me.cmdClose.OverrideForeColor = False
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = enText.ec("无媼漿弾受春戉")
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.ForeColor = System.Drawing.Color.White
        Me.btnEdit.Location = New System.Drawing.Point(160, 61)
        Me.btnEdit.Name = enText.ec("嬻媧渫娮掱弾")
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(64, 24)
        Me.btnEdit.TabIndex = 4
        Me.btnEdit.Text = enText.ec("戊崰恵恧")
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(16, 61)
        Me.btnFind.Name = enText.ec("嬻媧渫娮扞弾")
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(64, 24)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = enText.ec("删宸惸心")
        '
        'pnlFind
        '
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Window
        Me.pnlFind.Controls.Add(Me.pnlButtons)
        Me.pnlFind.Controls.Add(Me.ctlInheritedList)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFind.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 0)
        Me.pnlFind.Name = enText.ec("嬻媧渫娮扖弾")
        Me.pnlFind.Size = New System.Drawing.Size(260, 555)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.SkipForeColorOverride = False
        Me.pnlFind.TabIndex = 0
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(88, 61)
        Me.btnAdd.Name = enText.ec("魂媸渫娮扖弾")
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(64, 24)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = enText.ec("磠徕恵恧")
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.Account = enText.ec("愓")
        Me.ctlInheritedList.Aggregate = False
        Me.ctlInheritedList.BackColor = System.Drawing.SystemColors.Window
        Me.ctlInheritedList.DisableBuyIntra = True
        Me.ctlInheritedList.DisableFields = True
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlInheritedList.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!)
        Me.ctlInheritedList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlInheritedList.Group = True
        Me.ctlInheritedList.Individual = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.LoginDetails = Nothing
        Me.ctlInheritedList.Name = enText.ec("嬻媧渫娮扐弾")
        Me.ctlInheritedList.SelectedAccount = enText.ec("愓")
        Me.ctlInheritedList.SelectedBuySell = enText.ec("戓")
        Me.ctlInheritedList.SelectedDisplayExpiryDate = enText.ec("愓")
        Me.ctlInheritedList.SelectedDisplayStrikePrice = enText.ec("愓")
        Me.ctlInheritedList.selectedExchange = enText.ec("愓")
        Me.ctlInheritedList.SelectedExchangeId = enText.ec("戓")
        Me.ctlInheritedList.SelectedId = enText.ec("愓")
        Me.ctlInheritedList.SelectedInstrumentName = enText.ec("愓")
        Me.ctlInheritedList.selectedMarket = enText.ec("愓")
        Me.ctlInheritedList.SelectedMarketId = enText.ec("戓")
        Me.ctlInheritedList.SelectedOptionType = enText.ec("愓")
        Me.ctlInheritedList.selectedSegment = enText.ec("愓")
        Me.ctlInheritedList.SelectedSegmentId = enText.ec("愓")
        Me.ctlInheritedList.SelectedSeries = enText.ec("愓")
        Me.ctlInheritedList.SelectedSymbol = enText.ec("愓")
        Me.ctlInheritedList.ShowAccount = True
        Me.ctlInheritedList.ShowAggregate = False
        Me.ctlInheritedList.ShowBackOfficeNProfile = True
        Me.ctlInheritedList.ShowBuySell = False
        Me.ctlInheritedList.ShowDeliverySegments = False
        Me.ctlInheritedList.ShowExchange = True
        Me.ctlInheritedList.ShowExpiryDate = False
        Me.ctlInheritedList.ShowId = True
        Me.ctlInheritedList.ShowInstrumentType = False
        Me.ctlInheritedList.ShowIntraDay = False
        Me.ctlInheritedList.ShowIntraDayBuySell = False
        Me.ctlInheritedList.ShowMarket = True
        Me.ctlInheritedList.ShowOptionType = False
        Me.ctlInheritedList.ShowProfile = False
        Me.ctlInheritedList.ShowSegment = True
        Me.ctlInheritedList.ShowSeries = False
        Me.ctlInheritedList.ShowStrikePrice = True
        Me.ctlInheritedList.ShowSymbol = False
        Me.ctlInheritedList.ShowUserTypeSelection = False
        Me.ctlInheritedList.Size = New System.Drawing.Size(260, 285)
        Me.ctlInheritedList.SkipOverride = False
        Me.ctlInheritedList.TabIndex = 0
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.AllowColumnReorder = True
        Me.ctlSearchControl.AllowTextFileSaveOption = False
        Me.ctlSearchControl.AutoAdjustSize = False
        Me.ctlSearchControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlSearchControl.ControlIndex = CType(1, Short)
        Me.ctlSearchControl.DisableRightClick = False
        Me.ctlSearchControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlSearchControl.FetchNSaveToZALRORO = False
        Me.ctlSearchControl.Font = New System.Drawing.Font(enText.ec("嬻媧爭弾戰拙束"), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlSearchControl.ForeColor = System.Drawing.Color.Black
        Me.ctlSearchControl.FullRowSelect = True
        Me.ctlSearchControl.GridLines = True
        Me.ctlSearchControl.HideSelection = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(260, 216)
        Me.ctlSearchControl.MultiSelect = False
        Me.ctlSearchControl.Name = enText.ec("嬻媧爭弾戰拙条")
        Me.ctlSearchControl.RowIndexOfTotals = -1
        Me.ctlSearchControl.SaveCheckBoxColumn = False
        Me.ctlSearchControl.ScreenId = enText.ec("戓")
        Me.ctlSearchControl.ShowGetColumnsWidth = False
        Me.ctlSearchControl.ShowSaveSettings = True
        Me.ctlSearchControl.ShowSaveToTextFile = True
        Me.ctlSearchControl.ShowSelectColumns = True
        Me.ctlSearchControl.Size = New System.Drawing.Size(740, 339)
        Me.ctlSearchControl.stopFlicker = False
        Me.ctlSearchControl.TabIndex = 1
        Me.ctlSearchControl.Title = enText.ec("愓")
        Me.ctlSearchControl.TotalIncluded = False
        Me.ctlSearchControl.UseCompatibleStateImageBehavior = False
        Me.ctlSearchControl.View = System.Windows.Forms.View.Details
        '
        'pnlDealerCertificate
        '
        Me.pnlDealerCertificate.BackColor = System.Drawing.SystemColors.Window
        Me.pnlDealerCertificate.Controls.Add(Me.ctlDealerCertificate)
        Me.pnlDealerCertificate.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDealerCertificate.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDealerCertificate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlDealerCertificate.Location = New System.Drawing.Point(260, 0)
        Me.pnlDealerCertificate.Name = enText.ec("嬻媧瘞愳弾戰拙杴弾")
        Me.pnlDealerCertificate.Size = New System.Drawing.Size(740, 216)
        Me.pnlDealerCertificate.SkipBackColorOverride = False
        Me.pnlDealerCertificate.SkipForeColorOverride = False
        Me.pnlDealerCertificate.TabIndex = 2
        '
        'ctlDealerCertificate
        '
        Me.ctlDealerCertificate.AutoScroll = True
        Me.ctlDealerCertificate.BackColor = System.Drawing.SystemColors.Window
        Me.ctlDealerCertificate.BrokerId = 0
        Me.ctlDealerCertificate.CallingForm = Nothing
        Me.ctlDealerCertificate.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlDealerCertificate.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!)
        Me.ctlDealerCertificate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlDealerCertificate.Id = 0
        Me.ctlDealerCertificate.IsMdiChild = False
        Me.ctlDealerCertificate.ListDealerCertificate = Nothing
        Me.ctlDealerCertificate.Location = New System.Drawing.Point(0, 0)
        Me.ctlDealerCertificate.Name = enText.ec("嬻媧瘞愳弾戰拙杸弾")
        Me.ctlDealerCertificate.ProfileId = Nothing
        Me.ctlDealerCertificate.ProfileName = Nothing
        Me.ctlDealerCertificate.ProfileVisible = False
        Me.ctlDealerCertificate.SecurityGroup = 0
        Me.ctlDealerCertificate.Size = New System.Drawing.Size(740, 216)
        Me.ctlDealerCertificate.SkipOverride = False
        Me.ctlDealerCertificate.TabIndex = 0
        Me.ctlDealerCertificate.Type = 0
        Me.ctlDealerCertificate.UseAcceptButton = True
        Me.ctlDealerCertificate.UseCancelButton = True
        Me.ctlDealerCertificate.UserLevel = 0
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(88, 89)
        Me.btnDelete.Name = enText.ec("魂媸渫璻掞弾")
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = enText.ec("册删宸惸忄")
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Window
        Me.pnlButtons.Controls.Add(Me.btnEdit)
        Me.pnlButtons.Controls.Add(Me.btnFind)
        Me.pnlButtons.Controls.Add(Me.btnAdd)
        Me.pnlButtons.Controls.Add(Me.btnDelete)
        Me.pnlButtons.Controls.Add(Me.cmdClose)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 285)
        Me.pnlButtons.Name = enText.ec("嬻媧渫電弾戲愲弾")
        Me.pnlButtons.Size = New System.Drawing.Size(260, 129)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 1
        '
        'ListDealerCertificate
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.ctlSearchControl)
        Me.Controls.Add(Me.pnlDealerCertificate)
        Me.Controls.Add(Me.pnlFind)
        Me.Font = New System.Drawing.Font(enText.ec("亓媲湲弽庽戔拪訋"), 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = enText.ec("嬻媧渫嬞掟戧诪訩")
        Me.Size = New System.Drawing.Size(1000, 555)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.pnlDealerCertificate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
