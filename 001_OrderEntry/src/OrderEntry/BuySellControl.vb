Namespace OrderEntry

    ''' <summary>
    ''' The order rows of the floating order window: one BuySellCashControl for each cash order and
    ''' one BuySellFuturesControl for each derivative order it is given, stacked one under the
    ''' other. It tells its window that the orders are sent once every row has hidden itself.
    ''' </summary>
    Public Class BuySellControl
        Inherits UserControl

        ''' <summary>The height of one order row.</summary>
        Private Const ROW_HEIGHT As Integer = 88

        Public Event OrderSent(ByVal pblnShouldCancel As Boolean)
        Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

        ''' <summary>Whether the client of the last order is offered again for the next one.</summary>
        Public Shared RETAIN_CLIENT As Boolean

        ''' <summary>The order settings both kinds of row read, kept on the rows' own classes.</summary>
        Public Shared Property ALWAYS_USE_DEFAULT_EXCHANGE As Boolean
            Get
                Return BuySellCashControl.ALWAYS_USE_DEFAULT_EXCHANGE
            End Get
            Set(ByVal value As Boolean)
                BuySellCashControl.ALWAYS_USE_DEFAULT_EXCHANGE = value
                BuySellFuturesControl.ALWAYS_USE_DEFAULT_EXCHANGE = value
            End Set
        End Property

        Public Shared Property DEFAULT_EXCHANGE As String
            Get
                Return BuySellCashControl.DEFAULT_EXCHANGE
            End Get
            Set(ByVal value As String)
                BuySellCashControl.DEFAULT_EXCHANGE = value
                BuySellFuturesControl.DEFAULT_EXCHANGE = value
            End Set
        End Property

        Public Shared Property SEGMENTVALUES As String
            Get
                Return BuySellCashControl.SEGMENT_VALUES
            End Get
            Set(ByVal value As String)
                BuySellCashControl.SEGMENT_VALUES = value
            End Set
        End Property

        Public Shared Property BACKOFFICE_ID_OF_PREVIOUS_ORDER As String
            Get
                Return BuySellCashControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER
            End Get
            Set(ByVal value As String)
                BuySellCashControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = value
                BuySellFuturesControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = value
            End Set
        End Property

        Private mobjBusinessLogic As Utilities.BusinessLogic

        Public Property BusinessLogic As Utilities.BusinessLogic
            Get
                Return mobjBusinessLogic
            End Get
            Set(ByVal value As Utilities.BusinessLogic)
                mobjBusinessLogic = value
                For Each lobjRow As Control In Rows()
                    If TypeOf lobjRow Is BuySellCashControl Then
                        DirectCast(lobjRow, BuySellCashControl).BusinessLogic = value
                    Else
                        DirectCast(lobjRow, BuySellFuturesControl).BusinessLogic = value
                    End If
                Next
            End Set
        End Property

        ''' <summary>
        ''' The user's order settings of an exchange, market and side (the rows' key), read from the
        ''' user's settings database the first time they are asked for and kept with the others in
        ''' UserSettings.hmOrderSettings.
        ''' </summary>
        Friend Shared Function OrderSettings(ByVal pstrKey As String) As String()
            If Not UserSettings.hmOrderSettings.ContainsKey(pstrKey) Then
                Dim larrSettings As String() = Enumerable.Repeat(String.Empty, 31).ToArray()
                If gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, pstrKey, larrSettings)
                UserSettings.hmOrderSettings(pstrKey) = larrSettings
            End If
            Return CType(UserSettings.hmOrderSettings(pstrKey), String())
        End Function

        ''' <summary>The order rows, top to bottom.</summary>
        Private Function Rows() As List(Of Control)
            Return Controls.Cast(Of Control)().Where(Function(c) CStr(c.Tag) = BOLTPlusWS.HelperFunctions.strBuySellControl).OrderBy(Function(c) c.Top).ToList()
        End Function

        ''' <summary>Shows one row for each order of the list, replacing the rows shown before.</summary>
        Public Sub AddOrder(ByVal pobjOrders As ArrayList)
            ClearRows()
            Dim lstrMessage As String = String.Empty
            For Each lobjOrder As OrderInfo In pobjOrders
                Dim lobjRow As Control = NewRow(lobjOrder)
                If TypeOf lobjOrder Is DerivativesOrderInfo Then
                    DirectCast(lobjRow, BuySellFuturesControl).AddOrder(DirectCast(lobjOrder, DerivativesOrderInfo), lstrMessage)
                Else
                    DirectCast(lobjRow, BuySellCashControl).AddOrder(DirectCast(lobjOrder, CashOrderInfo), lstrMessage)
                End If
            Next
        End Sub

        ''' <summary>Shows the one order to change.</summary>
        Public Sub EditOrder(ByVal pobjOrderInfo As OrderInfo)
            ClearRows()
            Dim lstrMessage As String = String.Empty
            Dim lobjRow As Control = NewRow(pobjOrderInfo)
            If TypeOf pobjOrderInfo Is DerivativesOrderInfo Then
                DirectCast(lobjRow, BuySellFuturesControl).EditOrder(DirectCast(pobjOrderInfo, DerivativesOrderInfo), lstrMessage)
            Else
                DirectCast(lobjRow, BuySellCashControl).EditOrder(DirectCast(pobjOrderInfo, CashOrderInfo), lstrMessage)
            End If
        End Sub

        Private Function NewRow(ByVal pobjOrder As OrderInfo) As Control
            Dim lobjRow As Control
            If TypeOf pobjOrder Is DerivativesOrderInfo Then
                Dim lobjFutures As New BuySellFuturesControl With {.BusinessLogic = mobjBusinessLogic}
                AddHandler lobjFutures.ForceFullOrderSent, AddressOf Row_ForceFullOrderSent
                lobjRow = lobjFutures
            Else
                Dim lobjCash As New BuySellCashControl With {.BusinessLogic = mobjBusinessLogic}
                AddHandler lobjCash.ForceFullOrderSent, AddressOf Row_ForceFullOrderSent
                lobjRow = lobjCash
            End If
            lobjRow.Tag = BOLTPlusWS.HelperFunctions.strBuySellControl
            lobjRow.SetBounds(0, Rows().Count * ROW_HEIGHT, Width, ROW_HEIGHT)
            lobjRow.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            AddHandler lobjRow.VisibleChanged, AddressOf Row_VisibleChanged
            Controls.Add(lobjRow)
            Return lobjRow
        End Function

        Private Sub ClearRows()
            For Each lobjRow As Control In Rows()
                RemoveHandler lobjRow.VisibleChanged, AddressOf Row_VisibleChanged
                Controls.Remove(lobjRow)
                lobjRow.Dispose()
            Next
        End Sub

        ''' <summary>A row hides itself once its order is sent; when none is left, so is the window.</summary>
        Private Sub Row_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Visible AndAlso Not DirectCast(sender, Control).Visible AndAlso Rows().All(Function(c) Not c.Visible) Then
                RaiseEvent OrderSent(False)
            End If
        End Sub

        Private Sub Row_ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
            RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
        End Sub

        ''' <summary>The key of the first row (exchange, segment and instrument of its order).</summary>
        Public Function CurrentKey() As String
            Dim lobjRow As Control = Rows().FirstOrDefault()
            If lobjRow Is Nothing Then Return String.Empty
            Return If(TypeOf lobjRow Is BuySellCashControl, DirectCast(lobjRow, BuySellCashControl).CurrentKey, DirectCast(lobjRow, BuySellFuturesControl).CurrentKey)
        End Function

        ''' <summary>The orders of the rows, top to bottom.</summary>
        Public Function GetOrdersInfo() As OrderInfoCollection
            Dim lobjOrders As New OrderInfoCollection()
            For Each lobjRow As Control In Rows()
                Dim lobjOrder As OrderInfo = If(TypeOf lobjRow Is BuySellCashControl, DirectCast(DirectCast(lobjRow, BuySellCashControl).OrderInfo, OrderInfo), DirectCast(lobjRow, BuySellFuturesControl).OrderInfo)
                If lobjOrder IsNot Nothing Then lobjOrders.Add(lobjOrder)
            Next
            Return lobjOrders
        End Function

        ''' <summary>Puts the focus on the first row that is still open.</summary>
        Public Sub SetFocusOnControl()
            Dim lobjRow As Control = Rows().FirstOrDefault(Function(c) c.Visible)
            If TypeOf lobjRow Is BuySellCashControl Then
                DirectCast(lobjRow, BuySellCashControl).setFocusOnControl()
            ElseIf lobjRow IsNot Nothing Then
                DirectCast(lobjRow, BuySellFuturesControl).setFocusOnControl()
            End If
        End Sub

    End Class

End Namespace
