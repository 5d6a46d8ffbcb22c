' RightsLimits handles search-dialog results and combo and text events for editing rights limits.
' The contract, user and profile search dialogs return their selection through the closed-event
' handlers. These handlers copy the values into the contract selector, symbol and series, the user
' fields or the profile name, then close the dialog and show m_Parent again. mblnWrite is raised
' around those programmatic writes so that the user ID and back office ID change handlers do not
' clear each other's values. The first load fetches the UtilityEMS, UtilityScript and
' GetDataForStocks instances and fills the exchange, market and category combos. After that, the
' exchange and market handlers refill the dependent combos and the contract selector.
Imports Constants.General
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Utilities.UtilityKeyEvents
Imports CommonDialog
Imports DataForStocks

Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

#Region "Enum"
    ''' <summary>
    ''' Compared with ADD_MODE. In add mode, exchange and market changes clear the symbol, and
    ''' cmbAddNew switches between the user fields and the profile fields.
    ''' </summary>
    Private m_Mode As Long
#End Region

#Region "Data Member"
    ''' <summary>
    ''' Contract search form whose SelectionFinished event runs Interface_ClosedEvent_Click. That
    ''' handler unhooks the event and sets this field to Nothing in its Finally block, so the form
    ''' must be assigned and hooked again before each search.
    ''' </summary>
    Private objMCXPriceStepDetails As Search.frmSearchContracts
#End Region

#Region "Forms"
    ''' <summary>
    ''' Shown modally. It is replaced by a new instance when it has been disposed.
    ''' </summary>
    Private m_UserSearch As Search.frmUserSearch
    ''' <summary>
    ''' Shown non-modally, and as an MDI child when mblnIsMdiChild is set. Unlike m_UserSearch, it
    ''' is never recreated here.
    ''' </summary>
    Private m_ProfileSearch As Search.frmProfileSearch
#End Region

#Region "Arrays"
    ''' <summary>
    ''' Source list for FillProductType. It must be assigned before that call, because its Length is
    ''' read without a check.
    ''' </summary>
    Private mstrProducts() As String
    Private mstrTradeGrps() As String
#End Region

#Region "Flags"
    ''' <summary>
    ''' True only while a search-result handler writes the user, back office, profile or search ID
    ''' boxes. It stops the TextChanged handlers from clearing fields during those writes.
    ''' </summary>
    Private mblnWrite As Boolean
#End Region

#Region "ClassObjects"
    Private m_UtilityEms As UtilityEMS
    Private mobjDataForStocks As GetDataForStocks
#End Region

#Region "Ui Objects"
    Private m_Parent As Form
    Private m_OwnerForm As Form
#End Region

#Region "scope Modifiers"
    ''' <summary>
    ''' mblnShowDetails gates the clearing in the TextChanged handlers. mblnButtonVisible drives the
    ''' symbol search button and whether cmbAddNew can be changed. The accept and cancel flags are
    ''' applied in OnParentChanged.
    ''' </summary>
    Dim mblnShowDetails, mblnButtonVisible, mblnIsMdiChild, mblnAllowAcceptButton, mblnAllowCancelButton As Boolean
#End Region

#Region "Variables"
    ''' <summary>
    ''' Last SelectedIndex of cmbAddNew. It is updated on every call whatever the mode, so picking
    ''' the already selected entry again in add mode does not clear the user and profile fields.
    ''' </summary>
    Private mintDeferedCheckIndex As Integer
#End Region

#Region "IChildInterfaces"

    ''' <summary>
    ''' Uses only the first script of the contract search result. Any exception is shown in a
    ''' message box. The Finally block then closes the dialog, shows the parent again, resets the
    ''' cursor and detaches this handler from objMCXPriceStepDetails.
    ''' </summary>
    Private Sub Interface_ClosedEvent_Click(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            If Not e Is Nothing Then
                If e.Script IsNot Nothing Then
                    Dim objScripts As ScriptCollection = e.Script
                    If objScripts.Count > 0 Then
                        Dim objScript As IScript = objScripts.Item(0)
                        ' Scripts whose market is at or above the derivative value, except the EGR
                        ' market, are treated as contracts for the contract selector. All others
                        ' fill the symbol and series boxes.
                        If objScript.MarketId >= MKT_DERIVATIVE_VALUE AndAlso Not objScript.MarketId = MKT_EGR_VALUE Then
                            Dim objcontracts As ContractBase = DirectCast(objScript, ContractBase)
                            ContactSelectorUserCntrl.SetExchangeMarket(CStr(objcontracts.ExchangeId), CStr(objcontracts.MarketId), EMPTY)
                            ContactSelectorUserCntrl.InstrumentName = objcontracts.InstrumentName
                            ContactSelectorUserCntrl.Symbol = objcontracts.Symbol
                            ContactSelectorUserCntrl.ExpiryDate = objcontracts.DisplayExpiryDate

                            ' Commodities turn on multiple strike prices when the strike is
                            ' positive, or when it is zero or negative with NegativeFlag 2. For
                            ' example, a commodities contract with strike 0 and NegativeFlag 2
                            ' turns it on. Other markets need a positive strike, or an MCX futures
                            ' instrument with NegativeFlag 2. When no branch matches,
                            ' ShowMultipleStrikePrice keeps its earlier value.
                            If objScript.MarketId = MKT_COMMODITIES_VALUE AndAlso (objcontracts.DisplayStrikePrice > 0 OrElse (objcontracts.DisplayStrikePrice <= 0 AndAlso objcontracts.NegativeFlag = 2)) Then
                                ContactSelectorUserCntrl.ShowMultipleStrikePrice = True
                                ContactSelectorUserCntrl.SetStrikePrices()
                            ElseIf objcontracts.DisplayStrikePrice > 0 OrElse (objcontracts.ExchangeId = EX_MCX_VALUE AndAlso objcontracts.InstrumentName.Contains(FUT) AndAlso objcontracts.DisplayStrikePrice <= 0 AndAlso objcontracts.NegativeFlag = 2) Then
                                ContactSelectorUserCntrl.ShowMultipleStrikePrice = True
                                ContactSelectorUserCntrl.SetStrikePrices()
                            End If

                            ' Set in every case, including when multiple strike prices were not
                            ' turned on.
                            ContactSelectorUserCntrl.DisplayStrikePrice = CStr(objcontracts.DisplayStrikePrice)
                            ContactSelectorUserCntrl.OptionType = objcontracts.OptionType
                        Else
                            txtSymbol.Text = objScript.Symbol
                            ' ZALVITRO takes the group from BSEEGR or ZALVITROSecurity by market, and
                            ' other exchanges take Series. A script of any other type makes
                            ' DirectCast throw, which the Catch block reports.
                            If objScript.ExchangeId = EX_ZALVITRO_VALUE Then
                                If objScript.MarketId = MKT_EGR_VALUE Then
                                    cmbSeries.Text = DirectCast(objScript, BSEEGR).Group
                                Else
                                    cmbSeries.Text = DirectCast(objScript, ZALVITROSecurity).Group
                                End If
                            Else
                                cmbSeries.Text = DirectCast(objScript, SecurityBase).Series
                            End If
                        End If
                    End If
                End If
            End If
        Catch objException As Exception
            ' Resets the cursor before the modal message, so the user does not see a wait cursor
            ' while reading the error.
            m_Parent.Cursor = Cursors.Default
            MyMessage.Show(objException.Message, EMPTY, Me.Text, CustomDialogIcons.Error)
        Finally
            If Not sender Is Nothing Then
                sender.Close()
            End If
            If Not m_Parent Is Nothing Then
                m_Parent.Visible = True
            End If
            m_Parent.Cursor = Cursors.Default
            ' Detaching the handler stops later events from this form from running the handler
            ' again. Clearing the field means the next contract search needs a fresh form.
            RemoveHandler objMCXPriceStepDetails.SelectionFinished, AddressOf Interface_ClosedEvent_Click
            objMCXPriceStepDetails = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Opens the user search. The parent is hidden and ShowDialog blocks until the dialog closes.
    ''' The chosen user then arrives through the UserSearchEventArgs overload, which shows the
    ''' parent again.
    ''' </summary>
    Private Sub Interface_ClosedEvent(ByVal sender As Object, ByVal e As EventArgs)
        If m_UserSearch.IsDisposed Then
            m_UserSearch = New Search.frmUserSearch
        End If
        m_UserSearch.MultiSelect = False
        m_UserSearch.Clear()
        m_Parent.Visible = False
        m_UserSearch.ShowDialog()
    End Sub

    ''' <summary>
    ''' A VB Collection is 1-based, so Item(1) is the first selected user. Any further users are
    ''' ignored because MultiSelect is set to False.
    ''' </summary>
    Private Sub Interface_ClosedEvent(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        If Not e Is Nothing Then
            If Not e.Users Is Nothing Then
                Dim objUsers As Collection = e.Users
                If objUsers.Count > 0 Then
                    Dim objUser As Search.SearchedUser

                    objUser = objUsers.Item(1)
                    ' Without this flag, writing txtBackOfficeId would run its TextChanged handler
                    ' and blank the txtUserID value that was just written.
                    mblnWrite = True
                    txtUserID.Text = objUser.LoginId
                    txtBackOfficeId.Text = objUser.BackOfficeId
                    txtSearchId.Text = objUser.Id
                    mblnWrite = False
                End If
            End If
        End If
        If Not sender Is Nothing Then
            sender.Close()
        End If
        If Not m_Parent Is Nothing Then
            m_Parent.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Show is non-modal, so this returns at once. The parent stays hidden until the
    ''' ProfileSearchEventArgs overload handles the result.
    ''' </summary>
    Private Sub Interface_ProfileClosedEvent(ByVal sender As Object, ByVal e As EventArgs)
        m_ProfileSearch.MultiSelect = False
        m_ProfileSearch.Clear()
        If mblnIsMdiChild Then
            m_ProfileSearch.MdiParent = m_Parent.MdiParent
        End If
        m_Parent.Visible = False
        m_ProfileSearch.Show()
    End Sub

    ''' <summary>
    ''' Copies the first selected profile's name and ID into the form. Like the user handler, it
    ''' then closes the dialog and shows the parent again.
    ''' </summary>
    Private Sub Interface_ClosedEvent(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        If Not e Is Nothing Then
            If Not e.Profiles Is Nothing Then
                Dim objProfiles As Collection = e.Profiles
                If objProfiles.Count > 0 Then
                    Dim objProfile As Search.SearchedProfile

                    objProfile = objProfiles.Item(1)
                    ' Suppresses the TextChanged clearing while the profile name and search ID are
                    ' written.
                    mblnWrite = True
                    txtProfileName.Text = objProfile.ProfileName
                    txtSearchId.Text = objProfile.ProfileId
                    mblnWrite = False
                End If
            End If
        End If
        If Not sender Is Nothing Then
            sender.Close()
        End If
        If Not m_Parent Is Nothing Then
            m_Parent.Visible = True
        End If
    End Sub

#End Region

#Region "MemberFunctions"
    ''' <summary>
    ''' When all orders are selected, no single user applies, so the user entry fields and the user
    ''' search button are disabled.
    ''' </summary>
    Private Sub chkAllOrders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If chkAllOrders.Checked Then
            txtBackOfficeId.Enabled = False
            txtUserID.Enabled = False
            btnSearchUser.Enabled = False
        Else
            txtBackOfficeId.Enabled = True
            txtUserID.Enabled = True
            btnSearchUser.Enabled = True
        End If
    End Sub

    Private Sub chkAddLimit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Resets the contract selector to its script defaults and clears the text boxes that showed
    ''' the previous contract.
    ''' </summary>
    Private Sub btnSearchContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetScriptProperties(ContactSelectorUserCntrl)
        txtExchange.Text = EMPTY
        txtInstrument.Text = EMPTY
        txtContractSymbol.Text = EMPTY
        txtOptionType.Text = EMPTY
    End Sub

    ''' <summary>
    ''' Typing a back office ID discards the user ID and search ID, so the search ID cannot stay
    ''' tied to a user other than the one typed.
    ''' </summary>
    Private Sub txtBackOfficeId_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Comparisons bind tighter than Not, so this reads as (not writing) And (details shown).
        ' Clearing happens only for user edits while details are shown.
        If Not mblnWrite = True And mblnShowDetails = True Then
            txtSearchId.Text = EMPTY
            txtUserID.Text = EMPTY
        End If
    End Sub

    ''' <summary>
    ''' The counterpart of the back office handler. Typing a user ID discards the back office ID and
    ''' the search ID.
    ''' </summary>
    Private Sub txtUserID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not mblnWrite = True And mblnShowDetails = True Then
            txtSearchId.Text = EMPTY
            txtBackOfficeId.Text = EMPTY
        End If

    End Sub

    ''' <summary>
    ''' Enables or disables, as one group, the user and profile entry fields, their search buttons
    ''' and cmbAddNew.
    ''' </summary>
    Private Sub SetControls(ByVal Value As Boolean)
        txtUserID.Enabled = Value
        txtBackOfficeId.Enabled = Value
        btnSearchUser.Enabled = Value
        txtProfileName.Enabled = Value
        btnProfileSearch.Enabled = Value
        cmbAddNew.Enabled = Value
    End Sub

    ''' <summary>
    ''' Matches controls by their full type-name string and recurses into group boxes and panels.
    ''' blnClearAll is not passed into the recursion, so nested disabled controls are left as they
    ''' are. The contract selector reset after the loop runs once for each level of recursion.
    ''' </summary>
    Private Sub ClearControls(ByRef Controls As Control.ControlCollection, Optional ByVal blnClearAll As Boolean = False)
        Dim objControl As Control
        For Each objControl In Controls
            If objControl.Enabled Or blnClearAll Then
                If objControl.GetType.ToString = TYPE_TEXT_BOX Then
                    objControl.Text = EMPTY
                End If
                If objControl.GetType.ToString = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                    objControl.Text = EMPTY
                End If
                If objControl.GetType.ToString = TYPE_CHECK_BOX Then
                    CType(objControl, CheckBox).Checked = False
                End If
                If objControl.GetType.ToString = TYPE_COMBO_BOX Then
                    CType(objControl, ComboBox).SelectedIndex = -1
                End If
                If objControl.GetType.ToString = TYPE_GROUP_BOX Then
                    ClearControls(objControl.Controls)
                End If
                If objControl.GetType.ToString = TYPE_LIST_BOX Then
                    CType(objControl, ListBox).ClearSelected()
                End If
                If objControl.GetType.ToString = TYPE_PANEL Then
                    ClearControls(objControl.Controls)
                End If
            End If
        Next

        If Not mobjUtilityScript Is Nothing Then
            SetScriptProperties(ContactSelectorUserCntrl)
        End If
    End Sub

    ''' <summary>
    ''' Maps 1 to YES and 2 to NO. Any other number leaves the text unchanged, and text that is not
    ''' numeric makes CDbl throw.
    ''' </summary>
    Private Shared Sub SetDefaultValueInComboBox(ByRef objComboBox As GUI.cmpCombobox, ByVal strComboBoxText As String)
        If CDbl(strComboBoxText) = 1 Then
            objComboBox.Text = YES
        ElseIf (CDbl(strComboBoxText) = 2) Then
            objComboBox.Text = NO
        End If
    End Sub

    ''' <summary>
    ''' The inverse of SetDefaultValueInComboBox. It returns "1" for YES and "2" for NO, and an
    ''' empty string when the text is neither.
    ''' </summary>
    Private Shared Function GetDefaultValueOfComboBox(ByRef objComboBox As GUI.cmpCombobox) As String
        Dim strValue As String = EMPTY
        If objComboBox.Text = YES Then
            strValue = CStr(1)
        ElseIf objComboBox.Text = NO Then
            strValue = CStr(2)
        End If
        Return strValue
    End Function

    Private Shared Sub SetDefaultValussInCombo(ByRef objcombo As GUI.cmpCombobox)
        objcombo.Items.Clear()
        objcombo.Items.Add(YES)
        objcombo.Items.Add(NO)
    End Sub

    ''' <summary>
    ''' Adds each product not yet listed. MTF and PTST are added only while the market is equity.
    ''' Items added earlier are never removed, so they stay after the market changes. The first item
    ''' is then selected, so the list must not be empty.
    ''' </summary>
    Private Sub FillProductType()
        Dim intLoop As Integer
        Dim intMax As Integer
        intMax = mstrProducts.Length - 1
        For intLoop = 0 To intMax
            If Not cmbProductType.Items.Contains(mstrProducts(intLoop)) Then
                If mstrProducts(intLoop) = PRODUCT_TYPE_MTF Or mstrProducts(intLoop) = PRODUCT_TYPE_PTST Then
                    If cmbMarket.Text = MKT_EQUITY Then
                        cmbProductType.Items.Add(mstrProducts(intLoop))
                    End If
                Else
                    cmbProductType.Items.Add(mstrProducts(intLoop))
                End If
            End If
        Next
        cmbProductType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Appends each trade group that is not already listed. Unlike FillProductType, it changes no
    ''' selection.
    ''' </summary>
    Private Sub FillTradeGrp()
        Dim intLoop As Integer
        Dim intMax As Integer
        intMax = mstrTradeGrps.Length - 1
        For intLoop = 0 To intMax
            If Not cmbTradeGroup.Items.Contains(mstrTradeGrps(intLoop)) Then
                cmbTradeGroup.Items.Add(mstrTradeGrps(intLoop))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does nothing until UtilityEMS is fetched. The Securities category is removed unless ZALVITRO,
    ''' NSE or the USE exchange is valid, and Commodities unless MCX, NCDEX or NMCE is valid.
    ''' </summary>
    Private Sub FillExchangeMarketInstrument()
        If m_UtilityEms IsNot Nothing Then
            m_UtilityEms.FillExchangeCombo(cmbExchange, True)
            m_UtilityEms.FillMarketCombo(cmbMarket, True)

            ' The categories are added in a fixed order, and Sorted is turned off so that this
            ' order is kept. Categories with no valid exchange are removed afterwards.
            cmbInstrtype.Items.Clear()
            cmbInstrtype.Items.Add(ALL)
            cmbInstrtype.Items.Add(CTGRY_SECURITIES)
            cmbInstrtype.Items.Add(CTGRY_COMMODITIES)
            cmbInstrtype.Sorted = False
            If Not m_UtilityEms.IsValidExchange(EX_ZALVITRO_VALUE) AndAlso Not m_UtilityEms.IsValidExchange(EX_NSE_VALUE) AndAlso Not m_UtilityEms.IsValidExchange(m_UtilityEms.GetExchangeId(EX_USE)) Then
                cmbInstrtype.Items.Remove(CTGRY_SECURITIES)
            End If
            If Not m_UtilityEms.IsValidExchange(EX_MCX_VALUE) AndAlso Not m_UtilityEms.IsValidExchange(EX_NCDEX_VALUE) AndAlso Not m_UtilityEms.IsValidExchange(EX_NMCE_VALUE) Then
                cmbInstrtype.Items.Remove(CTGRY_COMMODITIES)
            End If

            SetupUIEMS(cmbExchange, cmbMarket, cmbProductType, lstSeries)

            ' Restricts the auto tick number to numeric key presses. The special key-press mapping
            ' is then applied to the control's top-level Controls collection.
            AddHandler txtAutoTickNo.KeyPress, AddressOf TextBox_Numeric_KeyPress
            Dim colControls As Control.ControlCollection = Controls
            MapSpecialKeyPressEvent(colControls)

            ' The user fields start disabled. They are enabled later by chkAllOrders or by
            ' choosing YES in cmbAddNew.
            txtBackOfficeId.Enabled = False
            txtUserID.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' In add mode, YES enables the user fields and disables the profile fields and btnInclude, and
    ''' NO does the reverse. Both choices first clear the user, back office and profile text.
    ''' </summary>
    Private Sub cmbAddNew_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' And does not short-circuit, so m_Mode is compared even when there is no owner form.
        If Not m_OwnerForm Is Nothing And m_Mode = ADD_MODE Then
            If mintDeferedCheckIndex = cmbAddNew.SelectedIndex Then
                Exit Sub
            End If
            SetControls(True)
            txtUserID.Text = EMPTY
            txtBackOfficeId.Text = EMPTY
            txtProfileName.Text = EMPTY

            If cmbAddNew.Text = YES Then
                txtUserID.Enabled = True
                txtBackOfficeId.Enabled = True
                lblUserID.Enabled = True
                lblBackOfficeId.Enabled = True
                btnSearchUser.Enabled = True
                txtProfileName.Enabled = False
                btnProfileSearch.Enabled = False
                btnInclude.Enabled = False
            ElseIf cmbAddNew.Text = NO Then
                txtProfileName.Enabled = True
                btnProfileSearch.Enabled = True
                btnInclude.Enabled = True
                txtUserID.Enabled = False
                txtBackOfficeId.Enabled = False
                lblUserID.Enabled = False
                lblBackOfficeId.Enabled = False
                btnSearchUser.Enabled = False
            End If
        End If
        mintDeferedCheckIndex = cmbAddNew.SelectedIndex
    End Sub

    ''' <summary>
    ''' HasLoaded limits the instance fetching and combo filling to the first load. The rest runs on
    ''' every load, and any exception in it is discarded.
    ''' </summary>
    Private Sub OnFieldsLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not HasLoaded() Then
            m_UtilityEms = UtilityEMS.GetInstance
            mobjUtilityScript = UtilityScript.GetInstance
            mobjDataForStocks = GetDataForStocks.GetInstance
            FillExchangeMarketInstrument()
        End If

        Try
            txtSymbol.Text = EMPTY
            btnSymbolSearch.Visible = mblnButtonVisible
            ' When the symbol search button is hidden, cmbAddNew is forced to YES and locked, so
            ' the control always works with user fields.
            If Not mblnButtonVisible Then
                Dim intLoop As Integer
                For intLoop = 0 To cmbAddNew.Items.Count - 1
                    If cmbAddNew.Items(intLoop) = YES Then
                        cmbAddNew.SelectedIndex = intLoop
                        Exit For
                    End If
                Next
                cmbAddNew.Enabled = False
            Else
                cmbAddNew.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Wires btnSave and btnCancel as the parent form's accept and cancel buttons when allowed. It
    ''' removes them when not allowed, but only if the form's current button is this control's,
    ''' which is detected by comparing window handles.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If Not Me.ParentForm Is Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnAllowAcceptButton Then Me.ParentForm.AcceptButton = btnSave
            Else
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnSave.Handle.ToInt32 AndAlso Not mblnAllowAcceptButton Then
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnAllowCancelButton Then Me.ParentForm.CancelButton = btnCancel
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = btnCancel.Handle.ToInt32 AndAlso Not mblnAllowCancelButton Then
                    Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' With a specific category chosen, the exchange and market combos are refilled for that
    ''' category. The empty entry is then removed from the exchange list.
    ''' </summary>
    Private Sub cmbExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_Mode = ADD_MODE Then
            txtSymbol.Text = EMPTY
        End If
        If Not cmbInstrtype.Text = EMPTY AndAlso Not cmbInstrtype.Text = ALL Then
            m_UtilityEms.FillCategoryExchgMktCombo(CInt(GetCategoryIdOld(CStr(cmbInstrtype.SelectedItem))), cmbExchange, cmbMarket)
            m_UtilityEms.OnCategoryChangedNEW(cmbInstrtype, cmbExchange, cmbMarket, Nothing, True)
        End If
        cmbExchange.Items.Remove(String.Empty)
    End Sub

    ''' <summary>
    ''' Passes the chosen exchange and market IDs to the contract selector. While an exchange is
    ''' chosen, it also loads that exchange's expiry dates into the selector.
    ''' </summary>
    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_Mode = ADD_MODE Then
            txtSymbol.Text = EMPTY
        End If
        ContactSelectorUserCntrl.SetExchangeMarket(m_UtilityEms.GetExchangeId(cmbExchange.Text.Trim()), m_UtilityEms.GetMarketId(cmbMarket.Text.Trim()), EMPTY)

        If cmbExchange.Text <> EMPTY Then
            ContactSelectorUserCntrl.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(m_UtilityEms.GetExchangeId(cmbExchange.Text.Trim()), EMPTY)
        End If

        ' ZALVITRO lists equity groups and NSE lists series; other exchanges have no series source.
        If m_UtilityEms.GetExchangeId(cmbExchange.Text.Trim()) = EX_ZALVITRO_VALUE Then
            cmbSeries.DataSource = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctGroup(CInt(EX_ZALVITRO_VALUE), CInt(MKT_EQUITY_VALUE), True, True)
        ElseIf m_UtilityEms.GetExchangeId(cmbExchange.Text.Trim()) = EX_NSE_VALUE Then
            cmbSeries.DataSource = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctSeries(True)
        Else
            cmbSeries.DataSource = Nothing
        End If

        m_UtilityEms.OnExchangesChangedNEW(cmbExchange, cmbMarket, Nothing, True, cmbInstrtype, True)

        ' Choosing ALL exchanges fixes the product type to ALL. It disables the symbol, series,
        ' option contract and strike and expiry fields, and resets the contract selector, because
        ' no single contract applies across exchanges.
        If cmbExchange.Text.Trim() = ALL Then
            cmbProductType.Text = ALL
            cmbProductType.Enabled = False
            cmbMarket.Enabled = True
            SetScriptProperties(ContactSelectorUserCntrl)
            cmbSeries.Enabled = False
            txtSymbol.Enabled = False
            gpboptcontract.Enabled = False
            ContactSelectorUserCntrl.Enabled = False
            txtStrikePrice.Enabled = False
            txtExpiryDate.Enabled = False
            ContactSelectorUserCntrl.clear_opt_strikeprice()
        End If
    End Sub

#End Region

End Class
