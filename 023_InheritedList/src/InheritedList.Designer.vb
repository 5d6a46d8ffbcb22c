Imports System.Data.SqlClient
Imports DataForStocks
Imports GUI
Imports GUI.Constants
Imports RecordSplitter
Imports CommonDialog
Imports Vs2010Renderers.Controls
Imports Utilities.UtilitiesHelper
Imports MyColorConfiguration
Imports Infrastructure.Logger
Imports Constants.General

Partial Class InheritedList
    Inherits ListView

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components) Is Nothing) Then
                components.Dispose()
            End If
            If (Not (cmPersistInfo) Is Nothing) Then
                cmPersistInfo.Dispose()
            End If
        End If
        GC.SuppressFinalize(Me)
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmPersistInfo As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntSaveSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSelectColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntGetColumnsWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveToTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCopy As ToolStripMenuItem
    Friend WithEvents mntSizeToFit As ToolStripMenuItem
    Friend WithEvents mntFitToHeader As ToolStripMenuItem
    Friend WithEvents mntSelectAll As ToolStripMenuItem
    Friend WithEvents mntDeSelectAll As ToolStripMenuItem
    Friend WithEvents mntMenuItemSeperator1 As ToolStripSeparator
    Friend WithEvents mntMenuItemSeperator2 As ToolStripSeparator
    Friend WithEvents mntToggleCheckBox As ToolStripMenuItem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()

        Me.cmPersistInfo = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Me.mntCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSelectColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntGetColumnsWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveToTextFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntMenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntDeSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntMenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntToggleCheckBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSizeToFit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntFitToHeader = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuspendLayout()
        '
        'cmPersistInfo
        '
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.mntCopy, Me.mntSaveSettings, Me.mntSelectColumns, Me.mntGetColumnsWidth, Me.mntSaveToTextFile, Me.mntSizeToFit, Me.mntFitToHeader})
        Me.cmPersistInfo.Items.Add(Me.mntMenuItemSeperator1)
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.mntSelectAll, Me.mntDeSelectAll})
        Me.cmPersistInfo.Items.Add(Me.mntMenuItemSeperator2)
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.mntToggleCheckBox})
        '
        'mntCopy
        '
        Me.mntCopy.ImageIndex = 0
        Me.mntCopy.Text = COPY_AS_LIST
        '
        'mntSaveSettings
        '
        Me.mntSaveSettings.ImageIndex = 1
        Me.mntSaveSettings.Text = SAVE_COLUMNS_SETTINGS_STRING
        '
        'mntSelectColumns
        '
        Me.mntSelectColumns.ImageIndex = 2
        Me.mntSelectColumns.Text = SELECT_COLUMNS_STRING
        '
        'mntGetColumnsWidth
        '
        Me.mntGetColumnsWidth.ImageIndex = 3
        Me.mntGetColumnsWidth.Text = GET_COLUMNS_WIDTH
        '
        'mntSaveToTextFile
        '
        Me.mntSaveToTextFile.ImageIndex = 4
        Me.mntSaveToTextFile.Text = SAVE_TO_TEXT_FILE
        '
        'mntSizeToFit
        '
        Me.mntSizeToFit.Name = SIZE_TO_FIT
        Me.mntSizeToFit.Size = New System.Drawing.Size(180, 22)
        Me.mntSizeToFit.Text = RESET_COLUMNS
        '
        'mntFitToHeader
        '
        Me.mntFitToHeader.Name = FIT_TO_Header
        Me.mntFitToHeader.Size = New System.Drawing.Size(180, 22)
        Me.mntFitToHeader.Text = FIT_HEADER_DATA
        '
        'mntMenuItemSeperator1
        '
        Me.mntMenuItemSeperator1.ImageIndex = 5
        Me.mntMenuItemSeperator1.Text = PARTIALSEP
        '
        'mntSelectAll
        '
        Me.mntSelectAll.ImageIndex = 6
        Me.mntSelectAll.Text = SELECT_ALL_STRING
        '
        'mntDeSelectAll
        '
        Me.mntDeSelectAll.ImageIndex = 7
        Me.mntDeSelectAll.Text = DESELECT_ALL_STRING
        '
        'mntMenuItemSeperator2
        '
        Me.mntMenuItemSeperator2.ImageIndex = 8
        Me.mntMenuItemSeperator2.Text = PARTIALSEP
        '
        'mntToggleCheckBox
        '
        Me.mntToggleCheckBox.ImageIndex = 9
        Me.mntToggleCheckBox.Text = SHOW_CHECK_BOX
        '
        'InheritedList
        '
        Me.AllowColumnReorder = True
        Me.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ContextMenuStrip = Me.cmPersistInfo
        Me.Font = New System.Drawing.Font(FONT_NAME, 11!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FullRowSelect = True
        Me.HideSelection = False
        Me.DoubleBuffered = True
        Me.View = System.Windows.Forms.View.Details
        Me.ResumeLayout(False)

    End Sub

End Class
