' Drives an order-entry panel for equity and debt segment contracts: it restores and saves its
' screen position, lets the user drag it by the form body, fills the market type, settlement and
' retention drop-downs, and checks, steps and formats the quantity, price and yield fields.
' objOrder and its DeptContract supply the segment, face value, tick size, coupon and expiry that
' these handlers read, so they must be set before those handlers run. Load sets blnIsFormLoaded
' last, and the quantity and trigger-price checks do nothing until then. Closing the form only
' hides it and raises OrderSent, so the same instance is shown again later.
Imports GUI
Imports Utilities
Imports System.Runtime.InteropServices
Imports System.Web
Imports HTTPRequestHelper

Partial Public Class frmDeptOrderEntryPanel
    Inherits GUI.cmpForm

    Friend WithEvents cmplblClientCode As New GUI.cmpLabel
    Friend WithEvents txtClientCode As New TextBox
    Friend WithEvents cmppnlClientCode As New GUI.cmpPanel
    Friend WithEvents txtShareHoldingQty As New TextBox
    Friend WithEvents cmplblShareHoldingQty As New GUI.cmpLabel
    Friend WithEvents cmppnlShareHoldingQty As New GUI.cmpPanel
    Friend WithEvents chkShortSell As New GUI.cmpCheckbox
    Friend WithEvents cmppnlShortSell As New GUI.cmpPanel
    Friend WithEvents cmppnlPrice As New GUI.cmpPanel
    ''' <summary>
    ''' Market-type combo: Load adds MKT_DEBT to it, and SetMktTypeValue writes its text and loads
    ''' the symbol and ISIN choices when that value is chosen.
    ''' </summary>
    Friend WithEvents cmpcmbMktType As New GUI.cmpCombobox
    Friend WithEvents cmplblMktType As New GUI.cmpLabel

#Region "WinFrom Size And Location Specif Code"

    ''' <summary>
    ''' Restores only the saved location, not the size, from the settings store keyed by the form's
    ''' Name for the logged-in user.
    ''' </summary>
    Private Sub LoadLocAndSize()
        Dim htLocAndSize As Hashtable
        'Added for saving window size and position
        If (Setup.bIsWin7Flag OrElse blnIsWindow10) Then
            htLocAndSize = UserWindowSettingsSQL.GetWindowsLocationAndSize(Setup.strClintServerFlagForSettingSizeSQL, LoginSuccess.UserId)
        Else
            htLocAndSize = UserWindowSettings.GetWindowsLocationAndSize(Setup.strClintServerFlagForSettingSize, LoginSuccess.UserId)
        End If

        ' A missing table or no entry for this form falls through to the default placement below.
        If (Not htLocAndSize Is Nothing AndAlso htLocAndSize.ContainsKey(Me.Name)) Then
            Dim objWindowLocSize As GUI.WindowLocationAndSize
            objWindowLocSize = DirectCast(htLocAndSize.Item(Me.Name), GUI.WindowLocationAndSize)
            Me.Location = objWindowLocSize.Location

            objWindowLocSize = Nothing
            ' The table is cleared and released once the location has been copied out.
            htLocAndSize.Clear()
            htLocAndSize = Nothing
        Else
            ' With a maximised parent the panel sits just above the parent's tlpAM area; otherwise
            ' it goes to the fixed point (10, 465).
            If IsMaximised = True Then
                Me.Location = New Point(10, QryMDIParentFrm.tlpAM.Top - 2)
            Else
                Me.Location = New Point(10, 465)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the position and current size for this form to the same store that LoadLocAndSize
    ''' reads, chosen by the same Windows-version test.
    ''' </summary>
    Public Sub SaveWinSizenLoc()
        Try
            'Added for saving window size and position
            Dim htLocAndSize As New Hashtable
            ' An X of 0 is taken to mean no position was recorded, so the current location is
            ' saved instead; a real X of 0 also takes this path.
            If pOldLocation.X = 0 Then pOldLocation = Me.Location
            Dim objWinLocSize As New GUI.WindowLocationAndSize(Me.Name, pOldLocation.X, pOldLocation.Y, Me.Size.Width, Me.Size.Height)
            htLocAndSize.Add(Me.Name, objWinLocSize)
            If (Setup.bIsWin7Flag OrElse blnIsWindow10) Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(Setup.strClintServerFlagForSettingSizeSQL, htLocAndSize, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(Setup.strClintServerFlagForSettingSize, htLocAndSize, False)
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Records the grab point in client coordinates, X in iTop and Y in iLeft, and starts a drag
    ''' that MouseMove applies until MouseUp ends it.
    ''' </summary>
    Private Sub frmOEPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        mblnIsMouseDown = True
        pOldMousep = New Point(e.X, e.Y)
        iTop = e.X
        iLeft = e.Y
    End Sub

    Private Sub frmOEPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If mblnIsMouseDown Then
            ' Moves the form by the cursor's offset from the grab point, so the grabbed spot stays
            ' under the cursor: grabbing at (50, 20) and then seeing e at (60, 25) shifts the form
            ' by (10, 5).
            pNewLocation = New Point(Me.Location.X + e.X - iTop, Me.Location.Y + e.Y - iLeft)
            Me.Location = pNewLocation
        End If
    End Sub

    Private Sub frmOEPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        mblnIsMouseDown = False
    End Sub

#Region "Private Functions and Subs"

    ''' <summary>
    ''' Builds the contract key as Token, ExchangeId and MarketId joined by SEPARATOR, or an empty
    ''' string when no order or contract is loaded.
    ''' </summary>
    Private ReadOnly Property Symbol() As String
        Get
            If objOrder IsNot Nothing AndAlso objOrder.DeptContract IsNot Nothing Then
                Return DirectCast(objOrder.DeptContract, ContractBase).Token & LSet_ForTrans.SEPARATOR & _
                       DirectCast(objOrder.DeptContract, ContractBase).ExchangeId & LSet_ForTrans.SEPARATOR & DirectCast(objOrder.DeptContract, ContractBase).MarketId
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Fills the combo with CLIENT and OWN and selects CLIENT.
    ''' </summary>
    Private Sub SetDefaultValueMktType()
        cmpcmbMarketType.Items.Clear()
        cmpcmbMarketType.Items.Add(Constants.General.CLIENT)
        cmpcmbMarketType.Items.Add(Constants.General.OWN)
        cmpcmbMarketType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Offers exactly one settlement type for the contract's segment, T2 for equity and CMP for
    ''' debt. For any other segment the list stays empty and selecting index 0 throws.
    ''' </summary>
    Private Sub SetDefaultValueSettlType()
        cmpcmbSettl.Items.Clear()
        If objOrder.DeptContract.Segment = LSet_ForTrans.EQUITY Then
            cmpcmbSettl.Items.Add(LSet_ForTrans.T2)
        ElseIf objOrder.DeptContract.Segment = LSet_ForTrans.DEBT Then
            cmpcmbSettl.Items.Add(LSet_ForTrans.CMP)
        End If

        cmpcmbSettl.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' The blank first entry is selected by default, so no retention is set unless IOC is picked.
    ''' </summary>
    Private Sub SetDefaultValueRetention()
        cmpcmbRetention.Items.Clear()
        cmpcmbRetention.Items.Add(String.Empty)
        cmpcmbRetention.Items.Add(Constants.General.RETEN_IOC)
        cmpcmbRetention.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Sets deafault values for market Type Dropdown
    ''' </summary>
    ''' <param name="strQuantity"></param>
    ''' <remarks></remarks>
    Private Sub SetMktTypeValue(ByRef strQuantity As String)

        ' The comparison trims and upper-cases the value, so " mkt_debt" style input also loads
        ' the symbol and ISIN lists, each with an empty filter.
        Me.cmpcmbMktType.Text = strQuantity
        If (strQuantity.Trim().ToUpper() = Constants.General.MKT_DEBT) Then
            Me.txtCode.Choices = DeptContractMaster.GetDeptSymbols(String.Empty)
            Me.txtIsinSearch.Choices = DeptContractMaster.GetDeptISINs(String.Empty)
        End If
    End Sub

    Private Sub SetSettlTypeValue()
        ' Maps the order's numeric settlement type onto the combo text: 1 is T2, 2 is CMP, and 0
        ' or any other value leaves the combo as it is.
        If objOrder.SettlementType = 0 Then
            'no need to do anything
        ElseIf objOrder.SettlementType = 1 Then
            cmpcmbSettl.Text = LSet_ForTrans.T2
        ElseIf objOrder.SettlementType = 2 Then
            cmpcmbSettl.Text = LSet_ForTrans.CMP
        End If
    End Sub

    ''' <summary>
    ''' Handling Good Till Date and Time based on order validity
    ''' </summary>
    ''' <param name="pstrOrderValidity"></param>
    ''' <remarks></remarks>
    Private Sub HandleGoodTillDateTime(ByVal pstrOrderValidity As String)
        ' Good-till-date shows the picker as a date-only drop-down calendar; good-till-time shows
        ' it as a time spinner; any other validity hides the expiry control.
        If pstrOrderValidity = Constants.General.GOOD_TILL_DATE Then
            ucntxtExpirayDate_ISO.Visible = True
            dtpExpiryDate.Format = DateTimePickerFormat.Custom
            dtpExpiryDate.CustomFormat = LSet_ForTrans.ONLY_DATE
            dtpExpiryDate.ShowUpDown = False
        ElseIf pstrOrderValidity = Constants.General.GOOD_TILL_TIME Then
            Me.ucntxtExpirayDate_ISO.Visible = True
            Me.dtpExpiryDate.Format = DateTimePickerFormat.Time
            dtpExpiryDate.CustomFormat = String.Empty
            dtpExpiryDate.ShowUpDown = True
        Else
            'hide the expire date datetimepicker
            ucntxtExpirayDate_ISO.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Equity orders are keyed as a quantity and debt orders as a share-holding quantity, so only
    ''' the matching box is shown, enabled and focused. Other segments leave both untouched.
    ''' </summary>
    Private Sub HandleFocusForShortSell()
        If objOrder.DeptContract.Segment = LSet_ForTrans.EQUITY Then
            Me.txtShareHoldQty.Enabled = False
            Me.txtQty.Enabled = True
            cmppnlShareHoldQty.Visible = False
            Me.cmppnlQty.Visible = True
            txtQty.Focus()
        ElseIf objOrder.DeptContract.Segment = LSet_ForTrans.DEBT Then
            Me.txtShareHoldQty.Enabled = True
            Me.txtQty.Enabled = False
            cmppnlShareHoldQty.Visible = True
            Me.cmppnlQty.Visible = False
            Me.txtShareHoldQty.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Event Handler, for closing event of the OEpanel.
    ''' If the OEPanel closes, it gets hidden and then raises OrderSent event.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmOEPanel_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the close and hiding the form keeps the instance alive. OrderSent is raised
        ' with True and an empty message before the form is hidden, and layout is suspended
        ' meanwhile to avoid flicker.
        Me.SuspendLayout()
        RaiseEvent OrderSent(True, String.Empty)
        Me.Hide()
        e.Cancel = True
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Handles keydown event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmOEPanel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape goes through Close, and therefore through the hide-and-notify path above.
        If (e.KeyCode = Windows.Forms.Keys.Escape) Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Delete OrElse _
          e.KeyCode = Keys.Add OrElse _
          e.KeyCode = Keys.Subtract OrElse False Then
        Else
            QryMDIParentFrm.frmMDI_KeyDown(sender, e)
        End If

    End Sub

#End Region

    Private Sub frmOEPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The panel size is fixed before the saved location is restored.
        Me.SetSizeForSpreadMenuMobile = New Size(1350, 120)
        LoadLocAndSize()

        ' MKT_DEBT is added to the market-type combo before the other defaults are set.
        cmpcmbMktType.Items.Add(Constants.General.MKT_DEBT)
        SetDefaultValueMktType()
        SetDefaultValueRetention()
        ctlOrderTicker.LoginDetails = LoginSuccess
        'Instantiated a call back function for the Search [Retrieval]
        OrderEntryPanel = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf CallBackForSearchRetrieval)

        'Allow input only of numerical value and decimal point for Quantity
        RemoveHandler txtQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' Each Remove comes before its Add so that, if Load runs again, every box keeps exactly
        ' one numeric-only KeyPress filter.
        AddHandler txtQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtShareHoldQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtShareHoldQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler ctlTxtPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler ctlTxtPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtTriggerPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtTriggerPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtDiscQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDiscQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtYield.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtYield.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' Set last, so the TextChanged checks stay inactive while the defaults above are filled
        ' in.
        blnIsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Arrow keys step the quantity by one tick, and Ctrl+arrows by four ticks. The tick is the
    ''' contract's ActualTickSize, or its FaceValue for equity. Backspace, Delete and the left and
    ''' right arrows return at once so normal editing is not disturbed.
    ''' </summary>
    Private Sub txtQty_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try

            If e.KeyCode = Keys.Back OrElse _
           e.KeyCode = Keys.Delete OrElse _
           e.KeyCode = Keys.Right OrElse _
           e.KeyCode = Keys.Left Then
                Exit Sub
            End If

            Dim iCursor As Integer
            Dim dblTickSize As Double = 0
            Dim dblPrice As Double = 0
            Dim blnZeroPriceFlag As Boolean = False
            Dim txtCurrentEntry As TextBox
            txtCurrentEntry = DirectCast(sender, TextBox)
            iCursor = txtCurrentEntry.SelectionStart

            ' An empty field or a lone decimal point counts as 0. Any other non-numeric text
            ' throws on conversion, and the empty Catch leaves the text as typed.
            If txtCurrentEntry.Text.Trim().Length = 0 OrElse txtCurrentEntry.Text.Trim() = LSet_ForTrans.DOT Then
                dblPrice = 0
            Else
                dblPrice = txtCurrentEntry.Text
            End If
            If objOrder IsNot Nothing AndAlso objOrder.DeptContract IsNot Nothing Then
                dblTickSize = Convert.ToDouble(objOrder.DeptContract.ActualTickSize)
                ' An equity quantity is a multiple of FaceValue, so it steps by FaceValue.
                If objOrder.DeptContract.Segment = LSet_ForTrans.EQUITY Then dblTickSize = Convert.ToDouble(objOrder.DeptContract.FaceValue)
            End If
            ' With no order, no contract or a zero tick, the keys do nothing. With an equity
            ' FaceValue of 10 and a field of 30: Up gives 40, Ctrl+Up gives 70, Down gives 20, and
            ' Ctrl+Down gives -10, which is then reset to ZERO.
            If dblTickSize > 0 Then
                If e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                    ' Ctrl+Down leaves the field unchanged when it holds exactly one tick.
                    If dblPrice <> dblTickSize OrElse blnZeroPriceFlag = True Then
                        txtCurrentEntry.Text = dblPrice - (dblTickSize * 4)
                    End If

                    If Not blnZeroPriceFlag AndAlso CDbl(txtCurrentEntry.Text.Trim()) < 0 Then
                        txtCurrentEntry.Text = LSet_ForTrans.ZERO
                    End If

                ElseIf e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then

                    txtCurrentEntry.Text = dblPrice + (dblTickSize * 4)

                ElseIf e.KeyCode = Keys.Down Then
                    txtCurrentEntry.Text = dblPrice - dblTickSize
                    If CDbl(txtCurrentEntry.Text.Trim()) < 0 Then txtCurrentEntry.Text = LSet_ForTrans.ZERO
                ElseIf e.KeyCode = Keys.Up Then
                    txtCurrentEntry.Text = dblPrice + dblTickSize

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same stepping as the quantity box, except the step is always the contract's FaceValue,
    ''' whatever the segment.
    ''' </summary>
    Private Sub txtShareHoldQty_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try

            If e.KeyCode = Keys.Back OrElse _
           e.KeyCode = Keys.Delete OrElse _
           e.KeyCode = Keys.Right OrElse _
           e.KeyCode = Keys.Left Then
                Exit Sub
            End If

            Dim iCursor As Integer
            Dim dblTickSize As Double = 0
            Dim dblPrice As Double = 0
            Dim blnZeroPriceFlag As Boolean = False
            Dim txtCurrentEntry As TextBox
            txtCurrentEntry = DirectCast(sender, TextBox)
            iCursor = txtCurrentEntry.SelectionStart

            If txtCurrentEntry.Text.Trim().Length = 0 OrElse txtCurrentEntry.Text.Trim() = LSet_ForTrans.DOT Then
                dblPrice = 0
            Else
                dblPrice = txtCurrentEntry.Text
            End If
            If objOrder IsNot Nothing AndAlso objOrder.DeptContract IsNot Nothing Then
                dblTickSize = Convert.ToDouble(objOrder.DeptContract.FaceValue)
            End If
            If dblTickSize > 0 Then
                If e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                    If dblPrice <> dblTickSize OrElse blnZeroPriceFlag = True Then
                        txtCurrentEntry.Text = dblPrice - (dblTickSize * 4)
                    End If

                    If Not blnZeroPriceFlag AndAlso CDbl(txtCurrentEntry.Text.Trim()) < 0 Then
                        txtCurrentEntry.Text = LSet_ForTrans.ZERO
                    End If

                ElseIf e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then

                    txtCurrentEntry.Text = dblPrice + (dblTickSize * 4)

                ElseIf e.KeyCode = Keys.Down Then
                    txtCurrentEntry.Text = dblPrice - dblTickSize
                    If CDbl(txtCurrentEntry.Text.Trim()) < 0 Then txtCurrentEntry.Text = LSet_ForTrans.ZERO
                ElseIf e.KeyCode = Keys.Up Then
                    txtCurrentEntry.Text = dblPrice + dblTickSize

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' For equity, a quantity that is an exact multiple of FaceValue sets the share-holding box to
    ''' the number of units: FaceValue 100 and quantity 500 give 5. Any other value is reset to
    ''' ZERO, with a message naming the FaceValue.
    ''' </summary>
    Private Sub txtQty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If blnIsFormLoaded = True Then
            If Not String.IsNullOrWhiteSpace(txtQty.Text) Then
                If objOrder.DeptContract.Segment = LSet_ForTrans.EQUITY Then
                    ' CDec needs numeric text here; Load attaches the numeric-only KeyPress filter
                    ' to this box.
                    If (CDec(txtQty.Text) Mod objOrder.DeptContract.FaceValue) = 0 Then
                        txtShareHoldQty.Text = CInt(CDec(txtQty.Text) / objOrder.DeptContract.FaceValue)
                    Else
                        txtQty.Focus()
                        txtQty.Text = LSet_ForTrans.ZERO
                        ShowMsgBox(Me, MessageConstants.QUANTITY_SHOULD_BE_MULTIPLE & objOrder.DeptContract.FaceValue & MessageConstants.THANK_U, UserDefaultTitle, UserDefaultTitle, MessageBoxIcon.Information)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For equity, a trigger value that is not a multiple of FaceValue shows the message and
    ''' refocuses the box, but unlike the quantity check it keeps the text.
    ''' </summary>
    Private Sub txtTriggerPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If blnIsFormLoaded = True Then
            If Not String.IsNullOrWhiteSpace(txtTriggerPrice.Text) Then
                If objOrder.DeptContract.Segment = LSet_ForTrans.EQUITY Then
                    If (CDec(txtTriggerPrice.Text) Mod objOrder.DeptContract.FaceValue) <> 0 Then
                        ShowMsgBox(Me, MessageConstants.QUANTITY_SHOULD_BE_MULTIPLE & objOrder.DeptContract.FaceValue & MessageConstants.THANK_U, UserDefaultTitle, UserDefaultTitle, MessageBoxIcon.Information)
                        txtTriggerPrice.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub ctlTxtPrice_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not String.IsNullOrWhiteSpace(ctlTxtPrice.Text) Then
            ' Shows the price with four decimals, a leading zero and digit grouping, for example
            ' 12345.6 becomes 12,345.6000 where the culture groups with commas.
            ctlTxtPrice.Text = FormatNumber(ctlTxtPrice.Text, 4, , , TriState.True)
        End If
    End Sub

    ''' <summary>
    ''' Converts the typed yield into a price using the coupon and the years left to expiry, then
    ''' writes it to the price box with four decimals.
    ''' </summary>
    Private Sub txtYield_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not String.IsNullOrWhiteSpace(txtYield.Text) Then
            If objOrder IsNot Nothing AndAlso objOrder.DeptContract IsNot Nothing Then
                ' LongExpiryDate is counted in minutes from 1 January 1970.
                Dim dtExpDt As DateTime = New DateTime(1970, 1, 1)
                dtExpDt = dtExpDt.AddMinutes(objOrder.DeptContract.LongExpiryDate)
                ' Years to expiry are the whole days from tomorrow to expiry divided by 365, so
                ' 730 days give 2. Zero days give zero years, and the Decimal division by it below
                ' throws.
                Dim iDateDiff As Integer = DateDiff(DateInterval.Day, Now.AddDays(1), dtExpDt)
                Dim dbIssueYears As Decimal
                dbIssueYears = CDec(iDateDiff / 365)

                If objOrder.DeptContract.Segment = LSet_ForTrans.EQUITY Then
                    Dim dDirtyPrice As Decimal = CDbl(txtYield.Text) * objOrder.DeptContract.FaceValue / 100
                    ' Equity price per 100 is 100 × (c/100 + 1/n − y/200) ÷ (1/n + y/200). With
                    ' coupon 8, n = 2 and yield 8, this is 100 × 0.54 ÷ 0.54 = 100, so a yield
                    ' equal to the coupon gives par.
                    ctlTxtPrice.Text = (
(100 * ((objOrder.DeptContract.Coupon / 100) + (1 / dbIssueYears) - (CDec(txtYield.Text) / 100 / 2))) / ((1 / dbIssueYears) + (CDec(txtYield.Text) / 100 / 2)))
                Else
                    Dim dPrice As Decimal = CDbl(txtYield.Text) * 100 / objOrder.DeptContract.FaceValue
                    ' Other segments use the same formula scaled by FaceValue instead of 100.
                    ctlTxtPrice.Text = (objOrder.DeptContract.FaceValue * ((objOrder.DeptContract.Coupon / 100) + (1 / dbIssueYears) - (CDec(txtYield.Text) / 100 / 2)) / ((1 / dbIssueYears) + (CDec(txtYield.Text) / 100 / 2)))
                End If
                ctlTxtPrice.Text = FormatNumber(ctlTxtPrice.Text, 4)

            End If
        End If
    End Sub

End Class
