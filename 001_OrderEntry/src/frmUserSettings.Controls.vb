''' <summary>
''' The controls that the screen's code works with and that no designer file of it declares, each
''' made when the screen is.
''' </summary>
Partial Public Class frmUserSettings

    ''' <summary>
    ''' Every field from here to the end of the list is WithEvents and is made with As New, so each
    ''' instance of the screen gets its own control objects. They are created by the field
    ''' initialisers at the start of the constructor, after the base constructor call. Any Handles
    ''' clause on one of these names follows the field: assigning a different object to it detaches
    ''' such handlers from the old control and attaches them to the new one. The fields are ordered
    ''' by name as text, which is why chkGeneralOption10 comes before chkGeneralOption2. That order
    ''' says nothing about layout.
    ''' </summary>
    Friend WithEvents chkAddMarketWatchDirectly As New GUI.cmpCheckbox
    Friend WithEvents chkAllOrderScreens As New GUI.cmpCheckbox
    Friend WithEvents chkAllowOrderInIndicesChart As New GUI.cmpCheckbox
    Friend WithEvents chkAlwaysOnTop As New GUI.cmpCheckbox
    Friend WithEvents chkArrangeGrid As New GUI.cmpCheckbox
    Friend WithEvents chkAutoHideNotifications As New GUI.cmpCheckbox
    Friend WithEvents chkAutoHideWatch As New GUI.cmpCheckbox
    Friend WithEvents chkAutoLogin As New GUI.cmpCheckbox
    Friend WithEvents chkAutoSelectFirstSymbol As New GUI.cmpCheckbox
    Friend WithEvents chkAutoSquareOffCase As New GUI.cmpCheckbox
    Friend WithEvents chkAutoSuggQuotes As New GUI.cmpCheckbox
    Friend WithEvents chkBaclupWatchList As New GUI.cmpCheckbox
    Friend WithEvents chkCascadeWatchList As New GUI.cmpCheckbox
    Friend WithEvents chkCheckSufficientFund As New GUI.cmpCheckbox
    Friend WithEvents chkChkDurAsPerSeg As New GUI.cmpCheckbox
    Friend WithEvents chkClearDefaultQtyPrice As New GUI.cmpCheckbox
    Friend WithEvents chkCollapseMultiLegOrder As New GUI.cmpCheckbox
    Friend WithEvents chkConfirmationMsg As New GUI.cmpCheckbox
    Friend WithEvents chkCustomLmtMktRng As New GUI.cmpCheckbox
    ''' <summary>
    ''' chkDefaultEx, cmbDefaultEx and txtDefaultEx are three separate objects of three types, so a
    ''' value set on one is not seen through the others. Code that keeps them in step must copy
    ''' between them itself.
    ''' </summary>
    Friend WithEvents chkDefaultEx As New GUI.cmpCheckbox
    Friend WithEvents chkDefaultHideQty As New GUI.cmpCheckbox
    Friend WithEvents chkDefaultOrdType As New GUI.cmpCheckbox
    Friend WithEvents chkDefaultPrice As New GUI.cmpCheckbox
    Friend WithEvents chkDefaultSettings As New GUI.cmpCheckbox
    Friend WithEvents chkDefaultTradeQty As New GUI.cmpCheckbox
    Friend WithEvents chkDestinationGridLinesHidden As New GUI.cmpCheckbox
    Friend WithEvents chkDetachIcon As New GUI.cmpCheckbox
    Friend WithEvents chkDirectConfirmation As New GUI.cmpCheckbox
    Friend WithEvents chkDirectOrder As New GUI.cmpCheckbox
    Friend WithEvents chkDirOrdOption As New GUI.cmpCheckbox
    Friend WithEvents chkDirQtyLock As New GUI.cmpCheckbox
    Friend WithEvents chkDisableAutoExCheck As New GUI.cmpCheckbox
    Friend WithEvents chkDisableAutoExCheckForGTTOrder As New GUI.cmpCheckbox
    Friend WithEvents chkDisableGTTDurationDateRestriction As New GUI.cmpCheckbox
    Friend WithEvents chkDisableORESubscript As New GUI.cmpCheckbox
    Friend WithEvents chkDisableRiskMgmtColor As New GUI.cmpCheckbox
    Friend WithEvents chkDisableTradeTicker As New GUI.cmpCheckbox
    Friend WithEvents chkDisableVirtualTrade As New GUI.cmpCheckbox
    Friend WithEvents chkDisableViwTrd As New GUI.cmpCheckbox
    Friend WithEvents chkDisableVwTrd As New GUI.cmpCheckbox
    Friend WithEvents chkDisplayOrdMsgAfterPlace As New GUI.cmpCheckbox
    Friend WithEvents chkDoNotCheckSufficientFund As New GUI.cmpCheckbox
    Friend WithEvents chkEnabledarktheme As New GUI.cmpCheckbox
    Friend WithEvents chkENableMultiLeg As New GUI.cmpCheckbox
    Friend WithEvents chkEnableNewTheme As New GUI.cmpCheckbox
    Friend WithEvents chkEnableScrollingInMessageBox As New GUI.cmpCheckbox
    Friend WithEvents chkEnableShortcutsInMultiLegMW As New GUI.cmpCheckbox
    Friend WithEvents chkEnableSpymeter As New GUI.cmpCheckbox
    Friend WithEvents chkEnableTrin As New GUI.cmpCheckbox
    Friend WithEvents chkFofoRestrctn As New GUI.cmpCheckbox
    ''' <summary>
    ''' The twenty chkGeneralOption fields are separate checkboxes, each with its own state. Their
    ''' numbers appear only in their names, so code that reaches them by number has to build or map
    ''' the name itself.
    ''' </summary>
    Friend WithEvents chkGeneralOption1 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption10 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption11 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption12 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption13 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption14 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption15 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption16 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption17 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption18 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption19 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption2 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption20 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption3 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption4 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption5 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption6 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption7 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption8 As New GUI.cmpCheckbox
    Friend WithEvents chkGeneralOption9 As New GUI.cmpCheckbox
    Friend WithEvents chkGroupName As New GUI.cmpCheckbox
    Friend WithEvents chkHideChartIndices As New GUI.cmpCheckbox
    Friend WithEvents chkHideConfirmMsg As New GUI.cmpCheckbox
    Friend WithEvents chkHideExchangeIndices As New GUI.cmpCheckbox
    Friend WithEvents chkHideFunctionButton As New GUI.cmpCheckbox
    Friend WithEvents chkHideGlobalMarket As New GUI.cmpCheckbox
    Friend WithEvents chkHideStaticNotifications As New GUI.cmpCheckbox
    Friend WithEvents chkHideStatusBar As New GUI.cmpCheckbox
    Friend WithEvents chkHideSymbolCode As New GUI.cmpCheckbox
    Friend WithEvents chkHighContrastTheme As New GUI.cmpCheckbox
    Friend WithEvents chkIncludeSquareOff As New GUI.cmpCheckbox
    Friend WithEvents chkKeepTradeTickerSetting As New GUI.cmpCheckbox
    Friend WithEvents chkListLayout As New GUI.cmpCheckbox
    Friend WithEvents chkLot1000 As New GUI.cmpCheckbox
    Friend WithEvents chkLTPfromExchange As New GUI.cmpCheckbox
    Friend WithEvents chkMoveMW As New GUI.cmpCheckbox
    Friend WithEvents chkNewTab As New GUI.cmpCheckbox
    Friend WithEvents chkNewWindowFocus As New GUI.cmpCheckbox
    Friend WithEvents chkOpenWatchListinNewTab As New GUI.cmpCheckbox
    Friend WithEvents chkPlaceFeedEx As New GUI.cmpCheckbox
    Friend WithEvents chkPlaceFeedShow As New GUI.cmpCheckbox
    Friend WithEvents chkRefreshWatchList As New GUI.cmpCheckbox
    Friend WithEvents chkRoutingExchange As New GUI.cmpCheckbox
    Friend WithEvents chkSaveWindowLayout As New GUI.cmpCheckbox
    Friend WithEvents chkScriptSearch As New GUI.cmpCheckbox
    Friend WithEvents chkSearchboxMarketWatch As New GUI.cmpCheckbox
    Friend WithEvents chkSearchboxMW As New GUI.cmpCheckbox
    Friend WithEvents chkSearchByFirstName As New GUI.cmpCheckbox
    Friend WithEvents chkSearchByLastName As New GUI.cmpCheckbox
    Friend WithEvents chkSearchByLoginId As New GUI.cmpCheckbox
    Friend WithEvents chkSearchFeedInMw As New GUI.cmpCheckbox
    Friend WithEvents chkShowAlertToUser As New GUI.cmpCheckbox
    Friend WithEvents chkShowAllFieldInOFS As New GUI.cmpCheckbox
    Friend WithEvents chkShowBlotter As New GUI.cmpCheckbox
    Friend WithEvents chkShowBuySellToggle As New GUI.cmpCheckbox
    Friend WithEvents chkShowChartInWindow As New GUI.cmpCheckbox
    Friend WithEvents chkShowColorForSymbolInMw As New GUI.cmpCheckbox
    Friend WithEvents chkShowConciseMBP As New GUI.cmpCheckbox
    Friend WithEvents chkShowFloatingAlert As New GUI.cmpCheckbox
    Friend WithEvents chkShowListImages As New GUI.cmpCheckbox
    Friend WithEvents chkShowMsgForExchangeSegment As New GUI.cmpCheckbox
    Friend WithEvents chkShowNetGrossPnL As New GUI.cmpCheckbox
    Friend WithEvents chkShowOrderConfirmation As New GUI.cmpCheckbox
    Friend WithEvents chkShowOrderGroups As New GUI.cmpCheckbox
    Friend WithEvents chkShowPnl As New GUI.cmpCheckbox
    Friend WithEvents chkShowPopUpWindow As New GUI.cmpCheckbox
    Friend WithEvents chkShowQuote As New GUI.cmpCheckbox
    Friend WithEvents chkShowSearchBoxInTradeConfirmation As New GUI.cmpCheckbox
    Friend WithEvents chkShowSubmittedGTTPopup As New GUI.cmpCheckbox
    Friend WithEvents chkShowTradeTickerInMarketWatch As New GUI.cmpCheckbox
    Friend WithEvents chkShowVolumeInShares As New GUI.cmpCheckbox
    Friend WithEvents chkShwODINQty As New GUI.cmpCheckbox
    Friend WithEvents chkSts As New GUI.cmpCheckbox
    Friend WithEvents chkSubUser As New GUI.cmpCheckbox
    Friend WithEvents chkTickColor As New GUI.cmpCheckbox
    Friend WithEvents chkTickerSubscribedInMarketWatch As New GUI.cmpCheckbox
    Friend WithEvents chkUseListColors As New GUI.cmpCheckbox
    Friend WithEvents chkUserDsbleVwTrdPrsntTrd As New GUI.cmpCheckbox
    Friend WithEvents chkUserFullName As New GUI.cmpCheckbox
    Friend WithEvents chkWLDate As New GUI.cmpCheckbox
    Friend WithEvents chkZoomWindow As New GUI.cmpCheckbox
    ''' <summary>
    ''' Each combobox is a new, separate object. cmbDefaultEx and cmbDefaultExTo share a stem but
    ''' hold independent lists and selections.
    ''' </summary>
    Friend WithEvents cmbArbitrageOrderVolType As New GUI.cmpCombobox
    Friend WithEvents cmbDefaultEx As New GUI.cmpCombobox
    Friend WithEvents cmbDefaultExTo As New GUI.cmpCombobox
    Friend WithEvents cmbDfltOrdrActn As New GUI.cmpCombobox
    Friend WithEvents cmbEx As New GUI.cmpCombobox
    Friend WithEvents cmbExchgSegMthds As New GUI.cmpCombobox
    Friend WithEvents cmbGeneralDefaultState As New GUI.cmpCombobox
    Friend WithEvents cmbListFont As New GUI.cmpCombobox
    Friend WithEvents cmbOptnAuthnCfrm As New GUI.cmpCombobox
    Friend WithEvents cmbRmpdMnths As New GUI.cmpCombobox
    Friend WithEvents cmbSelectForm As New GUI.cmpCombobox
    Friend WithEvents cmbSeriesOrder As New GUI.cmpCombobox
    Friend WithEvents cmbStartupExchange As New GUI.cmpCombobox
    Friend WithEvents cmbUseDft_PC_AutoCancelTime_AftrForcedExit As New GUI.cmpCombobox
    Friend WithEvents cmbWFontFamily As New GUI.cmpCombobox
    ''' <summary>
    ''' cmdColorChanged reads and writes a control's BackColor. For any of these buttons whose Click
    ''' is attached to it, the colour setting therefore lives in the button's BackColor. cmdBuyColor
    ''' and cmdSellColor are also reached through pnlColorBuy and pnlColorSell.
    ''' </summary>
    Friend WithEvents cmdBuyColor As New GUI.cmpButton
    Friend WithEvents cmdColorMapping As New GUI.cmpButton
    Friend WithEvents cmdEditableButtonColor As New GUI.cmpButton
    Friend WithEvents cmdGridBackColor As New GUI.cmpButton
    Friend WithEvents cmdGridChildRowColor As New GUI.cmpButton
    Friend WithEvents cmdGridForeColor As New GUI.cmpButton
    Friend WithEvents cmdGridGroupRowColor As New GUI.cmpButton
    Friend WithEvents cmdGridNegativeColor As New GUI.cmpButton
    Friend WithEvents cmdGridPositiveColor As New GUI.cmpButton
    Friend WithEvents cmdGridSymbolForeColor As New GUI.cmpButton
    Friend WithEvents cmdLockedButtonColor As New GUI.cmpButton
    Friend WithEvents cmdMarketWatchContainerFont As New GUI.cmpButton
    Friend WithEvents cmdMarketWatchHeaderFont As New GUI.cmpButton
    Friend WithEvents cmdPortfolioHeaderFont As New GUI.cmpButton
    Friend WithEvents cmdRiskMgmntBuyValueColor As New GUI.cmpButton
    Friend WithEvents cmdRiskMgmntNetValueColor As New GUI.cmpButton
    Friend WithEvents cmdRiskMgmntProfitColor As New GUI.cmpButton
    Friend WithEvents cmdRiskMgmntSaleValueColor As New GUI.cmpButton
    Friend WithEvents cmdSellColor As New GUI.cmpButton
    ''' <summary>
    ''' cmdColorChanged accepts any Control as sender. If a label's Click is attached to it, the
    ''' label's BackColor becomes the picked colour just as a button's does.
    ''' </summary>
    Friend WithEvents lblArbitrageOrderVol As New GUI.cmpLabel
    Friend WithEvents lblBGColor As New GUI.cmpLabel
    Friend WithEvents lblFGColor As New GUI.cmpLabel
    Friend WithEvents lblMWCellSelectBGColor As New GUI.cmpLabel
    Friend WithEvents lblMWDownFillBGColor As New GUI.cmpLabel
    Friend WithEvents lblMWDownFillFGColor As New GUI.cmpLabel
    Friend WithEvents lblMWDownFontColor As New GUI.cmpLabel
    Friend WithEvents lblMWNoChangeFillBGColor As New GUI.cmpLabel
    Friend WithEvents lblMWNoChangeFillFGColor As New GUI.cmpLabel
    Friend WithEvents lblMWNoChangeFontColor As New GUI.cmpLabel
    Friend WithEvents lblMWRowSelectBGColor As New GUI.cmpLabel
    Friend WithEvents lblMWUpFillBGColor As New GUI.cmpLabel
    Friend WithEvents lblMWUpFillFGColor As New GUI.cmpLabel
    Friend WithEvents lblMWUpFontColor As New GUI.cmpLabel
    Friend WithEvents lblScripAlertBGColor As New GUI.cmpLabel
    Friend WithEvents lblSearchBoxHelp As New GUI.cmpLabel
    ''' <summary>
    ''' The pnlArea fields share one type and differ only by number. Like the general options, they
    ''' sort as text, so pnlArea10 to pnlArea19 sit between pnlArea1 and pnlArea2.
    ''' </summary>
    Friend WithEvents pnlArea1 As New GUI.cmpPanel
    Friend WithEvents pnlArea10 As New GUI.cmpPanel
    Friend WithEvents pnlArea11 As New GUI.cmpPanel
    Friend WithEvents pnlArea12 As New GUI.cmpPanel
    Friend WithEvents pnlArea13 As New GUI.cmpPanel
    Friend WithEvents pnlArea14 As New GUI.cmpPanel
    Friend WithEvents pnlArea15 As New GUI.cmpPanel
    Friend WithEvents pnlArea16 As New GUI.cmpPanel
    Friend WithEvents pnlArea17 As New GUI.cmpPanel
    Friend WithEvents pnlArea18 As New GUI.cmpPanel
    Friend WithEvents pnlArea19 As New GUI.cmpPanel
    Friend WithEvents pnlArea2 As New GUI.cmpPanel
    Friend WithEvents pnlArea20 As New GUI.cmpPanel
    Friend WithEvents pnlArea21 As New GUI.cmpPanel
    Friend WithEvents pnlArea3 As New GUI.cmpPanel
    Friend WithEvents pnlArea4 As New GUI.cmpPanel
    Friend WithEvents pnlArea5 As New GUI.cmpPanel
    Friend WithEvents pnlArea6 As New GUI.cmpPanel
    Friend WithEvents pnlArea7 As New GUI.cmpPanel
    Friend WithEvents pnlArea8 As New GUI.cmpPanel
    Friend WithEvents pnlArea9 As New GUI.cmpPanel
    ''' <summary>
    ''' These colour panels are panels, not buttons. A colour kept on one of them is read from its
    ''' BackColor like the buttons' colours, but only if that handler or other code sets it there.
    ''' </summary>
    Friend WithEvents pnlClientBuyColor As New GUI.cmpPanel
    Friend WithEvents pnlClientPriceColor As New GUI.cmpPanel
    Friend WithEvents pnlClientQtyColor As New GUI.cmpPanel
    Friend WithEvents pnlClientSellColor As New GUI.cmpPanel
    Friend WithEvents pnlColorAltMrktCaption As New GUI.cmpPanel
    Friend WithEvents pnlColorAltWatchlist As New GUI.cmpPanel
    Friend WithEvents pnlColorAreaCode As New GUI.cmpPanel
    Friend WithEvents pnlColorCAPos As New GUI.cmpPanel
    Friend WithEvents pnlColorCircuit As New GUI.cmpPanel
    Friend WithEvents pnlColorMarginPlus As New GUI.cmpPanel
    Friend WithEvents pnlColorMrktCaption As New GUI.cmpPanel
    Friend WithEvents pnlColorSearchBar As New GUI.cmpPanel
    Friend WithEvents pnlColorSearchRslt As New GUI.cmpPanel
    Friend WithEvents pnlColorWatchlist As New GUI.cmpPanel
    Friend WithEvents pnlDefault As New GUI.cmpPanel
    Friend WithEvents pnlTickOn As New GUI.cmpPanel
    ''' <summary>
    ''' The radio buttons are independent objects. Which of them clear one another when checked
    ''' depends on the container each is placed in, which these declarations do not set.
    ''' </summary>
    Friend WithEvents rbTickStyle As New GUI.cmpRadioButton
    Friend WithEvents rdbDirectBuy As New GUI.cmpRadioButton
    Friend WithEvents rdbDirectSell As New GUI.cmpRadioButton
    Friend WithEvents rdbTickColorBtnNo As New GUI.cmpRadioButton
    Friend WithEvents rdbTickColorBtnYes As New GUI.cmpRadioButton
    ''' <summary>
    ''' These are plain Windows Forms tab pages made with empty text. They show on screen only once
    ''' added to a tab control's TabPages collection.
    ''' </summary>
    Friend WithEvents tpADMSetting As New TabPage
    Friend WithEvents tpMWColors As New TabPage
    Friend WithEvents tpSettings As New TabPage
    ''' <summary>
    ''' Each textbox starts with no text. A numeric setting read from one must handle empty or
    ''' non-numeric text before it is parsed.
    ''' </summary>
    Friend WithEvents txtAddMWFutureNoOfExpiry As New GUI.cmpTextbox
    Friend WithEvents txtAddMWOptionStrike As New GUI.cmpTextbox
    Friend WithEvents txtArbitrageOrderVol As New GUI.cmpTextbox
    ''' <summary>
    ''' Despite its txt prefix, txtConn is a ConnectionSettings, not a cmpTextbox. Code that treats
    ''' the txt fields alike as textboxes must leave it out.
    ''' </summary>
    Friend WithEvents txtConn As New ConnectionSettings
    Friend WithEvents txtCorrectionPriceInterval As New GUI.cmpTextbox
    Friend WithEvents txtCorrectionPriceTick As New GUI.cmpTextbox
    Friend WithEvents txtDefaultEx As New GUI.cmpTextbox
    Friend WithEvents txtDisclose As New GUI.cmpTextbox
    Friend WithEvents txtDividendRate As New GUI.cmpTextbox
    Friend WithEvents txtExtApplPort As New GUI.cmpTextbox
    Friend WithEvents txtExtApplSvr As New GUI.cmpTextbox
    Friend WithEvents txtExtAppPass As New GUI.cmpTextbox
    Friend WithEvents txtExwithFO As New GUI.cmpTextbox
    Friend WithEvents txtFreeze As New GUI.cmpTextbox
    Friend WithEvents txtHealthStatuslastPublishedApplication As New GUI.cmpTextbox
    Friend WithEvents txtHealthStatuslastSubscribedApplication As New GUI.cmpTextbox
    Friend WithEvents txtHealthStatusno_of_BCServer As New GUI.cmpTextbox
    Friend WithEvents txtHealthStatusno_of_NCServer As New GUI.cmpTextbox
    Friend WithEvents txtHealthStatusPriceRangeBuy As New GUI.cmpTextbox
    Friend WithEvents txtHealthStatusPriceRangeSell As New GUI.cmpTextbox
    Friend WithEvents txtInterestRate As New GUI.cmpTextbox
    Friend WithEvents txtMarketByPriceDepth As New GUI.cmpTextbox
    Friend WithEvents txtMarketByPriceLevels As New GUI.cmpTextbox
    Friend WithEvents txtMarketWatchFont As New GUI.cmpTextbox
    Friend WithEvents txtMessageBoardSample As New GUI.cmpTextbox
    Friend WithEvents txtMessageBoxFontSize As New GUI.cmpTextbox
    Friend WithEvents txtMinLotForEQ As New GUI.cmpTextbox
    Friend WithEvents txtNoOfPanels As New GUI.cmpTextbox
    Friend WithEvents txtOrderValue As New GUI.cmpTextbox
    Friend WithEvents txtPriceBoardFont As New GUI.cmpTextbox
    Friend WithEvents txtPriceBoardSample As New GUI.cmpTextbox
    Friend WithEvents txtPriceLimitFrom As New GUI.cmpTextbox
    Friend WithEvents txtPriceLimitTo As New GUI.cmpTextbox
    Friend WithEvents txtRowDataFont As New GUI.cmpTextbox
    Friend WithEvents txtScripSearchIntervalScripsPerSec As New GUI.cmpTextbox
    Friend WithEvents txtSubUserId As New GUI.cmpTextbox
    Friend WithEvents txtSvrApiTwotrd As New GUI.cmpTextbox
    Friend WithEvents txtSvrApiTwotrdOrdMsg As New GUI.cmpTextbox
    Friend WithEvents txtUserDayOrdrCnclTime As New GUI.cmpTextbox
    Friend WithEvents txtUserDayOrdrTmOt As New GUI.cmpTextbox
    Friend WithEvents txtUserGTCTime As New GUI.cmpTextbox
    Friend WithEvents txtUserGTDTime As New GUI.cmpTextbox
    Friend WithEvents txtUserMktTime As New GUI.cmpTextbox
    Friend WithEvents txtWindowFont As New GUI.cmpTextbox
    Friend WithEvents txtWindowSample As New GUI.cmpTextbox

    ''' <summary>
    ''' The settings that the load shows under one name and the save reads under another: the save's
    ''' names are the load's controls (the market by price grid lines, the symbol colour of the
    ''' market watch, the trade ticker and its panels and colours, the title bar).
    ''' </summary>
    Friend ReadOnly Property chkHideGridLinesInMBP As GUI.cmpCheckbox
        Get
            ' Each alias returns the stored field itself, and the control is a reference type, so
            ' the caller gets the same object, not a copy. Reading or setting a value through
            ' chkHideGridLinesInMBP acts on chkDestinationGridLinesHidden, and the reverse also
            ' holds.
            Return chkDestinationGridLinesHidden
        End Get
    End Property
    ''' <summary>
    ''' The alias is read-only and has no backing field of its own. chkMWSymbolColor and
    ''' chkShowColorForSymbolInMw therefore always refer to one control and can never hold different
    ''' values.
    ''' </summary>
    Friend ReadOnly Property chkMWSymbolColor As GUI.cmpCheckbox
        Get
            Return chkShowColorForSymbolInMw
        End Get
    End Property
    ''' <summary>
    ''' chkShowTicker and chkShowTradeTickerInMarketWatch are one checkbox under two names. Checking
    ''' it under either name shows as checked under the other.
    ''' </summary>
    Friend ReadOnly Property chkShowTicker As GUI.cmpCheckbox
        Get
            Return chkShowTradeTickerInMarketWatch
        End Get
    End Property
    ''' <summary>
    ''' chkShowTitleBar is chkAlwaysOnTop itself. A value saved under the title-bar name is whatever
    ''' the always-on-top box shows, and setting the title-bar name sets that box.
    ''' </summary>
    Friend ReadOnly Property chkShowTitleBar As GUI.cmpCheckbox
        Get
            Return chkAlwaysOnTop
        End Get
    End Property
    ''' <summary>
    ''' The alias is typed as Control, not as the button type. Callers see only Control members,
    ''' such as BackColor, which is where cmdColorChanged leaves a picked colour. After the user
    ''' picks a colour on cmdBuyColor and presses OK, pnlColorBuy.BackColor reads that same colour.
    ''' </summary>
    Friend ReadOnly Property pnlColorBuy As Control
        Get
            Return cmdBuyColor
        End Get
    End Property
    ''' <summary>
    ''' pnlColorSell works the same way for cmdSellColor. A colour picked on that button with OK is
    ''' what pnlColorSell.BackColor returns, and a cancelled pick leaves the old colour.
    ''' </summary>
    Friend ReadOnly Property pnlColorSell As Control
        Get
            Return cmdSellColor
        End Get
    End Property
    ''' <summary>
    ''' txtNoOfPnl and txtNoOfPanels are the same textbox. Text typed into the control is read
    ''' through either name.
    ''' </summary>
    Friend ReadOnly Property txtNoOfPnl As GUI.cmpTextbox
        Get
            Return txtNoOfPanels
        End Get
    End Property

    ''' <summary>
    ''' The click of a colour button: the colour dialog opens on the button's colour, and the colour
    ''' picked becomes the button's.
    ''' </summary>
    Private Sub cmdColorChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The dialog is created on the first colour click only, and later clicks reuse that same
        ' instance. Any state the dialog keeps between openings therefore carries over from one
        ' button's click to the next.
        If cdlgColorDialog Is Nothing Then cdlgColorDialog = New System.Windows.Forms.ColorDialog()
        ' The method carries no Handles clause, so it runs only for controls whose Click event has
        ' been attached to it with AddHandler. Because it uses nothing but BackColor, it works for
        ' any Control. The cast throws InvalidCastException if it is raised with a sender that is
        ' not a Control.
        Dim objButton As Control = CType(sender, Control)
        ' Presetting the colour makes the dialog open on the clicked control's current colour.
        ' Without this step it would open on whatever was last picked, possibly for a different
        ' button.
        cdlgColorDialog.Color = objButton.BackColor
        ' ShowDialog(Me) is modal with this screen as owner, and only OK writes back. For a button
        ' that is red when clicked, choosing blue and pressing OK makes its BackColor blue.
        ' Pressing Cancel or closing the dialog leaves it red.
        If cdlgColorDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then objButton.BackColor = cdlgColorDialog.Color
    End Sub

End Class
