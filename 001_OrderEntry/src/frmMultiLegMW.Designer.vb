Partial Class frmMultiLegMW
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.QuickMenu = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Dim mnuVisualStudioRenderer As New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer()
        Me.AddRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveGreeksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnGetquotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditQuantityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrossToNetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditBSSideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FutureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExpOptionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertToQtyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseTBTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseTBTToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SquareByLTPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarketWatchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetPositionValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChangeBatchIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditOptionTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnalyzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendToTBTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseTBTPositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModifyOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertToQtyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.MonthlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncreaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DecreaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuarterlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YearlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HalfYeralyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetPnLRoWMultiLegMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetBSideMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSetPriceMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetPositionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetBaseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowBreakTheGlassToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocalLogOpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SetNoneMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.elementHostComplexOrders = New System.Windows.Forms.Integration.ElementHost()
        Me.QuickMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'QuickMenu
        '
        Me.QuickMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddRowsToolStripMenuItem, Me.SaveGreeksToolStripMenuItem, Me.btnGetquotes, Me.SendOrderToolStripMenuItem, Me.EditQuantityToolStripMenuItem, Me.GrossToNetToolStripMenuItem, Me.EditBSSideToolStripMenuItem, Me.FutureToolStripMenuItem, Me.ToolStripMenuItem30, Me.ToolStripSeparator10, Me.ExpOptionMenuItem, Me.ConvertToQtyToolStripMenuItem, Me.CloseTBTToolStripMenuItem, Me.MarketWatchToolStripMenuItem, Me.ToolStripSeparator3, Me.SetPositionValueToolStripMenuItem, Me.ToolStripMenuItem4, Me.ToolStripSeparator2, Me.ChangeBatchIDToolStripMenuItem, Me.ShowBreakTheGlassToolStripMenuItem, Me.EditOptionTypeToolStripMenuItem, Me.ToolStripSeparator1, Me.CloseTBTPositionToolStripMenuItem, Me.ModifyOrderToolStripMenuItem, Me.SendToTBTToolStripMenuItem, Me.ClearRowsToolStripMenuItem, Me.AnalyzeToolStripMenuItem, Me.ConvertToQtyToolStripMenuItem1, Me.ToolStripSeparator15})
        Me.QuickMenu.Name = "QuickMenu"
        mnuVisualStudioRenderer.RoundedEdges = True
        Me.QuickMenu.Renderer = mnuVisualStudioRenderer
        Me.QuickMenu.Size = New System.Drawing.Size(251, 712)
        '
        'ClearRowsToolStripMenuItem
        '
        Me.ClearRowsToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClearRowsToolStripMenuItem.Name = "ClearRowsToolStripMenuItem"
        Me.ClearRowsToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.ClearRowsToolStripMenuItem.Text = "Clear Rows"
        '
        'AddRowsToolStripMenuItem
        '
        Me.AddRowsToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.AddRowsToolStripMenuItem.Name = "AddRowsToolStripMenuItem"
        Me.AddRowsToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.AddRowsToolStripMenuItem.Text = "Add Rows"
        '
        'SaveGreeksToolStripMenuItem
        '
        Me.SaveGreeksToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.SaveGreeksToolStripMenuItem.Name = "SaveGreeksToolStripMenuItem"
        Me.SaveGreeksToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.SaveGreeksToolStripMenuItem.Text = "Save Greeks"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(247, 6)
        '
        'btnGetquotes
        '
        Me.btnGetquotes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.btnGetquotes.Name = "btnGetquotes"
        Me.btnGetquotes.Size = New System.Drawing.Size(250, 22)
        Me.btnGetquotes.Text = "Get quotes"
        '
        'SendOrderToolStripMenuItem
        '
        Me.SendOrderToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.SendOrderToolStripMenuItem.Name = "SendOrderToolStripMenuItem"
        Me.SendOrderToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.SendOrderToolStripMenuItem.Text = "Send Order"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(247, 6)
        '
        'CloseTBTPositionToolStripMenuItem
        '
        Me.CloseTBTPositionToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.CloseTBTPositionToolStripMenuItem.Name = "CloseTBTPositionToolStripMenuItem"
        Me.CloseTBTPositionToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.CloseTBTPositionToolStripMenuItem.Text = "Close TBT Position"
        Me.CloseTBTPositionToolStripMenuItem.Visible = False
        '
        'ModifyOrderToolStripMenuItem
        '
        Me.ModifyOrderToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.ModifyOrderToolStripMenuItem.Name = "ModifyOrderToolStripMenuItem"
        Me.ModifyOrderToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.ModifyOrderToolStripMenuItem.Text = "Modify Order"
        '
        'SendToTBTToolStripMenuItem
        '
        Me.SendToTBTToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.SendToTBTToolStripMenuItem.Name = "SendToTBTToolStripMenuItem"
        Me.SendToTBTToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.SendToTBTToolStripMenuItem.Text = "Send To TBT"
        '
        'CloseTBTToolStripMenuItem1
        '
        Me.CloseTBTToolStripMenuItem1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.CloseTBTToolStripMenuItem1.Name = "CloseTBTToolStripMenuItem1"
        Me.CloseTBTToolStripMenuItem1.Size = New System.Drawing.Size(250, 22)
        Me.CloseTBTToolStripMenuItem1.Text = "Close TBT"
        '
        'SquareByLTPToolStripMenuItem
        '
        Me.SquareByLTPToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.SquareByLTPToolStripMenuItem.Name = "SquareByLTPToolStripMenuItem"
        Me.SquareByLTPToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.SquareByLTPToolStripMenuItem.Text = "Square By LTP"
        '
        'CloseTBTToolStripMenuItem
        '
        Me.CloseTBTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseTBTToolStripMenuItem1, Me.SquareByLTPToolStripMenuItem})
        Me.CloseTBTToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.CloseTBTToolStripMenuItem.Name = "SquareByLTPToolStripMenuItem"
        Me.CloseTBTToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.CloseTBTToolStripMenuItem.Text = "Close TBT"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(247, 6)
        '
        'EditBSSideToolStripMenuItem
        '
        Me.EditBSSideToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.EditBSSideToolStripMenuItem.Name = "EditBSSideToolStripMenuItem"
        Me.EditBSSideToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        '
        'FutureToolStripMenuItem
        '
        Me.FutureToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.FutureToolStripMenuItem.Name = "FutureToolStripMenuItem"
        Me.FutureToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(250, 22)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(250, 22)
        '
        'MarketWatchToolStripMenuItem
        '
        Me.MarketWatchToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MarketWatchToolStripMenuItem.Name = "MarketWatchToolStripMenuItem"
        Me.MarketWatchToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.MarketWatchToolStripMenuItem.Text = "Market Watch"
        '
        'ConvertToQtyToolStripMenuItem
        '
        Me.ConvertToQtyToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.ConvertToQtyToolStripMenuItem.Name = "ConvertToQtyToolStripMenuItem"
        Me.ConvertToQtyToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.ConvertToQtyToolStripMenuItem.Text = "Convert To Qty"
        '
        'ConvertToQtyToolStripMenuItem1
        '
        Me.ConvertToQtyToolStripMenuItem1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.ConvertToQtyToolStripMenuItem1.Name = "ConvertToQtyToolStripMenuItem1"
        Me.ConvertToQtyToolStripMenuItem1.Size = New System.Drawing.Size(250, 22)
        Me.ConvertToQtyToolStripMenuItem1.Text = "Convert To Qty"
        Me.ConvertToQtyToolStripMenuItem1.Visible = False
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(247, 6)
        '
        'ChangeBatchIDToolStripMenuItem
        '
        Me.ChangeBatchIDToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.ChangeBatchIDToolStripMenuItem.Name = "ChangeBatchIDToolStripMenuItem"
        Me.ChangeBatchIDToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.ChangeBatchIDToolStripMenuItem.Text = "Manage Batch"
        '
        'AnalyzeToolStripMenuItem
        '
        Me.AnalyzeToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.AnalyzeToolStripMenuItem.Name = "AnalyzeToolStripMenuItem"
        Me.AnalyzeToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.AnalyzeToolStripMenuItem.Text = "Analyze"
        '
        'EditQuantityToolStripMenuItem
        '
        Me.EditQuantityToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.EditQuantityToolStripMenuItem.Name = "EditQuantityToolStripMenuItem"
        Me.EditQuantityToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.EditQuantityToolStripMenuItem.Text = "Edit Quantity"
        '
        'GrossToNetToolStripMenuItem
        '
        Me.GrossToNetToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.GrossToNetToolStripMenuItem.Name = "EditQuantityToolStripMenuItem"
        Me.GrossToNetToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.GrossToNetToolStripMenuItem.Text = "Gross To Net"
        '
        'CallToolStripMenuItem
        '
        Me.CallToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.CallToolStripMenuItem.Name = "CallToolStripMenuItem"
        Me.CallToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.CallToolStripMenuItem.Text = "Call"
        '
        'PutToolStripMenuItem
        '
        Me.PutToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.PutToolStripMenuItem.Name = "PutToolStripMenuItem"
        Me.PutToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.PutToolStripMenuItem.Text = "Put"
        '
        'EditOptionTypeToolStripMenuItem
        '
        Me.EditOptionTypeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CallToolStripMenuItem, Me.PutToolStripMenuItem})
        Me.EditOptionTypeToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.EditOptionTypeToolStripMenuItem.Name = "EditOptionTypeToolStripMenuItem"
        Me.EditOptionTypeToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.EditOptionTypeToolStripMenuItem.Text = "Edit Option Type"
        '
        'ExpOptionMenuItem
        '
        Me.ExpOptionMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MonthlyToolStripMenuItem, Me.IncreaseToolStripMenuItem, Me.DecreaseToolStripMenuItem, Me.QuarterlyToolStripMenuItem, Me.YearlyToolStripMenuItem, Me.HalfYeralyToolStripMenuItem})
        Me.ExpOptionMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.ExpOptionMenuItem.Name = "ExpOptionMenuItem"
        Me.ExpOptionMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.ExpOptionMenuItem.Text = "Expiry Option"
        '
        'MonthlyToolStripMenuItem
        '
        Me.MonthlyToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.MonthlyToolStripMenuItem.Name = "MonthlyToolStripMenuItem"
        Me.MonthlyToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.MonthlyToolStripMenuItem.Text = "Monthly"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(247, 6)
        '
        'QuarterlyToolStripMenuItem
        '
        Me.QuarterlyToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.QuarterlyToolStripMenuItem.Name = "QuarterlyToolStripMenuItem"
        Me.QuarterlyToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.QuarterlyToolStripMenuItem.Text = "Quarterly"
        '
        'HalfYeralyToolStripMenuItem
        '
        Me.HalfYeralyToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.HalfYeralyToolStripMenuItem.Name = "HalfYeralyToolStripMenuItem"
        Me.HalfYeralyToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.HalfYeralyToolStripMenuItem.Text = "Half Yeraly"
        '
        'YearlyToolStripMenuItem
        '
        Me.YearlyToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.YearlyToolStripMenuItem.Name = "YearlyToolStripMenuItem"
        Me.YearlyToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.YearlyToolStripMenuItem.Text = "Yearly"
        '
        'IncreaseToolStripMenuItem
        '
        Me.IncreaseToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.IncreaseToolStripMenuItem.Name = "IncreaseToolStripMenuItem"
        Me.IncreaseToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.IncreaseToolStripMenuItem.Text = "Increase"
        '
        'DecreaseToolStripMenuItem
        '
        Me.DecreaseToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.DecreaseToolStripMenuItem.Name = "DecreaseToolStripMenuItem"
        Me.DecreaseToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.DecreaseToolStripMenuItem.Text = "Decrease"
        '
        'SetPositionValueToolStripMenuItem
        '
        Me.SetPositionValueToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetPnLRoWMultiLegMenuItem, Me.SetBSideMenuItem, Me.btnSetPriceMenuItem, Me.SetPositionMenuItem, Me.SetBaseMenuItem, Me.SetNoneMenuItem})
        Me.SetPositionValueToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.SetPositionValueToolStripMenuItem.Name = "SetPositionValueToolStripMenuItem"
        Me.SetPositionValueToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.SetPositionValueToolStripMenuItem.Text = "Set Position Value"
        '
        'SetPnLRoWMultiLegMenuItem
        '
        Me.SetPnLRoWMultiLegMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.SetPnLRoWMultiLegMenuItem.Name = "SetPnLRoWMultiLegMenuItem"
        Me.SetPnLRoWMultiLegMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SetPnLRoWMultiLegMenuItem.Text = "Set PnL"
        '
        'SetBSideMenuItem
        '
        Me.SetBSideMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.SetBSideMenuItem.Name = "SetBSideMenuItem"
        Me.SetBSideMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SetBSideMenuItem.Text = "Set B/S"
        '
        'btnSetPriceMenuItem
        '
        Me.btnSetPriceMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.btnSetPriceMenuItem.Name = "btnSetPriceMenuItem"
        Me.btnSetPriceMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.btnSetPriceMenuItem.Text = "Set Price"
        '
        'SetPositionMenuItem
        '
        Me.SetPositionMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.SetPositionMenuItem.Name = "SetPositionMenuItem"
        Me.SetPositionMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SetPositionMenuItem.Text = "Set Position"
        '
        'SetBaseMenuItem
        '
        Me.SetBaseMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.SetBaseMenuItem.Name = "SetBaseMenuItem"
        Me.SetBaseMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SetBaseMenuItem.Text = "Set Base"
        '
        'SetNoneMenuItem
        '
        Me.SetNoneMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.SetNoneMenuItem.Name = "SetNoneMenuItem"
        Me.SetNoneMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SetNoneMenuItem.Text = "Set None"
        '
        'ShowBreakTheGlassToolStripMenuItem
        '
        Me.ShowBreakTheGlassToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.ShowBreakTheGlassToolStripMenuItem.Name = "ShowBreakTheGlassToolStripMenuItem"
        Me.ShowBreakTheGlassToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.ShowBreakTheGlassToolStripMenuItem.Text = "Show Break The Glass"
        '
        'elementHostComplexOrders
        '
        Me.elementHostComplexOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.elementHostComplexOrders.Location = New System.Drawing.Point(0, 0)
        Me.elementHostComplexOrders.Name = "elementHostComplexOrders"
        Me.elementHostComplexOrders.Size = New System.Drawing.Size(800, 450)
        Me.elementHostComplexOrders.TabIndex = 0
        Me.elementHostComplexOrders.Text = "elementHostComplexOrders"
        Me.elementHostComplexOrders.ContextMenuStrip = Me.QuickMenu
        Me.elementHostComplexOrders.Child = Nothing
        '
        'frmMultiLegMW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.elementHostComplexOrders)
        Me.Name = "MultiLegMW"
        Me.Text = "MultiLegMW"
        Me.KeyPreview = True
        Me.QuickMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents elementHostComplexOrders As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents ShowBreakTheGlassToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickMenu As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents AddRowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveGreeksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGetquotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendOrderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditQuantityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrossToNetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditBSSideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FutureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExpOptionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertToQtyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseTBTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseTBTToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SquareByLTPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketWatchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetPositionValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalyzeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSetPriceMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeBatchIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearRowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseTBTPositionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertToQtyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecreaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditOptionTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HalfYeralyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncreaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocalLogOpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ModifyOrderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonthlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuarterlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendToTBTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetBaseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetBSideMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetNoneMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetPnLRoWMultiLegMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetPositionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents YearlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
