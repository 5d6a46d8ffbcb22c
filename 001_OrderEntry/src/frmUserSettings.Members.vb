''' <summary>
''' Members that the files of frmUserSettings use and no file declares.
''' </summary>
Partial Public Class frmUserSettings

    ''' <summary>
    ''' The program's own values under the names this window reads them by: the "all" entry of its
    ''' lists and the signed-in user (AppCore.fn), and the user's login details and the theme's
    ''' screen colour (AppCommon.GlobalSettings).
    ''' </summary>
    Friend NotInheritable Class AppCore
        Friend NotInheritable Class fn
            Public Shared Function GetAllValue() As Integer
                Return CInt(Constants.General.EX_ALL_VALUE)
            End Function
            Public Shared Function GetAllString() As String
                Return Constants.General.ALL
            End Function
            ''' <summary>The signed-in user: login id, first and last name.</summary>
            Public Shared Function GetBasicUserInfo() As String
                Return String.Join(" ", gobjUtilityLoginDetails.UserLoginId, gobjUtilityLoginDetails.UserFirstName, gobjUtilityLoginDetails.UserLastName).Trim()
            End Function
        End Class
    End Class

    Friend NotInheritable Class AppCommon
        Friend NotInheritable Class GlobalSettings
            Public Shared ReadOnly Property LoggedInUser As Utilities.UtilitiesHelper.UtilityLoginDetails
                Get
                    Return gobjUtilityLoginDetails
                End Get
            End Property
            Public Shared ReadOnly Property BackColorR As Integer
                Get
                    Return gintMinorR
                End Get
            End Property
            Public Shared ReadOnly Property BackColorG As Integer
                Get
                    Return gintMinorG
                End Get
            End Property
            Public Shared ReadOnly Property BackColorB As Integer
                Get
                    Return gintMinorB
                End Get
            End Property
        End Class
    End Class

    ''' <summary>The message of a saved change and the name of the notification window (placeholders made from their names).</summary>
    Friend Const AppMsg_Settings As String = "AppMsg_Settings"
    Friend Const strNOTIFICATION_CONTROL_NAME As String = "strNOTIFICATION_CONTROL_NAME"

    ''' <summary>The controls that the load and the save work with and no designer file makes.</summary>
    Friend WithEvents tcUserSettings As New GUI.cmpTabControl
    ''' <summary>
    ''' Although it is a tab control and not a TabPage, it is a parentless instance control. The
    ''' layout loop therefore places it on tpSettings like any other setting control.
    ''' </summary>
    Friend WithEvents tabpagesettings As New GUI.cmpTabControl
    ''' <summary>
    ''' These combo boxes, like every control field below, exist before InitializeComponent. Each
    ''' has no parent until the layout loop adds it. None of their names start with cmd, pnlColor or
    ''' pnlClient, so each lands on the tpSettings page.
    ''' </summary>
    Friend WithEvents cmpMnuSequence As New GUI.cmpCombobox
    Friend WithEvents cmpInstrumentType As New GUI.cmpCombobox
    Friend WithEvents cmpDefaultState As New GUI.cmpCombobox
    Friend WithEvents cmbstartupexchangeCombo As New GUI.cmpCombobox
    Friend WithEvents cmbfont As New GUI.cmpCombobox
    ''' <summary>
    ''' Typed as a BackOffice control rather than a GUI combo box. It is placed on the page only if
    ''' that type derives from Control, since the layout loop skips any field that TryCast cannot
    ''' turn into a Control.
    ''' </summary>
    Friend WithEvents cmpLoginId As New LoginBackOfficeIdControl.BackOffice
    Friend WithEvents chkbrcGeneralColor As New GUI.cmpCheckbox
    Friend WithEvents chcDefaultOrderType As New GUI.cmpCheckbox
    Friend WithEvents chkenablettsetting As New GUI.cmpCheckbox
    Friend WithEvents chkshowallsymbols As New GUI.cmpCheckbox
    Friend WithEvents chksortacending As New GUI.cmpCheckbox
    Friend WithEvents chkallowzoom As New GUI.cmpCheckbox
    Friend WithEvents chkboxEnableScripSuggestion As New GUI.cmpCheckbox
    Friend WithEvents rdoOpenInNewWindow As New GUI.cmpRadioButton
    Friend WithEvents txtmaxqty As New GUI.cmpTextbox
    ''' <summary>
    ''' A ToolTip is a component, not a Control, so the layout loop's TryCast gives Nothing and it
    ''' is never put on a page.
    ''' </summary>
    Friend WithEvents tltSearchBarHelpText As New ToolTip
    ''' <summary>
    ''' The Maximum is raised to 100000 so that a search interval in milliseconds up to that value
    ''' can be shown. Minimum keeps the NumericUpDown default of 0, and assigning a Value outside
    ''' that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents numScripSearchIntervalInMilliSeconds As New NumericUpDown With {.Maximum = 100000}
    Friend WithEvents numUserSearchIntervalInMilliSeconds As New NumericUpDown With {.Maximum = 100000}

    ''' <summary>The controls that the save reads under other names than the load fills.</summary>
    Friend ReadOnly Property chkdisplaynotification As GUI.cmpCheckbox
        Get
            ' Returns whatever chkOpenInTab holds when read. That field is assigned only in
            ' InitializeComponent, so before that runs the alias is Nothing. The pairing matches
            ' DisplayNotification, which also reads gblnOpenInTab.
            Return chkOpenInTab
        End Get
    End Property
    Friend ReadOnly Property nmbInstnSearchDuration As NumericUpDown
        Get
            ' Both this alias and the field name refer to one instance, so a value set through
            ' either is seen through the other.
            Return numScripSearchIntervalInMilliSeconds
        End Get
    End Property
    Friend ReadOnly Property nmbUserSearchDelay As NumericUpDown
        Get
            Return numUserSearchIntervalInMilliSeconds
        End Get
    End Property
    Friend ReadOnly Property ucConParamUC As ConnectionSettings
        Get
            ' ucConParamUC and UCCon both return txtConn, so code using either name works on the
            ' same connection settings control.
            Return txtConn
        End Get
    End Property
    Friend ReadOnly Property UCCon As ConnectionSettings
        Get
            Return txtConn
        End Get
    End Property

    ''' <summary>
    ''' The settings that the program keeps for the user under its own names (the search fields
    ''' of the user search, the option calculator's rates, the windows in tabs, the
    ''' windows' places, the coloured lists), read by the program at the login and by its screens.
    ''' </summary>
    Friend Shared Property SearchByLoginId As Boolean
        Get
            ' Reads and writes go straight to the program-wide flag with no copy kept here. A
            ' change made through this property is seen at once by any other code reading
            ' gblnSearchByLoginId.
            Return gblnSearchByLoginId
        End Get
        Set(ByVal value As Boolean)
            gblnSearchByLoginId = value
        End Set
    End Property
    Friend Shared Property SearchByFirstName As Boolean
        Get
            Return gblnSearchByFirstName
        End Get
        Set(ByVal value As Boolean)
            gblnSearchByFirstName = value
        End Set
    End Property
    Friend Shared Property SearchByLastName As Boolean
        Get
            Return gblnSearchByLastName
        End Get
        Set(ByVal value As Boolean)
            gblnSearchByLastName = value
        End Set
    End Property
    ''' <summary>
    ''' Passes the value through unchecked, so a negative or out-of-range rate is stored as given.
    ''' </summary>
    Friend Shared Property InterestRate As Integer
        Get
            Return gintIntrestRate
        End Get
        Set(ByVal value As Integer)
            gintIntrestRate = value
        End Set
    End Property
    Friend Shared Property DividendRate As Integer
        Get
            Return gintDividentRate
        End Get
        Set(ByVal value As Integer)
            gintDividentRate = value
        End Set
    End Property
    ''' <summary>
    ''' Despite the name, this stores gblnOpenInTab, the same flag whose checkbox is exposed as
    ''' chkdisplaynotification.
    ''' </summary>
    Friend Shared Property DisplayNotification As Boolean
        Get
            Return gblnOpenInTab
        End Get
        Set(ByVal value As Boolean)
            gblnOpenInTab = value
        End Set
    End Property
    Friend Shared Property SaveWindowLayout As Boolean
        Get
            Return gblnSaveWindowLocationAndState
        End Get
        Set(ByVal value As Boolean)
            gblnSaveWindowLocationAndState = value
        End Set
    End Property
    ''' <summary>
    ''' Writes the program-wide flag directly; nothing here saves it to the database. It persists
    ''' only through the program's own save.
    ''' </summary>
    Friend Shared Property UseListColors As Boolean
        Get
            Return gblnUSEColorReports
        End Get
        Set(ByVal value As Boolean)
            gblnUSEColorReports = value
        End Set
    End Property

    ''' <summary>The session's objects that the load and the save read under this window's names.</summary>
    Friend Shared ReadOnly Property gobjLoginUser As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            ' Returns the same object as AppCommon.GlobalSettings.LoggedInUser, so both names see
            ' the same login details.
            Return gobjUtilityLoginDetails
        End Get
    End Property
    ''' <summary>The user's settings database, where the order settings are saved.</summary>
    Friend Shared ReadOnly Property OrderSettings As Finisar.SQLite.SQLiteConnection
        Get
            ' The same connection that InitializeSettings reads from and SaveWatchListSettings
            ' writes to, so order settings and window settings share one database.
            Return gobjSQLLiteUserScreenFieldsCon
        End Get
    End Property
    ''' <summary>The program's order settings, by exchange, market and side.</summary>
    Friend Shared ReadOnly Property gstrOrdSettingsMap As Hashtable
        Get
            ' Hands out the program's own Hashtable reference. Entries added or removed through it
            ' change the map that the rest of the program uses.
            Return gstrOrdSettings
        End Get
    End Property
    ''' <summary>The open multi-leg market watches.</summary>
    Friend Shared ReadOnly Property listMultiLegMW As List(Of frmMultiLegMW)
        Get
            Return 큕.Globals.MultiLegMWForms
        End Get
    End Property
    Friend Shared ReadOnly Property MultiLegMWCount As Integer
        Get
            ' Counted at each read, so the result follows forms being opened or closed between
            ' calls.
            Return 큕.Globals.MultiLegMWForms.Count
        End Get
    End Property
    ''' <summary>The open market watch whose rows follow the symbol colour and search interval, or Nothing.</summary>
    Friend Shared ReadOnly Property frmMarketWatch As Object
        Get
            ' Looked up anew on each read and typed as Object, so callers must cast it or use late
            ' binding, and must allow for no such form being open.
            Return Settings.GetOpenForm(GetType(frmMultiLegMW))
        End Get
    End Property
    ''' <summary>The main window, under the names that the save reads its parts by: its status strip and ticker strip.</summary>
    Friend NotInheritable Class frmHomeContainer
        ''' <summary>
        ''' Each member of this class reaches gfrmMDIMain only when called. All of them therefore
        ''' need the main window to exist by then.
        ''' </summary>
        Public Shared ReadOnly Property MdiChildren As Form()
            Get
                Return gfrmMDIMain.MdiChildren
            End Get
        End Property
        ''' <summary>
        ''' Write-only: the font is forwarded to the main window, and nothing here can read it back.
        ''' </summary>
        Public Shared WriteOnly Property SetIndicesFont As Font
            Set(ByVal value As Font)
                gfrmMDIMain.SetIndicesFont = value
            End Set
        End Property
        ''' <summary>
        ''' The name says toolbar, but the main window's status strip is returned.
        ''' </summary>
        Public Shared ReadOnly Property tlbrMain As StatusStrip
            Get
                Return gfrmMDIMain.sbarStatus
            End Get
        End Property
        ''' <summary>
        ''' Returns the trade ticker strip, not a panel.
        ''' </summary>
        Public Shared ReadOnly Property Panel1 As StatusStrip
            Get
                Return gfrmMDIMain.sbarTradeTicker
            End Get
        End Property
        ''' <summary>
        ''' Both flags pass through unchanged to the main window's method of the same name.
        ''' </summary>
        Public Shared Sub ShowFloatingIndicesPnl(ByVal pblnShow As Boolean, ByVal pblnRefresh As Boolean)
            gfrmMDIMain.ShowFloatingIndicesPnl(pblnShow, pblnRefresh)
        End Sub
    End Class

    ''' <summary>The state of a save; the window's mode (the book or portfolio settings are not this window's).</summary>
    Friend Shared IsSettingsSaved As Boolean
    Friend Shared IsShoSelBut As Boolean
    Friend Shared IsTransPop As Boolean
    Friend Shared IsTransPopDOM As Boolean
    Friend Shared enableBook As Boolean
    Friend Shared enablePortfolio As Boolean
    Friend Shared CallExNo As String

    ''' <summary>A setting of this window that the user's settings database keeps under the member's own name.</summary>
    <AttributeUsage(AttributeTargets.Field)>
    Friend NotInheritable Class UserSettingAttribute
        Inherits Attribute
    End Class

    ''' <summary>
    ''' The window's own settings, read from the user's settings (the USERSETTINGS table of the
    ''' user's screen fields database) under each member's name when the window is made, and written
    ''' there when it saves.
    ''' </summary>
    <UserSetting> Friend Shared _blnDarkTheme As Boolean
    <UserSetting> Friend Shared _blnNewtheme As Boolean
    <UserSetting> Friend Shared AllowOrderInIndicesChart As Boolean
    <UserSetting> Friend Shared AllowZoom As Boolean
    <UserSetting> Friend Shared autoHideNotification As Boolean
    <UserSetting> Friend Shared AutoHideWatch As Boolean
    <UserSetting> Friend Shared AutoSelectFirstSymbol As Boolean
    <UserSetting> Friend Shared AutoSuggestionToQuote As Boolean
    <UserSetting> Friend Shared BackupRestoreClientsOrder_Watchlist As Boolean
    <UserSetting> Friend Shared bln_SearchFeedInMw As Boolean
    <UserSetting> Friend Shared CascadeWatchlist As Boolean
    <UserSetting> Friend Shared CheckSufficientFund As Boolean
    <UserSetting> Friend Shared CollapseMWChartOrder As Boolean
    <UserSetting> Friend Shared DisableAutoExCheckForGTTOrder As Boolean
    <UserSetting> Friend Shared DisableAutoExCheckForIntdayOrder As Boolean
    <UserSetting> Friend Shared DisableExchangeIndices As Boolean
    <UserSetting> Friend Shared DisableGTTDateDuration As Boolean
    <UserSetting> Friend Shared DisableMarketStatus As Boolean
    <UserSetting> Friend Shared DisableRiskMgmtColor As Boolean
    <UserSetting> Friend Shared DisableTradeTicker As Boolean
    <UserSetting> Friend Shared DisableVirtualTradeButton As Boolean
    <UserSetting> Friend Shared DisplayWatchlistDate As Boolean
    <UserSetting> Friend Shared DoNotCheckSufficientMargin As Boolean
    ''' <summary>
    ''' A Boolean field can never be Nothing, so SaveWatchListSettings writes every Boolean setting.
    ''' An unset one is written as "False".
    ''' </summary>
    <UserSetting> Friend Shared EnableDarkTheme As Boolean
    <UserSetting> Friend Shared EnableMutiLegOrder As Boolean
    <UserSetting> Friend Shared EnableScripBarSuggestion As Boolean
    <UserSetting> Friend Shared EnableScrollingInMessageBox As Boolean
    <UserSetting> Friend Shared HideChartIndices As Boolean
    <UserSetting> Friend Shared HideFunctionButtons As Boolean
    <UserSetting> Friend Shared HideStaticNotifications As Boolean
    <UserSetting> Friend Shared HideStatusBar As Boolean
    <UserSetting> Friend Shared HideSymbolCodeOnChart As Boolean
    <UserSetting> Friend Shared HighContrastTheme As Boolean
    <UserSetting> Friend Shared IncludeIntradayOrderSquareOffTime As Boolean
    <UserSetting> Friend Shared InstantSearchEnabled As Boolean
    <UserSetting> Friend Shared IsLTPandChangeFromExchange As Boolean
    <UserSetting> Friend Shared KeepTradeTickerSetting As Boolean
    <UserSetting> Friend Shared ListLayout As Boolean
    <UserSetting> Friend Shared OpenInNewWindow As Boolean
    <UserSetting> Friend Shared OpenWatchListInNewTab As Boolean
    <UserSetting> Friend Shared RefreshWatchlistSetting As Boolean
    <UserSetting> Friend Shared ShowAlertToUser As Boolean
    <UserSetting> Friend Shared ShowAllSymbols As Boolean
    <UserSetting> Friend Shared showBlotter As Boolean
    <UserSetting> Friend Shared ShowBuySellToggle As Boolean
    <UserSetting> Friend Shared ShowChartInWindow As Boolean
    <UserSetting> Friend Shared ShowDetachIcon As Boolean
    <UserSetting> Friend Shared ShowFloatingIntradayOrderAlert As Boolean
    <UserSetting> Friend Shared ShowIntradayOrderProfitLoss As Boolean
    <UserSetting> Friend Shared ShowListImages As Boolean
    <UserSetting> Friend Shared ShowOrderConfirmationPopupForWebTrading As Boolean
    <UserSetting> Friend Shared showOrderGroup As Boolean
    <UserSetting> Friend Shared ShowRoutingExchange As Boolean
    <UserSetting> Friend Shared ShowSubmittedGTTPopup As Boolean
    <UserSetting> Friend Shared ShowVolumeInShares As Boolean
    <UserSetting> Friend Shared SortAscending As Boolean
    <UserSetting> Friend Shared TTSEnabled As Boolean
    <UserSetting> Friend Shared ZoomWindow As Boolean
    <UserSetting> Friend Shared gblnAddMarketWatchDirectly As Boolean
    <UserSetting> Friend Shared gblnAllOrderScreens As Boolean
    <UserSetting> Friend Shared gblnAlwaysDefaultOrderType As Boolean
    <UserSetting> Friend Shared gblnArrangeGrid As Boolean
    <UserSetting> Friend Shared gblnAutoLoginIfCredentialsStored As Boolean
    <UserSetting> Friend Shared gblnAutoSquareOffCase As Boolean
    <UserSetting> Friend Shared gblnCCDefaultsPriceQty As Boolean
    <UserSetting> Friend Shared gblnDefaultHideQty As Boolean
    <UserSetting> Friend Shared gblnDefaultOrdType As Boolean
    <UserSetting> Friend Shared gblnDefaultPrice As Boolean
    <UserSetting> Friend Shared gblnDefaultSetting As Boolean
    <UserSetting> Friend Shared gblnDefaultTradeQty As Boolean
    <UserSetting> Friend Shared gblnDirBuy As Boolean
    <UserSetting> Friend Shared gblnDirCnfOrd As Boolean
    <UserSetting> Friend Shared gblnDirOrdEntry As Boolean
    <UserSetting> Friend Shared gblnDirOrdOption As Boolean
    <UserSetting> Friend Shared gblnDirQtyLock As Boolean
    <UserSetting> Friend Shared gblndisableorefetching As Boolean
    <UserSetting> Friend Shared gblnDisplayConfirmationMsg As Boolean
    <UserSetting> Friend Shared gblnDisplayOrdMsgAfterPlace As Boolean
    <UserSetting> Friend Shared gblnEnableMultiLegMWShortcurt As Boolean
    <UserSetting> Friend Shared gblnGeneralOption1 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption2 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption3 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption4 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption5 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption6 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption7 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption8 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption9 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption10 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption11 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption12 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption13 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption14 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption15 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption16 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption17 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption18 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption19 As Boolean
    <UserSetting> Friend Shared gblnGeneralOption20 As Boolean
    <UserSetting> Friend Shared gblnGroupNamePortfolio As Boolean
    <UserSetting> Friend Shared gblnloadSchIntoMarketWatch As Boolean
    <UserSetting> Friend Shared gblnMoveOneClickToTrdTicket As Boolean
    <UserSetting> Friend Shared gblnNewTab As Boolean
    <UserSetting> Friend Shared gblnNewWindowFocus As Boolean
    <UserSetting> Friend Shared gblnSaveLoginIDToCombo As Boolean
    <UserSetting> Friend Shared gblnSavePasswordToControls As Boolean
    <UserSetting> Friend Shared gblnSearchbarInTMC As Boolean
    <UserSetting> Friend Shared gblnSearchFeed As Boolean
    <UserSetting> Friend Shared gblnSearchFeedEX As Boolean
    <UserSetting> Friend Shared gblnSearchIntoMarketWatch As Boolean
    <UserSetting> Friend Shared gblnSearchIntoMarketWatchMW As Boolean
    <UserSetting> Friend Shared gblnShowAllFieldOFS As Boolean
    <UserSetting> Friend Shared gblnShowConfirmation As Boolean
    <UserSetting> Friend Shared gblnShowMsgForExchangeSegment As Boolean
    <UserSetting> Friend Shared gblnShowNetGrossPnL As Boolean
    <UserSetting> Friend Shared gblnShowPopUpWindow As Boolean
    <UserSetting> Friend Shared gblnShowQuote As Boolean
    <UserSetting> Friend Shared gblnTickerSubscribedInMarketWatch As Boolean
    <UserSetting> Friend Shared gblnUserFullName As Boolean
    <UserSetting> Friend Shared AlternateMarketCaptionBackColor As String
    <UserSetting> Friend Shared AlternateWatchlistBackColor As String
    <UserSetting> Friend Shared CAposBackColor As String
    <UserSetting> Friend Shared CircuitBackColor As String
    <UserSetting> Friend Shared ClientFont As String
    <UserSetting> Friend Shared DefaultExchange As String
    <UserSetting> Friend Shared DefaultExFromLst As String
    <UserSetting> Friend Shared DefaultEXTo As String
    <UserSetting> Friend Shared ExchangeWithFO As String
    <UserSetting> Friend Shared FontColor As String
    <UserSetting> Friend Shared ListFont As String
    <UserSetting> Friend Shared MargingPlusBackColor As String
    <UserSetting> Friend Shared MarketCaptionBackColor As String
    <UserSetting> Friend Shared SearchBarcolor As String
    <UserSetting> Friend Shared SearchResultColor As String
    <UserSetting> Friend Shared WatchlistBackColor As String
    <UserSetting> Friend Shared WatchlistFont As String
    <UserSetting> Friend Shared gblnDefaultState As String
    <UserSetting> Friend Shared gblnStartupExchange As String
    <UserSetting> Friend Shared gblnMessageCount As String
    <UserSetting> Friend Shared gstrAddMwNoOfExpiry As String
    <UserSetting> Friend Shared gstrAddmwNoOfStrikePrice As String
    <UserSetting> Friend Shared gstrCorrectionPriceInterval As String
    <UserSetting> Friend Shared gstrCorrectionPriceTick As String
    <UserSetting> Friend Shared gstrDefaultHeaderFont As String
    <UserSetting> Friend Shared gstrGridEditableButtonColor As String
    <UserSetting> Friend Shared gstrGridLockedButtonColor As String
    <UserSetting> Friend Shared gstrMarketWatchContainerHeaderFont As String
    <UserSetting> Friend Shared gstrMarketWatchHeaderFont As String
    <UserSetting> Friend Shared gstrPortfolioHeaderFont As String
    <UserSetting> Friend Shared gstrRiskMgmntBuyValueColor As String
    <UserSetting> Friend Shared gstrRiskMgmntNetValueColor As String
    <UserSetting> Friend Shared gstrRiskMgmntProfitColor As String
    <UserSetting> Friend Shared gstrRiskMgmntSaleValueColor As String
    <UserSetting> Friend Shared gintChildRowColor As String
    <UserSetting> Friend Shared gintColorMapping As String
    <UserSetting> Friend Shared gintGridBackColor As String
    <UserSetting> Friend Shared gintGridForeColor As String
    <UserSetting> Friend Shared gintGroupRowColor As String
    <UserSetting> Friend Shared gintNegativeColor As String
    <UserSetting> Friend Shared gintPositiveColor As String
    <UserSetting> Friend Shared gintSymbolForeColor As String
    <UserSetting> Friend Shared GetCurrentExchange As String
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so it is written on every save even when no
    ''' sub-user was chosen.
    ''' </summary>
    <UserSetting> Friend Shared gstrSubUserId As String = ""
    <UserSetting> Friend Shared ClientBuyBackColor As String
    <UserSetting> Friend Shared ClientSellBackColor As String
    <UserSetting> Friend Shared ClientPriceBackColor As String
    <UserSetting> Friend Shared ClientQtyBackColor As String
    ''' <summary>
    ''' Read back through Convert.ChangeType. A stored value that is not a whole number within the
    ''' range of Long throws rather than being ignored.
    ''' </summary>
    <UserSetting> Friend Shared MaxOrderQuantity As Long
    ''' <summary>
    ''' Integer, so a stored value above Int32.MaxValue, such as "3000000000", throws an
    ''' OverflowException during InitializeSettings.
    ''' </summary>
    <UserSetting> Friend Shared MaxOrderValue As Integer
    <UserSetting> Friend Shared MessageBoxFontSize As Integer
    <UserSetting> Friend Shared gintKeyMappingsIntegerType As Integer
    ''' <summary>
    ''' Written and read with the invariant culture, so 0.5 is kept as "0.5" and reads back as 0.5
    ''' even where the machine culture uses a comma decimal separator.
    ''' </summary>
    <UserSetting> Friend Shared gdecMinLotForEQ As Decimal

    Private Shared Function SettingFields() As IEnumerable(Of Reflection.FieldInfo)
        ' Reflects the type on every call. It finds static fields declared on frmUserSettings,
        ' both Friend and Public, that carry UserSettingAttribute. Fields of the nested classes
        ' and all properties are not included. GetFields returns fields in no set order.
        Return GetType(frmUserSettings).GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Where(Function(f) f.IsDefined(GetType(UserSettingAttribute), False))
    End Function

    ''' <summary>Reads the window's settings that the user's settings hold; the others keep their values.</summary>
    Private Sub InitializeSettings()
        ' Each marked field is looked up by its own name. A key the store does not return,
        ' signalled by Nothing, leaves the field at its initial or last value.
        For Each lobjField As Reflection.FieldInfo In SettingFields()
            ' Reads by key alone through gobjSQLLiteUserScreenFieldsCon, so the connection must be
            ' open before the window loads its settings.
            Dim lstrValue As String = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, lobjField.Name, Nothing)
            ' Converts the stored text to the field's type with the invariant culture. For
            ' example, "True" becomes True for AllowZoom and "12" becomes 12 for
            ' MessageBoxFontSize. Text that does not convert, such as "" for a Boolean, throws and
            ' ends the loop, leaving the remaining fields unread.
            If lstrValue IsNot Nothing Then lobjField.SetValue(Nothing, Convert.ChangeType(lstrValue, lobjField.FieldType, Globalization.CultureInfo.InvariantCulture))
        Next
    End Sub

    ''' <summary>
    ''' Saves the user's settings: the window's own under their names, and those the program keeps
    ''' (the market watch, market by price and ticker settings among them) through the program's save.
    ''' </summary>
    Private Sub SaveWatchListSettings()
        ' Writes the window's own fields before calling SaveUserSettings, so the store holds the
        ' current field values by the time the program-wide save runs.
        For Each lobjField As Reflection.FieldInfo In SettingFields()
            Dim lobjValue As Object = lobjField.GetValue(Nothing)
            If lobjValue IsNot Nothing Then UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, lobjField.Name, Convert.ToString(lobjValue, Globalization.CultureInfo.InvariantCulture))
        Next
        ' Runs after the loop, so the program-wide save still happens even when every field was
        ' skipped.
        SaveUserSettings()
    End Sub

    Private Sub SaveBookSpreadsheetSettings()
        ' Saving book or spreadsheet settings writes exactly the same data as the watch list save.
        SaveWatchListSettings()
    End Sub

    Private Sub SetClientBuyBackColor(ByVal pstrColor As String)
        ' Only updates the shared field. The colour reaches the store at the next
        ' SaveWatchListSettings.
        ClientBuyBackColor = pstrColor
    End Sub
    Private Sub SetClientSellBackColor(ByVal pstrColor As String)
        ClientSellBackColor = pstrColor
    End Sub
    Private Sub SetClientPriceBackColor(ByVal pstrColor As String)
        ClientPriceBackColor = pstrColor
    End Sub
    Private Sub SetClientQtyBackColor(ByVal pstrColor As String)
        ClientQtyBackColor = pstrColor
    End Sub

    ''' <summary>The screens' message box, under this window's name for it.</summary>
    Private Sub NotifyErrorToUser(ByVal pobjOwner As Form, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pobjIcon As MessageBoxIcon)
        ' The title is passed as both the title and the heading, so this overload shows the same
        ' text in both places.
        ShowMessage(pobjOwner, pstrText, pstrTitle, pstrTitle, pobjIcon)
    End Sub
    Private Sub NotifyErrorToUser(ByVal pobjOwner As Form, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pstrHeading As String, ByVal pobjIcon As MessageBoxIcon)
        ShowMessage(pobjOwner, pstrText, pstrTitle, pstrHeading, pobjIcon)
    End Sub

    ''' <summary>
    ''' The key of the order settings of an exchange, market and side, as the program keys them
    ''' ("exchange|market|side"); the default of each is the program's -9, any.
    ''' </summary>
    Private Shared Function FillOrdSettingsForExchange(ByVal ParamArray pstrParts() As String) As String
        ' Joins the parts with "|" and swaps any part equal to fn.StrDefault for "-9". For
        ' example, ("A", fn.StrDefault, "B") gives "A|-9|B". No parts give an empty string, and
        ' parts are not trimmed or checked for "|".
        Return String.Join("|", pstrParts.Select(Function(p) If(p = fn.StrDefault, "-9", p)))
    End Function

    ''' <summary>The states a window opens in.</summary>
    Private Shared Sub FillDefaultStateCombo(ByVal pcboStates As ComboBox)
        ' Cleared first so that calling this again does not list the states twice.
        pcboStates.Items.Clear()
        ' Enum.GetNames orders names by underlying value, so an item's index equals its
        ' FormWindowState value: Normal is 0, Minimized is 1 and Maximized is 2.
        pcboStates.Items.AddRange([Enum].GetNames(GetType(FormWindowState)))
    End Sub

    ''' <summary>The order settings' default state list.</summary>
    Private Sub fillOrdSettingComboforCOP()
        ' Only fills cmpDefaultState. Any existing selection is lost because the items are
        ' cleared.
        FillDefaultStateCombo(cmpDefaultState)
    End Sub

    ''' <summary>
    ''' The window's layout: its tabs (the settings, the market watch colours and the ADM settings,
    ''' which the load removes), each control that the code works with on them, by its name (the
    ''' colour buttons and swatches with the market watch colours, the others with the settings),
    ''' and the OK and Cancel buttons below. A control's text is its name; the screen's texts are
    ''' not in the tree.
    ''' </summary>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        chkOpenInTab = New GUI.cmpCheckbox
        chkFastOrderEntry = New GUI.cmpCheckbox
        butOK = New GUI.cmpButton With {.Text = "OK", .Dock = DockStyle.Right}
        butCancel = New GUI.cmpButton With {.Text = "Cancel", .Dock = DockStyle.Right}
        AddHandler butCancel.Click, AddressOf btnCancel_Click
        Dim lpnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        lpnlButtons.Controls.AddRange(New Control() {butOK, butCancel})
        tcUserSettings.Dock = DockStyle.Fill
        Dim lobjPages As New Dictionary(Of TabPage, FlowLayoutPanel)
        For Each lobjPage As TabPage In {tpSettings, tpMWColors, tpADMSetting}
            lobjPage.Text = lobjPage.Name
            lobjPages(lobjPage) = New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
            lobjPage.Controls.Add(lobjPages(lobjPage))
            tcUserSettings.TabPages.Add(lobjPage)
        Next
        For Each lobjField As Reflection.FieldInfo In GetType(frmUserSettings).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim lobjControl As Control = TryCast(lobjField.GetValue(Me), Control)
            If lobjControl Is Nothing OrElse lobjControl.Parent IsNot Nothing OrElse TypeOf lobjControl Is TabPage OrElse lobjControl Is tcUserSettings Then Continue For
            lobjControl.Name = lobjField.Name.TrimStart("_"c)
            If TypeOf lobjControl Is ButtonBase OrElse TypeOf lobjControl Is Label Then lobjControl.Text = lobjControl.Name
            If TypeOf lobjControl Is ButtonBase Then lobjControl.AutoSize = True
            If TypeOf lobjControl Is Panel Then lobjControl.Size = New Size(24, 16)
            Dim lblnColour As Boolean = lobjControl.Name.StartsWith("cmd") OrElse lobjControl.Name.StartsWith("pnlColor") OrElse lobjControl.Name.StartsWith("pnlClient")
            lobjPages(If(lblnColour, tpMWColors, tpSettings)).Controls.Add(lobjControl)
        Next
        Me.Controls.Add(tcUserSettings)
        Me.Controls.Add(lpnlButtons)
        Me.Size = New Size(900, 600)
        Me.Text = Me.Name
    End Sub

    ''' <summary>The session's exchanges.</summary>
    Private Shared Sub FillStartupExchangeCombo(ByVal pcboExchanges As ComboBox)
        ' The exchange list comes from gobjUtilityEMS, which must be set up before this runs.
        gobjUtilityEMS.FillExchangeCombo(pcboExchanges, False)
    End Sub


    Friend Shared Sub BindFormList(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared BOLT As Object

    Friend Shared cbActivateScripAlert As Object

    Friend Shared cbScripAlertAudible As Object

    Friend Shared Sub chcExchange(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub chcInstruments(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared colDia As Object

    Friend Shared CommonGUI As Object

    Friend Shared CurrentUser As Object

    Friend Shared DefaultOrderSettingsKey As Object

    Friend Shared Sub FillCommonOrdSettingsUC(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillDefaultHideTradeQty(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillDefaultOrdType(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillDefaultPrice(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillDefaultQty(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillKeyMapCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillMultiLegAltKeyCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillMultiLegHotKeyCombo(ByVal ParamArray args() As Object)
    End Sub


    Friend Shared Sub FillSelectedOrderSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillVsColorCombobox(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub GenerateUserSettingsFile(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared gs_strSeriesOrder As Object

    Friend Shared gv_strMsgBoardFont As String

    Friend Shared highlightgroupbox As Object

    Friend Shared HoverColorB As Object

    Friend Shared HoverColorG As Object

    Friend Shared HoverColorR As Object

    Friend Shared Function isSupportedFont(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Function isValidFont(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Sub mn_LoadUserIDsAndPasswords(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>
    ''' Its value is its own name, like the constants above it.
    ''' </summary>
    Friend Const MSG_CSTM As String = "MSG_CSTM"

    Friend Shared rdoGTCOptnDminCnfgOutsd_Mkt_WrnngMsg As Object

    Friend Shared rdoMrktWtchMqt As Object

    Friend Shared rdoMrktWtchPltfrm As Object

    Friend Shared rdoMrktWtchUsr As Object

    Friend Shared Sub refreshColorSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub ResetEventListWindowSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub ResetUserSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared ResourceCommon As Object

    Friend Shared rowDataSample1 As Object

    Friend Shared rowDataSample2 As Object

    Friend Shared rowDataSample3 As Object

    Friend Shared rowDataSample4 As Object

    Friend Shared Sub SaveLoginDefaultPortfolio(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SaveNotification(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SaveOrderSetting(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SavePortfolioSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetDetachIconVisibility(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>Shows the text in the screen's status strip.</summary>
    Friend Sub SetStatusMessage(ByVal pstrMessage As String)
        ' Replaces the status text rather than adding to it, so each message hides the one before.
        sbarTotal.Text = pstrMessage
    End Sub

    Friend Shared strColorUserSettings As String

    ''' <summary>
    ''' Created when the field is initialised, and, like the other control fields, has no parent
    ''' yet. The layout loop therefore puts it on tpSettings.
    ''' </summary>
    Friend WithEvents TxtMessageCount As New GUI.cmpTextbox

End Class
