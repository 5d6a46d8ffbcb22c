<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCorporateAnalysis
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.cboActions = New GUI.cmpCombobox(Me.components)
        Me.btnFetch = New GUI.cmpButton(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.lblnote = New GUI.cmpLabel(Me.components)
        Me.chkUnExpiredOnly = New GUI.cmpCheckbox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 92.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 157.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 149.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboActions, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFetch, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ctlInheritedList, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSymbol, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkUnExpiredOnly, 4, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(967, 379)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'CmpLabel1
        '
        Me.CmpLabel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 2)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(58, 28)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = True
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 1
        Me.CmpLabel1.Text = "Corporate Actions"
        '
        'cboActions
        '
        Me.cboActions.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboActions.BackColor = System.Drawing.Color.White
        Me.cboActions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboActions.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboActions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboActions.FormattingEnabled = True
        Me.cboActions.IS_ReadOnly = False
        Me.cboActions.Location = New System.Drawing.Point(95, 5)
        Me.cboActions.Name = "cboActions"
        Me.cboActions.Size = New System.Drawing.Size(150, 22)
        Me.cboActions.TabIndex = 2
        '
        'btnFetch
        '
        Me.btnFetch.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnFetch.ChangeBackGroundImageAtRunTime = False
        Me.btnFetch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFetch.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFetch.Location = New System.Drawing.Point(574, 3)
        Me.btnFetch.Name = "btnFetch"
        Me.btnFetch.OverrideForeColor = False
        Me.btnFetch.Size = New System.Drawing.Size(90, 26)
        Me.btnFetch.TabIndex = 6
        Me.btnFetch.Text = "&Fetch"
        Me.btnFetch.UseVisualStyleBackColor = True
        '
        'CmpLabel2
        '
        Me.CmpLabel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(259, 9)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(42, 14)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = True
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 3
        Me.CmpLabel2.Text = "Symbol"
        '
        'txtSymbol
        '
        Me.txtSymbol.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.FormattingEnabled = True
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(315, 5)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(143, 22)
        Me.txtSymbol.TabIndex = 4
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.CheckBoxes = False
        Me.ctlInheritedList.ColumnsChanged = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.ctlInheritedList, 6)
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.White
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.IsCollapsed = False
        Me.ctlInheritedList.IsSkipOverrideBackColor = False
        Me.ctlInheritedList.IsSkipOverrideFont = False
        Me.ctlInheritedList.IsSkipOverrideForeColor = False
        Me.ctlInheritedList.IsTotalIncluded = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(3, 35)
        Me.ctlInheritedList.MaxID = CType(0, Long)
        Me.ctlInheritedList.MaxIdColumnIndex = 0
        Me.ctlInheritedList.MaxIdColumnName = Nothing
        Me.ctlInheritedList.Name = "ctlInheritedList"
        CType(Me.ctlInheritedList.OverlayText, FasTradeListview.TextAdornment).TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.RetainListViewEvenAfterClosingForm = False
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.SelectAllOnControlA = False
        Me.ctlInheritedList.SelectColumnsMenuStaysOpen = False
        Me.ctlInheritedList.SelectColumnsOnRightClick = False
        Me.ctlInheritedList.SelectColumnsOnRightClickBehaviour = FasTradeListview.ObjectListView.ColumnSelectBehaviour.None
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowContextMenu = True
        Me.ctlInheritedList.ShowFilterMenuOnRightClick = False
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowListviewColorSetting = False
        Me.ctlInheritedList.ShowSaveSettings = False
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = False
        Me.ctlInheritedList.Size = New System.Drawing.Size(961, 341)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 8
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'lblnote
        '
        Me.lblnote.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblnote.AutoSize = True
        Me.lblnote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblnote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblnote.Location = New System.Drawing.Point(368, 8)
        Me.lblnote.Name = "lblnote"
        Me.lblnote.Size = New System.Drawing.Size(0, 13)
        Me.lblnote.SkipBackColorOverride = False
        Me.lblnote.SkipFontOverride = False
        Me.lblnote.SkipForeColorOverride = False
        Me.lblnote.TabIndex = 10
        '
        'chkUnExpiredOnly
        '
        Me.chkUnExpiredOnly.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkUnExpiredOnly.AutoSize = True
        Me.chkUnExpiredOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkUnExpiredOnly.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkUnExpiredOnly.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkUnExpiredOnly.Location = New System.Drawing.Point(464, 7)
        Me.chkUnExpiredOnly.Name = "chkUnExpiredOnly"
        Me.chkUnExpiredOnly.Size = New System.Drawing.Size(97, 18)
        Me.chkUnExpiredOnly.SkipBackColorOverride = False
        Me.chkUnExpiredOnly.SkipFontOverride = True
        Me.chkUnExpiredOnly.SkipForeColorOverride = False
        Me.chkUnExpiredOnly.TabIndex = 5
        Me.chkUnExpiredOnly.Text = "UnExpired only"
        Me.chkUnExpiredOnly.UseVisualStyleBackColor = False
        '
        'frmCorporateAnalysis
        '
        Me.AcceptButton = Me.btnFetch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(967, 406)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MyText = "Corporate Analysis"
        Me.Name = "frmCorporateAnalysis"
        Me.Text = "Corporate Analysis"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents cboActions As GUI.cmpCombobox
    Friend WithEvents btnFetch As GUI.cmpButton
    Friend WithEvents lblnote As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents chkUnExpiredOnly As GUI.cmpCheckbox
End Class
