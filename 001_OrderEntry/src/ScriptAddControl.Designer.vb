Partial Class ScriptAddControl
    Inherits GUI.cmpUserControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelectorNew
    Friend WithEvents ctlEQContractSelector As ContractSelector.EQContractSelector
    Friend WithEvents ctlSlbContractSelector As ContractSelector.SLBContractSelector
    Friend WithEvents ctlRepoContractSelector As ContractSelector.REPOContractSelector
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents cboContractType As GUI.cmpCombobox
    Friend WithEvents btnSecuritySearch As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.cboContractType = New GUI.cmpCombobox(Me.components)
        Me.ctlEQContractSelector = New ContractSelector.EQContractSelector()
        Me.ctlContractSelector = New ContractSelector.ContractSelectorNew()
        Me.ctlRepoContractSelector = New ContractSelector.REPOContractSelector()
        Me.ctlSlbContractSelector = New ContractSelector.SLBContractSelector()
        Me.btnSecuritySearch = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(142, 0)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(98, 21)
        Me.cboMarket.TabIndex = 2
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(71, 0)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(70, 21)
        Me.cboExchange.TabIndex = 1
        '
        'cboContractType
        '
        Me.cboContractType.BackColor = System.Drawing.Color.White
        Me.cboContractType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContractType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboContractType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboContractType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboContractType.IS_ReadOnly = False
        Me.cboContractType.Items.AddRange(New Object() {"Normal", Constants.General.MENU_ITEM_CASH})
        Me.cboContractType.Location = New System.Drawing.Point(6, 0)
        Me.cboContractType.Name = "cboContractType"
        Me.cboContractType.Size = New System.Drawing.Size(64, 21)
        Me.cboContractType.TabIndex = 0
        '
        'ctlEQContractSelector
        '
        Me.ctlEQContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlEQContractSelector.ChangeStrikeNOptionOnExpiryDate = "False"
        Me.ctlEQContractSelector.ContractSelectorResize = False
        Me.ctlEQContractSelector.ContractSymbol = New String(-1) {}
        Me.ctlEQContractSelector.CurrentToken = 0
        Me.ctlEQContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlEQContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlEQContractSelector.Location = New System.Drawing.Point(238, 0)
        Me.ctlEQContractSelector.Name = "ctlEQContractSelector"
        Me.ctlEQContractSelector.ShowNameInSymbol = False
        Me.ctlEQContractSelector.Size = New System.Drawing.Size(488, 21)
        Me.ctlEQContractSelector.SkipOverride = False
        Me.ctlEQContractSelector.Symbol = ""
        Me.ctlEQContractSelector.TabIndex = 3
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.Location = New System.Drawing.Point(238, 0)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.Size = New System.Drawing.Size(700, 21)
        Me.ctlContractSelector.TabIndex = 8
        '
        'ctlRepoContractSelector
        '
        Me.ctlRepoContractSelector.AutoSize = True
        Me.ctlRepoContractSelector.CurrentToken = 0
        Me.ctlRepoContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRepoContractSelector.Location = New System.Drawing.Point(238, 0)
        Me.ctlRepoContractSelector.MaturityDate = ""
        Me.ctlRepoContractSelector.Name = "ctlRepoContractSelector"
        Me.ctlRepoContractSelector.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.ctlRepoContractSelector.RepoTenure = ""
        Me.ctlRepoContractSelector.RepoType = ""
        Me.ctlRepoContractSelector.SecurityType = ""
        Me.ctlRepoContractSelector.SettlementType = ""
        Me.ctlRepoContractSelector.Size = New System.Drawing.Size(500, 21)
        Me.ctlRepoContractSelector.SkipOverride = True
        Me.ctlRepoContractSelector.Symbol = ""
        Me.ctlRepoContractSelector.TabIndex = 9
        '
        'ctlSlbContractSelector
        '
        Me.ctlSlbContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlSlbContractSelector.ExpiryDates = Nothing
        Me.ctlSlbContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSlbContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSlbContractSelector.IsBlankExpiryAllow = False
        Me.ctlSlbContractSelector.Location = New System.Drawing.Point(238, 0)
        Me.ctlSlbContractSelector.MakeLablesBold = False
        Me.ctlSlbContractSelector.Name = "ctlSlbContractSelector"
        Me.ctlSlbContractSelector.Size = New System.Drawing.Size(850, 21)
        Me.ctlSlbContractSelector.SkipOverride = False
        Me.ctlSlbContractSelector.StrikePrices = Nothing
        Me.ctlSlbContractSelector.Symbol = ""
        Me.ctlSlbContractSelector.TabIndex = 4
        '
        'btnSecuritySearch
        '
        Me.btnSecuritySearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSecuritySearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.btnSecuritySearch.Location = New System.Drawing.Point(1078, 0)
        Me.btnSecuritySearch.Name = "btnSecuritySearch"
        Me.btnSecuritySearch.OverrideForeColor = False
        Me.btnSecuritySearch.Size = New System.Drawing.Size(120, 21)
        Me.btnSecuritySearch.Text = "Search"
        Me.btnSecuritySearch.Visible = True
        Me.btnSecuritySearch.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(1200, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(75, 21)
        Me.btnClose.Text = "Close"
        Me.btnClose.Visible = True
        Me.btnClose.TabIndex = 5
        '
        'ScriptAddControl
        '
        Me.Controls.Add(Me.ctlSlbContractSelector)
        Me.Controls.Add(Me.ctlEQContractSelector)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.cboContractType)
        Me.Controls.Add(Me.cboExchange)
        Me.Controls.Add(Me.cboMarket)
        Me.Controls.Add(Me.ctlRepoContractSelector)
        Me.Controls.Add(Me.btnSecuritySearch)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ScriptAddControl"
        Me.Size = New System.Drawing.Size(1600, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
