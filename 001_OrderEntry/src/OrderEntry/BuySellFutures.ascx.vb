' Holds the keyboard, button and time-in-force logic of a futures buy/sell order entry control,
' with objDOrdEntry as the order state that every handler reads and updates. cboExchg_TextChanged
' keeps the validity inputs (date text box, expiry picker, buyPrice) consistent with the chosen
' exchange and time-in-force and clamps the picker to the contract expiry. The Add and Amend
' buttons and the KeyDown handler either call SaveOrder under mDataLock or, in Mode 3, raise
' SaveArbitrageOrder instead. Keyboard saves are debounced by stpCtrl against delayValueTime.
' ValidateOrder maps the field index returned by the order object to a control through arrCntrls,
' which prepareArrayOfControls must fill first.
Option Explicit On

Imports CommonDialog
Imports System.Windows.Forms
Imports Constants
Imports BusinessDomain
Imports Microsoft.VisualBasic
Imports OrderEntry
Imports GUI
Imports Infrastructure
Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    ''' <summary>
    ''' Order state shared by all handlers here: Mode, OrderEntryState, BuySellIndicator, preference
    ''' settings and the dates used to bound the expiry picker.
    ''' </summary>
    Private objDOrdEntry As DerivativesOrderEntry

    ''' <summary>
    ''' Maps validation field indices to controls. Index 40 is written by prepareArrayOfControls, so
    ''' the array must already have at least 41 slots before that call.
    ''' </summary>
    Dim arrCntrls() As Object

    ''' <summary>
    ''' Raised instead of calling SaveOrder whenever objDOrdEntry.Mode is 3, passing the key that
    ''' triggered the save.
    ''' </summary>
    Public Event SaveArbitrageOrder As SaveArbitrageOrderEventHandler

    ''' <summary>
    ''' Measures the time since the last accepted keyboard save, so a repeated key within
    ''' delayValueTime milliseconds does not submit the order twice.
    ''' </summary>
    Private stpCtrl As Stopwatch

    ''' <summary>
    ''' Serialises the save paths (Add, Amend and KeyDown) so two of them never run SaveOrder at the
    ''' same time.
    ''' </summary>
    Private mDataLock As Object


    Private Sub cboExchg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' On NCDEX the buy price is re-enabled first, because the IOC branch below may have
            ' disabled it earlier.
            If EnumConversion.GetExchangeId(CType(cboExchg, ComboBox).Text) = General.EX_NCDEX_VALUE Then
                buyPrice.Enabled = True
            End If

            ' When time-in-force holds the DefaultDateTime text, the date box is reset to that
            ' text and locked, and the picker is hidden.
            If CType(cboTimeFrc, ComboBox).Text = RegionalStrings.Instance.DefaultDateTime() Then
                CType(txtTimeFrceDate, TextBox).Text = RegionalStrings.Instance.DefaultDateTime()
                txtTimeFrceDate.Enabled = False
                CType(txtTimeFrceDate, Control).Visible = True
                dtExpireDt.Visible = False

            ElseIf CType(cboTimeFrc, ComboBox).Text = General.GOOD_TILL_DAYS Then
                ' Good-till-days lets the user type into the date box, while the picker stays
                ' hidden and disabled.
                txtTimeFrceDate.Enabled = True
                CType(txtTimeFrceDate, Control).Visible = True
                dtExpireDt.Visible = False
                dtExpireDt.Enabled = False
            ElseIf CType(cboTimeFrc, ComboBox).Text.Trim.ToUpper = General.RETENTION_GTD.ToUpper Then
                txtTimeFrceDate.Enabled = False
                CType(txtTimeFrceDate, Control).Visible = False
                dtExpireDt.Visible = True
                dtExpireDt.Enabled = True

                ' In Mode 2, a time-in-force that differs from the order's stored GoodTillCancel
                ' pushes the earliest allowed date to tomorrow; otherwise today is allowed.
                If objDOrdEntry.Mode = 2 Then
                    If objDOrdEntry.GoodTillCancel.Trim.ToUpper <> CType(cboTimeFrc, ComboBox).Text.Trim.ToUpper Then
                        ' Today's ticks plus 86,400,000 × 10,000 ticks (864,000,000,000, i.e. one
                        ' day at 100 ns per tick) gives tomorrow at midnight. CLng makes the
                        ' product Long; done in Integer, the final multiply would overflow.
                        dtExpireDt.MinDate = New System.DateTime(Date.Today.Ticks + 24 * 60 * 60 * 1000 * CLng(10000))
                    Else
                        dtExpireDt.MinDate = New System.DateTime(Date.Today.Ticks)
                    End If
                Else
                    dtExpireDt.MinDate = New System.DateTime(Date.Today.Ticks)
                End If

                ' Clamps the picker to the contract expiry. If the expiry is on or after MinDate,
                ' MaxDate becomes the expiry. On NCDEX it becomes today+6 instead when the expiry
                ' lies beyond today+6: with an expiry of today+9, DateDiff gives 3, which is above
                ' 0, so MaxDate is today+6.
                If Not String.IsNullOrWhiteSpace(objDOrdEntry.ExpiryDate) Then
                    If Not (dtExpireDt.MinDate > Date.Parse(objDOrdEntry.ExpiryDate)) Then
                        If EnumConversion.GetExchangeId(CType(cboExchg, ComboBox).Text) = General.EX_NCDEX_VALUE Then
                            If Not (DateDiff(DateInterval.Day, Date.Today.AddDays(6), CDate(objDOrdEntry.ExpiryDate)) > 0) Then
                                dtExpireDt.MaxDate = Date.Parse(objDOrdEntry.ExpiryDate)
                            Else
                                dtExpireDt.MaxDate = Date.Today.AddDays(6)
                            End If
                        Else
                            dtExpireDt.MaxDate = Date.Parse(objDOrdEntry.ExpiryDate)
                        End If
                    Else
                        ' The expiry lies before MinDate here, so MinDate is pulled back to the
                        ' expiry. The picker throws if MinDate ends above MaxDate, and any such
                        ' exception falls into the Catch below, skipping the remaining steps.
                        dtExpireDt.MinDate = Date.Parse(objDOrdEntry.ExpiryDate)
                        If EnumConversion.GetExchangeId(CType(cboExchg, ComboBox).Text) = General.EX_NCDEX_VALUE Then
                            dtExpireDt.MaxDate = Date.Today.AddDays(6)
                        Else
                            dtExpireDt.MaxDate = Date.Parse(objDOrdEntry.ExpiryDate)
                        End If
                    End If
                End If

                ' In Mode 2 the stored GoodTillDate is treated as seconds after a base date, which
                ' differs for MCX and DGCX. For example, "172800" gives the base date plus two
                ' days.
                If objDOrdEntry.Mode = 2 Then
                    Dim dategtc As String = RegionalStrings.Instance.DefaultDate()
                    If EnumConversion.GetExchangeId(CType(cboExchg, ComboBox).Text) = General.EX_MCX_VALUE OrElse EnumConversion.GetExchangeId(CType(cboExchg, ComboBox).Text) = General.EX_DGCX_VALUE Then
                        dategtc = RegionalStrings.Instance.DefaultDateForMCX()
                    End If
                    If objDOrdEntry.GoodTillDate.Trim = RegionalStrings.Instance.DefaultDateTime() Then
                        ' A GoodTillDate equal to the DefaultDateTime text is replaced with 0, so
                        ' Double.Parse below gets a number and the result is the base date itself.
                        objDOrdEntry.GoodTillDate = 0
                    End If

                    Dim d1 As DateTime = DateAdd(DateInterval.Second, Double.Parse(objDOrdEntry.GoodTillDate), Date.Parse(dategtc))
                    ' The restored date is assigned only when it lies within the picker's current
                    ' bounds; otherwise the picker keeps its existing value.
                    If Not (d1 < dtExpireDt.MinDate) Then
                        If Not (d1 > dtExpireDt.MaxDate) Then
                            dtExpireDt.Value = d1
                        End If
                    End If
                End If

            ElseIf CType(cboTimeFrc, ComboBox).Text = General.GOOD_TILL_CANCEL Then
                ' Good-till-cancel needs no date, so the box is reset and locked and the picker is
                ' hidden and disabled.
                CType(txtTimeFrceDate, TextBox).Text = RegionalStrings.Instance.DefaultDateTime()
                txtTimeFrceDate.Enabled = False
                CType(txtTimeFrceDate, Control).Visible = True
                dtExpireDt.Visible = False
                dtExpireDt.Enabled = False
            ElseIf CType(cboTimeFrc, ComboBox).Text.Trim.ToUpper = General.GOOD_FOR_DAY.ToUpper Then
                CType(txtTimeFrceDate, TextBox).Text = RegionalStrings.Instance.DefaultDateTime()
                txtTimeFrceDate.Enabled = False
                CType(txtTimeFrceDate, Control).Visible = True
                dtExpireDt.Enabled = False
                dtExpireDt.Visible = False
            ElseIf CType(cboTimeFrc, ComboBox).Text.Trim.ToUpper = OrderConstants.PARAMORDERIOC Then
                CType(txtTimeFrceDate, TextBox).Text = RegionalStrings.Instance.DefaultDateTime()
                txtTimeFrceDate.Enabled = False
                CType(txtTimeFrceDate, Control).Visible = True
                dtExpireDt.Enabled = False
                dtExpireDt.Visible = False
                CType(buyPrice, TextBox).Text = RegionalStrings.Instance.DefaultDateTime()
                If EnumConversion.GetExchangeId(CType(cboExchg, ComboBox).Text) = General.EX_NCDEX_VALUE Then
                    CType(buyPrice, TextBox).Text = RegionalStrings.Instance.DefaultDateTime()
                    buyPrice.Enabled = False
                End If
            Else
                ' Any other time-in-force falls back to a locked, reset date box with the picker
                ' hidden.
                CType(txtTimeFrceDate, TextBox).Text = RegionalStrings.Instance.DefaultDateTime()
                txtTimeFrceDate.Enabled = False
                CType(txtTimeFrceDate, Control).Visible = True
                dtExpireDt.Enabled = False
                dtExpireDt.Visible = False
            End If

            '************* Changes for Circular RMCS/INV_OR_RTN/00255/2013dated 13 April 2013 **************************'
            If EnumConversion.GetExchangeId(CType(cboExchg, ComboBox).Text) = General.EX_MCX_VALUE OrElse EnumConversion.GetExchangeId(CType(cboExchg, ComboBox).Text) = General.EX_DGCX_VALUE Then
                ' For MCX and DGCX, IOC locks and clears buyPrice, and any other time-in-force
                ' re-enables it.
                If CType(cboTimeFrc, ComboBox).Text.Trim.ToUpper = OrderConstants.PARAMORDERIOC.Trim.ToUpper Then
                    buyPrice.Enabled = False
                    CType(buyPrice, TextBox).Text = RegionalStrings.Instance.DefaultDateTime()
                Else
                    If Not (EnumConversion.GetExchangeId(CType(cboExchg, ComboBox).Text) = General.EX_NSE_VALUE AndAlso EnumConversion.GetMarketId(CType(cmbScripType, ComboBox).Text) = General.MKT_DERIVATIVE_VALUE) Then
                        buyPrice.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' Failures are only logged, so the controls stay in whatever partial state they had
            ' reached.
            Logger.WriteLog(RegionalStrings.Instance.cboExchg_TextChanged() & ex.Message)
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Mode 3 bypasses SaveOrder and the lock and hands the save to the SaveArbitrageOrder
        ' subscriber as if Enter were pressed.
        If objDOrdEntry.Mode = 3 Then
            RaiseEvent SaveArbitrageOrder(Keys.Enter)
        Else
            ' The timestamps logged before and after SaveOrder bracket its duration.
            SyncLock mDataLock
                Logger.WriteLog(RegionalStrings.Instance.btnAdd_Click() & DateTime.Now.ToString())
                SaveOrder()
                Logger.WriteLog(RegionalStrings.Instance.btnAdd_Click2() & DateTime.Now.ToString())
            End SyncLock
        End If
    End Sub
    Private Sub btnAmend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Amend goes through the same SaveOrder path and lock as Add, but has no Mode 3 branch.
        SyncLock mDataLock
            Logger.WriteLog(RegionalStrings.Instance.btnAmend_Click() & DateTime.Now.ToString())
            SaveOrder()
            Logger.WriteLog(RegionalStrings.Instance.btnAmend_Click2() & DateTime.Now.ToString())
        End SyncLock
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and attaches BuySellFutures_KeyDown to every descendant.
    ''' Each call adds the handler again, so calling this twice would run the handler twice per key
    ''' press.
    ''' </summary>
    Private Sub SetEventHandlersForKeyDown(ByRef pobjControlCollection As Control.ControlCollection)
        For Each lobjCmp As System.Windows.Forms.Control In pobjControlCollection
            AddHandler lobjCmp.KeyDown, AddressOf Me.BuySellFutures_KeyDown
            If lobjCmp.Controls.Count > 0 Then
                SetEventHandlersForKeyDown(lobjCmp.Controls)
            End If
        Next
    End Sub

    ' Sub to Handle all Keypress events on Control , Price Control and Volume Control
    Private Sub BuySellFutures_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Runs for keys from every child control. It first tries a save from the Enter/Control
        ' keys or from the configured confirmation keys. It then handles Escape (hide and move
        ' focus), Ctrl+Tab, Alt, and the buy/sell shortcuts, and forwards anything else to the MDI
        ' parent. The second part runs even after the save part has set Handled.
        SyncLock mDataLock
            If Not e.Handled Then
                Dim blnConfirmOrd As Boolean = False
                Dim blnCfrmtnWndwChkd As Boolean = False

                ' Preference 8 (confirm order) and preference 10 (confirmation window) are read
                ' with CBool. Non-blank text must therefore be something CBool accepts, such as
                ' True or False, or the conversion throws.
                If Not String.IsNullOrEmpty(objDOrdEntry.OrderPrefSettings(8).Trim) Then
                    blnConfirmOrd = CBool(objDOrdEntry.OrderPrefSettings(8).Trim)
                End If

                If Not String.IsNullOrEmpty(objDOrdEntry.OrderPrefSettings(10).Trim) Then
                    blnCfrmtnWndwChkd = CBool(objDOrdEntry.OrderPrefSettings(10).Trim)
                End If

                ' Without the confirmation window, Enter saves in entry state 1, and the Control
                ' key saves in state 2 only when preference 8 is true.
                If Not blnCfrmtnWndwChkd Then
                    If (e.KeyCode = Keys.Enter AndAlso objDOrdEntry.OrderEntryState = 1) OrElse _
                        (e.KeyCode = Keys.ControlKey AndAlso objDOrdEntry.OrderEntryState = 2 AndAlso blnConfirmOrd) Then

                        Logger.WriteLog(stpCtrl.ElapsedMilliseconds)
                        ' Debounce check. For example, if delayValueTime is 500 and a second Enter
                        ' arrives 200 ms after the first, 200 is not above 500, so the key is
                        ' logged and ignored. It is still marked handled.
                        If stpCtrl.ElapsedMilliseconds > delayValueTime Then
                            stpCtrl.Reset()
                            stpCtrl.Restart()

                            If objDOrdEntry.Mode = 3 Then
                                RaiseEvent SaveArbitrageOrder(e.KeyCode)
                            Else
                                Logger.WriteLog(RegionalStrings.Instance.BuySellFutures_KeyDown() & CType(e.KeyData, Integer) & RegionalStrings.Instance.Time_Elapsed() & DateTime.Now() & RegionalStrings.Instance.DateTime_MS() & DateTime.Now.Millisecond)
                                SaveOrder()
                            End If
                        Else
                            Logger.WriteLog(RegionalStrings.Instance.Previous_event_sensed_in_less_than() & delayValueTime & RegionalStrings.Instance.Milliseconds())
                        End If

                        ' Marking the key handled stops later handlers that check Handled from
                        ' acting on the save key again.
                        e.Handled = True
                    End If
                Else
                    ' With the confirmation window on, the save keys come from preferences 11
                    ' (state 1) and 12 (state 2) and are compared by key name. Both must be
                    ' non-blank, or no key saves here.
                    Dim strOptCfrmBuy As String = RegionalStrings.Instance.DefaultDateTime()
                    Dim strOptcfrmSell As String = RegionalStrings.Instance.DefaultDateTime()

                    If Not String.IsNullOrEmpty(objDOrdEntry.OrderPrefSettings(12).Trim) Then
                        strOptcfrmSell = objDOrdEntry.OrderPrefSettings(12).Trim
                    End If

                    If Not String.IsNullOrEmpty(objDOrdEntry.OrderPrefSettings(11).Trim) Then
                        strOptCfrmBuy = objDOrdEntry.OrderPrefSettings(11).Trim
                    End If

                    If strOptCfrmBuy.Trim.Length > 0 AndAlso strOptcfrmSell.Trim.Length > 0 Then
                        If (e.KeyCode.ToString = strOptCfrmBuy AndAlso objDOrdEntry.OrderEntryState = 1) OrElse (e.KeyCode.ToString = strOptcfrmSell AndAlso objDOrdEntry.OrderEntryState = 2) Then

                            Logger.WriteLog(stpCtrl.ElapsedMilliseconds)
                            If stpCtrl.ElapsedMilliseconds > delayValueTime Then
                                stpCtrl.Reset()
                                stpCtrl.Restart()
                                If objDOrdEntry.Mode = 3 Then
                                    RaiseEvent SaveArbitrageOrder(e.KeyCode)
                                Else
                                    SaveOrder()
                                End If
                            Else
                                Logger.WriteLog(RegionalStrings.Instance.Previous_event_sensed_in_less_than() & delayValueTime & RegionalStrings.Instance.Milliseconds())
                            End If
                            e.Handled = True
                        End If
                    End If
                End If

                ' Delete enters this branch but has no action of its own, so it is never forwarded
                ' to the MDI handler. Escape hides the parent and returns focus elsewhere.
                If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
                    If e.KeyCode = Keys.Escape Then
                        If Not (Parent Is Nothing) Then
                            Parent.Visible = False
                        End If

                        ' If there is no form container, focus goes straight to the active MDI
                        ' child, or to the MDI main window when no visible child with a handle
                        ' exists.
                        If Not mfrmMain.frmContainer Is Nothing Then

                            ' An active option chain or option strategy window receives focus
                            ' directly, and the strategy flag is left as it is.
                            If mfrmMain.frmOptnChainActvStrtgy = RegionalStrings.Instance.OptionChainStrategy() Then
                                CType(mfrmMain.MdiMain.OptionChainWindowObj, System.Windows.UIElement).Focus()
                            ElseIf mfrmMain.frmOptnChainActvStrtgy = RegionalStrings.Instance.OptionStrategy() Then
                                CType(mfrmMain.frmOptionStrategy, System.Windows.UIElement).Focus()
                            Else
                                ' For the buy-write and butterfly strategies, the flag names the
                                ' form key in frmContainer. The flag is cleared before focusing,
                                ' so the next Escape takes the default path.
                                If Not mfrmMain.boolActivateMain Then
                                    If mfrmMain.frmOptnChainActvStrtgy = RegionalStrings.Instance.BuyWriteStrategy() OrElse mfrmMain.frmOptnChainActvStrtgy = RegionalStrings.Instance.ButterflyStrategy() Then
                                        ' The container entry is cast to cmpForm, so an entry of
                                        ' any other form type throws here.
                                        Dim objActiveForm As Form = CType(mfrmMain.frmContainer(mfrmMain.frmOptnChainActvStrtgy), cmpForm)
                                        mfrmMain.frmOptnChainActvStrtgy = RegionalStrings.Instance.DefaultDateTime()
                                        If objActiveForm IsNot Nothing AndAlso objActiveForm.Visible AndAlso objActiveForm.Handle <> IntPtr.Zero Then
                                            SetFocus(objActiveForm.Handle)
                                        ElseIf mfrmMain.MdiMain.ActiveMdiChild IsNot Nothing AndAlso mfrmMain.MdiMain.ActiveMdiChild.Visible AndAlso mfrmMain.MdiMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                            SetFocus(mfrmMain.MdiMain.ActiveMdiChild.Handle)
                                            ' When the active child is the multi-leg market watch,
                                            ' its data grid also gets keyboard focus, not just the
                                            ' window.
                                            If mfrmMain.MdiMain.ActiveMdiChild.Name = RegionalStrings.Instance.ActvChildName() Then
                                                CType(mfrmMain.MdiMain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                                            End If
                                        Else
                                            SetFocus(mfrmMain.MdiMain.Handle)
                                        End If
                                    Else
                                        ' With boolActivateMain false and no strategy flag set,
                                        ' focus falls back to the active child. A flag with any
                                        ' other value only calls SetActivateMain(True) and moves
                                        ' no focus.
                                        If mfrmMain.frmOptnChainActvStrtgy = RegionalStrings.Instance.DefaultDateTime() Then
                                            If mfrmMain.MdiMain.ActiveMdiChild IsNot Nothing AndAlso mfrmMain.MdiMain.ActiveMdiChild.Visible AndAlso mfrmMain.MdiMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                                SetFocus(mfrmMain.MdiMain.ActiveMdiChild.Handle)
                                                If mfrmMain.MdiMain.ActiveMdiChild.Name = RegionalStrings.Instance.ActvChildName() Then
                                                    CType(mfrmMain.MdiMain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                                                End If
                                            Else
                                                SetFocus(mfrmMain.MdiMain.Handle)
                                            End If
                                        Else
                                            mfrmMain.SetActivateMain(True)
                                        End If
                                    End If
                                Else
                                    ' With boolActivateMain true, the flag is always cleared, and
                                    ' focus goes to the strategy form or the usual fallback.
                                    If mfrmMain.frmOptnChainActvStrtgy = RegionalStrings.Instance.BuyWriteStrategy() OrElse mfrmMain.frmOptnChainActvStrtgy = RegionalStrings.Instance.ButterflyStrategy() Then
                                        Dim objActiveForm As Form = CType(mfrmMain.frmContainer(mfrmMain.frmOptnChainActvStrtgy), cmpForm)
                                        mfrmMain.frmOptnChainActvStrtgy = RegionalStrings.Instance.DefaultDateTime()
                                        If objActiveForm IsNot Nothing AndAlso objActiveForm.Visible AndAlso objActiveForm.Handle <> IntPtr.Zero Then
                                            SetFocus(objActiveForm.Handle)
                                        ElseIf mfrmMain.MdiMain.ActiveMdiChild IsNot Nothing AndAlso mfrmMain.MdiMain.ActiveMdiChild.Visible AndAlso mfrmMain.MdiMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                            SetFocus(mfrmMain.MdiMain.ActiveMdiChild.Handle)
                                            If mfrmMain.MdiMain.ActiveMdiChild.Name = RegionalStrings.Instance.ActvChildName() Then
                                                CType(mfrmMain.MdiMain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                                            End If
                                        Else
                                            SetFocus(mfrmMain.MdiMain.Handle)
                                        End If
                                    Else
                                        mfrmMain.frmOptnChainActvStrtgy = RegionalStrings.Instance.DefaultDateTime()
                                        If mfrmMain.MdiMain.ActiveMdiChild IsNot Nothing AndAlso mfrmMain.MdiMain.ActiveMdiChild.Visible AndAlso mfrmMain.MdiMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                            SetFocus(mfrmMain.MdiMain.ActiveMdiChild.Handle)
                                            If mfrmMain.MdiMain.ActiveMdiChild.Name = RegionalStrings.Instance.ActvChildName() Then
                                                CType(mfrmMain.MdiMain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                                            End If
                                        Else
                                            SetFocus(mfrmMain.MdiMain.Handle)
                                        End If
                                    End If

                                End If
                            End If
                        Else
                            If mfrmMain.MdiMain.ActiveMdiChild IsNot Nothing AndAlso mfrmMain.MdiMain.ActiveMdiChild.Visible AndAlso mfrmMain.MdiMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                SetFocus(mfrmMain.MdiMain.ActiveMdiChild.Handle)
                                If mfrmMain.MdiMain.ActiveMdiChild.Name = RegionalStrings.Instance.ActvChildName() Then
                                    CType(mfrmMain.MdiMain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                                End If
                            Else
                                SetFocus(mfrmMain.MdiMain.Handle)
                            End If

                        End If
                    End If
                Else
                    ' Ctrl+Tab moves focus to the order form's parent, Alt focuses this control,
                    ' and Shift combinations are ignored.
                    If e.Control AndAlso e.KeyCode = System.Windows.Forms.Keys.Tab Then
                        mfrmMain.MdiMain.setFocusToOrdFormParent()
                    ElseIf e.Alt Then
                        Me.Focus()
                    ElseIf Not e.Shift Then
                        ' While the quantity box has focus, +, -, F1 and F2 stay with the box and
                        ' nothing is forwarded.
                        If Not CType(mtxtQuantity, Control).Focused Then
                            ' KeyData includes modifiers, so Ctrl+F1 does not match here and is
                            ' forwarded instead.
                            If e.KeyData = Keys.Add Or e.KeyData = Keys.F1 Then

                                ' Switches the form to a new buy entry: state 1, a new title on
                                ' the grandparent container, price 0, then AddOrder reloads the
                                ' form and setFocusOnControl places the caret.
                                objDOrdEntry.BuySellIndicator = General.BUY.ToUpper
                                objDOrdEntry.OrderEntryState = 1

                                'Set the Title To Tell Add In Case of Form As Discussed
                                Parent.Parent.Text = RegionalStrings.Instance.NewTitle()
                                objDOrdEntry.Price = 0

                                AddOrder(objDOrdEntry, RegionalStrings.Instance.DefaultDateTime(), False)
                                Me.setFocusOnControl()
                            ElseIf e.KeyData = Keys.Subtract Or e.KeyData = Keys.F2 Then
                                ' Same reset as the buy shortcut, but with the SELL indicator.
                                objDOrdEntry.BuySellIndicator = General.SELL.ToUpper
                                objDOrdEntry.OrderEntryState = 1
                                Parent.Parent.Text = RegionalStrings.Instance.NewTitle()
                                objDOrdEntry.Price = 0
                                AddOrder(objDOrdEntry, RegionalStrings.Instance.DefaultDateTime(), False)
                                Me.setFocusOnControl()
                            Else
                                ' Any other key goes to the MDI window's KeyDown, so global
                                ' shortcuts still work while this control has focus.
                                mfrmMain.MdiMain.frmMDI_KeyDown(sender, e)
                            End If
                        End If
                    End If

                End If

            End If
        End SyncLock
    End Sub

    Private Sub prepareArrayOfControls()
        ' Each slot number is a field index that objDOrdEntry.ValidateOrder can report. Indices 5
        ' and 6 both lead to txtPrice, and 20 and 28 both lead to txtOrdNum.
        arrCntrls(2) = Me.cboExchg
        arrCntrls(5) = Me.txtPrice
        arrCntrls(6) = Me.txtPrice
        arrCntrls(9) = Me.txtTtlTrdQty
        arrCntrls(10) = Me.txtMktPro
        arrCntrls(11) = Me.txtDisQty
        arrCntrls(17) = Me.txtPin
        arrCntrls(20) = Me.txtOrdNum
        arrCntrls(21) = Me.txtEOS
        arrCntrls(18) = Me.cboTimeFrc
        arrCntrls(12) = Me.txtTimeFrceDate
        arrCntrls(28) = Me.txtOrdNum
        arrCntrls(27) = Me.btnAmend
        arrCntrls(30) = Me.buyPrice
        arrCntrls(40) = Me.txtPortfName
    End Sub

    ''' <summary>
    ''' This method will check that user has left mandatory or dynamic pair COntorls 
    ''' and prepare us focus field for validator to activate it
    ''' </summary>
    Public Function ValidateOrder() As Boolean
        ' Runs SetOrderObjectAttributes, then delegates to objDOrdEntry.ValidateOrder, which fills
        ' strErr and iErrFldIndex. Any message is shown whatever the result, and the returned
        ' Boolean is passed back unchanged.
        Dim strErr As String = RegionalStrings.Instance.DefaultDateTime()
        Dim iErrFldIndex As Integer = 0
        SetOrderObjectAttributes()
        ValidateOrder = objDOrdEntry.ValidateOrder(strErr, iErrFldIndex, False, False, True)
        If Not strErr Is Nothing AndAlso strErr.Length > 0 Then
            If iErrFldIndex = 0 Then                           'Returning 0 will mean the failure was a business logic failure
                MyMessage.Show(strErr, mfrmMain.strAppName, mfrmMain.strAppName, CustomDialogIcons.Failure)
            Else
                MyMessage.Show(strErr, mfrmMain.strAppName, mfrmMain.strAppName, CustomDialogIcons.Validation)
            End If
        End If
        ' A positive index moves focus to the mapped control. Slots that prepareArrayOfControls
        ' left empty cause no focus change.
        If iErrFldIndex > 0 Then
            If Not arrCntrls Is Nothing AndAlso arrCntrls.Length > 0 Then
                If Not arrCntrls(iErrFldIndex) Is Nothing Then
                    CType(arrCntrls(iErrFldIndex), Global.System.Windows.Forms.Control).Focus()
                End If
            End If
        End If
    End Function

End Class

End Namespace
