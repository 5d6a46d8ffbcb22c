' Runs the save path of the cash buy/sell order entry control. SaveOrder fills the order and asks
' m_objCashOrderEntry to save it. It then handles the surveillance and disclosed-quantity replies
' and updates the remembered order preferences. Depending on the resulting state, it shows the
' confirm step, hands values back for bulk orders, resets the form for another order, or hides the
' control and moves focus elsewhere. The confirm step can open an order details window built from
' two parallel caption/data arrays, and ResetControlsForNextOrder strips the window-title suffix
' that the confirm step appends. PrePopulateSymbol binds scrip tables to the symbol combos, and
' both click handlers route into SaveOrder under one shared lock.
Imports Constants
Imports CommonDialog
Imports CommonFrontEnd.TypeBroker
Imports CommonFrontEnd.View
Imports System.Windows.Forms.Integration
Imports GUI.My.Resources

Namespace OrderEntry
    Partial Public Class BuySellCashControl
        Inherits BuySellControlBase
        Implements IBuySellControl

#Region "Private Variables"

        ''' <summary>
        ''' Baseline order values that ArbitrageGetChangedDetails compares against the current
        ''' m_ArrColData entries to find which columns changed; it is only read when the details
        ''' form opens in a mode other than NewOrder.
        ''' </summary>
        Private m_ArbChangedOrderDetails As ChangedOrderDetails
        ''' <summary>
        ''' Indexed directly by the error code returned from a save; a non-Nothing element at that
        ''' index is cast to Control and focused, so each filled slot must hold a Control.
        ''' </summary>
        Private m_strValidationMessageInReplytoSAE As Object()
        ''' <summary>
        ''' Shared by btnEnter_Click and picBoxTypeBroker_Click so that the two entry points never
        ''' run SaveOrder concurrently on different threads.
        ''' </summary>
        Private m_SyncLockObject As New Object
        ''' <summary>
        ''' Set once a save reaches the Submitted state, so later SaveOrder calls do nothing until
        ''' the next-order reset clears it.
        ''' </summary>
        Private m_SaveClicked As Boolean

        ''' <summary>
        ''' Captions and values for the order details window. The two arrays are parallel by index
        ''' (0 is buy/sell, 4 is volume, 6 is price, 14 is block deal), and both must have at least
        ''' 15 slots.
        ''' </summary>
        Private m_arrColCaption As String()
        Private m_ArrColData As String()

#End Region

#Region "API Declarations"


#End Region

#Region "Functions"

        ''' <summary>
        ''' Returns the result of the entry object's save, or True when the surveillance branch
        ''' treats the order as done. Several branches return False early: the user declines
        ''' surveillance, a bulk confirm, or a reset for the next order. The whole body is skipped
        ''' while m_SaveClicked is True.
        ''' </summary>
        Public Function SaveOrder() As Boolean
            Dim blnEnquiry As Boolean
            Dim strValidationMessage As String = String.Empty
            Dim intErrorCode As Integer = 0
            Dim blnHandlingDisQtyLessThanMarketLot As Boolean

            If m_SaveClicked = False Then
                ' FillOrder must run first so that the entry object holds the current form values
                ' before it is validated and saved.
                FillOrder()
                Dim strCurrentKey As String = CurrentKey

                If m_objCashOrderEntry.OrderEntryState = EnumOrderEntryState.NewOrder Then

                    ' Only new orders call SetUserValidityInModifyState before saving; other
                    ' states go straight to the save.
                    SetUserValidityInModifyState()

                End If
                ' The validation message and error code examined below can only come from this
                ' call, because they start as empty and 0.
                blnEnquiry = m_objCashOrderEntry.SaveOrder(Me.ParentForm, strValidationMessage, intErrorCode, False, False, chkEnquiry.Checked)

                If m_objCashOrderEntry.OrderEntryState = EnumOrderEntryState.Submitted Then
                    m_SaveClicked = True
                End If

                ' Surveillance popup
                If intErrorCode = 5 Then
                    Dim isUserSelectedYes As Boolean = False
                    Dim dealerComment As String
                    Try
                        Dim objSurveillancePopup As SurveillancePopup = New CommonFrontEnd.View.SurveillancePopup(strValidationMessage, OnsurveillanceRisk)
                        If objSurveillancePopup IsNot Nothing Then
                            ' The popup is a WPF window, so keyboard interop is enabled for it
                            ' before it is shown modally over the WinForms host.
                            ElementHost.EnableModelessKeyboardInterop(objSurveillancePopup)
                            ' Setting Owner to the MDI parent's handle keeps the WPF dialog tied
                            ' to the main window while ShowDialog blocks.
                            Dim helper As System.Windows.Interop.WindowInteropHelper = New System.Windows.Interop.WindowInteropHelper(objSurveillancePopup) With {.Owner = m_objMDIParentWindowsForm.Handle}
                            objSurveillancePopup.ShowDialog()
                            isUserSelectedYes = objSurveillancePopup.YesNoClicked
                        End If
                    Catch exp As Exception
                        Infrastructure.Logger.WriteLog(GetErrorString("", GetErrorCode.GET_ERR_FRM_SHW_ERR) & exp.StackTrace & exp.Message)
                    End Try

                    dealerComment = GetErrorCode.GET_ERR_EMPTY_STRING
                    If Not isUserSelectedYes Then
                        dealerComment = GetErrorCode.GET_ERR_NO_MDFCT_ORDR
                    Else
                        dealerComment = GetErrorCode.GET_ERR_CHNG_LMT_ID
                    End If
                    OnLogger(GetErrorCode.GET_ERR_SRVLN_ORDR & Me.m_objCashOrderEntry.Symbol & " : " & Me.m_objCashOrderEntry.Exchange)
                    OnLogger(GetErrorCode.GET_CLN_ID_RJCTNS & strValidationMessage)
                    OnLogger(GetErrorCode.GET_ERR_DLR & dealerComment)
                    If Not isUserSelectedYes Then Return False

                    Dim isOrderSuccessful As Boolean = False
                    ' The preference text is converted to Boolean by Visual Basic's implicit
                    ' conversion, so a non-empty value has to read as True/False or as a number.
                    If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.BO_ENTITLED).Trim()) Then
                        isOrderSuccessful = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.BO_ENTITLED).Trim()
                    End If
                    Dim strM2MPWD As String = GetErrorCode.GET_ERR_EMPTY_STRING
                    If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_ACCOUNT).Trim()) Then
                        strM2MPWD = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_ACCOUNT).Trim()
                    End If
                    ' Forcing the Confirm state here means the second save, if it runs, acts on an
                    ' already confirmed order.
                    m_objCashOrderEntry.OrderEntryState = EnumOrderEntryState.Confirm
                    ' The second save runs only when the trimmed PREF_ACCOUNT setting is blank,
                    ' BO_ENTITLED is False, and the order is not a bulk order. Example: account ""
                    ' with entitlement False saves again, while account "X" or entitlement True
                    ' just sets blnEnquiry to True.
                    If Not (String.IsNullOrWhiteSpace(strM2MPWD) AndAlso Not isOrderSuccessful) OrElse m_objCashOrderEntry.UsedForBulkOrders Then
                        blnEnquiry = True
                    Else
                        blnEnquiry = m_objCashOrderEntry.SaveOrder(Me.ParentForm, strValidationMessage, intErrorCode, False, False, chkEnquiry.Checked)
                    End If
                End If

                ' For error code 7 with a disclosed quantity entered, the message is shown here at
                ' once. The flag then stops the generic message block further down from showing it
                ' a second time.
                If intErrorCode = 7 AndAlso txtDisclosedQuantity.Text.Length > 0 Then
                    Call MyMessage.Show(strValidationMessage, COMMON_FE_ASPX, COMMON_FE_ASPX)
                    blnHandlingDisQtyLessThanMarketLot = True
                End If
                ' After a successful save, the remembered back-office detail (PREF_NOD) is kept in
                ' sync with the preferences, both in memory and in the per-scrip drop-down
                ' settings array.
                If blnEnquiry Then

                    Dim isRememberOrderDetail As Boolean = False
                    Dim strPrefNOD As String = GetErrorCode.GET_ERR_EMPTY_STRING
                    Dim strPrefAccount As String = GetErrorCode.GET_ERR_EMPTY_STRING
                    If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.REMEMBER_LAST_ORDER_DTLS).Trim()) Then
                        isRememberOrderDetail = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.REMEMBER_LAST_ORDER_DTLS).Trim()
                    End If
                    If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_DEFAULT_ACCOUNT).Trim()) Then
                        strPrefAccount = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_DEFAULT_ACCOUNT).Trim()
                    End If
                    strPrefNOD = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_NOD).Trim()

                    ' Looks up the drop-down preference array for the current scrip name setting.
                    ' PREF_NOD is used as an index into that array, so it is only written when the
                    ' array has more than one element.
                    Dim arrOrderPrefForDropDownSettings As String() = CType(OrderPrefForDropDown.Item(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.ORDER_PREF_ARRAY_SCRIP_NAME)), String())
                    Dim singleOrderAccount As String = GetErrorCode.GET_ERR_EMPTY_STRING
                    If isRememberOrderDetail Then
                        If m_objCashOrderEntry.Mode = EnumOrderMode.NewOrder OrElse m_objCashOrderEntry.Mode = EnumOrderMode.Arbitrage Then
                            ' The stored PREF_NOD is replaced by the current sub-user detail
                            ' unless the stored value is non-empty, equals the current detail, and
                            ' equals the default back-office id.
                            If Not (strPrefNOD <> GetErrorCode.GET_ERR_EMPTY_STRING AndAlso strPrefNOD = GetTxtBackOfficeId.SubUserDetail) OrElse strPrefNOD <> m_strDefaultBackOfficeId Then
                                m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_NOD) = GetTxtBackOfficeId.SubUserDetail
                                If Not arrOrderPrefForDropDownSettings Is Nothing AndAlso arrOrderPrefForDropDownSettings.Length > 1 Then
                                    ' The default back-office id is never written into the
                                    ' drop-down array or pushed to the other settings through
                                    ' ApplyvalueToAll.
                                    If GetTxtBackOfficeId.SubUserDetail <> m_strDefaultBackOfficeId Then
                                        arrOrderPrefForDropDownSettings(UserBuySellSettings.PREF_NOD) = GetTxtBackOfficeId.SubUserDetail
                                        UserSettings.ApplyvalueToAll(CStr(UserBuySellSettings.REMEMBER_LAST_ORDER_DTLS), UserInterfaceString.PREF_ACCOUNT, CStr(UserBuySellSettings.PREF_NOD), GetTxtBackOfficeId.SubUserDetail)
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' When details are not remembered, the stored PREF_NOD is cleared for
                        ' every order type except PRO.
                        If cmbOrderDetails.Text <> Constants.General.PRO Then
                            m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_NOD) = GetErrorCode.GET_ERR_EMPTY_STRING
                            If Not arrOrderPrefForDropDownSettings Is Nothing AndAlso arrOrderPrefForDropDownSettings.Length > 1 Then
                                arrOrderPrefForDropDownSettings(UserBuySellSettings.PREF_NOD) = GetErrorCode.GET_ERR_EMPTY_STRING
                            End If
                        End If
                    End If
                End If
                ' This is the confirm step for a single (non-bulk) order. The form stays open,
                ' showing the confirmed values, until the next SaveOrder call submits it.
                If blnEnquiry AndAlso (m_objCashOrderEntry.OrderEntryState = EnumOrderEntryState.Confirm AndAlso Not m_objCashOrderEntry.UsedForBulkOrders) Then
                    If m_objCashOrderEntry.Mode = EnumOrderMode.Modify Then
                        ' Modify orders call RestoreDefaultValues(False). New and arbitrage orders
                        ' call EnableTextBoxes(False), and ResetControlsForNextOrder later calls
                        ' it with True.
                        RestoreDefaultValues(False)
                    Else

                        EnableTextBoxes(False)

                    End If

                    If m_blnShowOrderDetails Then
                        Call OpenOrderDetailsForm(m_objCashOrderEntry.Mode)
                    End If

                    ' These same preference flags are read again in ResetControlsForNextOrder to
                    ' remove the title suffix that is added below. The two places must stay
                    ' consistent.
                    Dim isRememberBODetail As Boolean = False
                    If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.REMEMBER_LAST_BO_DTLS).Trim()) Then
                        isRememberBODetail = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.REMEMBER_LAST_BO_DTLS).Trim()
                    End If
                    Dim strPrefAccount As String = GetErrorCode.GET_ERR_EMPTY_STRING
                    If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_ACCOUNT).Trim()) Then
                        strPrefAccount = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_ACCOUNT).Trim()
                    End If

                    Dim strbOSelected As Boolean = False
                    If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.BO_ENTITLED).Trim()) Then
                        strbOSelected = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.BO_ENTITLED).Trim()
                    End If

                    ' The account in brackets is appended to the grandparent's Text when
                    ' remembering is on and an account is set. Otherwise, if the user is entitled,
                    ' the back-office marker is appended instead.
                    If isRememberBODetail AndAlso Not strPrefAccount = GetErrorCode.GET_ERR_EMPTY_STRING Then
                        MyBase.Parent.Parent.Text = MyBase.Parent.Parent.Text & OpenBracketString & strPrefAccount & CloseBracketString
                    ElseIf strbOSelected Then
                        MyBase.Parent.Parent.Text = MyBase.Parent.Parent.Text & OpenBracketBackOfficeID
                    End If
                    MyBase.Focus()
                ElseIf blnEnquiry = False AndAlso m_objCashOrderEntry.OrderEntryState = EnumOrderEntryState.NewOrder Then
                    If m_objCashOrderEntry.Mode = EnumOrderMode.Modify Then
                        RestoreDefaultValues(True)
                    Else
                        If blnEnquiry Then
                            EnableTextBoxes(True)

                            If cmbBookType.DataSource = Nothing Then
                                cmbBookType.Enabled = False
                            End If
                        End If
                    End If
                End If
                ' Any remaining validation message is shown as a plain message when the error code
                ' is 0 and with an Information icon otherwise. Codes 5 and 7 are skipped here
                ' because they were already shown.
                If Not intErrorCode = 5 AndAlso Not blnHandlingDisQtyLessThanMarketLot Then

                    If (Not strValidationMessage Is Nothing) AndAlso strValidationMessage.Length > 0 Then
                        If intErrorCode = 0 Then
                            Call MyMessage.Show(strValidationMessage, COMMON_FE_ASPX, COMMON_FE_ASPX)
                        Else
                            Call MyMessage.Show(strValidationMessage, COMMON_FE_ASPX, COMMON_FE_ASPX, CustomDialogIcons.Information)
                        End If
                    End If
                End If

                ' Moves focus to the control registered for this error code, so the user lands on
                ' the field that failed.
                If intErrorCode > 0 Then
                    If Not m_strValidationMessageInReplytoSAE Is Nothing Then
                        If m_strValidationMessageInReplytoSAE.Length > 0 Then
                            If Not m_strValidationMessageInReplytoSAE(intErrorCode) Is Nothing Then
                                DirectCast(m_strValidationMessageInReplytoSAE(intErrorCode), Control).Focus()
                            End If
                        End If
                    End If
                End If

                ' Bulk orders never submit here. Once they are confirmed, their values are raised
                ' to the caller through ReturnOrderValues, the form is hidden, and False is
                ' returned.
                If m_objCashOrderEntry.UsedForBulkOrders = True AndAlso m_objCashOrderEntry.OrderEntryState = EnumOrderEntryState.Confirm Then
                    RaiseEvent ReturnOrderValues(m_objCashOrderEntry.GetValues)
                    If m_blnIsNeedToClearValues = False Then
                        ClearFields(False)
                    End If
                    MyBase.Hide()
                    Return False
                ElseIf m_objCashOrderEntry.OrderEntryState = EnumOrderEntryState.Submitted Then
                    ' After a submit, a new order whose window is not set to close after entry
                    ' starts over. The saved flag and state are reset so that SaveOrder will
                    ' accept the next order.
                    If Not m_blnCloseAfterOrderEntry AndAlso m_objCashOrderEntry.Mode = EnumOrderMode.NewOrder Then
                        m_SaveClicked = False
                        m_objCashOrderEntry.OrderEntryState = EnumOrderEntryState.NewOrder
                        If m_blnIsNeedToClearValues = False Then
                            ClearFields(False)
                        End If

                        ' This order matters: ClearFields first, then ResetControlsForNextOrder
                        ' reapplies defaults and the remembered back-office id, then
                        ' setFocusOnControl places the caret.
                        ResetControlsForNextOrder()
                        setFocusOnControl()
                        Return False
                    Else
                        If m_blnIsNeedToClearValues = False Then
                            ClearFields(False)
                        End If

                        ' Otherwise the control is hidden, along with its parent and any details
                        ' window, and focus has to be handed to some other window.
                        MyBase.Hide()
                        If m_blnShowOrderDetails = True Then
                            If m_frmOrderDetails IsNot Nothing Then
                                m_frmOrderDetails.Close()
                            End If
                        End If

                        If MyBase.Parent IsNot Nothing Then
                            MyBase.Parent.Visible = False
                        End If

                        If Not m_objCashOrderEntry.Mode = EnumOrderMode.Modify Then
                            Dim objForm As Form

                            ' Focus goes to the host form registered under m_strActiveMDIChild
                            ' when it is visible and has a handle. In tabbed mode this applies
                            ' only to the two named host keys; other tabbed hosts fall back to the
                            ' active MDI child or the MDI parent.
                            If m_arrFormHostArray IsNot Nothing Then

                                objForm = (CType(m_arrFormHostArray.Item(m_strActiveMDIChild), Global.GUI.cmpForm))

                                If objForm IsNot Nothing AndAlso objForm.Visible Then
                                    If (objForm IsNot Nothing) AndAlso (objForm.Visible) AndAlso (objForm.Handle <> IntPtr.Zero) Then
                                        If Not m_blnIsFormTabbed Then
                                            SetFocus(objForm.Handle.ToInt64())
                                        ElseIf m_strActiveMDIChild = VS_FORM_HOST_ABC OrElse m_strActiveMDIChild = VS_FORM_HOST_SERIES_CTRL Then
                                            SetFocus(objForm.Handle.ToInt64())

                                        Else
                                            If (Not m_objMDIParentWindowsForm.ActiveMdiChild Is Nothing) AndAlso (m_objMDIParentWindowsForm.ActiveMdiChild.Handle <> IntPtr.Zero) Then
                                                SetFocus(m_objMDIParentWindowsForm.ActiveMdiChild.Handle.ToInt64())
                                            Else
                                                SetFocus(m_objMDIParentWindowsForm.Handle.ToInt64())
                                            End If
                                        End If
                                    Else
                                        If (Not m_objMDIParentWindowsForm.ActiveMdiChild Is Nothing) AndAlso (m_objMDIParentWindowsForm.ActiveMdiChild.Handle <> IntPtr.Zero) Then
                                            SetFocus(m_objMDIParentWindowsForm.ActiveMdiChild.Handle.ToInt64())
                                        Else
                                            SetFocus(m_objMDIParentWindowsForm.Handle.ToInt64())
                                        End If
                                    End If
                                    Return blnEnquiry
                                End If
                            End If

                            ' No visible host form was found. Non-tabbed mode calls
                            ' ForceCloseScriptFormInTabbedFormMode(True). Tabbed mode prefers a
                            ' visible multi-leg view, otherwise it clears the active-child key and
                            ' focuses the active MDI child or the parent.
                            If Not m_blnIsFormTabbed Then
                                Call ForceCloseScriptFormInTabbedFormMode(True)
                            Else
                                If m_strActiveMDIChild = DERIVATIVES_SCREEN_FORMS_MULTILEG AndAlso m_objMultiLeg IsNot Nothing AndAlso m_objMultiLeg.Visibility = System.Windows.Visibility.Visible Then
                                    m_objMultiLeg.Focus()
                                    Return blnEnquiry
                                End If
                                m_strActiveMDIChild = GetErrorCode.GET_ERR_EMPTY_STRING
                                If (Not m_objMDIParentWindowsForm.ActiveMdiChild Is Nothing) AndAlso (m_objMDIParentWindowsForm.ActiveMdiChild.Handle <> IntPtr.Zero) Then
                                    SetFocus(m_objMDIParentWindowsForm.ActiveMdiChild.Handle.ToInt64())

                                    ' For a multi-leg MDI child, focusing the window alone is not
                                    ' enough, so the market watch grid inside it is focused
                                    ' explicitly.
                                    If m_objMDIParentWindowsForm.ActiveMdiChild.Name = APPLICATION_FORM_TEXT_MULTI_LEG Then
                                        CType(m_objMDIParentWindowsForm.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                                    End If
                                Else
                                    SetFocus(m_objMDIParentWindowsForm.Handle.ToInt64())
                                End If

                            End If
                        Else
                            ' Modify orders do not restore focus themselves; they raise
                            ' SetFocusToOrderBook so that the listener decides.
                            RaiseEvent SetFocusToOrderBook()
                        End If
                    End If
                End If
            End If
            Return blnEnquiry

        End Function

        ''' <summary>
        ''' Prepares the control for another new order after a submit. It resets the price, trigger
        ''' and disclosed fields, removes the title suffix that the confirm step added, and restores
        ''' or clears the back-office id from the preferences. Nothing happens when
        ''' m_blnFirstControlFocus is set.
        ''' </summary>
        Private Sub ResetControlsForNextOrder()
            If m_blnFirstControlFocus Then
                Exit Sub
            End If
            If cmbOrderType.Text = Constants.General.ORDER_TYPE_SLM OrElse cmbOrderType.Text = Constants.General.ORDER_TYPE_MKT Then
                txtPrice.Text = GetErrorCode.GET_ERR_DEFAULT_PRICE
            Else
                txtPrice.Text = GetErrorCode.GET_ERR_DEFAULT_PRICE
            End If

            txtTriggerPrice.Text = GetErrorCode.GET_ERR_EMPTY_STRING
            txtDisclosedQuantity.Text = GetErrorCode.GET_ERR_EMPTY_STRING
            Call EnableTextBoxes(True)

            Dim blnRememberDataFromOrderPreference As Boolean = False
            Dim strPrefNOD As String = GetErrorCode.GET_ERR_EMPTY_STRING
            Dim strPrefDMA As String = GetErrorCode.GET_ERR_EMPTY_STRING
            Dim strPrefBuyPorT As String = GetErrorCode.GET_ERR_EMPTY_STRING

            If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.REMEMBER_LAST_ORDER_DTLS).Trim()) Then
                blnRememberDataFromOrderPreference = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.REMEMBER_LAST_ORDER_DTLS).Trim()
            End If
            If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_NOD).Trim()) Then
                strPrefNOD = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_NOD).Trim()
            End If
            If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_BUY_SELL_SPORT).Trim()) Then
                strPrefBuyPorT = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_BUY_SELL_SPORT).Trim()
            End If

            Dim strPrefAccount As String = GetErrorCode.GET_ERR_EMPTY_STRING
            If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_ACCOUNT).Trim()) Then
                strPrefAccount = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.PREF_ACCOUNT).Trim()
            End If

            Dim blnRememberBODetails As Boolean = False
            If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.REMEMBER_LAST_BO_DTLS).Trim()) Then
                blnRememberBODetails = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.REMEMBER_LAST_BO_DTLS).Trim()
            End If

            Dim blnIsEntitledForSubUser As Boolean = False
            If Not String.IsNullOrEmpty(m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.BO_ENTITLED).Trim()) Then
                blnIsEntitledForSubUser = m_objCashOrderEntry.OrderPrefSettings(UserBuySellSettings.BO_ENTITLED).Trim()
            End If

            ' This reverses the suffix appended in SaveOrder's confirm step, checking the same
            ' remember and entitlement flags. The suffix length is cut from the end of the title
            ' only when the title contains it.
            If blnRememberBODetails AndAlso Not (strPrefAccount) = GetErrorCode.GET_ERR_EMPTY_STRING Then
                Dim strAccountString As String = GetErrorCode.GET_ERR_EMPTY_STRING
                strAccountString = OpenBracketString & strPrefAccount & CloseBracketString
                If MyBase.Parent.Parent.Text.Contains(strAccountString) Then
                    MyBase.Parent.Parent.Text = MyBase.Parent.Parent.Text.TrimEnd.Remove(MyBase.Parent.Parent.Text.Length - strAccountString.Length)
                End If
            ElseIf blnIsEntitledForSubUser Then
                Dim BackOfficeIdString As String = GetErrorCode.GET_ERR_EMPTY_STRING
                BackOfficeIdString = OpenBracketBackOfficeID
                If MyBase.Parent.Parent.Text.Contains(BackOfficeIdString) Then
                    MyBase.Parent.Parent.Text = MyBase.Parent.Parent.Text.TrimEnd.Remove(MyBase.Parent.Parent.Text.Length - BackOfficeIdString.Length)
                End If
            End If

            ' For non-PRO orders with remembering on, a stored PREF_NOD that is neither blank nor
            ' the default id is put back into the back-office box; otherwise the box is cleared.
            ' PRO orders leave the box untouched.
            If cmbOrderDetails.Text <> Constants.General.PRO AndAlso blnRememberDataFromOrderPreference Then
                If Not strPrefNOD.Trim() = GetErrorCode.GET_ERR_EMPTY_STRING AndAlso Not strPrefNOD.Trim() = m_strDefaultBackOfficeId Then
                    GetTxtBackOfficeId.SetTxtBackOfficeId = strPrefNOD
                Else
                    If cmbOrderDetails.Text <> Constants.General.PRO Then
                        GetTxtBackOfficeId.SetTxtBackOfficeId = GetErrorCode.GET_ERR_EMPTY_STRING
                    End If
                End If
            Else
                If cmbOrderDetails.Text <> Constants.General.PRO Then
                    GetTxtBackOfficeId.SetTxtBackOfficeId = GetErrorCode.GET_ERR_EMPTY_STRING
                End If
            End If

        End Sub

        ''' <summary>
        ''' Builds both arrays and opens the details window as an MDI child. New orders pass Nothing
        ''' for the changed columns, and every other mode passes the columns that differ from
        ''' m_ArbChangedOrderDetails.
        ''' </summary>
        Private Sub OpenOrderDetailsForm(ByVal intMode As Integer)
            FillOrderDetailsCaptions()
            ' The data array has to be filled before ArbitrageGetChangedDetails runs, because that
            ' function reads the slots written here.
            Call FillCurrentOrderDetails(m_objCashOrderEntry)
            Dim arrPreviousChangedColumns As Integer()
            If intMode = EnumOrderMode.NewOrder Then
                arrPreviousChangedColumns = Nothing
            Else
                arrPreviousChangedColumns = ArbitrageGetChangedDetails(m_ArbChangedOrderDetails)
            End If
            m_frmOrderDetails = New frmOrderDetails(m_arrColCaption, m_ArrColData, arrPreviousChangedColumns)
            m_frmOrderDetails.MdiParent = Me.ParentForm
            m_frmOrderDetails.Show()
            ' SetSize is called after Show, once the window exists inside the MDI parent.
            m_frmOrderDetails.SetSize()
        End Sub

        ''' <summary>
        ''' Copies the entry's fields into fixed slots of m_ArrColData that match the captions in
        ''' FillOrderDetailsCaptions. Slot 8 takes the back-office box value rather than a field of
        ''' the entry, and the three flags are stored as their CStr text.
        ''' </summary>
        Private Sub FillCurrentOrderDetails(ByVal p_ObjOrderEntry As CashOrderEntry)
            Array.Clear(m_ArrColData, 0, m_ArrColData.Length - 1)
            If Not p_ObjOrderEntry Is Nothing Then
                m_ArrColData(0) = p_ObjOrderEntry.BuySellIndicator
                m_ArrColData(1) = p_ObjOrderEntry.Exchange
                m_ArrColData(2) = p_ObjOrderEntry.Symbol
                m_ArrColData(3) = p_ObjOrderEntry.Series
                m_ArrColData(4) = p_ObjOrderEntry.Volume
                m_ArrColData(5) = p_ObjOrderEntry.DisclosedVolume
                m_ArrColData(6) = p_ObjOrderEntry.Price
                m_ArrColData(7) = p_ObjOrderEntry.TriggerPrice
                m_ArrColData(8) = GetTxtBackOfficeId.SubUserDetail
                m_ArrColData(9) = p_ObjOrderEntry.OrderRetentionStatus
                m_ArrColData(10) = p_ObjOrderEntry.BookType
                m_ArrColData(11) = p_ObjOrderEntry.InstitutionalClient
                m_ArrColData(12) = CStr(p_ObjOrderEntry.Delivery)
                m_ArrColData(13) = CStr(p_ObjOrderEntry.ImmediateOrCancel)
                m_ArrColData(14) = CStr(p_ObjOrderEntry.BlockDeal)
            End If
        End Sub

        Private Sub FillOrderDetailsCaptions()

            m_arrColCaption(0) = ORDER_ENTRY_BUY_SELL
            m_arrColCaption(1) = ORDER_DETAILS_EXCHANGE
            m_arrColCaption(2) = ORDER_DETAILS_SYMBOL
            m_arrColCaption(3) = ORDER_DETAILS_SERIES
            m_arrColCaption(4) = ORDER_DETAILS_VOLUME
            m_arrColCaption(5) = ORDER_ENTRY_DISCLOSED_QUANTITY
            m_arrColCaption(6) = ORDER_ENTRY_PRICE
            ' The trigger price caption is blanked when the trigger box is disabled, which matches
            ' ArbitrageGetChangedDetails skipping the trigger comparison in that case.
            If Me.txtTriggerPrice.Enabled Then
                m_arrColCaption(7) = ORDER_DETAILS_TRIGGER_PRICE
            Else
                m_arrColCaption(7) = GetErrorCode.GET_ERR_EMPTY_STRING
            End If
            m_arrColCaption(8) = GET_USER_ACNT_VALUE
            m_arrColCaption(9) = ORDER_DETAILS_VALIDITY_TYPE
            m_arrColCaption(10) = GET_BOOK_TYPE_VALUE
            m_arrColCaption(11) = GET_INSTITUTIONAL_CLIENT_VALUE
            m_arrColCaption(12) = GET_DELIVERY_VALUE
            m_arrColCaption(13) = GET_IOC_VALUE
            m_arrColCaption(14) = GET_BLOCK_DEAL_VALUE

        End Sub

        ''' <summary>
        ''' Returns the TradeColumns ids whose current values differ from objChangedDetails. Text
        ''' fields are compared after trimming, so "10 " and "10" count as equal, while Delivery is
        ''' compared without trimming. Example: only price changed gives one element,
        ''' TradeColumns.Price.
        ''' </summary>
        Private Function ArbitrageGetChangedDetails(ByVal objChangedDetails As ChangedOrderDetails) As Integer()

            Dim ordChangedColumns As Integer()
            Dim arlChangedColumns As New ArrayList

            If Not m_ArrColData(4).Trim = objChangedDetails.Volume.Trim Then
                arlChangedColumns.Add(TradeColumns.Volume)
            End If
            If Not m_ArrColData(6).Trim = objChangedDetails.Price.Trim Then
                arlChangedColumns.Add(TradeColumns.Price)
            End If
            If Not m_ArrColData(5).Trim = objChangedDetails.DisclosedVolume.Trim Then
                arlChangedColumns.Add(TradeColumns.DisclosedQuantity)
            End If
            ' Slot 10 holds the entry's BookType, and it is compared against the baseline's
            ' OrderType.
            If Not m_ArrColData(10).Trim = objChangedDetails.OrderType.Trim Then
                arlChangedColumns.Add(TradeColumns.BookType)
            End If
            If Me.txtTriggerPrice.Enabled = True Then
                If Not m_ArrColData(7).Trim = objChangedDetails.TriggerPrice.Trim Then
                    arlChangedColumns.Add(TradeColumns.TriggerPrice)
                End If
            End If
            If Not m_ArrColData(12) = objChangedDetails.Delivery Then
                arlChangedColumns.Add(TradeColumns.Delivery)
            End If

            ordChangedColumns = CType(arlChangedColumns.ToArray(GetType(Integer)), Integer())

            Return ordChangedColumns

        End Function

        ''' <summary>
        ''' A confirmed order returns True without being validated again; in any other state the
        ''' result of ValidateOrder is returned.
        ''' </summary>
        Public Function ValidateArbitrageOrder() As Boolean

            If (m_objCashOrderEntry.OrderEntryState = EnumOrderEntryState.Confirm) Then
                Return True
            End If

            Return ValidateOrder()

        End Function

        ''' <summary>
        ''' ZALVITRO binds the full scrip table to cmbScripCode. Other exchanges bind the distinct symbol
        ''' column to cmbSymbol. Table names are exchange, separator, market, separator.
        ''' </summary>
        Public Sub PrePopulateSymbol(ByVal mstrExchangeId As String)
            ' The scrip combo gets its display member at the start so it is in place for every
            ' branch below.
            cmbScripCode.DisplayMember = ORDER_DETAILS_SYMBOL
            Dim strMarketId As String
            Dim intTableIndex As Integer = 0
            ' The index stays 0 unless a lookup runs, so a branch that performs no lookup still
            ' binds table 0. A lookup that fails returns -1, and then no binding is done.
            If mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                strMarketId = Constants.General.MKT_EQUITY_VALUE
                ' Without an entry object the market defaults to equity. With one, any MarketID
                ' other than equity is treated as EGR.
                If m_objCashOrderEntry IsNot Nothing Then
                    If m_objCashOrderEntry.MarketID = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                        strMarketId = Constants.General.MKT_EQUITY_VALUE
                    Else
                        strMarketId = Constants.General.MKT_EGR_VALUE
                    End If
                End If
                ' Lookup and enabling happen when values are not to be cleared or the order is a
                ' bulk order. Otherwise the symbol controls are locked, and the table is looked up
                ' only for DP orders.
                If Not m_blnIsNeedToClearValues OrElse (m_objCashOrderEntry IsNot Nothing AndAlso m_objCashOrderEntry.UsedForBulkOrders) Then
                    If strMarketId = Constants.General.MKT_EQUITY_VALUE Then
                        intTableIndex = m_objScripMaster.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & GetErrorCode.GET_TBL_SEPARATOR & Constants.General.MKT_EQUITY_VALUE & GetErrorCode.GET_TBL_SEPARATOR)
                    Else
                        intTableIndex = m_objScripMaster.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & GetErrorCode.GET_TBL_SEPARATOR & Constants.General.MKT_EGR_VALUE & GetErrorCode.GET_TBL_SEPARATOR)
                    End If
                    ' The controls stay disabled for an existing entry whose MarketID is EGR.
                    If m_objCashOrderEntry Is Nothing OrElse Not m_objCashOrderEntry.MarketID = CDbl(Constants.General.MKT_EGR_VALUE) Then
                        cmbScripCode.Enabled = True
                        cmbSymbol.Enabled = True
                        scSymbolSearch.Enabled = True
                    End If
                Else
                    If m_objCashOrderEntry IsNot Nothing AndAlso m_objCashOrderEntry.DPOrder Then
                        intTableIndex = m_objScripMaster.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & GetErrorCode.GET_TBL_SEPARATOR & strMarketId & GetErrorCode.GET_TBL_SEPARATOR)
                    End If
                    cmbScripCode.Enabled = False
                    cmbSymbol.Enabled = False
                    scSymbolSearch.Enabled = False
                End If
                If Not intTableIndex < 0 Then
                    cmbScripCode.BringToFront()
                    cmbSymbol.SendToBack()
                    ' The data source is reset to Nothing before rebinding so that the new table
                    ' replaces the old one. The gate is the same as the lookup gate, but DP orders
                    ' also pass.
                    If Not (m_blnIsNeedToClearValues AndAlso Not (m_objCashOrderEntry IsNot Nothing AndAlso m_objCashOrderEntry.UsedForBulkOrders)) OrElse (m_objCashOrderEntry IsNot Nothing AndAlso m_objCashOrderEntry.DPOrder) Then
                        cmbScripCode.DataSource = Nothing
                        cmbScripCode.DisplayMember = ORDER_DETAILS_SYMBOL
                        cmbScripCode.DataSource = m_objScripMaster.DTEXMKTINSTNMwise.Tables(intTableIndex)
                    End If
                End If
            Else
                ' This branch reads m_objCashOrderEntry without a Nothing check, so it expects the
                ' entry object to exist for exchanges other than ZALVITRO.
                cmbSymbol.DisplayMember = ORDER_DETAILS_SYMBOL
                ' The market is fixed to equity here, so the EGR lookup branch below does not run
                ' for these exchanges.
                strMarketId = Constants.General.MKT_EQUITY_VALUE
                If Not (m_blnIsNeedToClearValues AndAlso Not m_objCashOrderEntry.UsedForBulkOrders) OrElse m_objCashOrderEntry.DPOrder Then
                    If strMarketId = Constants.General.MKT_EQUITY_VALUE Then
                        intTableIndex = m_objScripMaster.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & GetErrorCode.GET_TBL_SEPARATOR & Constants.General.MKT_EQUITY_VALUE & GetErrorCode.GET_TBL_SEPARATOR)
                    ElseIf strMarketId = Constants.General.MKT_EGR_VALUE Then
                        intTableIndex = m_objScripMaster.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & GetErrorCode.GET_TBL_SEPARATOR & Constants.General.MKT_EGR_VALUE & GetErrorCode.GET_TBL_SEPARATOR)
                    End If
                    If Not m_objCashOrderEntry.MarketID = CDbl(Constants.General.MKT_EGR_VALUE) Then
                        cmbScripCode.Enabled = True
                        cmbSymbol.Enabled = True
                        scSymbolSearch.Enabled = True
                    End If
                Else
                    cmbScripCode.Enabled = False
                    cmbSymbol.Enabled = False
                    scSymbolSearch.Enabled = False
                End If
                If Not intTableIndex < 0 Then
                    cmbScripCode.SendToBack()
                    cmbSymbol.BringToFront()
                    If Not (m_blnIsNeedToClearValues AndAlso Not m_objCashOrderEntry.UsedForBulkOrders) OrElse m_objCashOrderEntry.DPOrder Then
                        cmbSymbol.DataSource = Nothing
                        cmbSymbol.DisplayMember = ORDER_DETAILS_SYMBOL
                        ' ToTable(True, column) returns only the distinct values of the symbol
                        ' column, so each symbol appears once even when the scrip table has
                        ' several rows for it.
                        cmbSymbol.DataSource = m_objScripMaster.DTEXMKTINSTNMwise.Tables(intTableIndex).DefaultView.ToTable(True, New String() {ORDER_DETAILS_SYMBOL})
                    End If
                End If
            End If
        End Sub
#End Region

#Region " Event Handlers "

#Region "Button Click"

        ''' <summary>
        ''' Every SaveOrder call from the Enter button holds m_SyncLockObject, the same lock used by
        ''' the picture box handler.
        ''' </summary>
        Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As EventArgs)

            SyncLock m_SyncLockObject
                SaveOrder()
            End SyncLock

        End Sub

#End Region

#Region "Picture Box Click <Enter Order>"
        ''' <summary>
        ''' In arbitrage mode the save is not done here; SaveArbitrageOrder is raised with
        ''' Keys.Enter and the handler returns.
        ''' </summary>
        Private Sub picBoxTypeBroker_Click(ByVal sender As Object, ByVal e As EventArgs)
            If m_objCashOrderEntry.Mode = EnumOrderMode.Arbitrage Then
                RaiseEvent SaveArbitrageOrder(Keys.Enter)
                Return
            End If
            SyncLock m_SyncLockObject
                SaveOrder()
            End SyncLock
        End Sub
#End Region

#End Region

    End Class
End Namespace
