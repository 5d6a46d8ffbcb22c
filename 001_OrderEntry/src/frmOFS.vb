' Builds an OFS order window in code and sends a new or changed order to the server. The
' constructor stacks labelled fields through AddField, one row per field. The Mode property locks
' the fields that identify an order. EditOrder fills the fields from an order in the book. Submit
' checks quantity and price and pairs field names with values. It then picks the add or edit
' servlet by mode and parses the reply. The window closes only on the success flag, and both
' buttons raise OrderSent with the outcome.
Imports CommonDialog
Imports Constants
Imports RecordSplitter

''' <summary>
''' Order entry for an offer for sale (OFS): a bid for the offered security at a price and
''' quantity, in the bidder's category, placed or modified on the server as an order of the OFS
''' market. OrderSent tells the main window the window may go; ForceFullOrderSent carries the
''' server's reply for its message bar.
''' </summary>
Public Class frmOFS
    Inherits GUI.cmpForm

    ''' <summary>
    ''' An OFS order as the order book hands it to the window: the order's fields with the OFS
    ''' ones (bidder category, CP, custodian and CA codes).
    ''' </summary>
    Public Class OFSOrderEntry
        Inherits OrderEntry.OrderInfo

        ''' <summary>
        ''' EditOrder copies these into the form only when the order it receives is of this type.
        ''' </summary>
        Public Property Symbol As String
        Public Property ClientType As String
        Public Property CPCode As String
        Public Property CustodianCode As String
        Public Property CACode As String
    End Class

    Public Event OrderSent(ByVal pblnOrderSent As Boolean)
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    ''' <summary>
    ''' Starts as Add, so a fresh window creates a new order. Assigning this field directly changes
    ''' the servlet but not which fields are enabled; only the Mode property updates both.
    ''' </summary>
    Private mintMode As OrderEntry.CashOrderEntry.MODES = OrderEntry.CashOrderEntry.MODES.Add
    ''' <summary>
    ''' Stays Nothing in add mode or when EditOrder gets a plain OrderInfo, and then Submit sends an
    ''' empty order id.
    ''' </summary>
    Private mobjOrder As OFSOrderEntry

    Friend WithEvents txtBackOfficeId As GUI.cmpTextbox
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents cboBuySell As GUI.cmpCombobox
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents txtCPCode As GUI.cmpTextbox
    Friend WithEvents txtCustodianCode As GUI.cmpTextbox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton

    Public Sub New()
        txtBackOfficeId = AddField(Of GUI.cmpTextbox)("Account")
        cboExchange = AddField(Of GUI.cmpCombobox)("Exchange")
        cboExchange.Items.AddRange(New Object() {General.EX_NSE, General.EX_ZALVITRO})
        cboExchange.SelectedIndex = 0
        txtSymbol = AddField(Of GUI.cmpTextbox)("Symbol")
        txtToken = AddField(Of GUI.cmpTextbox)("Token")
        cboBuySell = AddField(Of GUI.cmpCombobox)("Buy/Sell")
        cboBuySell.Items.AddRange(New Object() {General.BUY, General.SELL})
        cboBuySell.SelectedIndex = 0
        txtQuantity = AddField(Of GUI.cmpTextbox)("Quantity")
        txtPrice = AddField(Of GUI.cmpTextbox)("Price")
        cboClientType = AddField(Of GUI.cmpCombobox)("Category")
        cboClientType.Items.AddRange(New Object() {"RETAIL", "NON-RETAIL"})
        cboClientType.SelectedIndex = 0
        txtCPCode = AddField(Of GUI.cmpTextbox)("CP Code")
        txtCustodianCode = AddField(Of GUI.cmpTextbox)("Custodian")
        ' The top is row 10, one row below the last of the ten fields, whose rows are 0 to 9: 10 +
        ' 10 * 28 = 290.
        btnSubmit = New GUI.cmpButton With {.Text = "&Submit", .Location = New Point(110, 10 + 10 * 28), .Size = New Size(80, 24)}
        btnCancel = New GUI.cmpButton With {.Text = "&Cancel", .Location = New Point(196, 10 + 10 * 28), .Size = New Size(80, 24)}
        Controls.Add(btnSubmit)
        Controls.Add(btnCancel)
        AcceptButton = btnSubmit
        CancelButton = btnCancel
        Name = "frmOFS"
        MyText = "OFS Order Entry"
        ClientSize = New Size(300, 360)
    End Sub

    Private Function AddField(Of T As {Control, New})(ByVal pstrLabel As String) As T
        ' Each field adds a label and a control, so half the control count is the number of fields
        ' already placed. The third field sees 4 controls and gets row 2, top 10 + 2 * 28 = 66.
        ' The buttons must be added after every field, or they would shift the rows.
        Dim lintTop As Integer = 10 + (Controls.Count \ 2) * 28
        Controls.Add(New GUI.cmpLabel With {.Text = pstrLabel, .Location = New Point(10, lintTop + 3), .AutoSize = True})
        Dim lobjField As New T
        lobjField.Location = New Point(110, lintTop)
        lobjField.Width = 170
        Controls.Add(lobjField)
        Return lobjField
    End Function

    Public Property Mode() As OrderEntry.CashOrderEntry.MODES
        Get
            Return mintMode
        End Get
        Set(ByVal value As OrderEntry.CashOrderEntry.MODES)
            mintMode = value
            ' Symbol, token, side, exchange and account are editable only when adding. A
            ' modification can change only quantity, price, category, CP and custodian.
            txtSymbol.Enabled = (value = OrderEntry.CashOrderEntry.MODES.Add)
            txtToken.Enabled = txtSymbol.Enabled
            cboBuySell.Enabled = txtSymbol.Enabled
            cboExchange.Enabled = txtSymbol.Enabled
            txtBackOfficeId.Enabled = txtSymbol.Enabled
        End Set
    End Property

    ''' <summary>
    ''' Shows an order of the book for modification.
    ''' </summary>
    Public Sub EditOrder(ByVal pobjOrder As OrderEntry.OrderInfo)
        ' TryCast gives Nothing for an order of another type. The common fields are still filled,
        ' but the OFS fields keep their previous text.
        mobjOrder = TryCast(pobjOrder, OFSOrderEntry)
        txtBackOfficeId.Text = pobjOrder.BackOfficeId
        cboExchange.Text = pobjOrder.Exchange
        txtToken.Text = CStr(pobjOrder.Token)
        ' Index 1 is SELL in the combo. Either the sell code or the sell label counts as a sell,
        ' and any other value shows as a buy.
        cboBuySell.SelectedIndex = If(pobjOrder.BuySellIndicator = General.SELL_VALUE OrElse pobjOrder.BuySellIndicator = General.SELL, 1, 0)
        txtQuantity.Text = pobjOrder.Volume
        txtPrice.Text = pobjOrder.Price
        If mobjOrder IsNot Nothing Then
            txtSymbol.Text = mobjOrder.Symbol
            cboClientType.Text = mobjOrder.ClientType
            txtCPCode.Text = mobjOrder.CPCode
            txtCustodianCode.Text = mobjOrder.CustodianCode
        End If
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmit.Click
        ' OrElse makes sure CLng only sees numeric text. CLng rounds, so a quantity of 0.4 becomes
        ' 0 and is rejected.
        If Not IsNumeric(txtQuantity.Text) OrElse CLng(txtQuantity.Text) <= 0 Then
            MyMessage.Show("Enter a quantity above zero.", Text, Text, CustomDialogIcons.Exclamation)
            txtQuantity.Focus()
            Return
        End If
        ' A price of zero passes this check; only negative or non-numeric text is refused.
        If Not IsNumeric(txtPrice.Text) OrElse CDbl(txtPrice.Text) < 0 Then
            MyMessage.Show("Enter a valid price.", Text, Text, CustomDialogIcons.Exclamation)
            txtPrice.Focus()
            Return
        End If
        Dim lstrBuySell As String = If(cboBuySell.SelectedIndex = 1, General.SELL_VALUE, General.BUY_VALUE)
        ' Names and values are matched by position, so both arrays must keep the same length and
        ' order.
        Dim lstrNames() As String = {OrderBean.f_UsBackOfficeId, OrderBean.f_Exchange, OrderBean.f_Symbol, OrderBean.f_Token, OrderBean.f_BuySellIndicator,
                                     OrderBean.f_Volume, OrderBean.f_Price, OrderBean.f_Market, OrderBean.f_Id, "", ""}
        Dim lstrValues() As String = {txtBackOfficeId.Text.Trim, cboExchange.Text, txtSymbol.Text.Trim, txtToken.Text.Trim, lstrBuySell,
                                      txtQuantity.Text.Trim, txtPrice.Text.Trim, General.MKT_OFS_VALUE,
                                      If(mobjOrder Is Nothing, "", mobjOrder.OrderNumber), "", ""}
        Dim lstrServlet As String = If(mintMode = OrderEntry.CashOrderEntry.MODES.Add, Orders.SERVLET_NAME_ADD_ORDER, Orders.SERVLET_NAME_EDIT_ORDER)
        ' Record 0 of the reply holds the flag in field 0 and the message in field 1.
        Dim lobjReply As New RecordHelper(GetDataFromServer(lstrServlet, lstrNames, lstrValues))
        ' This is raised before the flag is checked, so the message bar gets the reply whether the
        ' order succeeded or failed.
        RaiseEvent ForceFullOrderSent(lobjReply.getField(0, 1), lstrBuySell)
        ' On failure the window stays open with its entries for correction, and OrderSent is not
        ' raised.
        If lobjReply.getField(0, 0) <> General.SUCCESS_FLAG Then
            MyMessage.Show(lobjReply.getField(0, 1), Text, Text, CustomDialogIcons.Exclamation)
            Return
        End If
        RaiseEvent OrderSent(True)
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' False tells the listener that no order was sent before the window closes.
        RaiseEvent OrderSent(False)
        Close()
    End Sub

End Class
