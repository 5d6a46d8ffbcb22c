' Holds the state behind a cash buy/sell order control: the row's order object, its business-logic
' source, a serial number used to build a lookup key, and a login ID shared by all instances that
' raises an event when set. OrderInfo must be set before InitialiseControls runs, because
' initialisation reads the order's exchange, mode, bulk and DP flags without a null check.
' InitialiseControls fills and picks the exchange, sets up order type, tags, handlers, order
' sources and brokers, then hands off to InitialiseFromOrderInfo. CheckScript looks up the order's
' security so its symbol can be filled.
Imports System.Runtime.InteropServices

Imports OrderEntry.General
Imports ODTs = Constants.OrderDurationTypes
Imports Utilities
Imports ODDT = Constants.OrderDisclosedType

Imports OrderEntry.BuySellCashControl
Imports System.Collections.Generic
Imports GUI.CollapsiblePanel
Imports Utilities.Extensions
Imports Constants.General

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Events"
    ''' <summary>
    ''' Shared event raised by the IVRS_UserLoginId setter with the new value, so handlers hear a
    ''' change made through any instance.
    ''' </summary>
    Private Shared Event IVRS_UserLoginIdChanged As IVRS_UserLoginIdChangedEventHandler
    Private Delegate Sub IVRS_UserLoginIdChangedEventHandler(ByVal pstrUserLoginId As String)
    ''' <summary>
    ''' One value for all instances; the setter stores it in _txtIVRS_CNo first and then raises
    ''' IVRS_UserLoginIdChanged, even when the value is unchanged.
    ''' </summary>
    Public Shared Property IVRS_UserLoginId As String
        Get
            Return _txtIVRS_CNo
        End Get
        Set(value As String)
            _txtIVRS_CNo = value
            RaiseEvent IVRS_UserLoginIdChanged(value)
        End Set
    End Property

#End Region

#Region "Class level variables"
    Private _lngUserId As Long
    Private _luBusinessLogic As BusinessLogic
    ''' <summary>The order of the row, which its other parts keep as m_objCashOrderEntry.</summary>
    Private Property _objOrderInfo As CashOrderEntry
        Get
            Return m_objCashOrderEntry
        End Get
        Set(ByVal value As CashOrderEntry)
            m_objCashOrderEntry = value
        End Set
    End Property
    ''' <summary>
    ''' Backing store for IVRS_UserLoginId, shared by every control.
    ''' </summary>
    Private Shared _txtIVRS_CNo As String
    ''' <summary>
    ''' Holds the last key built by CurrentKey; it is rebuilt on every read.
    ''' </summary>
    Private _CurrentKey As String
    ''' <summary>
    ''' Serial number that starts each CurrentKey.
    ''' </summary>
    Private _SerialNo As Integer
    'Variable used to know wether it is the initialization part so as to avoid
    ' all the initialization events.

    'Added for using default exchange
#End Region 'Class level variables


#Region "Properties"
    ''' <summary>
    ''' Joins the serial, the exchange ID of the combo text and a market value with
    ''' CURRENT_KEY_SEPARATER. An equity order keeps MKT_EQUITY_VALUE, any other market gets
    ''' MKT_EGR_VALUE, and with no order the equity value is used; with serial 3 and exchange ID 1
    ''' the key is 3, separator, 1, separator, market value.
    ''' </summary>
    Public ReadOnly Property CurrentKey As String
        Get

            If _objOrderInfo IsNot Nothing Then
                If _objOrderInfo.MarketID = MKT_EQUITY_VALUE Then
                    _CurrentKey = _SerialNo & CURRENT_KEY_SEPARATER & EXCHANGE_MARKET_INFO.GetExchangeId(cmbxExchange.Text) & CURRENT_KEY_SEPARATER & MKT_EQUITY_VALUE
                Else
                    _CurrentKey = _SerialNo & CURRENT_KEY_SEPARATER & EXCHANGE_MARKET_INFO.GetExchangeId(cmbxExchange.Text) & CURRENT_KEY_SEPARATER & MKT_EGR_VALUE
                End If
            Else
                'Should not Occur
                _CurrentKey = _SerialNo & CURRENT_KEY_SEPARATER & EXCHANGE_MARKET_INFO.GetExchangeId(cmbxExchange.Text) & CURRENT_KEY_SEPARATER & MKT_EQUITY_VALUE
            End If
            Return _CurrentKey
        End Get
    End Property
    ''' <summary>
    ''' Sets edit mode with no other checks; later reads of Mode, such as in InitialiseControls,
    ''' then take the edit path.
    ''' </summary>
    Public Sub ForcefullySetOrderModeToEdit()
        _objOrderInfo.Mode = Constants.TerminalMode.ModeEdit
    End Sub
    ''' <summary>
    ''' Copies only price, volume and buy/sell side onto the current order; all its other fields
    ''' stay as they were.
    ''' </summary>
    Public Sub setPriceNQty(pobjOrderInfo As OrderInfo)
        _objOrderInfo.Price = pobjOrderInfo.Price
        _objOrderInfo.Volume = pobjOrderInfo.Volume
        _objOrderInfo.BuySellIndicator = pobjOrderInfo.BuySellIndicator
    End Sub

    ''' <summary>
    ''' Zeroes the three charge boxes and returns the order type to limit, writing the combo text
    ''' only when it differs.
    ''' </summary>
    Private Sub ResetCharges()
        txtbxBrokerage.Text = DOUBLE_ZERO
        txtbxExchangeCharges.Text = DOUBLE_ZERO
        txtbxTaxes.Text = DOUBLE_ZERO
        If cmbxOrderType.Text <> ORDER_TYPE_LIMIT Then
            cmbxOrderType.Text = ORDER_TYPE_LIMIT
        End If

    End Sub

    ''' <summary>
    ''' Nothing falls back to GLOBAL_BUSINESS_LOGIC; the chosen instance supplies the user ID and
    ''' institutional default and, when an order exists, is pushed onto it so both read the same
    ''' source. The setter reads LoginDetails from the chosen instance directly.
    ''' </summary>
    Public Property BusinessLogic() As BusinessLogic
        Get
            Return _luBusinessLogic
        End Get
        Set(ByVal value As BusinessLogic)
            If value Is Nothing Then
                _luBusinessLogic = GLOBAL_BUSINESS_LOGIC
            Else
                _luBusinessLogic = value
            End If

            _lngUserId = _luBusinessLogic.LoginDetails.UserId
            DefaultInstitutionalOrders = _luBusinessLogic.LoginDetails.InstitutionalClient

            If _objOrderInfo IsNot Nothing Then
                _objOrderInfo.BusinessLogic = _luBusinessLogic
            End If
        End Set
    End Property
#End Region 'Properties

    ''' <summary>
    ''' Setting builds a new CashOrderEntry from the value and makes it the row's order; reading
    ''' returns that entry typed as CashOrderInfo.
    ''' </summary>
    Public Property OrderInfo As CashOrderInfo
        Get
            Return _objOrderInfo
        End Get
        Set(value As CashOrderInfo)
            _objOrderInfo = New CashOrderEntry(value)
        End Set
    End Property

#Region "Methods"


    ''' <summary>
    ''' Falls back to the global business logic, lets its EMS fill the exchange combo, then takes
    ''' out the entries for four exchanges when they are listed.
    ''' </summary>
    Private Sub InitialiseExchanges()

        If _luBusinessLogic Is Nothing Then
            _luBusinessLogic = GLOBAL_BUSINESS_LOGIC
        End If
        If _luBusinessLogic IsNot Nothing Then
            If _luBusinessLogic.EMS IsNot Nothing Then
                _luBusinessLogic.EMS.FillExchangeCombo(cmbxExchange, False)
                If cmbxExchange.Items.Contains(EXCHANGE_MARKET_INFO.GetExchangeString(EX_NCDEX_VALUE)) Then
                    cmbxExchange.Items.Remove(EXCHANGE_MARKET_INFO.GetExchangeString(EX_NCDEX_VALUE))
                End If
                If cmbxExchange.Items.Contains(EXCHANGE_MARKET_INFO.GetExchangeString(EX_NMCE_VALUE)) Then
                    cmbxExchange.Items.Remove(EXCHANGE_MARKET_INFO.GetExchangeString(EX_NMCE_VALUE))
                End If
                If cmbxExchange.Items.Contains(EXCHANGE_MARKET_INFO.GetExchangeString(EX_MCX_VALUE)) Then
                    cmbxExchange.Items.Remove(EXCHANGE_MARKET_INFO.GetExchangeString(EX_MCX_VALUE))
                End If
                If cmbxExchange.Items.Contains(EXCHANGE_MARKET_INFO.GetExchangeString(EX_DGCX_VALUE)) Then
                    cmbxExchange.Items.Remove(EXCHANGE_MARKET_INFO.GetExchangeString(EX_DGCX_VALUE))
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up the security by exchange ID, token and market ID, from BROADCAST_RECEIVER or the
    ''' global script details depending on gblnMKTWATCH. The result is stored on the order even when
    ''' Nothing; it returns True only when found and the symbol is copied, and False on a miss or
    ''' any exception.
    ''' </summary>
    Private Function CheckScript() As Boolean
        Try
            Dim lobjSecurityInfo As SecurityBase = Nothing
            If gblnMKTWATCH OrElse gblnMKTWATCH Then
                lobjSecurityInfo = BROADCAST_RECEIVER.GetScript(EXCHANGE_MARKET_INFO.GetExchangeId(_objOrderInfo.Exchange), _objOrderInfo.Token, EXCHANGE_MARKET_INFO.GetMarketId(_objOrderInfo.Market))
            Else
                lobjSecurityInfo = GLOBAL_BUSINESS_LOGIC.ScriptDetails.GetScript(EXCHANGE_MARKET_INFO.GetExchangeId(_objOrderInfo.Exchange), _objOrderInfo.Token, EXCHANGE_MARKET_INFO.GetMarketId(_objOrderInfo.Market))
            End If
            _objOrderInfo.SecurityInfo = lobjSecurityInfo
            If _objOrderInfo.SecurityInfo IsNot Nothing Then
                _objOrderInfo.Symbol = _objOrderInfo.SecurityInfo.Symbol
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Private Sub InitialiseControls(ByVal pblnNeedPersistentStuff As Boolean, Optional ByVal blnCalledOnIVRSStartUp As Boolean = False)
        If Not blnCalledOnIVRSStartUp Then

            InitialiseExchanges()
            ' Cleared while the exchange is chosen and set again before the rest of the setup;
            ' edit mode clears it once more at the end.
            lbInitialiseControls = False

            ' The default exchange is used only when persistent settings are wanted, the
            ' always-use flag is on, the default is non-empty and the order has no exchange;
            ' otherwise the order's own exchange is shown.
            If pblnNeedPersistentStuff AndAlso ALWAYS_USE_DEFAULT_EXCHANGE AndAlso DEFAULT_EXCHANGE.Length > 0 Then
                If _objOrderInfo.Exchange = String.Empty Then
                    cmbxExchange.Text = DEFAULT_EXCHANGE
                Else
                    cmbxExchange.Text = _objOrderInfo.Exchange
                End If
            Else
                cmbxExchange.Text = _objOrderInfo.Exchange
            End If

            If OrderEntry_UsingTreeDropDown AndAlso Not _objOrderInfo.UsedForBulkOrders AndAlso Not _objOrderInfo.DPOrder Then cmbxExchange.Enabled = False

            lbInitialiseControls = True
            ' Orders in edit mode keep their own book type; others start with BOOK_TYPE_NORMAL.
            InitialiseOrderType(If(_objOrderInfo IsNot Nothing AndAlso _objOrderInfo.Mode = Constants.TerminalMode.ModeEdit, _objOrderInfo.BookType, BOOK_TYPE_NORMAL))
            SetControlTags()
            AddHandlers()
            InitializeOrderSources()
            If _luBusinessLogic IsNot Nothing Then
                If _luBusinessLogic.LoginDetails IsNot Nothing Then
                    grpbxBackOfficeID.LoginDetails = _luBusinessLogic.LoginDetails
                    ' For DMA back offices the broker list is filled from the login once; on later
                    ' calls the items stay and only the selection is cleared.
                    If LoginBackOfficeIdControl.BackOffice.IS_DMA Then
                        If _luBusinessLogic.LoginDetails.DMA_Brokers IsNot Nothing AndAlso _luBusinessLogic.LoginDetails.DMA_Brokers.Length > 0 Then
                            If cmbxBroker.Items.Count = 0 Then
                                cmbxBroker.Items.AddRange(_luBusinessLogic.LoginDetails.DMA_Brokers)
                            Else
                                cmbxBroker.SelectedIndex = -1
                            End If
                        End If
                    End If
                End If
            End If
            InitialiseFromOrderInfo(pblnNeedPersistentStuff)
            If _objOrderInfo.Mode = Constants.TerminalMode.ModeEdit Then
                lbInitialiseControls = False
            End If

            ' Bulk and DP orders end with the exchange locked whatever the tree drop-down setting
            ' is.
            If _objOrderInfo.UsedForBulkOrders Then cmbxExchange.Enabled = False
            If _objOrderInfo.DPOrder Then cmbxExchange.Enabled = False
        Else
            ' This path skips exchange, order type and handler setup; under IVRS the back-office
            ' box shows the shared login ID and is disabled.
            If IVRS Then
                grpbxBackOfficeID.SetTxtBackOfficeId = IVRS_UserLoginId
                grpbxBackOfficeID.Enabled = False
            End If
            If OrderEntry_UsingTreeDropDown AndAlso Not _objOrderInfo.UsedForBulkOrders AndAlso Not _objOrderInfo.DPOrder Then cmbxExchange.Enabled = False
            InitialiseFromOrderInfo(pblnNeedPersistentStuff)
        End If
    End Sub

#End Region


End Class
End Namespace
