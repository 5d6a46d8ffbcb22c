#Region "Imports"
''' Remarks : Please do not add any new region , We have already aleady defined 
''' New Code has to be place in there respected place , Please take care , Kindly Ask to 
''' Other team membership also
#End Region

Partial Class frmUserSettings
    Inherits GUI.cmpForm


#Region "Class Members Declaration "
    ''' <summary>
    ''' Set to False while the combos are being filled by code during Load (around the order-setting
    ''' fills and FillVsColorCombobox) and back to True afterwards, so it reads True only once those
    ''' fills have finished.
    ''' </summary>
    Private Is_Combo_Fill As Boolean
    ''' <summary>
    ''' Starts as False and is set to True only as the last step before layout resumes in Load.
    ''' </summary>
    Private Is_OpenedForSettings As Boolean
    ''' <summary>
    ''' Holds the order-setting values for the key returned by FillOrdSettingsForExchange; after
    ''' Load it is either the stored array or a freshly built array of fn.ORD_SET_DEF entries, and
    ''' the same array object is what gets stored in mstrOrdSettingsMap.
    ''' </summary>
    Private mOrderSettings() As String
#End Region

#Region "Form Event , Which will be Used to other Form"
    ''' <summary>
    ''' Builds the settings screen in one pass: it fills the combos, builds the order-settings map
    ''' for the default exchange key, copies the global g* values into the matching controls, parses
    ''' the stored font strings, and attaches the colour and key-press handlers that
    ''' frmUserSettings_Closing later detaches; all of this runs between SuspendLayout and
    ''' ResumeLayout.
    ''' </summary>
    Private Sub frmUserSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        cmpMnuSequence.Items.Clear()

        ' The items are the enum member names in declaration order, so the name later chosen by
        ' Enum.GetName for gintKeyMappingsIntegerType matches one of these entries.
        For Each strMeneItemName As String In [Enum].GetNames(GetType(Constants.General.KeyMaaping))
            cmpMnuSequence.Items.Add(strMeneItemName)
        Next

        FillKeyMapCombo()

        ' Takes the ADM settings page out of the tab control, so the user never sees it on this
        ' form.
        tcUserSettings.TabPages.Remove(tpADMSetting)

        ' The tab that opens depends on IS_OpenedForMWColorSettings: True lands on the colour tab,
        ' False on the general settings tab.
        If Not IS_OpenedForMWColorSettings Then
            tcUserSettings.SelectedTab = tpSettings
        Else
            tcUserSettings.SelectedTab = tpMWColors
        End If

        ' Repaints any invalidated areas now, even though layout stays suspended until the end of
        ' Load.
        Me.Update()

        ucConParamUC.InitializeConnectionParametes(True)
        UCCon.Visible = False

        mstrOrdSettingsMap = New Hashtable
        mstrOrdSettingsMap.Clear()
        gobjUtilityEMS.FillExchangeCombo(cmbEx, False)

        ' The ALL_STR entry is inserted after the exchange list is filled, so it always sits at
        ' index 0 and is the item selected.
        cmbEx.Items.Insert(0, ALL_STR)
        cmbEx.SelectedIndex = 0

        FillCommonOrdSettingsUC()

        ' As with cmbEx, the "all" entry goes at the top of the instrument-type list and becomes
        ' the selection.
        cmpInstrumentType.Items.Insert(0, ALL_STR)
        cmpInstrumentType.SelectedIndex = 0

        fillOrdSettingComboforCOP()

        cmpDefaultState.SelectedIndex = 0

        ' Passing fn.StrDefault for all three arguments gives the key for the default case, and
        ' that key is used both for the lookup and as the map key.
        Dim strEx As String = FillOrdSettingsForExchange(fn.StrDefault, fn.StrDefault, fn.StrDefault)

        mOrderSettings = UserSettings.GetOrderSettingsBasedOnKey(strEx)

        ' The stored array is replaced when the lookup returned Nothing, when it returned one
        ' element and the key equals fn.StrDefault, or when its length differs from
        ' Constants.General.OrdSettingParams.Length. For example, a one-element result for the
        ' default key trips the first test and is replaced.
        If Not (mOrderSettings IsNot Nothing AndAlso (mOrderSettings.Length > 1 OrElse strEx <> fn.StrDefault)) OrElse (mOrderSettings IsNot Nothing And mOrderSettings.Length <> Constants.General.OrdSettingParams.Length) Then
            ' The replacement array has 31 entries, each set to fn.ORD_SET_DEF.
            mOrderSettings = New String() {fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF,
                                      fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF,
                                      fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF,
                                      fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF,
                                      fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF, fn.ORD_SET_DEF}
        End If

        ' The map is freshly created just above, so this first Add cannot hit a duplicate key.
        mstrOrdSettingsMap.Add(strEx, mOrderSettings)
        ' The Fill calls below run with Is_Combo_Fill False, marking them as fills made by code
        ' rather than selections made by the user.
        Is_Combo_Fill = False
        FillSelectedOrderSettings()
        FillDefaultQty()
        FillDefaultHideTradeQty()
        FillDefaultPrice()
        FillDefaultOrdType()
        Is_Combo_Fill = True


        If Not gobjUtilityLoginDetails Is Nothing Then
            ' Update Store user id Early on
            cmpLoginId.LoginDetails = gobjUtilityLoginDetails
        End If

        gobjUtilityEMS.FillExchangeCombo(cmbStartupExchange, False)

        FillDefaultStateCombo(cmbGeneralDefaultState)
        chcExchange(cmbGeneralDefaultState)

        FillStartupExchangeCombo(cmbstartupexchangeCombo)
        chcInstruments(cmbstartupexchangeCombo)

        ' When either save-password or save-login-ID is enabled, the stored IDs and passwords are
        ' loaded. Otherwise the settings file is generated instead.
        If gblnSavePasswordToControls OrElse gblnSaveLoginIDToCombo Then
            mn_LoadUserIDsAndPasswords()
        Else
            GenerateUserSettingsFile()
        End If

        chkbrcGeneralColor.Checked = False
        cmbStartupExchange.Text = GetCurrentExchange
        chcDefaultOrderType.Checked = gblnAlwaysDefaultOrderType
        chkClearDefaultQtyPrice.Checked = gblnCCDefaultsPriceQty
        chkConfirmationMsg.Checked = gblnDisplayConfirmationMsg
        chkShowMsgForExchangeSegment.Checked = gblnShowMsgForExchangeSegment
        chkUserFullName.Checked = gblnUserFullName
       

        chkPlaceFeedShow.Checked = gblnSearchFeed

        chkPlaceFeedEx.Checked = gblnSearchFeedEX
        chkSearchboxMarketWatch.Checked = gblnloadSchIntoMarketWatch
        chkAutoLogin.Checked = gblnAutoLoginIfCredentialsStored
        chkDisplayOrdMsgAfterPlace.Checked = gblnDisplayOrdMsgAfterPlace
        chkTickerSubscribedInMarketWatch.Checked = gblnTickerSubscribedInMarketWatch
        chkHideConfirmMsg.Checked = gblnShowConfirmation
        chkDirectOrder.Checked = gblnDirOrdEntry
        chkDirOrdOption.Checked = gblnDirOrdOption
        ' After this block exactly one of the direct buy/sell radio buttons is checked. When
        ' gblnDirBuy is False, sell is checked and the global is left False.
        If gblnDirBuy Then
            rdbDirectBuy.Checked = True
        Else
            rdbDirectBuy.Checked = False
            rdbDirectSell.Checked = True
            gblnDirBuy = False
        End If
        chkDirQtyLock.Checked = gblnDirQtyLock
        chkDirectConfirmation.Checked = gblnDirCnfOrd
        chkDefaultTradeQty.Checked = gblnDefaultTradeQty
        chkDefaultHideQty.Checked = gblnDefaultHideQty
        chkDefaultOrdType.Checked = gblnDefaultOrdType
        chkDefaultPrice.Checked = gblnDefaultPrice

        ' The sub-user box can only be used when the logged-in user has at least one sub-user ID;
        ' without one, the checkbox is unchecked and disabled.
        If gobjLoginUser.HasSubUsers AndAlso gobjLoginUser.SubUserIds.Length > 0 Then
            ' A non-blank stored sub-user ID ticks the box and shows the ID. A blank one leaves
            ' the text box empty and disabled.
            If gstrSubUserId.Trim.Length > 0 Then
                chkSubUser.Checked = True
                txtSubUserId.Enabled = True
                txtSubUserId.Text = gstrSubUserId
            Else
                chkSubUser.Checked = False
                txtSubUserId.Enabled = False
                txtSubUserId.Text = fn.StrDefault
            End If
        Else
            chkSubUser.Checked = False
            chkSubUser.Enabled = False
        End If

        chkDefaultSettings.Checked = gblnDefaultSetting
        chkShowAllFieldInOFS.Checked = gblnShowAllFieldOFS
        chkAllOrderScreens.Checked = gblnAllOrderScreens
        chkNewWindowFocus.Checked = gblnNewWindowFocus
        chkNewTab.Checked = gblnNewTab
        chkShowNetGrossPnL.Checked = gblnShowNetGrossPnL
        chkSearchFeedInMw.Checked = bln_SearchFeedInMw
       
        chkAddMarketWatchDirectly.Checked = gblnAddMarketWatchDirectly
        chkGroupName.Checked = gblnGroupNamePortfolio

        chkArrangeGrid.Checked = gblnArrangeGrid
        chkShowSearchBoxInTradeConfirmation.Checked = gblnSearchbarInTMC
        chkGeneralOption1.Checked = gblnGeneralOption1
        chkGeneralOption2.Checked = gblnGeneralOption2
        chkGeneralOption3.Checked = gblnGeneralOption3
        chkGeneralOption4.Checked = gblnGeneralOption4
        chkGeneralOption5.Checked = gblnGeneralOption5
        chkGeneralOption6.Checked = gblnGeneralOption6
        chkGeneralOption7.Checked = gblnGeneralOption7
        chkGeneralOption8.Checked = gblnGeneralOption8
        chkGeneralOption9.Checked = gblnGeneralOption9
        chkGeneralOption10.Checked = gblnGeneralOption10
        chkGeneralOption11.Checked = gblnGeneralOption11
        chkGeneralOption11.Checked = False

        ' This changes the global itself: if gblnSearchIntoMarketWatch is True it takes the value
        ' of gblnSearchIntoMarketWatchMW. So True with the MW flag False becomes False, and the
        ' checkbox shows True only when both flags are True.
        If gblnSearchIntoMarketWatch Then

            gblnSearchIntoMarketWatch = gblnSearchIntoMarketWatchMW
        End If
        chkSearchboxMW.Checked = gblnSearchIntoMarketWatch


        chkGeneralOption12.Checked = gblnGeneralOption12
        chkGeneralOption13.Checked = gblnGeneralOption13
        chkGeneralOption14.Checked = gblnGeneralOption14
        chkGeneralOption15.Checked = gblnGeneralOption15
        chkGeneralOption16.Checked = gblnGeneralOption16
        chkOpenInTab.Checked = gblnOpenInTab
        ' Keeps GUI.Constants.gblnOpenInTab in step with the local global, so code reading either
        ' copy sees the same value.
        GUI.Constants.gblnOpenInTab = gblnOpenInTab
        chkGeneralOption17.Checked = gblnGeneralOption17
        chkGeneralOption18.Checked = gblnGeneralOption18



        cmbGeneralDefaultState.Text = gblnDefaultState
        cmbstartupexchangeCombo.Text = gblnStartupExchange
        TxtMessageCount.Text = gblnMessageCount
        chkGeneralOption19.Checked = gblnGeneralOption19
        chkAlwaysOnTop.Checked = frmMultiLegMW_1.SHOW_TITLE_BAR
        txtMinLotForEQ.Text = CStr(gdecMinLotForEQ)
        chkDisableORESubscript.Checked = gblndisableorefetching

        chkShowPopUpWindow.Checked = gblnShowPopUpWindow
        chkGeneralOption20.Checked = gblnGeneralOption20

        ' NumericUpDown.Value throws ArgumentOutOfRangeException if the stored delay is outside
        ' the control's Minimum..Maximum. The same delay is also pushed to MultiLegMW so search
        ' timing follows it right away.
        numScripSearchIntervalInMilliSeconds.Value = CInt(glngScripSearchTimeDelayInMilliSeconds)
        MultiLegMW.MultiLegMW.ScripSearchDuration = CInt(glngScripSearchTimeDelayInMilliSeconds)

        numUserSearchIntervalInMilliSeconds.Value = CInt(glngUserSearchTimeDelayInMilliSeconds)
        ' The user-search delay and the three search-by flags below are written both to the
        ' controls and to LoginBackOfficeIdControl, so the control's behaviour follows the loaded
        ' globals even before anything is saved.
        LoginBackOfficeIdControl.BackOffice.UserSearchDelay = CInt(glngUserSearchTimeDelayInMilliSeconds)

        LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginId
        chkSearchByLoginId.Checked = gblnSearchByLoginId
        LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstName
        chkSearchByFirstName.Checked = gblnSearchByFirstName

        LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastName
        chkSearchByLastName.Checked = gblnSearchByLastName

        chkShowConciseMbp.Checked = frmMarketByPrice.ShowConciseMBP
        chkDestinationGridLinesHidden.Checked = frmMarketByPrice.HideGridLines

        chkShowQuote.Checked = gblnShowQuote
        chkFastOrderEntry.Checked = gblnShowFastOrderEntryPanel

        ' Each grid colour is stored as a packed ARGB integer and applied only when it has a
        ' value. For example, -16777216 (0xFF000000) paints the button opaque black.
        If Not gintGridForeColor Is Nothing Then
            cmdGridForeColor.BackColor = Color.FromArgb(CInt(gintGridForeColor))
        End If
        If Not gintGridBackColor Is Nothing Then
            cmdGridBackColor.BackColor = Color.FromArgb(CInt(gintGridBackColor))
        End If
        If Not gintPositiveColor Is Nothing Then
            cmdGridPositiveColor.BackColor = Color.FromArgb(CInt(gintPositiveColor))
        End If
        If Not gintNegativeColor Is Nothing Then
            cmdGridNegativeColor.BackColor = Color.FromArgb(CInt(gintNegativeColor))
        End If
        If Not gintGroupRowColor Is Nothing Then
            cmdGridGroupRowColor.BackColor = Color.FromArgb(CInt(gintGroupRowColor))
        End If
        If Not gintChildRowColor Is Nothing Then
            cmdGridChildRowColor.BackColor = Color.FromArgb(CInt(gintChildRowColor))
        End If
        If Not gintSymbolForeColor Is Nothing Then
            cmdGridSymbolForeColor.BackColor = Color.FromArgb(CInt(gintSymbolForeColor))
        End If
        If Not gintColorMapping Is Nothing Then
            cmdColorMapping.BackColor = Color.FromArgb(CInt(gintColorMapping))
        End If
        ' The risk-management colours are stored as HTML colour strings, which
        ' ColorTranslator.FromHtml turns into colours; "#FF0000", for example, gives red.
        If Not gstrRiskMgmntProfitColor Is Nothing Then
            cmdRiskMgmntProfitColor.BackColor = ColorTranslator.FromHtml(gstrRiskMgmntProfitColor)
        End If
        If Not gstrRiskMgmntBuyValueColor Is Nothing Then
            cmdRiskMgmntBuyValueColor.BackColor = ColorTranslator.FromHtml(gstrRiskMgmntBuyValueColor)
        End If
        If Not gstrRiskMgmntSaleValueColor Is Nothing Then
            cmdRiskMgmntSaleValueColor.BackColor = ColorTranslator.FromHtml(gstrRiskMgmntSaleValueColor)
        End If
        If Not gstrRiskMgmntNetValueColor Is Nothing Then
            cmdRiskMgmntNetValueColor.BackColor = ColorTranslator.FromHtml(gstrRiskMgmntNetValueColor)
        End If

        chkShowTradeTickerInMarketWatch.Checked = TradeTickerSettings.ShowTradeTicker
        txtNoOfPanels.Text = TradeTickerSettings.NoOfPanels

        ' The ticker colours are strings holding a packed ARGB integer, and an empty string leaves
        ' the button's designer colour in place.
        If TradeTickerSettings.BuyColor.Length <> 0 Then
            cmdBuyColor.BackColor = Color.FromArgb(CInt(TradeTickerSettings.BuyColor))
        End If
        If TradeTickerSettings.SellColor.Length <> 0 Then
            cmdSellColor.BackColor = Color.FromArgb(CInt(TradeTickerSettings.SellColor))
        End If

        ' These click handlers, and the ones attached further down, are detached again in
        ' frmUserSettings_Closing.
        AddHandler cmdBuyColor.Click, AddressOf cmdColorChanged
        AddHandler cmdSellColor.Click, AddressOf cmdColorChanged

        chkShowColorForSymbolInMw.Checked = MultiLegMW.MWRef.ShowSymbolColor

        ' The header font string has the form "name,size,style". When gstrDefaultHeaderFont is
        ' set, it replaces the stored header font before the split.
        If Not gstrMarketWatchHeaderFont Is Nothing AndAlso gstrMarketWatchHeaderFont <> fn.StrDefault Then
            If Not gstrDefaultHeaderFont Is Nothing Then
                gstrMarketWatchHeaderFont = gstrDefaultHeaderFont
            End If

            'split the string  
            Dim strFont() As String = gstrMarketWatchHeaderFont.Split(",")
            ' Any string that does not split into exactly three parts is ignored, and the button
            ' keeps its current font.
            If strFont.Length = 3 Then

                Dim objFontStyle As FontStyle = FontStyle.Regular

                ' Each case n adds flags whose values sum to n (Bold 1, Italic 2, Underline 4,
                ' Strikeout 8) onto Regular (0), so the style equals n for 1 to 15. For example,
                ' "Arial,9,5" gives Arial 9pt Underline plus Bold. Any other number leaves
                ' Regular.
                Select Case CInt(strFont(2))
                    Case 1
                        objFontStyle += FontStyle.Bold
                    Case 2
                        objFontStyle += FontStyle.Italic
                    Case 3
                        objFontStyle += FontStyle.Bold Or FontStyle.Italic
                    Case 4
                        objFontStyle += FontStyle.Underline
                    Case 5
                        objFontStyle += FontStyle.Underline Or FontStyle.Bold
                    Case 6
                        objFontStyle += FontStyle.Underline Or FontStyle.Italic
                    Case 7
                        objFontStyle += FontStyle.Underline Or FontStyle.Bold Or FontStyle.Italic
                    Case 8
                        objFontStyle += FontStyle.Strikeout
                    Case 9
                        objFontStyle += FontStyle.Strikeout Or FontStyle.Bold
                    Case 10
                        objFontStyle += FontStyle.Strikeout Or FontStyle.Italic
                    Case 11
                        objFontStyle += FontStyle.Strikeout Or FontStyle.Bold Or FontStyle.Italic
                    Case 12
                        objFontStyle += FontStyle.Strikeout Or FontStyle.Underline
                    Case 13
                        objFontStyle += FontStyle.Strikeout Or FontStyle.Underline Or FontStyle.Bold
                    Case 14
                        objFontStyle += FontStyle.Strikeout Or FontStyle.Underline Or FontStyle.Italic
                    Case 15
                        objFontStyle += FontStyle.Strikeout Or FontStyle.Underline Or FontStyle.Bold Or FontStyle.Italic
                End Select

                ' CInt and CSng convert the style and size text, so non-numeric parts raise a
                ' conversion exception here, outside any Try block.
                cmdMarketWatchHeaderFont.Font = New Font(strFont(0), CSng(strFont(1)), objFontStyle)

            End If

        End If

        If Not gstrMarketWatchContainerHeaderFont Is Nothing AndAlso gstrMarketWatchContainerHeaderFont <> fn.StrDefault Then

            Dim strFont() As String = gstrMarketWatchContainerHeaderFont.Split(",")
            If strFont.Length = 3 Then
                Dim objFontStyle As FontStyle = FontStyle.Regular
                ' Unlike the header font, only the single styles 1, 2, 4 and 8 are mapped, so a
                ' combined value such as 3 gives Regular. The string is compared with the number
                ' through VB's implicit conversion.
                If strFont(2) = 1 Then
                    objFontStyle += FontStyle.Bold
                ElseIf strFont(2) = 2 Then
                    objFontStyle += FontStyle.Italic
                ElseIf strFont(2) = 4 Then
                    objFontStyle += FontStyle.Underline
                ElseIf strFont(2) = 8 Then
                    objFontStyle += FontStyle.Strikeout
                End If
                ' If building the font fails (bad name or size), the exception is swallowed and
                ' the button keeps its existing font.
                Try
                    cmdMarketWatchContainerFont.Font = New Font(strFont(0), CSng(strFont(1)), objFontStyle)
                Catch ex As Exception

                End Try

            End If

        End If

        ' Same three-part "name,size,style" parsing as the container font: single styles only, and
        ' failures are swallowed.
        If Not String.IsNullOrWhiteSpace(gstrPortfolioHeaderFont) Then

            'split the string  
            Dim strFont() As String = gstrPortfolioHeaderFont.Split(",")
            If strFont.Length = 3 Then
                Dim objFontStyle As FontStyle = FontStyle.Regular
                If strFont(2) = 1 Then
                    objFontStyle += FontStyle.Bold
                ElseIf strFont(2) = 2 Then
                    objFontStyle += FontStyle.Italic
                ElseIf strFont(2) = 4 Then
                    objFontStyle += FontStyle.Underline
                ElseIf strFont(2) = 8 Then
                    objFontStyle += FontStyle.Strikeout
                End If
                Try
                    cmdPortfolioHeaderFont.Font = New Font(strFont(0), CSng(strFont(1)), objFontStyle)
                Catch ex As Exception

                End Try

            End If

        End If

        chkAutoSquareOffCase.Checked = gblnAutoSquareOffCase

        ' These two colours are stored as strings holding a packed ARGB integer, and are applied
        ' only when the string is non-blank after trimming.
        If Not gstrGridLockedButtonColor Is Nothing AndAlso gstrGridLockedButtonColor.Trim.Length > 0 Then
            cmdLockedButtonColor.BackColor = Color.FromArgb(CInt(gstrGridLockedButtonColor))
        End If

        If Not gstrGridEditableButtonColor Is Nothing AndAlso gstrGridEditableButtonColor.Trim.Length > 0 Then
            cmdEditableButtonColor.BackColor = Color.FromArgb(CInt(gstrGridEditableButtonColor))
        End If

        FillMultiLegHotKeyCombo()
        FillMultiLegAltKeyCombo()
        chkEnableShortcutsInMultiLegMW.Checked = gblnEnableMultiLegMWShortcurt
        ' Enum.GetName returns Nothing when no KeyMaaping member has this integer value, and the
        ' combo text then ends up empty.
        cmpMnuSequence.Text = System.Enum.GetName(GetType(Constants.General.KeyMaaping), gintKeyMappingsIntegerType)
        chkMoveMW.Checked = gblnMoveOneClickToTrdTicket

        txtAddMWOptionStrike.Text = gstrAddmwNoOfStrikePrice
        txtAddMWFutureNoOfExpiry.Text = gstrAddMwNoOfExpiry
        txtCorrectionPriceTick.Text = gstrCorrectionPriceTick
        txtCorrectionPriceInterval.Text = gstrCorrectionPriceInterval

        AddHandler cmdGridGroupRowColor.Click, AddressOf cmdColorChanged
        AddHandler cmdGridChildRowColor.Click, AddressOf cmdColorChanged
        AddHandler cmdGridSymbolForeColor.Click, AddressOf cmdColorChanged
        AddHandler cmdColorMapping.Click, AddressOf cmdColorChanged
        AddHandler cmdGridForeColor.Click, AddressOf cmdColorChanged
        AddHandler cmdGridBackColor.Click, AddressOf cmdColorChanged
        AddHandler cmdGridPositiveColor.Click, AddressOf cmdColorChanged
        AddHandler cmdGridNegativeColor.Click, AddressOf cmdColorChanged
        AddHandler cmdLockedButtonColor.Click, AddressOf cmdColorChanged
        AddHandler cmdEditableButtonColor.Click, AddressOf cmdColorChanged

        AddHandler cmdRiskMgmntProfitColor.Click, AddressOf cmdColorChanged
        AddHandler cmdRiskMgmntBuyValueColor.Click, AddressOf cmdColorChanged
        AddHandler cmdRiskMgmntSaleValueColor.Click, AddressOf cmdColorChanged
        AddHandler cmdRiskMgmntNetValueColor.Click, AddressOf cmdColorChanged

        ' The numeric key filter is attached to every count and interval box; only txtMinLotForEQ
        ' gets the decimal filter below, because it holds a decimal value.
        AddHandler TxtMessageCount.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtScripSearchIntervalScripsPerSec.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtHealthStatusPriceRangeSell.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtHealthStatusPriceRangeBuy.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtNoOfPanels.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtHealthStatuslastSubscribedApplication.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtHealthStatuslastPublishedApplication.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMarketByPriceDepth.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtHealthStatusPriceRangeBuy.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMarketByPriceLevels.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtHealthStatusno_of_NCServer.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtHealthStatusno_of_BCServer.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtAddMWOptionStrike.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtAddMWFutureNoOfExpiry.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtCorrectionPriceTick.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtCorrectionPriceInterval.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        AddHandler txtMinLotForEQ.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Decimal_KeyPress

        ' The help text is registered on the label but the tooltip is switched off, so it does not
        ' appear until Active is set to True.
        tltSearchBarHelpText.SetToolTip(lblSearchBoxHelp, fn.strGeneralToolTipMsg)
        tltSearchBarHelpText.Active = False

        ' The colour combobox is filled with Is_Combo_Fill False, the same way as the
        ' order-setting fills above.
        Is_Combo_Fill = False
        FillVsColorCombobox()
        Is_Combo_Fill = True

        ' Sets the scrip-search-rate box as the active control for when the form first appears.
        txtScripSearchIntervalScripsPerSec.Select()
        Me.Is_OpenedForSettings = True
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Undoes Load's wiring: it detaches all 16 colour-button click handlers and the numeric key
    ''' filters on TxtMessageCount, the scrip-search, price-range, panel-count and BC-server boxes.
    ''' RemoveHandler with the same AddressOf target matches the delegate that AddHandler attached.
    ''' </summary>
    Private Sub frmUserSettings_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RemoveHandler cmdBuyColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdSellColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdGridGroupRowColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdGridChildRowColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdGridSymbolForeColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdColorMapping.Click, AddressOf cmdColorChanged
        RemoveHandler cmdGridForeColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdGridBackColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdGridPositiveColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdGridNegativeColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdLockedButtonColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdEditableButtonColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdRiskMgmntProfitColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdRiskMgmntBuyValueColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdRiskMgmntSaleValueColor.Click, AddressOf cmdColorChanged
        RemoveHandler cmdRiskMgmntNetValueColor.Click, AddressOf cmdColorChanged
        RemoveHandler TxtMessageCount.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtScripSearchIntervalScripsPerSec.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtHealthStatusPriceRangeSell.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtHealthStatusPriceRangeBuy.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtNoOfPanels.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtHealthStatusno_of_BCServer.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub
#End Region


End Class
