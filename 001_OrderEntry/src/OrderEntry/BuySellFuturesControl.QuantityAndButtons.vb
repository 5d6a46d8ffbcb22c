' Handles quantity entry and several buttons and combos on the futures buy/sell control. Arrow
' keys in a quantity box step the value by the contract's lot, or by 1 for some exchange and
' market pairs. The key handlers also recompute a "quantity plus percent" figure from the
' QtyPlusPercent order preference; outside MCX that figure is rounded up to the lot and capped at
' the entered quantity. Contract data, exchange, market and preferences come from the shared
' m_objDerivativeOrderEntry, and exchange and market ids come from m_objBL.EMS. A text-change
' handler strips dots and minus signs, and the broker and back-office handlers keep
' BackOfficeIdControl in step with the selected broker and with incoming ids.
Imports System.Text

Imports ATS.Utilities.DataTypes
Imports GUI.BidAskGrid
Imports ATS.Utilities.Conversion
Imports SharedResources
Imports CommonClientAPI
Imports Constants.General

Namespace OrderEntry

Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl


#Region "Declarations"
    ''' <summary>
    ''' Business logic whose EMS member turns exchange and market names into the ids compared in the
    ''' step-of-1 rule.
    ''' </summary>
    Private m_objBL As Utilities.BusinessLogic
    ''' <summary>
    ''' Shared order-entry state: the contract and its lots, the exchange, the market, the mode and
    ''' the order preferences are all read from here.
    ''' </summary>
    Private m_objDerivativeOrderEntry As DerivativesOrderEntry
    ''' <summary>
    ''' When True, ReceiveBackOfficeIdChange ignores incoming ids.
    ''' </summary>
    Private m_blnSendBackOfficeIdState As Boolean
#End Region

#Region "Quantity_KeyDown"

    ''' <summary>
    ''' Quantity_KeyDown
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Quantity_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        ' Any exception from parsing, casts or lot arithmetic below ends the handler silently
        ' through the empty Catch, keeping whatever text was already written.
        Try
            Dim objBoardLot As Long = 0
            Dim objCmpTxtBoardLot As TextBox
            ' The step arithmetic reads and writes the box that raised the key, while the
            ' plus-percent part further down always reads QuantityTextBox.
            objCmpTxtBoardLot = CType(sender, TextBox)

            ' The cached ContractInfo is reused only when its symbol matches ScripInfo.Symbol,
            ' compared trimmed and case-insensitively; otherwise SetScriptInfoDetails reloads it,
            ' and if there is still no contract the key does nothing.
            If m_objDerivativeOrderEntry.ContractInfo IsNot Nothing AndAlso m_objDerivativeOrderEntry.ContractInfo.Symbol.Trim().ToUpper() = Me.ScripInfo.Symbol.Trim().ToUpper() Then
                objBoardLot = m_objDerivativeOrderEntry.ContractInfo.BoardLotQuantity
            Else
                m_objDerivativeOrderEntry.SetScriptInfoDetails()

                If m_objDerivativeOrderEntry.ContractInfo Is Nothing Then
                    Exit Sub
                Else
                    objBoardLot = m_objDerivativeOrderEntry.ContractInfo.BoardLotQuantity
                End If
            End If

            ' Arrow keys step by 1 instead of by a lot when the exchange is MCX, DGCX, NSE, ZALVITRO or
            ' USE and the market is currency or commodities.
            If Not (Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) <> EX_MCX_VALUE AndAlso
                Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) <> EX_DGCX_VALUE AndAlso
                Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) <> EX_NSE_VALUE AndAlso
                Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) <> EX_ZALVITRO_VALUE AndAlso
                Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) <> Me.m_objBL.EMS.GetExchangeId(EX_USE) OrElse
                (m_objBL.EMS.GetMarketId(Me.m_objDerivativeOrderEntry.Market) <> MKT_CURRENCY_VALUE AndAlso
                m_objBL.EMS.GetMarketId(Me.m_objDerivativeOrderEntry.Market) <> MKT_COMMODITIES_VALUE)) OrElse
                Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) = EX_MCX_VALUE AndAlso
                m_objBL.EMS.GetMarketId(Me.m_objDerivativeOrderEntry.Market) = MKT_COMMODITIES_VALUE Then

                ' From here the arrows move by whole units: lot 1 turns 7 into 6 on Down and 8 on
                ' Up.
                objBoardLot = 1
            End If

            If e.KeyCode = Keys.Down Then 'when down arrow key is clicked and entered quantity is not equal to board lot

                ' Empty text makes the arrows do nothing; non-numeric text makes CInt throw into
                ' the Catch.
                If objCmpTxtBoardLot.Text.Trim().Length > 0 Then
                    If Not CInt(objCmpTxtBoardLot.Text) = objBoardLot Then
                        ' Steps down to the previous lot boundary: lot 50, 120 gives 100; 100
                        ' gives 50; 30 gives 0. A quantity equal to one lot stays there.
                        objCmpTxtBoardLot.Text = CInt(Math.Ceiling(CInt(objCmpTxtBoardLot.Text) / objBoardLot) - 1) * objBoardLot
                    End If
                    ' Only a quantity at or below zero lands here: lot 50 and quantity 0 give (0 -
                    ' 1) * 50 = -50, which is reset to 50.
                    If CInt(objCmpTxtBoardLot.Text) < 0 Then
                        objCmpTxtBoardLot.Text = CStr(objBoardLot)
                    End If
                End If

            ElseIf e.KeyCode = Keys.Up Then 'when up arrow key is clicked
                If objCmpTxtBoardLot.Text.Trim().Length > 0 Then
                    ' Lot 50, 120 or 130 gives 150. A zero lot makes the division infinite and
                    ' CInt throw, which the Catch absorbs.
                    objCmpTxtBoardLot.Text = CInt(Math.Floor(CInt(objCmpTxtBoardLot.Text) / objBoardLot) + 1) * objBoardLot
                End If
            End If

            ' The plus-percent figure is recomputed here only when the key went to a box other
            ' than the one GetQuantityControlName names; a sender that is not a GUI.cmpTextbox
            ' makes the cast throw into the Catch.
            If Not CType(sender, GUI.cmpTextbox).Name = GetQuantityControlName() Then
                ' Nothing is recomputed when the exchange is EX_NSE or the market equals
                ' MKT_DERIVATIVE_VALUE.
                If Not (Me.m_objDerivativeOrderEntry.Exchange = EX_NSE OrElse Me.m_objDerivativeOrderEntry.Market = MKT_DERIVATIVE_VALUE) Then
                    Dim lngBoardlot As Integer = 1

                    ' Lot for the plus-percent rounding is BoardLotQuantity for NCDEX, MCX and ZALVITRO
                    ' commodities or derivatives, TradingLot otherwise, and 1 with no contract.
                    ' Unlike KeyUp, the step-of-1 rule above is not applied to it.
                    If Me.m_objDerivativeOrderEntry.ContractInfo IsNot Nothing Then
                        If Not (Me.m_objDerivativeOrderEntry.Exchange = EX_NCDEX OrElse Me.m_objDerivativeOrderEntry.Exchange = EX_MCX) Then
                            If Not (Me.m_objDerivativeOrderEntry.Exchange = EX_ZALVITRO AndAlso
                                    Me.m_objDerivativeOrderEntry.Market = MKT_COMMODITIES) Then
                                If Me.m_objDerivativeOrderEntry.Exchange = EX_ZALVITRO AndAlso
                                Me.m_objDerivativeOrderEntry.Market = MKT_DERIVATIVE Then

                                    lngBoardlot = Me.m_objDerivativeOrderEntry.ContractInfo.BoardLotQuantity
                                Else
                                    If Me.m_objDerivativeOrderEntry.Exchange = EX_NSE AndAlso
                                    Me.m_objDerivativeOrderEntry.Market = MKT_COMMODITIES Then

                                        lngBoardlot = Me.m_objDerivativeOrderEntry.ContractInfo.TradingLot
                                    Else
                                        lngBoardlot = Me.m_objDerivativeOrderEntry.ContractInfo.TradingLot
                                    End If
                                End If
                            Else
                                lngBoardlot = Me.m_objDerivativeOrderEntry.ContractInfo.BoardLotQuantity
                            End If
                        Else
                            lngBoardlot = Me.m_objDerivativeOrderEntry.ContractInfo.BoardLotQuantity
                        End If
                    End If

                    Dim dblPercentPref As Double = 0
                    Dim decQuantPlusPercent As Integer = 1
                    Dim CalculatedQty As Integer = 1
                    ' A blank QtyPlusPercent preference leaves the percent at 0, which skips the
                    ' calculation; a non-numeric one fails the implicit conversion to Double and
                    ' lands in the Catch.
                    If Not String.IsNullOrEmpty(Me.m_objDerivativeOrderEntry.OrderPrefSettings(PreferenceType.QtyPlusPercent).Trim()) Then
                        dblPercentPref = Me.m_objDerivativeOrderEntry.OrderPrefSettings(PreferenceType.QtyPlusPercent)

                    End If

                    If dblPercentPref > 0 Then

                        If Not String.IsNullOrEmpty(QuantityTextBox.Text.Trim()) Then
                            decQuantPlusPercent = CInt(CLng(QuantityTextBox.Text))
                            CalculatedQty = CInt(CLng(QuantityTextBox.Text))
                            ' The percent of the entered quantity is rounded up, so 1000 at 12.3
                            ' gives 123. A result of 0, as from quantity 0, falls back to the
                            ' quantity itself.
                            CalculatedQty = CInt(Math.Ceiling(decQuantPlusPercent * (dblPercentPref / 100)))

                            If CalculatedQty <= 0 Then
                                CalculatedQty = CInt(QuantityTextBox.Text)
                            End If
                            Dim mod_value As Integer = 0

                            If Not (Me.m_objDerivativeOrderEntry.Exchange = EX_MCX) Then
                                ' Outside MCX the figure is raised to the next lot multiple. With
                                ' lot 50, 123 becomes 123 + (50 - 23) = 150, and anything under
                                ' one lot, such as 10, becomes 50. A zero lot makes Mod throw
                                ' DivideByZeroException, which the Catch absorbs.
                                mod_value = CalculatedQty Mod lngBoardlot

                                If mod_value <> 0 Then
                                    If CalculatedQty < lngBoardlot Then
                                        CalculatedQty = lngBoardlot
                                    Else
                                        CalculatedQty = CalculatedQty + (lngBoardlot - mod_value)
                                    End If
                                End If

                                ' The rounded figure is shown only when it is below the entered
                                ' quantity; otherwise the quantity itself is shown, or blank when
                                ' the quantity is under one lot. With lot 50, quantity 100 at 150%
                                ' gives 150, which is not below 100, so 100 is shown; quantity 40
                                ' at 10% gives 50, and since 40 < 50 the box is blanked.
                                If CalculatedQty >= lngBoardlot AndAlso CalculatedQty < CLng(QuantityTextBox.Text) Then
                                    If (CalculatedQty) > 0 Then

                                        QuantityPlusPercentTextBox.Text = CalculatedQty
                                    Else

                                        QuantityPlusPercentTextBox.Text = GetBlankString()
                                    End If
                                Else
                                    If CLng(QuantityTextBox.Text) < lngBoardlot Then

                                        QuantityPlusPercentTextBox.Text = GetBlankString()
                                    Else
                                        QuantityPlusPercentTextBox.Text = CLng(QuantityTextBox.Text)

                                        ' A quantity text equal to GetZeroString() blanks the box
                                        ' instead of showing it.
                                        If QuantityTextBox.Text.Trim.Length > 0 AndAlso QuantityTextBox.Text <> GetZeroString() Then
                                            QuantityPlusPercentTextBox.Text = CLng(QuantityTextBox.Text)
                                        Else
                                            QuantityPlusPercentTextBox.Text = GetBlankString()
                                        End If
                                    End If
                                End If
                            Else
                                ' MCX gets the raw percent figure with no lot rounding and no cap,
                                ' so quantity 100 at 150% shows 150; quantity 0 gives 0 and a
                                ' blank box.
                                If Not (CalculatedQty <= 0) Then
                                    QuantityPlusPercentTextBox.Text = CalculatedQty
                                Else
                                    QuantityPlusPercentTextBox.Text = GetBlankString()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Quantity_KeyUp"

    ''' <summary>
    ''' Quantity_KeyUp
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>           
    Private Sub Quantity_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Recomputes the same plus-percent figure as KeyDown on every key release, whichever box
        ' raised it, and leaves the quantity itself unchanged.
        If Not (Me.m_objDerivativeOrderEntry.Exchange = EX_NSE OrElse Me.m_objDerivativeOrderEntry.Market = MKT_DERIVATIVE_VALUE) Then
            ' The lot stays 1 with no ContractInfo; otherwise it is chosen by exchange and market
            ' exactly as in KeyDown.
            Dim objBoardLot As Integer = 1

            If Me.m_objDerivativeOrderEntry.ContractInfo IsNot Nothing Then
                If Not (Me.m_objDerivativeOrderEntry.Exchange = EX_NCDEX OrElse Me.m_objDerivativeOrderEntry.Exchange = EX_MCX) Then
                    If Not (Me.m_objDerivativeOrderEntry.Exchange = EX_ZALVITRO AndAlso
                            Me.m_objDerivativeOrderEntry.Market = MKT_COMMODITIES) Then
                        If Me.m_objDerivativeOrderEntry.Exchange = EX_ZALVITRO AndAlso
                        Me.m_objDerivativeOrderEntry.Market = MKT_DERIVATIVE Then

                            objBoardLot = Me.m_objDerivativeOrderEntry.ContractInfo.BoardLotQuantity
                        Else
                            If Me.m_objDerivativeOrderEntry.Exchange = EX_NSE AndAlso
                            Me.m_objDerivativeOrderEntry.Market = MKT_COMMODITIES Then

                                objBoardLot = Me.m_objDerivativeOrderEntry.ContractInfo.TradingLot
                            Else
                                objBoardLot = Me.m_objDerivativeOrderEntry.ContractInfo.TradingLot
                            End If
                        End If
                    Else
                        objBoardLot = Me.m_objDerivativeOrderEntry.ContractInfo.BoardLotQuantity
                    End If
                Else
                    objBoardLot = Me.m_objDerivativeOrderEntry.ContractInfo.BoardLotQuantity
                End If
            End If


            ' This is the same step-of-1 rule as the arrow keys, but here it also applies to the
            ' rounding lot. On MCX, DGCX, NSE, ZALVITRO or USE with a currency or commodities
            ' market, Mod by 1 is always 0, so 123 stays 123 and only the cap against the quantity
            ' applies.
            If Not (Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) <> EX_MCX_VALUE AndAlso
                Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) <> EX_DGCX_VALUE AndAlso
                Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) <> EX_NSE_VALUE AndAlso
                Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) <> EX_ZALVITRO_VALUE AndAlso
                Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) <> Me.m_objBL.EMS.GetExchangeId(EX_USE) OrElse
                (m_objBL.EMS.GetMarketId(Me.m_objDerivativeOrderEntry.Market) <> MKT_CURRENCY_VALUE AndAlso
                m_objBL.EMS.GetMarketId(Me.m_objDerivativeOrderEntry.Market) <> MKT_COMMODITIES_VALUE)) OrElse
                Me.m_objBL.EMS.GetExchangeId(Me.ExchangeComboBox.Text) = EX_MCX_VALUE AndAlso
                m_objBL.EMS.GetMarketId(Me.m_objDerivativeOrderEntry.Market) = MKT_COMMODITIES_VALUE Then

                objBoardLot = 1
            End If

            Dim dblPercentPref As Double = 0
            Dim decQuantPlusPercent As Integer = 1
            Dim CalculatedQty As Integer = 1
            If Not String.IsNullOrEmpty(Me.m_objDerivativeOrderEntry.OrderPrefSettings(PreferenceType.QtyPlusPercent).Trim()) Then
                dblPercentPref = Me.m_objDerivativeOrderEntry.OrderPrefSettings(PreferenceType.QtyPlusPercent)

            End If

            ' The objBoardLot > 0 test keeps a zero lot from reaching Mod below.
            If dblPercentPref > 0 AndAlso objBoardLot > 0 Then

                If Not String.IsNullOrEmpty(QuantityTextBox.Text.Trim()) Then
                    decQuantPlusPercent = CInt(CLng(QuantityTextBox.Text))
                    CalculatedQty = CInt(CLng(QuantityTextBox.Text))
                    ' Quantity 1000 at 12.3% gives 123, as in KeyDown; 0 falls back to the
                    ' quantity.
                    CalculatedQty = CInt(Math.Ceiling(decQuantPlusPercent * (dblPercentPref / 100)))

                    If CalculatedQty <= 0 Then
                        CalculatedQty = CInt(QuantityTextBox.Text)
                    End If
                    Dim mod_value As Integer = 0

                    If Not (Me.m_objDerivativeOrderEntry.Exchange = EX_MCX) Then
                        ' With lot 50, 123 gives remainder 23 and becomes 150, while 10 becomes
                        ' 50.
                        mod_value = CalculatedQty Mod objBoardLot
                        If mod_value <> 0 Then
                            If CalculatedQty < objBoardLot Then
                                CalculatedQty = objBoardLot
                            Else
                                CalculatedQty = CalculatedQty + (objBoardLot - mod_value)
                            End If
                        End If
                        ' Example with lot 50 and quantity 1000: 150 is at least one lot and below
                        ' 1000, so 150 is shown.
                        If CalculatedQty >= objBoardLot AndAlso CalculatedQty < CLng(QuantityTextBox.Text) Then
                            If ((CalculatedQty) > 0) Then

                                QuantityPlusPercentTextBox.Text = CalculatedQty
                            Else

                                QuantityPlusPercentTextBox.Text = GetBlankString()
                            End If
                        Else
                            ' This is the same fallback as KeyDown. A quantity below the lot
                            ' blanks the box; otherwise the quantity itself is shown, unless it
                            ' equals GetZeroString().
                            If CLng(QuantityTextBox.Text) < objBoardLot Then

                                QuantityPlusPercentTextBox.Text = GetBlankString()
                            Else
                                QuantityPlusPercentTextBox.Text = CLng(QuantityTextBox.Text)
                                'condition for quantity = 0
                                If QuantityTextBox.Text.Trim.Length > 0 AndAlso QuantityTextBox.Text <> GetZeroString() Then
                                    QuantityPlusPercentTextBox.Text = CLng(QuantityTextBox.Text)
                                Else
                                    QuantityPlusPercentTextBox.Text = GetBlankString()
                                End If
                            End If
                        End If
                    Else
                        ' MCX skips lot rounding and the cap, as in KeyDown.
                        If Not (CalculatedQty <= 0) Then
                            QuantityPlusPercentTextBox.Text = CalculatedQty
                        Else
                            QuantityPlusPercentTextBox.Text = GetBlankString()
                        End If
                    End If
                End If
            End If
        End If

    End Sub

#End Region

#Region "Quantity_TextChanged" 'to remove "." from quantity text box

    ''' <summary>
    ''' Quantity_TextChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Quantity_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Rebuilds the text from the pieces between '.' and '-' that IsNumeric accepts, joined
        ' together: "12.5" becomes "125", "-30" becomes "30", and a piece like "ab" is dropped.
        Dim strData() As String
        Dim charSeparators() As Char = New Char() {"."c, "-"c}
        Dim str As New System.Text.StringBuilder
        ' Starting from GetBlankString() means a text with no numeric piece is replaced by that
        ' string alone.
        str.Append(GetBlankString())
        Dim objQtyTextBox As TextBox = CType(sender, TextBox)
        strData = objQtyTextBox.Text.Split(charSeparators)
        For index As Integer = 0 To strData.Length - 1
            If IsNumeric(strData(index)) Then
                str.Append(strData(index))
            End If
        Next
        ' Writing Text back can raise TextChanged again. The cleaned text splits into the same
        ' pieces, so a second pass yields the same string.
        objQtyTextBox.Text = str.ToString()
    End Sub

#End Region

#Region "QuantityPlusPercentTextBox_Click"

    Private Sub QuantityPlusPercentTextBox_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

#End Region

#Region "IBuySellControl Members"

#Region "SetBuySellIndicator"

    ''' <summary>
    ''' The buy and sell buttons only pass their side's constant to SetBuySellIndicator.
    ''' </summary>
    Private Sub btnBuy_Click(ByVal sender As Object, ByVal e As EventArgs)

        SetBuySellIndicator(BUY)

    End Sub

    Private Sub btnSell_Click(ByVal sender As Object, ByVal e As EventArgs)

        SetBuySellIndicator(SELL)

    End Sub

#End Region

#Region "OpenLimitOrderControl"

    Private Sub OpenLimitOrderControl(ByVal sender As Object, ByVal e As EventArgs)
        If Me.m_objDerivativeOrderEntry.Mode = 2 Then

        ElseIf Me.m_objDerivativeOrderEntry.Mode = 1 Then

        End If

    End Sub

#End Region

#Region "OpenMarketOrderControl"

    Private Sub OpenMarketOrderControl(ByVal sender As Object, ByVal e As EventArgs)
        ' The only action is a user search on BackOfficeIdControl.
        Me.BackOfficeIdControl.SearchUser()

    End Sub

#End Region

#Region "BrokersComboBox_SelectedIndexChanged"

    Private Sub BrokersComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' SelectedIndex -1 (no selection) is ignored. A real selection hands the broker name to
        ' BackOfficeIdControl and clears its back-office id, so no id from before the change stays
        ' in the box.
        If DirectCast(BrokersComboBox, ComboBox).SelectedIndex > -1 Then
            Me.BackOfficeIdControl.CurrentDMA_Broker = DirectCast(BrokersComboBox, ComboBox).Text
            Me.BackOfficeIdControl.SetTxtBackOfficeId = GetBlankString()
        End If

    End Sub

#End Region

#Region "BackOfficeIdChanged"

    Public Event BackOfficeIdChanged As IBuySellControl.BackOfficeIdChangedEventHandler Implements IBuySellControl.BackOfficeIdChanged

    Public Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String) Implements IBuySellControl.ReceiveBackOfficeIdChange
        ' Incoming ids are ignored while m_blnSendBackOfficeIdState is True, and the box is
        ' written only when the id differs from SubUserBackOfficeId.
        If Not m_blnSendBackOfficeIdState Then
            If pstrBackOfficeId <> Me.BackOfficeIdControl.SubUserBackOfficeId Then
                Me.BackOfficeIdControl.SetTxtBackOfficeId = pstrBackOfficeId
            End If
        End If
    End Sub

#End Region

#End Region

End Class

End Namespace
