' Fills the fast order entry panel from a CashOrderInfo so that a cash order can be added or
' edited. PlaceOrder builds an exchange, market and side key, copies that key's preferences into
' InfoTypes and runs the user set-up. It then stores the order and its instrument values in the
' form's fields before HoldCashOrder and the control set-up run. Price, quantity, trigger and
' delivery controls are filled according to the mode and the user type. The form is then titled,
' coloured by side and focused, and any exception is logged and the form closed.
Imports Setengine
Imports Constants
Imports Infrastructure
Imports OrderEntry

Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm


    ''' <summary>
    ''' The order being shown, which is replaced on each PlaceOrder call.
    ''' </summary>
    Private mCashOrderInfo As CashOrderInfo
    Private mexchangeSegment As Integer
    Private mexchangeId As Integer
    Private mBuySellIndicator As String
    ''' <summary>
    ''' Board lot quantity of the instrument, copied from SecurityInfo in both modes.
    ''' </summary>
    Private mboardLotQuantity As Long
    Private mTickSize As Double
    Private mSymbol As String
    Private muiMode As BuySellCashControl.MODES
    ''' <summary>
    ''' Add or Edit, taken from the order and used to choose how delivery and trigger price are
    ''' filled.
    ''' </summary>
    Private mIsBroker As Boolean


    ''' <summary>
    ''' HTML colour strings that ColorTranslator.FromHtml turns into the form's back colour for buy
    ''' and sell.
    ''' </summary>
    Private mstrBuyColor As String
    Private mstrSellColor As String
    'Change Grouping order text color Start
    Private ListObjectInstanceForTextColor As String()
    'Change Grouping order text color End

    Public Sub PlaceOrder(ByVal pobjCashOrderInfo As CashOrderInfo)
        Try
            ' The key is ExchangeID, separator, MarketID, separator and then the side value, so
            ' exchange 1 and market 2 give "1", separator, "2", separator, followed by the buy or
            ' sell value.
            Dim exchange As String = pobjCashOrderInfo.ExchangeID & DefaultsSettings.Separator & pobjCashOrderInfo.MarketID & DefaultsSettings.Separator 'Exchange Sement
            ' Any indicator other than BUY is keyed as a sell.
            If pobjCashOrderInfo.BuySellIndicator = Constants.General.BUY Then
                exchange = exchange + Constants.General.BUY_VALUE
            Else
                exchange = exchange + Constants.General.SELL_VALUE
            End If


            ' The order preferences of the exchange, market and side (31 slots), which the set-up and the checks read.
            Array.Copy(MainMenuMW.mdiScriptInstances(exchange), InfoTypes, 31)

            'Open Loader
            btnTicket.Text = AppConstants.OPEN_LOADER
            BtnEnableDisable(True)
            SetupUserData()

            Me.mCashOrderInfo = pobjCashOrderInfo
            Me.muiMode = mCashOrderInfo.Mode
            Me.mBuySellIndicator = mCashOrderInfo.BuySellIndicator
            Me.mIsBroker = False
            ' In Add mode the instrument is looked up again from the exchange and market names.
            ' Integer.Parse throws if an id is not numeric, which lands in the Catch. Edit mode
            ' keeps the SecurityInfo already on the order.
            If mCashOrderInfo.Mode = BuySellCashControl.MODES.Add Then
                mCashOrderInfo.SecurityInfo = MainMenuMW.scripts.GetScript(Integer.Parse(MainMenuMW.exchangeInfo.GetExchangeId(mCashOrderInfo.Exchange)), mCashOrderInfo.Token, Integer.Parse(MainMenuMW.exchangeInfo.GetMarketId((mCashOrderInfo.Market).Trim)))
                mexchangeSegment = mCashOrderInfo.SecurityInfo.MarketId
                mexchangeId = mCashOrderInfo.SecurityInfo.ExchangeId
                mboardLotQuantity = mCashOrderInfo.SecurityInfo.BoardLotQuantity
                mSymbol = mCashOrderInfo.Symbol
                mTickSize = mCashOrderInfo.SecurityInfo.TickSize
            Else
                mexchangeSegment = mCashOrderInfo.SecurityInfo.MarketId
                mexchangeId = mCashOrderInfo.SecurityInfo.ExchangeId
                mboardLotQuantity = mCashOrderInfo.SecurityInfo.BoardLotQuantity
                mSymbol = mCashOrderInfo.Symbol
                mTickSize = mCashOrderInfo.SecurityInfo.TickSize

            End If
            HoldCashOrder()

            btnBuySell.Text = mCashOrderInfo.BuySellIndicator

            txtPrice.Text = mCashOrderInfo.Price
            ' On the CDS cash segment the default volume replaces both the order's volume and its
            ' disclosed volume.
            If (MainMenuMW.mblnIsCDSCashSegment = True) Then
                txtQuantity.Text = Constants.AppConstants.CDS_DEFAULT_VOLUME
                txtDisclosedQty.Text = Constants.AppConstants.CDS_DEFAULT_VOLUME
            Else

                txtQuantity.Text = mCashOrderInfo.Volume
                txtDisclosedQty.Text = mCashOrderInfo.DisclosedVolume

            End If

            AssignToolTip()
            SetOrderTypes()

            'Set up combobox bindings
            SetValuesToControlCash()

            If muiMode = BuySellCashControl.MODES.Add Then
                CheckDelivery(True)
                cbDelivery.Checked = MainMenuMW.defaultDelivery
                ' For plain users without sub-users, and for employees, delivery is forced on and
                ' locked when delivery is closed. Administrators and users with sub-users can
                ' always toggle it.
                If MainMenuMW.muserBean.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso MainMenuMW.muserBean.UserType <> UserBean.USER_TYPE_EMPLOYEE AndAlso Not MainMenuMW.muserBean.HasSubUsers Then
                    If Not MainMenuMW.IsDeliveryOpen Then
                        cbDelivery.Checked = True
                    End If
                    cbDelivery.Enabled = MainMenuMW.IsDeliveryOpen
                ElseIf MainMenuMW.muserBean.UserType = UserBean.USER_TYPE_EMPLOYEE Then
                    If Not MainMenuMW.IsDeliveryOpen Then
                        cbDelivery.Checked = True
                    End If
                    cbDelivery.Enabled = MainMenuMW.IsDeliveryOpen
                Else
                    cbDelivery.Enabled = True
                End If

                ' New orders start on the first PAN or customer entry.
                cbPANCustomerSelection.SelectedIndex = 0
            ElseIf muiMode = BuySellCashControl.MODES.Edit Then
                ' The trigger price is shown only for SL and OCO book types.
                If mCashOrderInfo.BookType = Constants.General.ORDER_TYPE_SL OrElse mCashOrderInfo.BookType = Constants.General.ORDER_TYPE_OCO Then
                    txtTrigPrice.Text = mCashOrderInfo.TriggerPrice
                End If
                ' An edit keeps the order's own delivery flag and calls CheckDelivery with False
                ' afterwards. Add calls it with True before applying the default.
                cbDelivery.Checked = mCashOrderInfo.Delivery
                CheckDelivery(False)
            End If

            If Not PRO_CLIENT_INDICATOR Then
                btnProClient.Enabled = False
            End If

            ' The title reads "exchange : name [symbol : series ]".
            Me.Text = mCashOrderInfo.Exchange + " : " + mCashOrderInfo.SecurityInfo.Name + " [" + mCashOrderInfo.SecurityInfo.Symbol + " : " + mCashOrderInfo.SecurityInfo.Series + " ]"

            If mCashOrderInfo.BuySellIndicator = AppConstants.BUY Then 'Change Order Window Form Back Color Based On Buy Sell
                Me.BackColor = System.Drawing.ColorTranslator.FromHtml(Me.mstrBuyColor)
            Else
                Me.BackColor = System.Drawing.ColorTranslator.FromHtml(Me.mstrSellColor)
            End If

            setFocusOnControl()
            ' The handler is called directly with Nothing arguments, so it runs for whatever PAN
            ' is selected at this point.
            cboPANNumber_SelectedIndexChanged(Nothing, Nothing)
            Return
        Catch ex As Exception
            ' A failure at any step logs the message and closes the panel instead of leaving it
            ' partly filled.
            Logger.WriteLog(AppConstants.ERROR_PLACING_ORDER + ex.Message)
            Me.Close()
        End Try
    End Sub


End Class
