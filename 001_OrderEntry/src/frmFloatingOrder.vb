''' <summary>
''' A floating order-entry window that wraps one buy/sell control, sizes itself to the orders it is
''' given, and hides rather than closes so it can be reused. Addorder and EditOrder pick the title
''' and width from the order type, load the orders into the control, and show the form. The
''' control's OrderSent event hides the form, and its ForceFullOrderSent event is relayed to the
''' main window. On close, the last position is kept in a field that SaveWinSizenLoc writes to the
''' same settings store SetLocation reads at load, and focus goes back to the window named by
''' mstrActiveWindow. The form can be dragged by its own surface, and keys it does not handle are
''' passed to the main window.
''' </summary>
Public Class frmFloatingOrder
    Inherits GUI.cmpForm


    ''' <summary>
    ''' Width cap for Addorder; zero means unset, and Addorder then fills in 800 for cash orders or
    ''' 1060 otherwise and keeps that value for later calls. EditOrder overwrites it on every call.
    ''' </summary>
    Private mIntMaxScreenWidth As Integer
    ''' <summary>
    ''' Position captured when the form is closed (hidden); SaveWinSizenLoc falls back to the live
    ''' Location while its X is still zero.
    ''' </summary>
    Private mPtlFormLocation As Point
    Private mDragging As Boolean = False
    Private mLastLocation As Point
    ''' <summary>
    ''' Client coordinates of the mouse at MouseDown, used by MouseMove as the grab offset.
    ''' </summary>
    Private mDragStartPointX As Integer = 0
    Private mDragStartPointY As Integer = 0
    Private mLocationTemp As Point

    Public Sub New()
        InitializeComponent()
    End Sub


    Public WriteOnly Property SetMaxScreenBounds() As Integer
        Set(ByVal Value As Integer)
            mIntMaxScreenWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Event wiring is done here, not in the constructor, so the handlers attach once on first
    ''' load, and the saved position is applied before the form is first painted.
    ''' </summary>
    Private Sub OrderWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AddHandler ctlBuySellControl.OrderSent, AddressOf OrderSent
        AddHandler ctlBuySellControl.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
        Me.SetLocation()
        Me.DoubleBuffered = True
    End Sub

    Public Function CurrentKey() As String
        Return ctlBuySellControl.CurrentKey()
    End Function

    ''' <summary>
    ''' Returns the Mode of the first order held by the control, or 0 when the control has no
    ''' orders, so callers can test for edit or best-price mode without looking at the collection.
    ''' </summary>
    Public Function CurrentMode() As Integer 'For checking the current mode of the Order entry window ie. New/Edit/Best Price
        Dim objOrderInfoCollection As OrderEntry.OrderInfoCollection = ctlBuySellControl.GetOrdersInfo()
        If objOrderInfoCollection IsNot Nothing AndAlso objOrderInfoCollection.Count > 0 Then
            Return objOrderInfoCollection.Item(0).Mode
        End If
        Return 0 'If no mode is set then return it as Zero.
    End Function

    ''' <summary>
    ''' Picks the SQL-backed store in either integrated mode and the other store otherwise.
    ''' SaveWinSizenLoc uses the same flags, so a saved position is read back from the store it was
    ''' written to. Only the location is restored; the size is set later by Addorder or EditOrder.
    ''' </summary>
    Private Sub SetLocation()
        Dim htWinSizeLoc As Hashtable

        If mblnIsProIntegrated OrElse mblnIsLiteIntegrated Then
            htWinSizeLoc = UserWindowSettingsSQL.GetWindowsLocationAndSize(objConfig, objUserConfiguration.UserId)

        Else
            htWinSizeLoc = UserWindowSettings.GetWindowsLocationAndSize(objUserWindowSettings, objUserConfiguration.UserId)
        End If

        If htWinSizeLoc IsNot Nothing AndAlso htWinSizeLoc.ContainsKey(BOLTPlusWS.HelperFunctions.frmFloatingOrder) Then
            Dim objWinLocSize As GUI.WindowLocationAndSize = DirectCast(htWinSizeLoc(BOLTPlusWS.HelperFunctions.frmFloatingOrder), GUI.WindowLocationAndSize)
            Me.Location = objWinLocSize.Location
            objWinLocSize = Nothing
            htWinSizeLoc.Clear()
            htWinSizeLoc = Nothing
        Else

            ' With no saved entry the form sits at x=10, just above the main order entry window
            ' when mblnSystemInfo is set, otherwise at a fixed y of 465.
            If mblnSystemInfo Then
                Me.Location = New Point(10, objMDImain.OrderEntryWindowObj.Top - 2)
            Else
                Me.Location = New Point(10, 465)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a one-entry table keyed by this form's name holding the last position and the current
    ''' size. The save is passed False in both stores. Any exception is discarded, so callers never
    ''' see a failed save.
    ''' </summary>
    Public Sub SaveWinSizenLoc()
        Try
            Dim hash As New Hashtable

            ' A zero X means the form was never closed since the field was last set, so the
            ' current position is used instead. A form that really was closed at X=0 also takes
            ' this path.
            If mPtlFormLocation.X = 0 Then
                mPtlFormLocation = Me.Location
            End If

            Dim objWinloc As New GUI.WindowLocationAndSize(BOLTPlusWS.HelperFunctions.frmFloatingOrder, mPtlFormLocation.X, mPtlFormLocation.Y, Me.Size.Width, Me.Size.Height)
            hash.Add(BOLTPlusWS.HelperFunctions.frmFloatingOrder, objWinloc)

            If mblnIsProIntegrated OrElse mblnIsLiteIntegrated Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(objConfig, hash, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(objUserWindowSettings, hash, False)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hides instead of closing, so the same form instance can take the next order.
    ''' </summary>
    Private Sub OrderSent(ByVal shouldCancel As Boolean)
        Me.Hide()

    End Sub

    Public Sub OrderSentShowBroadCastMsg(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        objMDImain.OrderSentShowBroadCastMsg(pstrMessage, pstrBuySellIndicator)
    End Sub

    ''' <summary>
    ''' Loads a list of orders into the control and resizes the form to fit them. The first element
    ''' decides the title and the width default, and must be a DerivativesOrderInfo or a
    ''' CashOrderInfo. The list must not be empty.
    ''' </summary>
    Public Sub Addorder(ByVal pobjOrdersDetails As ArrayList)

        Me.DoubleBuffered = True

        ' While the visible window is editing a pending order, new orders are ignored so the edit
        ' in progress is not replaced.
        If (Me.Visible AndAlso Me.CurrentMode() = OrderEntry.OrderMode.EditPending) Then
            Exit Sub
        End If

        ' For every order type the title depends only on IsBestPrice of the first order: the
        ' best-price title when set, the plain title otherwise.
        If pobjOrdersDetails(0).GetType().Name = GetType(OrderEntry.DerivativesOrderInfo).Name Then
            If CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).Exchange = Constants.General.EX_ZALVITRO And CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).Market = Constants.General.MKT_DERIVATIVE Then
                If (CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).IsBestPrice) Then
                    Me.Text = BOLTPlusWS.HelperFunctions.BPFloatingOrder
                Else
                    Me.Text = BOLTPlusWS.HelperFunctions.FloatingOrder
                End If

            Else
                If (CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).IsBestPrice) Then
                    Me.Text = BOLTPlusWS.HelperFunctions.BPFloatingOrder
                Else
                    Me.Text = BOLTPlusWS.HelperFunctions.FloatingOrder
                End If

            End If
        Else
            If (CType(pobjOrdersDetails(0), OrderEntry.CashOrderInfo).IsBestPrice) Then
                Me.Text = BOLTPlusWS.HelperFunctions.BPFloatingOrder
            Else
                Me.Text = BOLTPlusWS.HelperFunctions.FloatingOrder
            End If
        End If

        '01 Jan 2014 - LODR-33875 - Resolved
        Dim isSameMarket As Boolean = False

        ' Marks each buy/sell child control as same-market when its key matches the first order's
        ' key on the second and third "^" fields. For example, control key "X^SEG^INST" and order
        ' key "Y^SEG^INST" match even though the first field differs, because that first field is
        ' never compared.
        For Each ctl As Control In ctlBuySellControl.Controls
            If ctl IsNot Nothing Then
                If ctl.Tag = BOLTPlusWS.HelperFunctions.strBuySellControl Then
                    If ctl.GetType() Is GetType(OrderEntry.BuySellFuturesControl) Then
                        TryCast(ctl, OrderEntry.BuySellFuturesControl).Visible = True
                        Dim strCtlKey As String = TryCast(ctl, OrderEntry.BuySellFuturesControl).CurrentKey.Trim()
                        Dim CtlKeys() As String = New String() {}
                        Dim strCtlExch As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        Dim strCtlSegment As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        Dim strCtlInstType As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        If strCtlKey.Trim.Length > 0 Then
                            CtlKeys = strCtlKey.Split("^")
                            If CtlKeys(0).Length > 0 Then strCtlExch = CtlKeys(0)
                            If CtlKeys(1).Length > 0 Then strCtlSegment = CtlKeys(1)
                            If CtlKeys(2).Length > 0 Then strCtlInstType = CtlKeys(2)
                        End If
                        Dim strPendKey As String = pobjOrdersDetails(0).CurrentKey()
                        Dim pendkeys() As String = New String() {}
                        Dim strPendExch As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        Dim strPendSegment As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        Dim strPendInstType As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        If strPendKey.Trim.Length > 0 Then
                            pendkeys = strPendKey.Split("^")
                            If pendkeys(0).Length > 0 Then strPendExch = pendkeys(0)
                            If pendkeys(1).Length > 0 Then strPendSegment = pendkeys(1)
                            If pendkeys(2).Length > 0 Then strPendInstType = pendkeys(2)
                        End If
                        ' The flag is reset before the comparison so a control left over from an
                        ' earlier call is not still marked same-market.
                        TryCast(ctl, OrderEntry.BuySellFuturesControl).mlbnIsSameMkt = False
                        If strPendSegment = strCtlSegment AndAlso strCtlInstType = strPendInstType Then
                            isSameMarket = True
                            TryCast(ctl, OrderEntry.BuySellFuturesControl).mlbnIsSameMkt = True
                        End If
                    ElseIf ctl.GetType() Is GetType(OrderEntry.BuySellCashControl) Then
                        TryCast(ctl, OrderEntry.BuySellCashControl).Visible = True
                        Dim strCtlKey As String = TryCast(ctl, OrderEntry.BuySellCashControl).CurrentKey.Trim()
                        Dim CtlKeys() As String = New String() {}
                        Dim strCtlExch As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        Dim strCtlSegment As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        Dim strCtlInstType As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        If strCtlKey.Trim.Length > 0 Then
                            CtlKeys = strCtlKey.Split("^")
                            If CtlKeys(0).Length > 0 Then strCtlExch = CtlKeys(0)
                            If CtlKeys(1).Length > 0 Then strCtlSegment = CtlKeys(1)
                            If CtlKeys(2).Length > 0 Then strCtlInstType = CtlKeys(2)
                        End If
                        Dim strPendKey As String = pobjOrdersDetails(0).CurrentKey()
                        Dim pendkeys() As String = New String() {}
                        Dim strPendExch As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        Dim strPendSegment As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        Dim strPendInstType As String = BOLTPlusWS.HelperFunctions.Nothing_Renamed
                        If strPendKey.Trim.Length > 0 Then
                            pendkeys = strPendKey.Split("^")
                            If pendkeys(0).Length > 0 Then strPendExch = pendkeys(0)
                            If pendkeys(1).Length > 0 Then strPendSegment = pendkeys(1)
                            If pendkeys(2).Length > 0 Then strPendInstType = pendkeys(2)
                        End If
                        TryCast(ctl, OrderEntry.BuySellCashControl).mlbnIsSameMkt = False
                        If strPendSegment = strCtlSegment AndAlso strCtlInstType = strPendInstType Then
                            isSameMarket = True
                            TryCast(ctl, OrderEntry.BuySellCashControl).mlbnIsSameMkt = True
                        End If

                    End If
                End If
            End If
        Next

        Dim maxWidth As Integer

        ' The width default is chosen from the first order only and, once stored in
        ' mIntMaxScreenWidth, is used by all later calls.
        If pobjOrdersDetails(0).GetType().Name = GetType(OrderEntry.CashOrderInfo).Name Then
            If mIntMaxScreenWidth = 0 Then
                mIntMaxScreenWidth = 800
            End If
            maxWidth = mIntMaxScreenWidth
        Else
            If mIntMaxScreenWidth = 0 Then
                mIntMaxScreenWidth = 1060
            End If
            maxWidth = mIntMaxScreenWidth
        End If
        Dim screenSize As Integer

        ' For several orders, height is 88 per order plus a margin, and the last order in the list
        ' decides the margin. For example, three orders ending in a derivative give 88*3+45 = 309
        ' and force width 1060, while two ending in a cash order give 88*2+50 = 226. Minimum,
        ' maximum and current size are all set to that value so the user cannot resize the form.
        If pobjOrdersDetails.Count > 1 Then
            If pobjOrdersDetails.Count > 1 Then
                For intCount As Integer = 0 To pobjOrdersDetails.Count - 1
                    If pobjOrdersDetails.Item(intCount).GetType().Name = GetType(OrderEntry.DerivativesOrderInfo).Name Then
                        screenSize = 88 * pobjOrdersDetails.Count + 45
                        maxWidth = 1060
                        Me.ctlBuySellControl.Width = maxWidth
                    Else
                        screenSize = 88 * pobjOrdersDetails.Count + 50
                    End If

                Next
            Else
                screenSize = 88 * pobjOrdersDetails.Count + 35
            End If
            Me.MaximumSize = New Size(maxWidth, CInt(screenSize))
            Me.MinimumSize = New Size(maxWidth, CInt(screenSize))
            Me.Size = New Size(maxWidth, CInt(screenSize))
            Me.ctlBuySellControl.Height = screenSize
        Else
            ' A single order gets a fixed height of 130 at the chosen width.
            Me.MaximumSize = New Size(maxWidth, 130)
            Me.Size = New Size(maxWidth, 130)
            Me.ctlBuySellControl.Width = maxWidth
            Me.ctlBuySellControl.Height = 130
        End If

        ' The form is shown before the orders are loaded. Loading happens inside
        ' SuspendLayout/ResumeLayout so the control lays out once, after AddOrder has added its
        ' rows.
        Me.Visible = True

        ctlBuySellControl.SuspendLayout()
        Try
            Me.ctlBuySellControl.Visible = True
            Me.ctlBuySellControl.AddOrder(pobjOrdersDetails)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(BOLTPlusWS.HelperFunctions.Exception + ex.StackTrace + ex.Message)
        End Try
        ctlBuySellControl.ResumeLayout()
        Try
            ' The form's first child control is sized to 88 per order plus 35, for example 123 for
            ' one order. A failure here is logged and does not stop focus from being set.
            CType(Me.Controls.Item(0), Control).Height = 88 * pobjOrdersDetails.Count + 35
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(BOLTPlusWS.HelperFunctions.Exception + ex.StackTrace + ex.Message)
        End Try

        Me.ctlBuySellControl.SetFocusOnControl()

    End Sub

    ''' <summary>
    ''' Opens one existing order for editing with the plain title and a fixed height of 130. The
    ''' width, 800 for cash and 1060 otherwise, is also stored in mIntMaxScreenWidth and carried
    ''' into the next Addorder.
    ''' </summary>
    Public Sub EditOrder(ByVal pobjOrderInfo As OrderEntry.OrderInfo)
        Me.Text = BOLTPlusWS.HelperFunctions.FloatingOrder
        Dim frmWidth As Integer
        If pobjOrderInfo.GetType().Equals(GetType(OrderEntry.CashOrderInfo)) Then
            mIntMaxScreenWidth = 800
            frmWidth = mIntMaxScreenWidth
        Else
            mIntMaxScreenWidth = 1060
            frmWidth = mIntMaxScreenWidth
        End If
        Me.Size = New Size(frmWidth, 130)
        Me.Visible = True
        ctlBuySellControl.SuspendLayout()
        Try
            Me.ctlBuySellControl.Visible = True
            Me.ctlBuySellControl.EditOrder(pobjOrderInfo)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(BOLTPlusWS.HelperFunctions.Exception + ex.StackTrace + ex.Message)
        End Try
        ctlBuySellControl.ResumeLayout()
    End Sub

    Public Sub SetFocusToControl()
        Me.ctlBuySellControl.SetFocusOnControl()
    End Sub
    ''' <summary>
    ''' Turns every close into a hide. The position is saved for SaveWinSizenLoc, the close is
    ''' cancelled, and the hide is posted through BeginInvoke so it runs after this handler returns.
    ''' The ResumeLayout inside the posted call pairs with the SuspendLayout here.
    ''' </summary>
    Private Sub frmFloatingOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Cancel the Closing event from closing the form.
        mPtlFormLocation = Me.Location
        Me.SuspendLayout()
        e.Cancel = True
        'Call the Method that has the code to Hide the form
        ctlBuySellControl.BeginInvoke(DirectCast(Sub()
                                                     Me.Visible = False
                                                     Me.ResumeLayout()
                                                 End Sub, MethodInvoker))
        ' Focus goes back to the window the order was opened from: the option chain or snap quote
        ' window when mstrActiveWindow names one. Otherwise the active MDI child is brought
        ' forward, or the main window when there is none, and a multi-leg market watch also gets
        ' focus on its grid.
        Select Case mstrActiveWindow
            Case BOLTPlusWS.HelperFunctions.OptionChainWindow
                objMDImain.OptionChainWindowObj.Focus()
                Exit Sub
            Case BOLTPlusWS.HelperFunctions.SnapQuoteWindow
                objSnapQuoteWindow.Focus()
                Exit Sub
            Case Else : End Select

        If mblnPopShow Then
            If objMDImain.ActiveMdiChild IsNot Nothing AndAlso objMDImain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                BringWindowToFront(CType(objMDImain.ActiveMdiChild.Handle.ToInt64(), IntPtr))

                If objMDImain.ActiveMdiChild.Name = BOLTPlusWS.HelperFunctions.MultiLegMW Then
                    DirectCast(objMDImain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                End If
            Else
                BringWindowToFront(CType(objMDImain.Handle.ToInt64(), IntPtr))
            End If

        Else
            ' A mstrActiveWindow equal to HelperFunctions.Nothing_Renamed takes the same path as
            ' mblnPopShow; any other value brings the main window to the front instead.
            If mstrActiveWindow = BOLTPlusWS.HelperFunctions.Nothing_Renamed Then
                If objMDImain.ActiveMdiChild IsNot Nothing AndAlso objMDImain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    BringWindowToFront(CType(objMDImain.ActiveMdiChild.Handle.ToInt64(), IntPtr))
                    If objMDImain.ActiveMdiChild.Name = BOLTPlusWS.HelperFunctions.MultiLegMW Then
                        DirectCast(objMDImain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                    End If
                Else
                    BringWindowToFront(CType(objMDImain.Handle.ToInt64(), IntPtr))
                End If
            Else
                BringMainWindowToFront(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dragging works on the form's own surface, not on its title bar. The grab point is recorded
    ''' in client coordinates.
    ''' </summary>
    Private Sub frmFloatingOrder_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        mDragging = True

        mLastLocation = New Point(e.X, e.Y)

        mDragStartPointX = e.X
        mDragStartPointY = e.Y

    End Sub

    Private Sub frmFloatingOrder_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        If mDragging = False Then Exit Sub

        ' Since e is in client coordinates, the form moves by how far the cursor has moved from
        ' the grab point, so that point stays under the cursor. Grabbed at (20,10) with the cursor
        ' now at (25,12), the form moves 5 right and 2 down.
        mLocationTemp = New Point((Location.X + e.X - mDragStartPointX), (Location.Y + e.Y - mDragStartPointY))

        Location = mLocationTemp

    End Sub
    Private Sub frmFloatingOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

        mDragging = False

    End Sub

    ''' <summary>
    ''' Any resize puts the form back to Normal state, so it cannot stay minimized or maximized.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub frmFloatingOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Close runs the Closing handler, which hides the form; the focus is then restored again
        ' here for the option chain and snap quote windows.
        If e.KeyCode = Keys.Escape Then

            Me.Close()
            Select Case mstrActiveWindow

                Case BOLTPlusWS.HelperFunctions.OptionChainWindow

                    objMDImain.OptionChainWindowObj.Focus()
                    Exit Sub

                Case BOLTPlusWS.HelperFunctions.SnapQuoteWindow

                    objSnapQuoteWindow.Focus()

                    Exit Sub
                Case Else : End Select


        ElseIf e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.F1 OrElse e.KeyCode = Keys.F2 OrElse e.KeyCode = Keys.Add _
                OrElse e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Shift OrElse e.KeyCode = Keys.ShiftKey _
                OrElse e.Modifiers = Keys.Shift OrElse e.Modifiers = Keys.Alt Then
        Else
            ' Keys not handled here go to the main window's key handler, so its shortcuts still
            ' work while this form has focus. Delete, F1, F2, plus, minus, Shift and any Shift or
            ' Alt combination are held back.
            objMDImain.frmMDI_KeyDown(sender, e)
        End If
    End Sub
End Class
