' Sets up a rights-and-limits entry screen for a requested mode, then validates and submits it to
' the server. CheckMode reads strMode and strCurrentMode and fills rhData, either from the
' pre-edit servlet or from getDefaultDataForAdd. It then sets the level combo and the enabled
' state of the contract controls. cmdSubmit_Click runs a chain of checks that stop at the first
' failure, sends the rhData column and data records to the add or edit servlet, and closes or
' refreshes the owner. cmdCancel_Click holds the shared close path, which CheckMode also uses when
' its server call fails.
Imports Constants
Imports InheritedList
Imports GUI_UI = GUI.GUI_UI
Imports RecordSplitter.RecordHelper
Imports Search
Imports GUI
Imports CustomDialogIcons = CommonDialog.CustomDialogIcons
Imports MyMessage = CommonDialog.MyMessage
Imports MyConstants = CommonDialog.MyConstants

Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

#Region "Methods"

#Region "Public Methods"

    '------------------------------------------------------------------------------------
    'Function for the Edit Selection 
    Public Sub CheckMode()

        ' Controls stay frozen during setup and are unfrozen on both branches below, once rhData
        ' and the combos are filled.
        Me.FreezeControl(Me.Controls, True)

        'Check the button recieved from the ToolStrip and accorindgly initiate the button calls
        Dim strSplitArr(3) As String
        ' VB bounds are upper bounds, so each array has four slots, but only slot 0 is filled: the
        ' RLID key name in strSplitArr and its value in strContent.
        Dim strContent(3) As String
        Dim strResponse As String = MyConstants.BLANK
        Me.objRightLimitBean.BackColor = BackColor

        ' A jagged array of four rows: rows 0 and 1 each hold the same seven market constants
        ' (upper bound 6), while rows 2 and 3 hold a single unset slot.
        arrLimitMarketId = New String(3)() {}
        arrLimitMarketId(0) = New String(6) {}
        arrLimitMarketId(1) = New String(6) {}

        arrLimitMarketId(2) = New String(0) {}
        arrLimitMarketId(3) = New String(0) {}

        arrLimitMarketId(0)(0) = Constants.RightsLimits.LIMIT_MKT_CVV
        arrLimitMarketId(0)(1) = Constants.RightsLimits.LIMIT_MKT_EGR
        arrLimitMarketId(0)(2) = Constants.RightsLimits.LIMIT_MKT_FCH
        arrLimitMarketId(0)(3) = Constants.RightsLimits.LIMIT_MKT_FTY
        arrLimitMarketId(0)(4) = Constants.RightsLimits.LIMIT_MKT_COM
        arrLimitMarketId(0)(5) = Constants.RightsLimits.LIMIT_MKT_ITP
        arrLimitMarketId(0)(6) = Constants.RightsLimits.LIMIT_MKT_LME

        arrLimitMarketId(1)(0) = Constants.RightsLimits.LIMIT_MKT_CVV
        arrLimitMarketId(1)(1) = Constants.RightsLimits.LIMIT_MKT_EGR
        arrLimitMarketId(1)(2) = Constants.RightsLimits.LIMIT_MKT_FCH
        arrLimitMarketId(1)(3) = Constants.RightsLimits.LIMIT_MKT_FTY
        arrLimitMarketId(1)(4) = Constants.RightsLimits.LIMIT_MKT_COM
        arrLimitMarketId(1)(5) = Constants.RightsLimits.LIMIT_MKT_ITP
        arrLimitMarketId(1)(6) = Constants.RightsLimits.LIMIT_MKT_LME

        giStockSelectFlag = False

        If Not strMode Is Nothing Then

            ' strMode is upper-cased before matching, so the Case constants must be upper-case to
            ' match; a value matching no case still falls through and sets add mode.
            Select Case strMode.ToUpper()
                Case CommonDialog.MyMessage.BUTTON_ADD

                    Me.Text = Constants.MenuText.RIGHTS_LIMITS & " >> " & Constants.MenuText.ADD_HEADER
                    Me.radRightsLimits.Checked = True

                    Me.txtQuantityLimit.Text = "-1"
                    Me.txtValueLimit.Text = "-1"

                Case CommonDialog.MyMessage.BUTTON_EDIT

                    Me.Text = Constants.MenuText.RIGHTS_LIMITS & " >> " & Constants.MenuText.EDIT_HEADER
                    Me.radRights.Checked = True
                    Me.txtQuantityLimit.Text = Constants.RightsLimits.DEFAULT_LIMIT
                    Me.txtValueLimit.Text = "-1"

                Case CommonDialog.MyMessage.BUTTON_ADD_ALL

                    Me.Text = Constants.MenuText.RIGHTS_LIMITS & " >> " & Constants.MenuText.ADD_ALL_HEADER
                    Me.txtQuantityLimit.Text = "-1"
                    Me.txtValueLimit.Text = MyConstants.ZERO
                    Me.chkAll.Checked = True
                    Me.radRightsLimits.Checked = True

                Case CommonDialog.MyMessage.BUTTON_EDIT_ALL

                    Me.Text = Constants.MenuText.RIGHTS_LIMITS & " >> " & Constants.MenuText.EDIT_ALL_HEADER
                    Me.txtQuantityLimit.Text = "-1"
                    Me.txtValueLimit.Text = MyConstants.ZERO
                    Me.chkAll.Checked = True
                    Me.radRightsLimits.Checked = True

            End Select

            ' This will be added mode
            strCurrentMode = Constants.General.ADD_MODE

        End If

        ' Any non-null strMode has just forced add mode, so this fetch runs only when strMode is
        ' Nothing and strCurrentMode already holds the record id that is sent as the RLID value.
        If Not strCurrentMode = Constants.General.ADD_MODE Then

            strSplitArr(0) = Constants.RightsLimits.RLID
            strContent(0) = strCurrentMode

            ' If the call throws, the message is shown and the screen is closed the same way as
            ' cancel, so nothing is loaded over an empty response.
            Try
                strResponse = oLogin.GetDataFromServer(Constants.RightsLimits.SERVLET_NAME_PREEDIT_RIGHTSLIMITS, strSplitArr, strContent, False, Nothing)
            Catch objException As Exception

                MyMessage.Show(objException.Message, MyConstants.BLANK, Me.Text, CustomDialogIcons.Information)
                cmdCancel_Click(Me, System.EventArgs.Empty)
                Exit Sub

            End Try

            ' rhData becomes the record that cmdSubmit_Click later reads back column by column, so
            ' edits are submitted against the row loaded here.
            rhData = New RecordSplitter.RecordHelper(strResponse)

            loadComboBox()

            loadNarration()

            Dim strLimitsMarketId As String = rhData.getFieldByName(Constants.General.ROW_DATA_START, Constants.RightLimitBean.f_Segment)

            If Not Me.txtSymbol.Text.Trim = (MyConstants.BLANK) Then
                objRightLimitBean.Symbol = Me.txtSymbol.Text.Trim

            End If

            ' Plain And evaluates every operand; the test reads as MP name filled while both login
            ' and back office are blank, which selects level value 2, whereas both login and back
            ' office filled selects value 1.
            If Not (Me.txtMPName.Text = MyConstants.BLANK) And (Me.txtLoginID.Text = MyConstants.BLANK And Me.txtBackOfficeID.Text = MyConstants.BLANK) Then

                Dim LimitLevel As GUI.cmpCombobox = Me.cmbBackOffices

                GetComboBoxIndexIndirect(LimitLevel, CStr(2))
                SetSelectedValueOfCombo(LimitLevel)

            ElseIf Not (Me.txtLoginID.Text = MyConstants.BLANK) And Not (Me.txtBackOfficeID.Text = MyConstants.BLANK) Then

                Dim LimitLevel As GUI.cmpCombobox = Me.cmbBackOffices

                GetComboBoxIndexIndirect(LimitLevel, CStr(1))
                SetSelectedValueOfCombo(LimitLevel)

            End If

            Me.FreezeControl(False)

        Else ' if strCurrentMode = Constants.ADD_MODE then

            Me.FreezeControl(False)

            ' In add mode the record comes from local default data instead of the server, so no
            ' request is made here.
            rhData = New RecordSplitter.RecordHelper(getDefaultDataForAdd())

            ' Three sources set the level: a preset MP id picks value 2 and fills the MP fields,
            ' while an objLimit carrying both login and back-office ids picks value 1. Either way
            ' chkAll is disabled so the entry stays tied to that owner.
            If Not strMPId Is Nothing Then

                Me.txtMPId.Text = strMPId
                Dim LimitLevel As GUI.cmpCombobox = Me.cmbBackOffices

                GetComboBoxIndexIndirect(LimitLevel, CStr(2))
                SetSelectedValueOfCombo(LimitLevel)

                If Not strMarketpartName Is Nothing Then
                    Me.txtMPName.Text = strMarketpartName
                End If
                chkAll.Enabled = False

            Else

                If Not objLimit Is Nothing Then

                    If Not objLimit.LoginId Is Nothing And Not objLimit.BackofficeId Is Nothing Then
                        Dim LimitLevel As GUI.cmpCombobox = Me.cmbBackOffices
                        GetComboBoxIndexIndirect(LimitLevel, CStr(1))
                        SetSelectedValueOfCombo(LimitLevel)
                        Me.txtLoginID.Text = objLimit.LoginId
                        Me.txtBackOfficeID.Text = objLimit.BackofficeId
                    End If

                    chkAll.Enabled = False

                End If

            End If


            ' When an owner type exists and level change is not allowed, value 1 is forced,
            ' overriding any level chosen just above.
            If Not objGUIParentType Is Nothing Then

                If blnAllowLevelChange Then

                    Me.cmbBackOffices.Enabled = True

                Else

                    Dim LimitLevel As GUI.cmpCombobox = Me.cmbBackOffices
                    GetComboBoxIndexIndirect(LimitLevel, CStr(1))
                    SetSelectedValueOfCombo(LimitLevel)

                End If

            End If

            ' New entries start with the contract-detail controls disabled and the Soda text at
            ' "-1"; the contract controls are changed later by the event handlers.
            Me.txtSoda.Text = "-1"
            Me.objRightLimitBean.Enabled = False
            Me.cmbInstrumentType.Enabled = False
            Me.cmbStrikePrice.Enabled = False
            Me.cmbBuySell.Enabled = False
            Me.txtSymbol.Enabled = False
            Me.cmbExpiryDate.Enabled = False

        End If

        ' Expiry is derived from the date text plus the exchange and market ids looked up from the
        ' combo texts; an empty date leaves it blank, which the submit checks treat as "no
        ' expiry".
        If (Me.cmeDate.Text.Trim.Length > 0) Then
            objRightLimitBean.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(Me.objRadingLimit.GetExchangeId(Me.cmbExchange.Text.Trim()), Me.cmeDate.Text, Me.objRadingLimit.GetMarketId(Me.cmbMarket.Text.Trim()))
        Else
            objRightLimitBean.ExpiryDate = MyConstants.BLANK
        End If
        objRightLimitBean.SetStrikePrices()

        ' Bean events are re-enabled only after its expiry and strike prices are set, so setting
        ' those values here does not fire them.
        objRightLimitBean.DoNotFireAnyEvents = False
        objRightLimitBean.DisplayStrikePrice = Me.txtDispSP.Text
        objRightLimitBean.OptionType = Me.txtOptionType.Text

        ' The range is open at the bottom and closed at the top: a market id equal to the currency
        ' value falls to the Else branch, while ids above it up to the ITP value disable both
        ' category and contract.
        If Convert.ToInt32(objRadingLimit.GetMarketId(Me.cmbMarket.Text)) > Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE) And _
          Convert.ToInt32(objRadingLimit.GetMarketId(Me.cmbMarket.Text)) <= Convert.ToInt32(Constants.General.MKT_ITP_VALUE) Then
            Me.cmbCategory.Enabled = False
            Me.cmbContract.Enabled = False

        Else
            Me.cmbCategory.Enabled = True
            ' Outside that range category is always enabled, and contract is enabled for every
            ' market except equity.
            If Not (Convert.ToInt32(objRadingLimit.GetMarketId(Me.cmbMarket.Text)) = Convert.ToInt32(Constants.General.MKT_EQUITY_VALUE)) Then
                Me.cmbContract.Enabled = True
            Else
                Me.cmbContract.Enabled = False
            End If
        End If

        ' This runs after the range test so that a blank or placeholder market always ends with
        ' category disabled.
        If (Me.cmbMarket.Text.Trim() = MyConstants.BLANK) Or (Me.cmbMarket.Text.Trim() = MyConstants.SELECT_TEXT) Then
            Me.cmbCategory.Enabled = False
        End If

    End Sub

    '----------------------------------------------------------------------------------------------

    Private Sub cmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Apply-to-all clears every owner field first, so the login/back-office check below sees
        ' them empty.
        If Me.chkAll.Checked Then

            Me.txtBackOfficeID.Text = MyConstants.BLANK
            Me.txtLoginID.Text = MyConstants.BLANK
            Me.txtClientID.Text = MyConstants.BLANK
            Me.txtMPId.Text = MyConstants.BLANK
            Me.txtMPName.Text = MyConstants.BLANK

        End If

        ' With back-office index 0 selected, both login and back-office ids are required; a blank
        ' in either stops the submit.
        If Me.cmbBackOffices.SelectedIndex = 0 AndAlso (Me.txtLoginID.Text.Trim = MyConstants.BLANK OrElse Me.txtBackOfficeID.Text.Trim = MyConstants.BLANK) Then

            MyMessage.Show(Constants.RightsLimits.ERROR_SELECT_LOGIN_BACKOFFICEID, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Warning)

        ElseIf Me.cmbLevel.Text.Trim = MyConstants.SELECT_TEXT OrElse _
         Me.cmbLevel.Text.Trim = MyConstants.BLANK Then

            MyMessage.Show(Constants.RightsLimits.ERROR_SELECT_LEVEL, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)
            Me.cmbLevel.Focus()

        Else

            If (Me.cmbMarket.SelectedIndex > 0 AndAlso Me.cmbExchange.SelectedIndex > 0) Or (Me.cmbMarket.SelectedIndex > 0 AndAlso Me.cmbExchange.SelectedIndex <= 0) Then

                If Me.cmbLevel.Text.Trim = MyConstants.SELECT_TEXT OrElse _
                  Me.cmbLevel.Text.Trim = MyConstants.BLANK Then
                    MyMessage.Show(Constants.RightsLimits.ERROR_SELECT_LEVEL_FOR_MARKET, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)
                    Me.cmbLevel.Focus()
                    Exit Sub

                End If

            End If

            ' Once a contract, symbol or instrument has been chosen, market and exchange must both
            ' be selected past their first item and a level must be selected, or the user is sent
            ' back to the exchange combo.
            If Not (Me.cmbContract.SelectedIndex <= 0 AndAlso objRightLimitBean.Symbol = MyConstants.BLANK) OrElse objRightLimitBean.InstrumentName <> MyConstants.BLANK Then

                If Not (Me.cmbMarket.SelectedIndex > 0 AndAlso Me.cmbExchange.SelectedIndex > 0) OrElse Me.cmbLevel.SelectedIndex < 0 Then

                    MyMessage.Show(Constants.RightsLimits.SELECT_SYMBOL, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)
                    Me.cmbExchange.Focus()
                    Exit Sub

                End If

            End If

            ' A category choice is meaningless without a market, so it is rejected before any
            ' market-id lookup.
            If Me.cmbCategory.SelectedIndex > 0 Then

                If Me.cmbMarket.SelectedIndex <= 0 Then
                    MyMessage.Show(Constants.RightsLimits.ERROR_SELECT_MARKET, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)
                    Me.cmbMarket.Focus()
                    Exit Sub
                End If

            End If

            ' For non-equity markets, instrument name and category must agree. Both set with a
            ' blank symbol always stops: non-futures get the option-details message and futures
            ' get the future-details message.
            If Not Convert.ToInt32(objRadingLimit.GetMarketId(Me.cmbMarket.Text.Trim())) = Convert.ToInt32(Constants.General.MKT_EQUITY_VALUE) Then

                If Not (Me.objRightLimitBean.InstrumentName = MyConstants.BLANK) And (Me.cmbCategory.SelectedIndex > 0) Then

                    If objRightLimitBean.Symbol = MyConstants.BLANK Then
                        If Not objRightLimitBean.OptionType = MyConstants.OPTION_TYPE_FUTURE Then
                            If objRightLimitBean.Symbol = MyConstants.BLANK Or objRightLimitBean.ExpiryDate = MyConstants.BLANK Or _
                           objRightLimitBean.DisplayStrikePrice = MyConstants.NULL_STRING Or objRightLimitBean.OptionType = MyConstants.BLANK Then
                                MyMessage.Show(Constants.RightsLimits.ERROR_OPTION_DETAILS, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)
                                Exit Sub
                            End If
                        Else
                            If objRightLimitBean.Symbol = MyConstants.BLANK Or objRightLimitBean.ExpiryDate = MyConstants.BLANK Then
                                MyMessage.Show(Constants.RightsLimits.ERROR_FUTURE_DETAILS, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)
                                Exit Sub

                            End If

                        End If

                    End If

                ElseIf (Me.objRightLimitBean.InstrumentName = MyConstants.BLANK) And (Me.cmbCategory.SelectedIndex <= 0) Then

                    If objRightLimitBean.ExpiryDate <> MyConstants.BLANK Or objRightLimitBean.DisplayStrikePrice <> MyConstants.NULL_STRING Or (objRightLimitBean.InstrumentName.StartsWith(CommonDialog.MyConstants.FUTURES) And Not objRightLimitBean.OptionType = MyConstants.OPTION_TYPE_FUTURE) Or _
                     (Not objRightLimitBean.InstrumentName.StartsWith(CommonDialog.MyConstants.FUTURES) And Not objRightLimitBean.OptionType = MyConstants.BLANK) Then
                        MyMessage.Show(Constants.RightsLimits.SELECT_NEW_CONTRACT, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)
                        Exit Sub

                    End If

                Else

                    ' Mixed case, one of instrument or category set without the other: if contract
                    ' details remain, the message names whatever is missing first, category before
                    ' instrument, else asks for a new contract.
                    If Not objRightLimitBean.ExpiryDate = MyConstants.BLANK Or objRightLimitBean.DisplayStrikePrice <> MyConstants.NULL_STRING Or _
                    (Not objRightLimitBean.OptionType = MyConstants.OPTION_TYPE_FUTURE And Not objRightLimitBean.OptionType = MyConstants.BLANK) Then

                        If Not Me.cmbCategory.SelectedIndex > 0 Then

                            MyMessage.Show(Constants.RightsLimits.SELECT_CATEGORY, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)
                            Exit Sub
                        End If

                        If Me.objRightLimitBean.InstrumentName = MyConstants.BLANK Then

                            MyMessage.Show(Constants.RightsLimits.SELECT_INSTRUMENT, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)
                            Exit Sub

                        Else
                            MyMessage.Show(Constants.RightsLimits.SELECT_NEW_CONTRACT, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)
                            Exit Sub

                        End If


                    End If

                End If

            End If

            ' Blank check runs before trimming and the length check after it, so lengths are
            ' measured on trimmed text; storeSelectedItem and storeExchangeID run only after all
            ' checks pass.
            If (checkBlankText() = False) Then
                Exit Sub
            End If

            trimAllTextField()

            If (checkRLIPLLenght() = False) Then
                Exit Sub
            End If

            storeSelectedItem()

            storeExchangeID()

            Dim strSplitArr() As String

            Dim strResponse As String

            ' Column names and the data row are parallel arrays taken from the record loaded in
            ' CheckMode and sent as key/value lists.
            Dim arrColumn() As String = rhData.getRecord(Constants.General.ROW_COLUMN_NAME)
            Dim arrData() As String = rhData.getRecord(Constants.General.ROW_DATA_START)

            ' ReDim Preserve with upper bound Length + 2 adds three slots to each array, e.g. 10
            ' elements become 13, the new ones left Nothing, keeping names and values aligned.
            ReDim Preserve arrColumn(arrColumn.Length + 2)
            ReDim Preserve arrData(arrData.Length + 2)

            Try

                ' The same strCurrentMode that chose the load path in CheckMode picks the add or
                ' edit servlet.
                If strCurrentMode = Constants.General.ADD_MODE Then '' This will be added mode

                    strResponse = oLogin.GetDataFromServer(Constants.RightsLimits.SERVLET_NAME_ADD_RIGHTSLIMITS, arrColumn, arrData, False, Nothing)

                Else

                    strResponse = oLogin.GetDataFromServer(Constants.RightsLimits.SERVLET_NAME_EDIT_RIGHTSLIMITS, arrColumn, arrData, False, Nothing)

                End If

            Catch objException As Exception

                MyMessage.Show(objException.Message, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Warning)

                Exit Sub

            End Try

            ' The reply is pipe-delimited: field 0 is compared with the success flag, and on
            ' failure field 1 is shown as the server's message and the owner is told not to
            ' refresh.
            strSplitArr = strResponse.Split("|"c)

            If Not strSplitArr(0) = Constants.General.SUCCESS_FLAG Then


                MyMessage.Show(strSplitArr(1).ToString(), MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Warning)
                objLimit.DoRefresh = False
            Else

                If strCurrentMode = Constants.General.ADD_MODE Then

                    MyMessage.Show(CommonDialog.MyConstants.SUCCESS_SAVE, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)

                Else

                    MyMessage.Show(CommonDialog.MyConstants.SUCCESS_UPDATE, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Information)

                End If


                ' On success the screen is frozen and closed like cancel. A Form-based owner is
                ' made visible again with DoRefresh set, while with no owner type objLimit hides
                ' this view and reloads through GetData.
                Me.FreezeControl(Me.Controls, True)

                If Not objGUIParentType Is Nothing Then

                    objGUIParentForm.Close()

                    If objGUIParentType.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then

                        objGUIParentType.Visible = True
                        objLimit.DoRefresh = True

                    End If

                Else

                    If Not objLimit Is Nothing Then

                        objLimit.ShowRightsLimits = False
                        objLimit.GetData()

                    End If

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Changing the Soda text clears the symbol in add mode and resets the contract combo to its
    ''' first item. Contract is disabled when a category is chosen, enabled for non-equity markets
    ''' without one, and left untouched for equity without one.
    ''' </summary>
    Private Sub txtSoda_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If strCurrentMode = Constants.General.ADD_MODE Then

            Me.txtSymbol.Text = MyConstants.BLANK

        End If

        If Me.cmbContract.Items.Count > 0 Then

            If Me.cmbCategory.SelectedIndex > 0 Then
                Me.cmbContract.SelectedIndex = 0
                cmbContract.Enabled = False

            Else

                If Not objRadingLimit Is Nothing Then

                    If Not Convert.ToInt32(objRadingLimit.GetMarketId(Me.cmbMarket.Text)) = Convert.ToInt32(Constants.General.MKT_EQUITY_VALUE) Then
                        Me.cmbContract.SelectedIndex = 0
                        cmbContract.Enabled = True

                    End If

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The close path shared with a successful submit, but it neither sets DoRefresh nor reloads
    ''' data, so the owner keeps its current rows.
    ''' </summary>
    Public Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.FreezeControl(Me.Controls, True)

        If Not objGUIParentType Is Nothing Then

            objGUIParentForm.Close()
            If objGUIParentType.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then

                objGUIParentType.Visible = True

            End If

        Else

            If Not objLimit Is Nothing Then

                objLimit.ShowRightsLimits = False

            End If
        End If

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Only the EGR market, or the equity segment with the securities category, opens the symbol
    ''' search; any other combination just shows a hint.
    ''' </summary>
    Private Sub cmbCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.cmbMarket.Text.Trim = Constants.General.MKT_EGR OrElse (Me.cmbMarket.Text.Trim = Constants.General.SGT_EQUITY AndAlso Me.cmbLevel.Text = Constants.General.CTGRY_SECURITIES) Then

            Dim strExchangeId As String

            strExchangeId = objRadingLimit.GetExchangeId(cmbExchange.Text)

            ' A missing exchange id becomes MyConstants.ZERO so that CInt below has a value to
            ' convert.
            If strExchangeId Is Nothing OrElse strExchangeId.Trim().Length = 0 Then
                strExchangeId = MyConstants.ZERO

            End If

            If Me.cmbMarket.Text.Trim = Constants.General.MKT_EGR Then
                Me.LoadSymbolAndStrikePriceControl(CInt(strExchangeId), CInt(Constants.General.MKT_EGR_VALUE))

            Else
                Me.LoadSymbolAndStrikePriceControl(CInt(strExchangeId), CInt(Constants.General.MKT_EQUITY_VALUE))

            End If

        Else

            MyMessage.Show(Constants.RightsLimits.SELECT_MARKET_CATEGORY, MyConstants.BLANK, Me.Text, CustomDialogIcons.Information)

        End If

    End Sub

    ''' <summary>
    ''' Equity and EGR searches are seeded from the symbol box and buy/sell text, while other
    ''' markets are seeded from the bean's symbol, instrument, option type and expiry; the ids are
    ''' compared as Double after CDbl.
    ''' </summary>
    Private Sub LoadSymbolAndStrikePriceControl(ByVal intExchangeId As Integer, ByVal intMarketId As Integer)

        Try
            If intMarketId = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse intMarketId = CDbl(Constants.General.MKT_EGR_VALUE) Then

                Global.SymbolSearch.SearchHelper.ShowSymbolSearch(mobjUtilityScript, intExchangeId, intMarketId, objSymbolSearch, Me, Me.objGUIParentForm.MdiParent, Constants.RightsLimits.SEARCH_SOURCE, Me.txtSymbol.Text, MyConstants.BLANK, MyConstants.BLANK, MyConstants.BLANK, Me.cmbBuySell.Text, True)

            Else

                Global.SymbolSearch.SearchHelper.ShowSymbolSearch(mobjUtilityScript, intExchangeId, intMarketId, objSymbolSearch, Me, Me.objGUIParentForm.MdiParent, Constants.RightsLimits.SEARCH_SOURCE, objRightLimitBean.Symbol, objRightLimitBean.InstrumentName, objRightLimitBean.OptionType, objRightLimitBean.ExpiryDate, MyConstants.BLANK, True)

            End If
        Catch objException As Exception
            ' The cursor is reset here before the message and again in Finally, so it is default
            ' on both the success and failure paths.
            Me.objGUIParentForm.Parent.Cursor = Cursors.Default

            MyMessage.Show(objException.Message, MyConstants.BLANK, Me.objGUIParentForm.Text, CustomDialogIcons.Warning)

        Finally
            Me.objGUIParentForm.Parent.Cursor = Cursors.Default

        End Try

    End Sub

#End Region

#End Region

End Class
