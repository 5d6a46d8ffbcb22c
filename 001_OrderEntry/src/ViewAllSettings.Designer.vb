<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewAllSettings
    Inherits System.Windows.Forms.Form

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

        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"All", "All", "All", "All", "All"}, -1)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"All", "All"}, -1)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"All", "All", "All"}, -1)
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.clmExchange = New System.Windows.Forms.ColumnHeader()
        Me.clmMarket = New System.Windows.Forms.ColumnHeader()
        Me.clmMaxOrderQty = New System.Windows.Forms.ColumnHeader()
        Me.clmMinOrderQty = New System.Windows.Forms.ColumnHeader()
        Me.clmMaxOrderValue = New System.Windows.Forms.ColumnHeader()
        Me.clmPriceAlert = New System.Windows.Forms.ColumnHeader()
        Me.clmPromptOnTradeGroup = New System.Windows.Forms.ColumnHeader()
        Me.clmControlOnOrderEntry = New System.Windows.Forms.ColumnHeader()
        Me.clmCustomizedOrderEntry = New System.Windows.Forms.ColumnHeader()
        Me.clmShowOrderDetails = New System.Windows.Forms.ColumnHeader()
        Me.clmFreshOrder = New System.Windows.Forms.ColumnHeader()
        Me.clmModification = New System.Windows.Forms.ColumnHeader()
        Me.clmCancellation = New System.Windows.Forms.ColumnHeader()
        Me.clmMarketOrderAlert = New System.Windows.Forms.ColumnHeader()
        Me.clmOrderlotsQty = New System.Windows.Forms.ColumnHeader()
        Me.clmDqtyPercentage = New System.Windows.Forms.ColumnHeader()
        Me.clmFractionDecimalValue = New System.Windows.Forms.ColumnHeader()
        Me.clmUseDefualtPercentage = New System.Windows.Forms.ColumnHeader()
        Me.clmAccPrefix = New System.Windows.Forms.ColumnHeader()
        Me.clmRetainLastClient = New System.Windows.Forms.ColumnHeader()
        Me.clmProClient = New System.Windows.Forms.ColumnHeader()
        Me.clmProductType = New System.Windows.Forms.ColumnHeader()
        Me.clmOrderType = New System.Windows.Forms.ColumnHeader()
        Me.clmOrderValidity = New System.Windows.Forms.ColumnHeader()
        Me.clmSetFocusOnControl = New System.Windows.Forms.ColumnHeader()
        Me.clmTransactionCode = New System.Windows.Forms.ColumnHeader()
        Me.clmTrigPriceAlert = New System.Windows.Forms.ColumnHeader()
        Me.clmCstmEntryFirstKey = New System.Windows.Forms.ColumnHeader()
        Me.clmCstmSecondEntryKey = New System.Windows.Forms.ColumnHeader()
        Me.clmRetainLastClientVal = New System.Windows.Forms.ColumnHeader()
        Me.clmClientId = New System.Windows.Forms.ColumnHeader()
        Me.clmDVQty = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.LightGray
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmExchange, Me.clmMarket, Me.clmTransactionCode, Me.clmMaxOrderQty, Me.clmMinOrderQty, Me.clmMaxOrderValue, Me.clmPriceAlert, Me.clmTrigPriceAlert, Me.clmShowOrderDetails, Me.clmControlOnOrderEntry, Me.clmPromptOnTradeGroup, Me.clmCustomizedOrderEntry, Me.clmCstmEntryFirstKey, Me.clmCstmSecondEntryKey, Me.clmFreshOrder, Me.clmModification, Me.clmCancellation, Me.clmMarketOrderAlert, Me.clmOrderlotsQty, Me.clmDVQty, Me.clmDqtyPercentage, Me.clmFractionDecimalValue, Me.clmUseDefualtPercentage, Me.clmAccPrefix, Me.clmRetainLastClient, Me.clmRetainLastClientVal, Me.clmClientId, Me.clmProClient, Me.clmProductType, Me.clmOrderType, Me.clmOrderValidity, Me.clmSetFocusOnControl})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.GridLines = True
        ListViewItem5.UseItemStyleForSubItems = False
        Me.ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem3, ListViewItem4, ListViewItem5})
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(895, 493)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'clmExchange
        '
        Me.clmExchange.Text = "Exchange"
        '
        'clmMarket
        '
        Me.clmMarket.Text = "Market"
        '
        'clmMaxOrderQty
        '
        Me.clmMaxOrderQty.Text = "MaxOrderQty"
        Me.clmMaxOrderQty.Width = 68
        '
        'clmMinOrderQty
        '
        Me.clmMinOrderQty.Text = "Min OrderQty"
        Me.clmMinOrderQty.Width = 114
        '
        'clmMaxOrderValue
        '
        Me.clmMaxOrderValue.Text = "AccountPrefix"
        Me.clmMaxOrderValue.Width = 104
        '
        'clmPriceAlert
        '
        Me.clmPriceAlert.Text = "Client Entry"
        Me.clmPriceAlert.Width = 95
        '
        'clmPromptOnTradeGroup
        '
        Me.clmPromptOnTradeGroup.Text = "ProClient "
        Me.clmPromptOnTradeGroup.Width = 87
        '
        'clmControlOnOrderEntry
        '
        Me.clmControlOnOrderEntry.Text = "ProductType"
        Me.clmControlOnOrderEntry.Width = 104
        '
        'clmCustomizedOrderEntry
        '
        Me.clmCustomizedOrderEntry.Text = "OrderType"
        '
        'clmShowOrderDetails
        '
        Me.clmShowOrderDetails.Text = "Order Valid"
        Me.clmShowOrderDetails.Width = 92
        '
        'clmFreshOrder
        '
        Me.clmFreshOrder.Text = "PODate"
        '
        'clmModification
        '
        Me.clmModification.Text = "Freeze"
        '
        'clmCancellation
        '
        Me.clmCancellation.Text = "Modification"
        '
        'clmMarketOrderAlert
        '
        Me.clmMarketOrderAlert.Text = "Cancellation"
        Me.clmMarketOrderAlert.Width = 61
        '
        'clmOrderlotsQty
        '
        Me.clmOrderlotsQty.Text = "MktOrderAlert"
        '
        'clmDqtyPercentage
        '
        Me.clmDqtyPercentage.Text = "Modification"
        '
        'clmFractionDecimalValue
        '
        Me.clmFractionDecimalValue.Text = "Dqty { %, Mn3 }"
        '
        'clmUseDefualtPercentage
        '
        Me.clmUseDefualtPercentage.Text = "Fraction DecimalValue"
        '
        'clmAccPrefix
        '
        Me.clmAccPrefix.Text = "UseDefaults"
        '
        'clmRetainLastClient
        '
        Me.clmRetainLastClient.Text = "Focus."
        '
        'clmProClient
        '
        Me.clmProClient.Text = "Max.OrderVal"
        '
        'clmProductType
        '
        Me.clmProductType.Text = "TranCode"
        '
        'clmOrderType
        '
        Me.clmOrderType.Text = "TrigPriceAlert"
        '
        'clmOrderValidity
        '
        Me.clmOrderValidity.Text = "CstmEntryFirstKey"
        '
        'clmSetFocusOnControl
        '
        Me.clmSetFocusOnControl.Text = "CstmEntrySecondKey"
        '
        'clmTransactionCode
        '
        Me.clmTransactionCode.Text = "RetainLastClientVal"
        '
        'clmTrigPriceAlert
        '
        Me.clmTrigPriceAlert.Text = "ClientId"
        Me.clmTrigPriceAlert.Width = 88
        '
        'clmCstmEntryFirstKey
        '
        Me.clmCstmEntryFirstKey.Text = "DVQty"
        '
        'clmCstmSecondEntryKey
        '
        Me.clmCstmSecondEntryKey.Text = ""
        '
        'clmRetainLastClientVal
        '
        Me.clmRetainLastClientVal.Text = ""
        '
        'clmClientId
        '
        Me.clmClientId.Text = ""
        '
        'clmDVQty
        '
        Me.clmDVQty.Text = ""
        '
        'ViewAllSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(895, 493)
        Me.Controls.Add(Me.ListView1)
        Me.Name = "ViewAllSettings"
        Me.Text = "ViewAllSettings"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents clmExchange As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmMarket As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmMaxOrderQty As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmMinOrderQty As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmPriceAlert As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmPromptOnTradeGroup As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmControlOnOrderEntry As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCustomizedOrderEntry As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmShowOrderDetails As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmFreshOrder As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmModification As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCancellation As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmMarketOrderAlert As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmOrderlotsQty As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmDqtyPercentage As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmFractionDecimalValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmUseDefualtPercentage As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmAccPrefix As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmRetainLastClient As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmProClient As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmProductType As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmOrderType As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmOrderValidity As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmSetFocusOnControl As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmMaxOrderValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTransactionCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTrigPriceAlert As ColumnHeader
    Friend WithEvents clmCstmEntryFirstKey As ColumnHeader
    Friend WithEvents clmCstmSecondEntryKey As ColumnHeader
    Friend WithEvents clmRetainLastClientVal As ColumnHeader
    Friend WithEvents clmClientId As ColumnHeader
    Friend WithEvents clmDVQty As ColumnHeader
End Class
