' Fills the retention (order validity) combo box of the futures buy/sell control with the choices
' allowed for the selected exchange and market, then picks a default entry. SetOrderTypeData
' clears the list and resolves exchange and market IDs through the shared utility instance. It
' then adds entries in a chain of independent If blocks, so later blocks add to what earlier ones
' put in, and the NSE block throws all of it away. It also reads the current order type text and
' the parent window's Mode.
Imports FENRATRA.WPFMyMenuUserControl.Interface
Imports FENRATRA.WPFMyMenuUserControl.Model
Imports CommonUtilities
Imports Constants
Imports ContractSelection
Imports ExportData
Imports GUI
Imports KeyMaps
Imports MarketWatch
Imports MultiLegMW
Imports NamedMenuCommands.Commands
Imports NamedMenuCommands.Extension
Imports Search.Command
Imports Socket

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl

        ''' <summary>
        ''' Parent order entry window. Only its Mode is read here, and that happens only during
        ''' initialisation when the list is not empty.
        ''' </summary>
        Private mobjParent As DerivativesOrderEntry

        Private Sub SetOrderTypeData(ByVal pstrExchangeName As String, ByVal pstrMarket As String)

            ' Clearing first lets repeated calls on an exchange or market change rebuild the list
            ' without duplicates.
            CType(GetRetentionCombo(), ComboBox).Items.Clear()

            Dim lstrExchangeId As String = modUtility.m_UtilityInstance.GetExchangeId(pstrExchangeName)
            Dim lstrMarketId As String = modUtility.m_UtilityInstance.GetMarketId(pstrMarket)

            If lstrExchangeId = General.EX_MCX_VALUE OrElse lstrExchangeId = General.EX_DGCX_VALUE Then
                CType(GetRetentionCombo(), ComboBox).Items.Add(General.GOOD_FOR_DAY)
                CType(GetRetentionCombo(), ComboBox).Items.Add(General.GOOD_TILL_CANCEL)
                CType(GetRetentionCombo(), ComboBox).Items.Add(General.RETEN_EOSSES)

                ' On MCX and DGCX, IOC is offered only when the order type is not SL or SL-M. The
                ' list therefore depends on the order type at the time of the call.
                If CType(cmbOrderType, ComboBox).Text <> General.ORDER_TYPE_SL AndAlso CType(cmbOrderType, ComboBox).Text <> General.ORDER_TYPE_SLM Then
                    CType(GetRetentionCombo(), ComboBox).Items.Add(General.RETEN_IOC)
                End If
                If lstrExchangeId = General.EX_DGCX_VALUE Then
                    CType(GetRetentionCombo(), ComboBox).Items.Add(General.CANCEL_ON_LOGOUT)
                End If
            End If

            If lstrExchangeId = General.EX_NCDEX_VALUE Then
                CType(GetRetentionCombo(), ComboBox).Items.Add(General.GOOD_FOR_DAY)
                CType(GetRetentionCombo(), ComboBox).Items.Add(General.GOOD_TILL_CANCEL)
                CType(GetRetentionCombo(), ComboBox).Items.Add(OrderConstants.PARAMORDERIOC)
            End If

            ' Every exchange outside this group gets GTD, including MCX, DGCX and NCDEX. For
            ' example, MCX with a limit order in a non-currency market ends with GFD, GTC, EOSSES,
            ' IOC, GTD.
            If (lstrExchangeId = General.EX_NMCE_VALUE OrElse lstrExchangeId = General.EX_ZALVITRO_VALUE) OrElse lstrExchangeId = modUtility.m_UtilityInstance.GetExchangeId(General.EX_USE) Then
                CType(GetRetentionCombo(), ComboBox).Items.Add(General.GOOD_FOR_DAY)
                CType(GetRetentionCombo(), ComboBox).Items.Add(OrderConstants.PARAMORDERIOC)
            Else
                CType(GetRetentionCombo(), ComboBox).Items.Add(General.RETENTION_GTD)
            End If

            If lstrExchangeId <> General.EX_NCDEX_VALUE Then
                If lstrExchangeId <> General.EX_ZALVITRO_VALUE AndAlso lstrExchangeId <> modUtility.m_UtilityInstance.GetExchangeId(General.EX_USE) Then
                    ' Adds GTC for currency markets on the remaining exchanges. MCX, DGCX and
                    ' NCDEX are excluded because they already added GTC above.
                    If lstrMarketId = General.MKT_CURRENCY_VALUE AndAlso lstrExchangeId <> General.EX_MCX_VALUE AndAlso lstrExchangeId <> General.EX_DGCX_VALUE Then
                        CType(GetRetentionCombo(), ComboBox).Items.Add(General.GOOD_TILL_CANCEL)
                    End If
                End If
            End If

            ' Adds good-till-days for any currency market, except on the two exchanges named here.
            If lstrExchangeId <> General.EX_ZALVITRO_VALUE AndAlso lstrExchangeId <> modUtility.m_UtilityInstance.GetExchangeId(General.EX_USE) Then
                If lstrMarketId = General.MKT_CURRENCY_VALUE Then
                    CType(GetRetentionCombo(), ComboBox).Items.Add(General.GOOD_TILL_DAYS)
                End If
            End If

            'Display IOC validity in all markets

            If lstrExchangeId = General.EX_NSE_VALUE Then
                ' NSE replaces everything added earlier. The three markets listed get GFD and IOC,
                ' and any other NSE market leaves the list empty.
                CType(GetRetentionCombo(), ComboBox).Items.Clear()
                If lstrMarketId = General.MKT_CURRENCY_VALUE Then
                    CType(GetRetentionCombo(), ComboBox).Items.Add(General.GOOD_FOR_DAY)
                    CType(GetRetentionCombo(), ComboBox).Items.Add(OrderConstants.PARAMORDERIOC)
                ElseIf lstrMarketId = General.MKT_COMMODITIES_VALUE Then
                    CType(GetRetentionCombo(), ComboBox).Items.Add(General.GOOD_FOR_DAY)
                    CType(GetRetentionCombo(), ComboBox).Items.Add(OrderConstants.PARAMORDERIOC)
                ElseIf lstrMarketId = General.MKT_DERIVATIVE_VALUE Then
                    CType(GetRetentionCombo(), ComboBox).Items.Add(General.GOOD_FOR_DAY)
                    CType(GetRetentionCombo(), ComboBox).Items.Add(OrderConstants.PARAMORDERIOC)


                End If
            End If
            ' The default is set only during initialisation, and the Count check keeps index 0
            ' valid.
            If lbInitialiseControls AndAlso CType(GetRetentionCombo(), ComboBox).Items.Count > 0 Then
                ' Mode 2 keeps the existing selection instead of resetting it to the first entry.
                If mobjParent.Mode = 2 Then
                Else
                    CType(GetRetentionCombo(), ComboBox).SelectedIndex = 0
                End If
            End If

        End Sub

    End Class
End Namespace
