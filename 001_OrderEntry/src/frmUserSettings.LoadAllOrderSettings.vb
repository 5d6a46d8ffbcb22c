' Populates the order-entry settings controls of the user settings form from a per-screen array of
' 31 string fields, reading the selected screen from the screen-type combo. The array comes first
' from the mstrOrdSettingsMap cache, then from UserSettings.GetOrderSettingsBasedOnKey, and
' otherwise from an all-IO_ZERO default that is cached so the lookup is not repeated. Each array
' index is bound to one control, and some flags also switch other controls on or off. For the
' interactive screen, or when no usable array exists, every control is reset to blank or
' unchecked.
#Region "Imports"

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.SqlClient
Imports Constants
Imports Infrastructure

#End Region

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Settings array for the screen currently shown; it holds the same array object that is stored
    ''' in mstrOrdSettingsMap, so writes to it also change the cached entry.
    ''' </summary>
    Private User_mstrOrderSettings As String()

#Region "Private Methods"

    ''' <summary>
    ''' Returns True after the controls are filled or reset, and False only when an exception is
    ''' caught and logged.
    ''' </summary>
    Private Function mLoadAllOrderSettings() As Boolean
        Try
            ' The screen key is the text matched to the combo's selected value; it is used both as
            ' the cache key and as the key for the UserSettings lookup.
            Dim strSelectedScreen As String = mstrGetTextBasedOnSelectedValue(Me.cmbScreenType.SelectedValue, General.cmbBuySellValue, General.OrderTypeCap)
            Dim strExchange As String = int_GROUPINTERACTIVE
            Dim strMarketSegment As String = int_GROUPINTERACTIVE
            Dim strProduct As String = int_GROUPINTERACTIVE

            ' All three group strings start as int_GROUPINTERACTIVE; the NSE/derivative checks on
            ' slice size further down compare whatever values they hold after this call.
            User_mOrdSetScreen(strSelectedScreen, strExchange, strMarketSegment, strProduct)
            Dim arrOrderSettings As String() = New String() {CStr(0)}
            ' The interactive screen skips loading, so User_mstrOrderSettings keeps its previous
            ' value and the test further down sends control to the reset branch.
            If strSelectedScreen <> General.INTERACTIVE Then
                ' When the cache already holds an array for this screen, that array is reused
                ' without querying UserSettings.
                arrOrderSettings = CType(mstrOrdSettingsMap.Item(strSelectedScreen), String())
                If arrOrderSettings IsNot Nothing Then
                    User_mstrOrderSettings = New String() {IO_EMPTY}
                    User_mstrOrderSettings = arrOrderSettings
                Else
                    ' On a cache miss the stored settings are fetched; only an array with more
                    ' than one entry is cached as it stands.
                    User_mstrOrderSettings = UserSettings.GetOrderSettingsBasedOnKey(strSelectedScreen)
                    If strSelectedScreen <> General.INTERACTIVE AndAlso User_mstrOrderSettings IsNot Nothing AndAlso User_mstrOrderSettings.Length() > 1 Then
                        mstrOrdSettingsMap.Add(strSelectedScreen, User_mstrOrderSettings)
                    Else
                        ' Nothing or a one-entry result is replaced by 31 IO_ZERO entries (indices
                        ' 0 through 30, matching the highest index read below), and that default
                        ' is cached so the next visit to this screen finds it.
                        User_mstrOrderSettings = New String() {IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, _
                                                             IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, _
                                                             IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO, IO_ZERO}
                        mstrOrdSettingsMap.Add(strSelectedScreen, User_mstrOrderSettings)
                    End If
                End If
                ' Index 0 is overwritten with the currently selected order screen; because the
                ' array is shared with the cache, the cached copy changes too.
                User_mstrOrderSettings(0) = User_strSelOrdScreen
            End If

            ' Any array with more than one entry passes this test, but the reads below go up to
            ' index 30; an array of, say, 20 entries throws on indexing, and the Catch turns that
            ' into a False return.
            If strSelectedScreen <> General.INTERACTIVE AndAlso User_mstrOrderSettings IsNot Nothing AndAlso User_mstrOrderSettings.Length > 1 Then
                If Not String.IsNullOrEmpty(User_mstrOrderSettings(2).Trim()) Then
                    quantity_textBox1.Text = User_mstrOrderSettings(2)
                Else
                    quantity_textBox1.Text = IO_EMPTY
                End If

                If Not String.IsNullOrEmpty(User_mstrOrderSettings(3).Trim()) Then
                    quantity_textBox2.Text = User_mstrOrderSettings(3)
                Else
                    quantity_textBox2.Text = IO_EMPTY
                End If

                ' Numeric fields are shown only when IsNumeric accepts the stored text: "25" is
                ' displayed, while "abc" or a blank entry leaves the box empty.
                If IsNumeric(User_mstrOrderSettings(4)) Then
                    Price_textBox.Text = User_mstrOrderSettings(4)
                Else
                    Price_textBox.Text = IO_EMPTY
                End If

                If IsNumeric(User_mstrOrderSettings(5)) Then
                    DisclosedQty_TextBox.Text = User_mstrOrderSettings(5)
                Else
                    DisclosedQty_TextBox.Text = IO_EMPTY
                End If

                If IsNumeric(User_mstrOrderSettings(6)) Then
                    TriggerPrice_textBox.Text = User_mstrOrderSettings(6)
                Else
                    TriggerPrice_textBox.Text = IO_EMPTY
                End If

                ' Flags count as set only when they equal IO_ONE; IO_ZERO or any other text leaves
                ' the box unchecked.
                If User_mstrOrderSettings(7) = IO_ONE Then
                    chkboxQtyCash.Checked = True
                Else
                    chkboxQtyCash.Checked = False
                End If

                ' Market-lot and price-set-by-cover are handled as mutually exclusive. Index 10 is
                ' applied after index 8, so if both are IO_ONE, cover ends up checked, market lot
                ' unchecked, and both price boxes enabled.
                If User_mstrOrderSettings(8) = IO_ONE Then
                    chkboxQTYMarketLot.Checked = True
                    chkboxPricesetbycover.Checked = False
                    txtPrice.Enabled = False
                    txtTriggerPrice.Enabled = False
                Else
                    chkboxQTYMarketLot.Checked = False
                End If

                If User_mstrOrderSettings(9) = IO_ONE Then
                    chkboxPriceLTP.Checked = True
                Else
                    chkboxPriceLTP.Checked = False
                End If

                ' This branch always sets the enabled state of txtPrice and txtTriggerPrice, so it
                ' overrides whatever the market-lot branch set.
                If User_mstrOrderSettings(10) = IO_ONE Then
                    chkboxPricesetbycover.Checked = True
                    txtPrice.Enabled = True
                    txtTriggerPrice.Enabled = True
                    chkboxQTYMarketLot.Checked = False
                Else
                    chkboxPricesetbycover.Checked = False
                    txtPrice.Enabled = False
                    txtTriggerPrice.Enabled = False
                End If

                If Not String.IsNullOrEmpty(User_mstrOrderSettings(11).Trim()) Then
                    txtPrice.Text = User_mstrOrderSettings(11)
                Else
                    txtPrice.Text = IO_EMPTY
                End If

                If Not String.IsNullOrEmpty(User_mstrOrderSettings(12).Trim()) Then
                    txtTriggerPrice.Text = User_mstrOrderSettings(12)
                Else
                    txtTriggerPrice.Text = IO_EMPTY
                End If

                If User_mstrOrderSettings(13) = IO_ONE Then
                    chkboxDisclosedQty.Checked = True
                Else
                    chkboxDisclosedQty.Checked = False
                End If

                If User_mstrOrderSettings(14) = IO_ONE Then
                    chkboxTriggerprice.Checked = True
                Else
                    chkboxTriggerprice.Checked = False
                End If

                If User_mstrOrderSettings(15) = IO_ONE Then
                    chkboxDayorder.Checked = True
                Else
                    chkboxDayorder.Checked = False
                End If

                If User_mstrOrderSettings(16) = IO_ONE Then
                    chkboxOrderSound.Checked = True
                Else
                    chkboxOrderSound.Checked = False
                End If
                ' Index 17 selects the pick-from radio button; only the default-points choice
                ' reads the increment points from index 18.
                If User_mstrOrderSettings(17) = Constants.General.PickfromMktWatch Then
                    rdoPickFromMarketWatch.Checked = True
                ElseIf User_mstrOrderSettings(17) = Constants.General.PickfromDervMktWatch Then
                    rbtnPickfromdervMarketWatch.Checked = True
                ElseIf User_mstrOrderSettings(17) = Constants.General.PickfromDefSet Then
                    rdoDefaultPoints.Checked = True
                    If User_mstrOrderSettings(18).Trim() <> IO_EMPTY Then
                        txtIncPoints.Text = User_mstrOrderSettings(18)
                    Else
                        txtIncPoints.Text = IO_EMPTY
                    End If
                Else
                    ' An unrecognised pick value falls back to default points and leaves
                    ' txtIncPoints unchanged.
                    rdoDefaultPoints.Checked = True
                End If

                ' The slice size is shown only outside the NSE derivative segment; in that segment
                ' it is blanked here and the box is disabled just below.
                If IsNumeric(User_mstrOrderSettings(19)) AndAlso (Not strExchange = General.EX_NSE_VALUE OrElse Not strMarketSegment = General.MKT_DERIVATIVE_VALUE) Then
                    Slicesize_textBox.Text = User_mstrOrderSettings(19)
                Else
                    Slicesize_textBox.Text = IO_EMPTY
                End If
                If strExchange = General.EX_NSE_VALUE AndAlso strMarketSegment = General.MKT_DERIVATIVE_VALUE Then
                    Slicesize_textBox.Enabled = False
                Else
                    Slicesize_textBox.Enabled = True
                End If
                If IsNumeric(User_mstrOrderSettings(20)) Then
                    MinQty_TextBox.Text = User_mstrOrderSettings(20)
                Else
                    MinQty_TextBox.Text = IO_EMPTY
                End If

                If IsNumeric(User_mstrOrderSettings(21)) Then
                    MarketProtect_textBox.Text = User_mstrOrderSettings(21)
                Else
                    MarketProtect_textBox.Text = IO_EMPTY
                End If

                ' A non-blank custom text at index 22 also checks its radio button; a blank one
                ' unchecks it and clears the text box.
                If Not String.IsNullOrEmpty(User_mstrOrderSettings(22).Trim()) Then
                    rdoText.Checked = True
                    txtSetText.Text = User_mstrOrderSettings(22)
                Else
                    rdoText.Checked = False
                    txtSetText.Text = IO_EMPTY
                End If

                ' Index 25 is read before index 23. A non-blank value selects the back-office
                ' option and passes the login id to the user control.
                If Not String.IsNullOrEmpty(User_mstrOrderSettings(25).Trim()) Then
                    rdoBackOffice.Checked = True
                    ucBackOfficeLoginId.SetBackOfficeText = User_mstrOrderSettings(25)
                Else
                    rdoBackOffice.Checked = False
                    ucBackOfficeLoginId.SetBackOfficeText = IO_EMPTY
                End If

                If User_mstrOrderSettings(23) = IO_ONE Then
                    chkboxAdvancedOrders.Checked = True
                Else
                    chkboxAdvancedOrders.Checked = False
                End If

                ' Indices 26 through 30 fill the instrument, expiry, option type, strike and
                ' series combos through their Text property, with blank entries clearing them.
                ' Indices 1 and 24 are not read anywhere in this method.
                If Not String.IsNullOrEmpty(User_mstrOrderSettings(26).Trim()) Then
                    cmbInstrumentType.Text = User_mstrOrderSettings(26)
                Else
                    cmbInstrumentType.Text = IO_EMPTY
                End If

                If Not String.IsNullOrEmpty(User_mstrOrderSettings(27).Trim()) Then
                    cmbExpiryDate.Text = User_mstrOrderSettings(27)
                Else
                    cmbExpiryDate.Text = IO_EMPTY
                End If

                If Not String.IsNullOrEmpty(User_mstrOrderSettings(28).Trim()) Then
                    cmbOptionType.Text = User_mstrOrderSettings(28)
                Else
                    cmbOptionType.Text = IO_EMPTY
                End If

                If Not String.IsNullOrEmpty(User_mstrOrderSettings(29).Trim()) Then
                    cmbStrikePrice.Text = User_mstrOrderSettings(29)
                Else
                    cmbStrikePrice.Text = IO_EMPTY
                End If

                If Not String.IsNullOrEmpty(User_mstrOrderSettings(30).Trim()) Then
                    cmbSeriesName.Text = User_mstrOrderSettings(30)
                Else
                    cmbSeriesName.Text = IO_EMPTY
                End If
                Return True
            Else
                ' Reset branch for the interactive screen or a missing or one-entry array: it
                ' clears values and check states but leaves the Enabled state of the price and
                ' slice boxes, rdoText and rdoBackOffice as they were.
                quantity_textBox1.Text = IO_EMPTY
                quantity_textBox2.Text = IO_EMPTY
                Price_textBox.Text = IO_EMPTY
                DisclosedQty_TextBox.Text = IO_EMPTY
                TriggerPrice_textBox.Text = IO_EMPTY
                chkboxQtyCash.Checked = False
                chkboxQTYMarketLot.Checked = False
                chkboxPriceLTP.Checked = False
                chkboxPricesetbycover.Checked = False
                txtPrice.Text = IO_EMPTY
                txtTriggerPrice.Text = IO_EMPTY
                chkboxDisclosedQty.Checked = False
                chkboxTriggerprice.Checked = False
                chkboxDayorder.Checked = False
                chkboxOrderSound.Checked = False
                rdoDefaultPoints.Checked = True
                txtIncPoints.Text = IO_EMPTY
                Slicesize_textBox.Text = IO_EMPTY
                MinQty_TextBox.Text = IO_EMPTY
                MarketProtect_textBox.Text = IO_EMPTY
                txtSetText.Text = IO_EMPTY
                ucBackOfficeLoginId.SetBackOfficeText = IO_EMPTY
                chkboxAdvancedOrders.Checked = False
                cmbInstrumentType.Text = IO_EMPTY
                cmbExpiryDate.Text = IO_EMPTY
                cmbOptionType.Text = IO_EMPTY
                cmbStrikePrice.Text = IO_EMPTY
                cmbSeriesName.Text = IO_EMPTY
                ' Resetting still counts as success, so callers cannot tell an empty screen from a
                ' loaded one by the return value.
                Return True
            End If
        Catch ex As Exception
            ' Only the failure constant and the stack trace are written to the log, not the
            ' exception message, and execution then falls through to the False return.
            Logger.WriteLog(General.FAILUREGETORDERSETTING + ex.StackTrace)
        End Try
        Return False
    End Function

#End Region

End Class
