Imports GUI

Partial Class frmCorporateInfo
    Inherits cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblSymbol As cmpLabel
    Friend WithEvents ctlSymbols As AutoCompleteTextBox
    Friend WithEvents grpSymbolSelect As System.Windows.Forms.GroupBox
    Friend WithEvents btnOpenLinks As GUI.cmpButton
    Friend WithEvents lblCorporateAction As GUI.cmpLabel
    Friend WithEvents cboCorporateAction As GUI.cmpCombobox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        grpSymbolSelect = New System.Windows.Forms.GroupBox
        ctlSymbols = New GUI.AutoCompleteTextBox
        cboCorporateAction = New GUI.cmpCombobox(Me.components)
        lblCorporateAction = New GUI.cmpLabel(Me.components)
        lblSymbol = New GUI.cmpLabel(Me.components)
        lblExchange = New GUI.cmpLabel(Me.components)
        cboExchange = New GUI.cmpCombobox(Me.components)
        btnOpenLinks = New GUI.cmpButton(Me.components)
        grpSymbolSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSymbolSelect
        '
        grpSymbolSelect.Controls.Add(ctlSymbols)
        grpSymbolSelect.Controls.Add(cboCorporateAction)
        grpSymbolSelect.Controls.Add(lblCorporateAction)
        grpSymbolSelect.Controls.Add(lblSymbol)
        grpSymbolSelect.Controls.Add(lblExchange)
        grpSymbolSelect.Controls.Add(cboExchange)
        grpSymbolSelect.Controls.Add(btnOpenLinks)
        grpSymbolSelect.Location = New System.Drawing.Point(0, 0)
        grpSymbolSelect.Name = a.fn.큲큠()
        grpSymbolSelect.Size = New System.Drawing.Size(232, 128)
        grpSymbolSelect.TabIndex = 0
        grpSymbolSelect.TabStop = False
        '
        'ctlSymbols
        '
        ctlSymbols.BackColor = System.Drawing.Color.White
        ctlSymbols.Choices = New String(-1) {}
        ctlSymbols.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        ctlSymbols.ForeColor = System.Drawing.SystemColors.ControlText
        ctlSymbols.Location = New System.Drawing.Point(104, 40)
        ctlSymbols.Name = a.fn.쿼퀼()
        ctlSymbols.Size = New System.Drawing.Size(120, 21)
        ctlSymbols.TabIndex = 2
        '
        'cboCorporateAction
        '
        cboCorporateAction.BackColor = System.Drawing.Color.White
        cboCorporateAction.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        cboCorporateAction.ForeColor = System.Drawing.SystemColors.ControlText
        cboCorporateAction.Location = New System.Drawing.Point(106, 64)
        cboCorporateAction.Name = a.fn.큲쿾()
        cboCorporateAction.Size = New System.Drawing.Size(120, 21)
        cboCorporateAction.TabIndex = 3
        '
        'lblCorporateAction
        '
        lblCorporateAction.AutoSize = True
        lblCorporateAction.BackColor = System.Drawing.SystemColors.Control
        lblCorporateAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblCorporateAction.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblCorporateAction.ForeColor = System.Drawing.SystemColors.ControlText
        lblCorporateAction.Location = New System.Drawing.Point(3, 64)
        lblCorporateAction.Name = a.fn.큲퀔()
        lblCorporateAction.Size = New System.Drawing.Size(86, 13)
        lblCorporateAction.SkipBackColorOverride = False
        lblCorporateAction.SkipFontOverride = False
        lblCorporateAction.SkipForeColorOverride = False
        lblCorporateAction.TabIndex = 8
        lblCorporateAction.Text = a.fn.큵퀫()
        '
        'lblSymbol
        '
        lblSymbol.AutoSize = True
        lblSymbol.BackColor = System.Drawing.SystemColors.Control
        lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblSymbol.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        lblSymbol.Location = New System.Drawing.Point(2, 40)
        lblSymbol.Name = a.fn.퀈큚()
        lblSymbol.Size = New System.Drawing.Size(95, 13)
        lblSymbol.SkipBackColorOverride = False
        lblSymbol.SkipFontOverride = False
        lblSymbol.SkipForeColorOverride = False
        lblSymbol.TabIndex = 7
        lblSymbol.Text = a.fn.퀈퀃()
        '
        'lblExchange
        '
        lblExchange.AutoSize = True
        lblExchange.BackColor = System.Drawing.SystemColors.Control
        lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblExchange.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        lblExchange.Location = New System.Drawing.Point(2, 16)
        lblExchange.Name = a.fn.퀈큘()
        lblExchange.Size = New System.Drawing.Size(55, 13)
        lblExchange.SkipBackColorOverride = False
        lblExchange.SkipFontOverride = False
        lblExchange.SkipForeColorOverride = False
        lblExchange.TabIndex = 0
        lblExchange.Text = a.fn.큓퀧()
        '
        'cboExchange
        '
        cboExchange.BackColor = System.Drawing.Color.White
        cboExchange.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        cboExchange.Location = New System.Drawing.Point(106, 16)
        cboExchange.Name = a.fn.퀈퀡()
        cboExchange.Size = New System.Drawing.Size(120, 21)
        cboExchange.TabIndex = 1
        '
        'btnOpenLinks
        '
        btnOpenLinks.ChangeBackGroundImageAtRunTime = False
        btnOpenLinks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnOpenLinks.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        btnOpenLinks.Location = New System.Drawing.Point(104, 96)
        btnOpenLinks.Name = a.fn.큲퀚()
        btnOpenLinks.OverrideForeColor = False
        btnOpenLinks.Size = New System.Drawing.Size(120, 24)
        btnOpenLinks.TabIndex = 4
        btnOpenLinks.Text = a.fn.큲퀎()
        '
        'frmCorporateInfo
        '
        Me.AcceptButton = btnOpenLinks
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(232, 133)
        Me.Controls.Add(grpSymbolSelect)
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MyText = a.fn.큲퀿()
        Me.Name = a.fn.큲큆()
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = a.fn.큲퀿()
        Me.Controls.SetChildIndex(grpSymbolSelect, 0)
        grpSymbolSelect.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
