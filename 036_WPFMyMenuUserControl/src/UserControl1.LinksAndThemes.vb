' Configures the ribbon menu shell at run time: it builds link and window entries, swaps the
' ribbon and application-menu styles for named themes, and shows or hides menu items and tabs from
' flags, member-type strings and login details passed in by the caller. Theme changes come either
' from the private handlers, which also raise ApplyTheme_Clicked with the theme name, or from
' setTheme, which applies the same styles without raising it. Several visibility methods write the
' same items (mntAdmin, tabAdmin, mntViewMTMUser, rmExchLimitExchPos and the RMS/margin limits),
' so whichever runs last wins and the caller's call order decides the final menu. Inputs are
' upper-cased before being compared with StringTable values, so those values only match if they
' are upper case.
Option Strict Off
Option Explicit On

Imports System.Windows
Imports VB = Microsoft.VisualBasic
Imports Utilities.UTILFUN
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Constants
Imports System.Windows.Controls
Imports StringResources


Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl


    Private Sub OnHamburgerChanged(ByVal sender As Object, ByVal e As DependencyPropertyChangedEventArgs)
    End Sub


    ''' <summary>
    ''' Adds a link entry to mntUsefulLinks, with the URL kept in Tag for the click handler. Each link
    ''' gets its own context menu holding a remove entry. Names are not checked, so adding the same
    ''' link twice gives two entries.
    ''' </summary>
    Public Sub AddUsefullLinks(ByVal pstrLinkName As String, ByVal pstrLinkUrl As String)

        Dim lobjMI As New RibbonApplicationMenuItem
        lobjMI.Header = pstrLinkName
        lobjMI.IsCheckable = True
        lobjMI.Tag = pstrLinkUrl
        Dim lobjCtxMnu As New RibbonContextMenu
        Dim lobjMU As New RibbonMenuItem
        lobjMU.Name = StringTable.RemoveLinkMenuName()
        lobjMU.Header = StringTable.RemoveLinkMenuHeader()
        AddHandler lobjMU.Click, AddressOf mnuRemoveQuickLink_Click
        lobjCtxMnu.Items.Add(lobjMU)
        lobjMI.ContextMenu = lobjCtxMnu
        AddHandler lobjMI.Click, AddressOf NewLink_onClicked

        ' Links get focus when ShowHideExchLimitMenu moves focus onto the first entry of
        ' mntUsefulLinks.
        AddHandler lobjMI.GotFocus, AddressOf LinkButton_GotFocus

        ' Entries appear in call order, so the first link added is the one that
        ' ShowHideExchLimitMenu focuses.
        mntUsefulLinks.Items.Add(lobjMI)

    End Sub


    ''Windows in ApplicationMenuItems
    Public Sub AddOpenWindows(ByVal pstrWindowName As String, ByVal pstrHeader As String)
        ' _menuItems is the duplicate guard keyed by window name: a second call with the same name
        ' exits here even if the header differs. The name is recorded before the item is built.
        If _menuItems.Contains(pstrWindowName) Then Exit Sub
        _menuItems.Add(pstrWindowName)
        Dim lobjRibMenuItem As New RibbonApplicationMenuItem
        lobjRibMenuItem.Header = pstrHeader
        ' The window name is also the element Name, so it must be a valid WPF element name; Tag
        ' carries the same string for the click handler.
        lobjRibMenuItem.Name = pstrWindowName
        lobjRibMenuItem.IsCheckable = True
        lobjRibMenuItem.Tag = pstrWindowName
        lobjRibMenuItem.ContextMenu = Nothing
        AddHandler lobjRibMenuItem.Click, AddressOf WindowActivateButton_onClicked

    End Sub


    ''' <summary>
    ''' Worked example: pintWidth 1000 gives ribbon and gallery 1080, and ApplyTheme 930 minus four
    ''' times the remove button's ActualWidth, so 770 if that button is 40 wide. ActualWidth is 0
    ''' before the first layout pass. A negative result is rejected by WPF's Width validation, so
    ''' pintWidth must exceed 70 plus four button widths.
    ''' </summary>
    Public Sub setwidth(ByVal pintWidth As Integer)

        Me.MyRibbon.Width = pintWidth + 80
        Me.wr_gallery.Width = pintWidth + 80
        Me.ApplyTheme.Width = pintWidth - 70 - 4 * Me.rmRemoveOpenWindows.ActualWidth
    End Sub

    ''' <summary>
    ''' FindResource throws ResourceNotFoundException if the key is missing. TryCast gives Nothing
    ''' when the resource is not a Style, which clears the style instead of failing. Black_Chk and
    ''' Silver_Chk follow the same pattern.
    ''' </summary>
    Private Sub Blue_Chk()

        Dim lobjStyle = TryCast(Me.FindResource(StringTable.BlueRibbonStyleKey()), Style)
        Me.MyRibbon.Style = lobjStyle

        Dim styleApp = TryCast(Me.FindResource(StringTable.BlueAppMenuStyleKey()), Style)
        Me.rAppMenu.Style = styleApp

        Me.ApplyTheme.Foreground = New Media.SolidColorBrush(Media.Colors.White)
        ' Listeners get the theme name only after both styles and the foreground are applied.
        RaiseEvent ApplyTheme_Clicked(StringTable.BlueThemeName())


    End Sub

    Private Sub Black_Chk()

        Dim lobjStyle = TryCast(Me.FindResource(StringTable.BlackRibbonStyleKey()), Style)
        Me.MyRibbon.Style = lobjStyle

        Dim styleApp = TryCast(Me.FindResource(StringTable.BlackAppMenuStyleKey()), Style)
        Me.rAppMenu.Style = styleApp

        Me.ApplyTheme.Foreground = New Media.SolidColorBrush(Media.Colors.White)
        RaiseEvent ApplyTheme_Clicked(StringTable.BlackThemeName())

    End Sub

    Private Sub Silver_Chk()


        Dim lobjStyle = TryCast(Me.FindResource(StringTable.SilverRibbonStyleKey()), Style)
        Me.MyRibbon.Style = lobjStyle

        Dim styleApp = TryCast(Me.FindResource(StringTable.SilverAppMenuStyleKey()), Style)
        Me.rAppMenu.Style = styleApp

        Me.ApplyTheme.Foreground = New Media.SolidColorBrush(Media.Colors.White)
        RaiseEvent ApplyTheme_Clicked(StringTable.SilverThemeName())

    End Sub
    ''' <summary>
    ''' Setting Style to Nothing drops the explicit style, so the controls fall back to their
    ''' default look; the foreground turns black to stay readable on it.
    ''' </summary>
    Private Sub DefaultBtn_Click()
        Me.MyRibbon.Style = Nothing
        Me.rAppMenu.Style = Nothing
        Me.ApplyTheme.Foreground = New Media.SolidColorBrush(Media.Colors.Black)
        RaiseEvent ApplyTheme_Clicked(StringTable.DefaultThemeName())
    End Sub
    ''' <summary>
    ''' Applies the same styles as the private handlers but raises no ApplyTheme_Clicked. Nothing,
    ''' empty or all-space input changes nothing at all, while any other unknown name resets to the
    ''' default look.
    ''' </summary>
    Public Sub setTheme(ByVal pstrTheme As String)

        Dim lobjStyle As Style
        Dim styleApp As Style

        If Not pstrTheme Is Nothing AndAlso pstrTheme.Trim.Length > 0 Then
            ' Only ToUpper is applied here, not Trim, so "blue" matches the blue theme if
            ' BlueThemeName is upper case, but " blue" with a leading space falls to the default
            ' branch.
            If pstrTheme.ToUpper = StringTable.BlueThemeName() Then

                lobjStyle = TryCast(Me.FindResource(StringTable.BlueRibbonStyleKey()), Style)
                Me.MyRibbon.Style = lobjStyle

                styleApp = TryCast(Me.FindResource(StringTable.BlueAppMenuStyleKey()), Style)
                Me.rAppMenu.Style = styleApp

                Me.ApplyTheme.Foreground = New Media.SolidColorBrush(Media.Colors.White)
            ElseIf pstrTheme.ToUpper = StringTable.SilverThemeName() Then

                lobjStyle = TryCast(Me.FindResource(StringTable.SilverRibbonStyleKey()), Style)
                Me.MyRibbon.Style = lobjStyle

                styleApp = TryCast(Me.FindResource(StringTable.SilverAppMenuStyleKey()), Style)
                Me.rAppMenu.Style = styleApp

                Me.ApplyTheme.Foreground = New Media.SolidColorBrush(Media.Colors.White)
            ElseIf pstrTheme.ToUpper = StringTable.BlackThemeName() Then

                lobjStyle = TryCast(Me.FindResource(StringTable.BlackRibbonStyleKey()), Style)
                Me.MyRibbon.Style = lobjStyle

                styleApp = TryCast(Me.FindResource(StringTable.BlackAppMenuStyleKey()), Style)
                Me.rAppMenu.Style = styleApp

                Me.ApplyTheme.Foreground = New Media.SolidColorBrush(Media.Colors.White)
            Else
                Me.MyRibbon.Style = Nothing
                Me.rAppMenu.Style = Nothing
                Me.ApplyTheme.Foreground = New Media.SolidColorBrush(Media.Colors.Black)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Collapsed also removes the item from layout, unlike Hidden, so the menu closes up around it.
    ''' </summary>
    Public Sub EnableDisableTouchline(ByVal lblUsingLocalMW As Boolean)
        If lblUsingLocalMW = True Then
            Me.mntFileDownloadTouchLineScripts.Visibility = Windows.Visibility.Visible
        Else
            Me.mntFileDownloadTouchLineScripts.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    Public Sub EnableDisableInstitutionalTrades(ByVal gstrExchLimitMemType As String)
        ' The value is trimmed and upper-cased, so " corporate " matches the corporate type. A
        ' Nothing argument throws NullReferenceException at Trim.
        If (gstrExchLimitMemType.Trim().ToUpper() = StringTable.MemberTypeCorporate() OrElse gstrExchLimitMemType.Trim().ToUpper() = StringTable.MemberTypeMember()) Then
            Me.mntViewInstitutionalTrades.Visibility = Windows.Visibility.Visible
        Else
            Me.mntViewInstitutionalTrades.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    Public Sub EnableDisableZALRORO(ByVal gblnZALROROAll As Boolean, ByVal gblnZALROROSelf As Boolean)
        ' Either flag alone is enough to show the summary entry.
        If gblnZALROROAll = True OrElse gblnZALROROSelf = True Then
            Me.mntViewZALROROSummary.Visibility = Windows.Visibility.Visible
        Else
            Me.mntViewZALROROSummary.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub


    Public Sub EnableDisableMenuBasedOnMemberType()
        ' Takes no input and always hides the entry; nothing in this class shows it again.
        Me.rmMainMenuAddAdmin.Visibility = Windows.Visibility.Collapsed
    End Sub

    Public Sub EnableDisableAdmin(ByVal isVisible As Boolean)

        ' The menu entry and its ribbon tab are always toggled together so the two stay
        ' consistent.
        If isVisible Then
            Me.mntAdmin.Visibility = Windows.Visibility.Visible
            Me.tabAdmin.Visibility = Windows.Visibility.Visible
        Else
            Me.mntAdmin.Visibility = Windows.Visibility.Collapsed
            Me.tabAdmin.Visibility = Windows.Visibility.Collapsed
        End If


    End Sub


    Public Sub EnableDisableSLBNEWTRADEDWD(ByVal isVisible As Boolean)

        If isVisible Then
            Me.mntViewNEWTRADEDWD.Visibility = Windows.Visibility.Visible
        Else
            Me.mntViewNEWTRADEDWD.Visibility = Windows.Visibility.Collapsed
        End If


    End Sub

    Public Sub EnableDisableEmployee(ByVal isVisible As Boolean)

        If isVisible Then
            Me.mntEmployee.Visibility = Windows.Visibility.Visible
            Me.tabEmployee.Visibility = Windows.Visibility.Visible
        Else
            Me.mntEmployee.Visibility = Windows.Visibility.Collapsed
            Me.tabEmployee.Visibility = Windows.Visibility.Collapsed
        End If

    End Sub

    ''' <summary>
    ''' Only hides; showing these two entries again is left to other code.
    ''' </summary>
    Public Sub DisableMenusWhenIVRS()
        Me.rmMainMenuClientTree.Visibility = Windows.Visibility.Collapsed
        Me.rmMainMenuSearch.Visibility = Windows.Visibility.Collapsed
    End Sub


    Public Sub EnableDisableMenusWhenNCDEXPresent(ByRef gobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS)

        ' Each exchange-limit entry follows its own IsValidExchange check, so entries for
        ' exchanges the user lacks are collapsed.
        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) Then
            Me.rmMainMenuZALVITROLimit.Visibility = Windows.Visibility.Visible
        Else
            Me.rmMainMenuZALVITROLimit.Visibility = Windows.Visibility.Collapsed
        End If
        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) Then
            Me.rmMainMenuNSELimit.Visibility = Windows.Visibility.Visible
        Else
            Me.rmMainMenuNSELimit.Visibility = Windows.Visibility.Collapsed
        End If

        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) OrElse gobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) Then
        End If
        ' The commodity and currency entries need both the exchange and the market to be valid;
        ' NCDEX alone without the commodities market keeps the entry hidden.
        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE) Then
            Me.rmMainMenuCDSLNCDEXFOLIMIT.Visibility = Windows.Visibility.Visible
        Else
            Me.rmMainMenuCDSLNCDEXFOLIMIT.Visibility = Windows.Visibility.Collapsed
        End If
        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE) Then
            Me.rmMainMenuCDSLNMCEFOLIMIT.Visibility = Windows.Visibility.Visible
        Else
            Me.rmMainMenuCDSLNMCEFOLIMIT.Visibility = Windows.Visibility.Collapsed
        End If
        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_CURRENCY_VALUE) Then
            Me.rmMainMenuCDSLCURRENCIES.Visibility = Windows.Visibility.Visible
        Else
            Me.rmMainMenuCDSLCURRENCIES.Visibility = Windows.Visibility.Collapsed
        End If
        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) AndAlso gobjUtilityEMS.IsValidMarket(Constants.General.MKT_DERIVATIVE_VALUE) Then
        End If

        ' The NSE and BSE options entries share one segment check and are always shown or hidden
        ' as a pair.
        If gobjUtilityEMS.IsValidSegment(Constants.General.SGT_OPTIONS_VALUE) Then
            Me.rmMainMenuNSEOPTIONSLIMIT.Visibility = Windows.Visibility.Visible
            Me.rmMainMenuBSEOPTIONSLIMIT.Visibility = Windows.Visibility.Visible
        Else
            Me.rmMainMenuNSEOPTIONSLIMIT.Visibility = Windows.Visibility.Collapsed
            Me.rmMainMenuBSEOPTIONSLIMIT.Visibility = Windows.Visibility.Collapsed
        End If
        ' These four are shown on every call, so calling this after
        ' EnableDisableMenusExchLimitMemTypeC undoes its hiding of them.
        Me.rmMainMenuNSERMSLIMIT.Visibility = Windows.Visibility.Visible
        Me.rmMainMenuBSERMSLIMIT.Visibility = Windows.Visibility.Visible
        Me.rmMainMenuNSEMARGINLIMIT.Visibility = Windows.Visibility.Visible
        Me.rmMainMenuBSEMARGINLIMIT.Visibility = Windows.Visibility.Visible

    End Sub


    ''' <summary>
    ''' rmMainMenuCDSLBSEFOLIMIT is hidden here and EnableDisableMenusWhenNCDEXPresent never shows
    ''' it again. The other four stay hidden only if this runs after that method.
    ''' </summary>
    Public Sub EnableDisableMenusExchLimitMemTypeC()
        Me.rmMainMenuCDSLBSEFOLIMIT.Visibility = Windows.Visibility.Collapsed
        Me.rmMainMenuNSERMSLIMIT.Visibility = Windows.Visibility.Collapsed
        Me.rmMainMenuBSERMSLIMIT.Visibility = Windows.Visibility.Collapsed
        Me.rmMainMenuNSEMARGINLIMIT.Visibility = Windows.Visibility.Collapsed
        Me.rmMainMenuBSEMARGINLIMIT.Visibility = Windows.Visibility.Collapsed

    End Sub


    Public Sub RuntimeNamingOfMenus(ByRef gobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS)


        ' The header is the exchange display string from UtilityEMS plus the shared suffix, so the
        ' entry names follow whatever exchange names the helper returns.
        Me.rmMainMenuZALVITROLimit.Header = gobjUtilityEMS.GetExchangeString(Constants.General.EX_ZALVITRO_VALUE) & StringTable.LimitMenuSuffix()
        Me.rmMainMenuNSELimit.Header = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NSE_VALUE) & StringTable.LimitMenuSuffix()

    End Sub


    Public Sub EnableDisableSetting(ByVal gblnProfiles As Boolean, ByVal gblnRolesAndActions As Boolean)

        ' Settings visibility follows the profiles flag alone.
        If gblnProfiles = True Then
            Me.rmMainMenuSettings.Visibility = Windows.Visibility.Visible
        Else
            Me.rmMainMenuSettings.Visibility = Windows.Visibility.Collapsed
        End If

        If gblnRolesAndActions = True Then
            Me.mntAdminRolesAndActions.Visibility = Windows.Visibility.Visible
            Me.rmRolesAndActions.Visibility = Windows.Visibility.Visible
        Else
            ' With the roles flag off, only non-administrators lose these entries; for an
            ' administrator their current visibility is left as it was, not forced visible.
            If UtilityLoginDetails.GETInstance.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                Me.mntAdminRolesAndActions.Visibility = Windows.Visibility.Collapsed
                Me.rmRolesAndActions.Visibility = Windows.Visibility.Collapsed
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows mntViewMTMUser only for a non-member with sub-users when the exchange-limit feature
    ''' is on, then lets the role checks below adjust PROSET.
    ''' </summary>
    Public Sub ShowHideMTMBlockedUsers(ByVal pblnHasSubUsers As Boolean, ByVal gblnIS_USE As Boolean, ByVal gstrExchLimitMemType As String, ByVal gobjUtilityLoginDetails As UtilityLoginDetails, ByVal gstrExchLimitTrdCd As String)

        ' MULTIPLE EXCHANGE OP.Limit enhancement

        If gblnIS_USE = True Then
            ' Only non-member types go on to the sub-user check; the member type always hides the
            ' entry here.
            If UCase(gstrExchLimitMemType) <> StringTable.MemberTypeMember() Then
                If pblnHasSubUsers Then
                    ' A non-member with sub-users also gets the admin menu and tab shown.
                    Me.mntAdmin.Visibility = Windows.Visibility.Visible
                    Me.tabAdmin.Visibility = Windows.Visibility.Visible
                    Me.mntViewMTMUser.Visibility = Windows.Visibility.Visible
                Else
                    Me.mntViewMTMUser.Visibility = Windows.Visibility.Collapsed
                End If
            Else
                Me.mntViewMTMUser.Visibility = Windows.Visibility.Collapsed
            End If

        Else
            Me.mntViewMTMUser.Visibility = Windows.Visibility.Collapsed

        End If

        ' The login-id test concatenates member type and trader code, e.g. type "AB" and code "77"
        ' match login "AB77". This comparison is case-sensitive, unlike the upper-cased one in
        ' ShowHideExchLimitMenu.
        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType & gstrExchLimitTrdCd Then
            Me.mntAdmin.Visibility = Windows.Visibility.Visible
            Me.tabAdmin.Visibility = Windows.Visibility.Visible

        Else
            ' Only employees lose the admin menu here; other non-admin user types keep whatever
            ' visibility earlier calls set.
            If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE Then
                Me.mntAdmin.Visibility = Windows.Visibility.Collapsed
                Me.tabAdmin.Visibility = Windows.Visibility.Collapsed
            End If

        End If

        'If a client logs in as MTM admin, he should be able to see his 'Trader' menu
        If (gobjUtilityLoginDetails.MTMAdmin = StringTable.MtmAdminVisibleValue()) Then
            ' This check runs last, so it alone decides mntViewMTMUser. The branches above only
            ' leave their PROSET changes in effect.
            Me.mntViewMTMUser.Visibility = Windows.Visibility.Visible
        Else
            Me.mntViewMTMUser.Visibility = Windows.Visibility.Collapsed

        End If


    End Sub

    ''' <summary>
    ''' Does nothing to the exchange-limit entries unless pblnIS_USE is True and pblnDynamicmenu is
    ''' False, but the focus steps at the end run on every call.
    ''' </summary>
    Public Sub ShowHideExchLimitMenu(ByVal pblnDynamicmenu As Boolean, ByVal pblnShowExchLimit As Boolean, ByVal pblnIS_USE As Boolean, ByVal gstrExchLimitMemType As String, ByVal pobjUtilityLoginDetails As UtilitiesHelper.UtilityLoginDetails, ByVal gstrExchLimitTrdCd As String)

        ' MULTIPLE EXCHANGE OP.Limit enhancement

        If pblnIS_USE = True Then
            If pblnDynamicmenu = False Then
                Dim lstrStatic As String
                ' Member type plus trader code forms the login id expected for the corporate user,
                ' compared case-insensitively below.
                lstrStatic = gstrExchLimitMemType & gstrExchLimitTrdCd

                ' Only the exchange-limit entry is hidden here; rmExchLimitExchPos keeps its prior
                ' state.
                If pblnShowExchLimit = False Then
                    Me.mntAdminExchangeLimit.Visibility = Windows.Visibility.Collapsed
                Else
                    If VB.UCase(gstrExchLimitMemType) = StringTable.MemberTypeMember() Then
                        Dim lintcount As Integer

                        For lintcount = 0 To Me.mntAdmin.Items.Count - 1
                            ' Sets the property named by StringTable.MenuItemStateProperty on
                            ' every PROSET child through late binding. A child without that
                            ' property throws MissingMemberException. The loop must run before the
                            ' next line so that mntAdminProfiles ends up visible among the hidden
                            ' children.
                            CallByName(Me.mntAdmin.Items(lintcount), StringTable.MenuItemStateProperty(), CallType.Let, Windows.Visibility.Collapsed)
                        Next

                        ' Only Profiles comes back among the hidden admin children, together with
                        ' the exchange-limit entry that is shown below with the member header.
                        Me.mntAdminProfiles.Visibility = Windows.Visibility.Visible
                        Me.mntAdmin.Visibility = Windows.Visibility.Visible
                        Me.tabAdmin.Visibility = Windows.Visibility.Visible
                        Me.mntAdminExchangeLimit.Visibility = Windows.Visibility.Visible
                        Me.mntAdminExchangeLimit.Header = StringTable.ExchLimitHeaderMember()
                        Me.rmExchLimitExchPos.Visibility = Windows.Visibility.Visible
                    Else
                        ' gstrExchLimitMemType.Length condition is added
                        If ((VB.UCase(gstrExchLimitMemType) = StringTable.MemberTypeTrader()) OrElse (gstrExchLimitMemType.Length = 0)) AndAlso (pobjUtilityLoginDetails.UserLoginId = gstrExchLimitTrdCd) Then

                        Else
                            ' A corporate user whose login equals type plus code gets the admin
                            ' menu, tab, exchange-limit entry with the corporate header and the
                            ' position entry.
                            If (VB.UCase(gstrExchLimitMemType) = StringTable.MemberTypeCorporate()) AndAlso (VB.UCase(pobjUtilityLoginDetails.UserLoginId) = VB.UCase(lstrStatic)) Then
                                Me.mntAdmin.Visibility = Windows.Visibility.Visible
                                Me.tabAdmin.Visibility = Windows.Visibility.Visible
                                Me.mntAdminExchangeLimit.Visibility = Windows.Visibility.Visible
                                Me.mntAdminExchangeLimit.Header = StringTable.ExchLimitHeaderCorporate()
                                Me.rmExchLimitExchPos.Visibility = Windows.Visibility.Visible
                            Else
                                ' All other users lose both the exchange-limit entry and the
                                ' position entry.
                                Me.mntAdminExchangeLimit.Visibility = Windows.Visibility.Collapsed
                                Me.rmExchLimitExchPos.Visibility = Windows.Visibility.Collapsed
                            End If

                        End If
                    End If

                End If
            End If
        End If

        'show or hide based on the role of LOGIN user
        If pobjUtilityLoginDetails IsNot Nothing AndAlso (pobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse pobjUtilityLoginDetails.HasSubUsers = True) Then
        End If

        'to fix the context menu focus when shown due to rightclick
        Me.Focusable = True
        ' Each Focus call moves keyboard focus in turn, so after the sequence focus rests on the
        ' first link if there is one, otherwise on mntUsefulLinks. Focus fails on an element that
        ' is not focusable, which is why Focusable is set first.
        Me.Focus()
        MyRibbon.Focus()
        mntUsefulLinks.Focusable = True
        mntUsefulLinks.Focus()

        Me.Focusable = True
        ''to fix the context menu focus when shown due to rightclick
        If mntUsefulLinks.Items.Count > 0 Then
            ' Entries added by AddUsefullLinks are RibbonApplicationMenuItem controls, so the cast
            ' holds for them.
            CType(mntUsefulLinks.Items(0), Control).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Works only for static menus, and here the work is done when pblnIS_USE is False, the
    ''' opposite of ShowHideExchLimitMenu.
    ''' </summary>
    Public Sub ShowHideExchangeReportMenu(ByVal pblnDynamicmenu As Boolean, ByVal pblnShowExchLimit As Boolean, ByVal pblnIS_USE As Boolean, ByVal gstrExchLimitMemType As String, ByVal pobjUtilityLoginDetails As UtilitiesHelper.UtilityLoginDetails, ByVal gstrExchLimitTrdCd As String)

        If pblnDynamicmenu = False Then
            Dim lstrStatic As String
            ' Same type-plus-code login id as in ShowHideExchLimitMenu, compared
            ' case-insensitively below.
            lstrStatic = gstrExchLimitMemType & gstrExchLimitTrdCd

            ' Exchange reports start hidden in this branch; only the matching-login path below
            ' shows them again.
            If pblnIS_USE = False Then
                Me.mntAdminExchangeReports.Visibility = Windows.Visibility.Collapsed

                '' gstrExchLimitMemType.Length condition is added
                If ((VB.UCase(gstrExchLimitMemType) = StringTable.MemberTypeTrader()) OrElse (gstrExchLimitMemType.Length = 0)) AndAlso (pobjUtilityLoginDetails.UserLoginId = gstrExchLimitTrdCd) Then
                    ' A trader logged in under their own trader code, or a blank member type with
                    ' that code, loses the position entry.
                    Me.rmExchLimitExchPos.Visibility = Windows.Visibility.Collapsed
                ElseIf (VB.UCase(pobjUtilityLoginDetails.UserLoginId) = VB.UCase(lstrStatic)) Then

                    ' For the member type every admin child is reset through late binding first,
                    ' then Profiles alone is made visible.
                    If VB.UCase(gstrExchLimitMemType) = StringTable.MemberTypeMember() Then
                        Dim lintCount As Integer
                        For lintCount = 0 To Me.mntAdmin.Items.Count - 1
                            CallByName(Me.mntAdmin.Items(lintCount), StringTable.MenuItemStateProperty(), CallType.Let, False)
                        Next
                        Me.mntAdminProfiles.Visibility = Windows.Visibility.Visible
                    End If

                    ' The admin menu, tab, position entry and reports are shown for any member
                    ' type whose login matches type plus code.
                    Me.mntAdmin.Visibility = Windows.Visibility.Visible
                    Me.tabAdmin.Visibility = Windows.Visibility.Visible

                    Me.rmExchLimitExchPos.Visibility = Windows.Visibility.Visible
                    Me.mntAdminExchangeReports.Visibility = Windows.Visibility.Visible
                Else
                    Me.rmExchLimitExchPos.Visibility = Windows.Visibility.Collapsed
                End If
            Else
                ' With pblnIS_USE True the position entry is shown and reports hidden for every
                ' user, without checking the login.
                Me.rmExchLimitExchPos.Visibility = Windows.Visibility.Visible
                mntAdminExchangeReports.Visibility = Windows.Visibility.Collapsed
            End If
        End If
    End Sub

    Public Sub EnableDisableReconnect(ByVal pblnIsEnable As Boolean)
        ' Enabled simply mirrors the flag.
        If pblnIsEnable = True Then
            btnreconnectQ.IsEnabled = True
        Else
            btnreconnectQ.IsEnabled = False
        End If
    End Sub

    Public Sub ShowHideMultilegOrder(ByVal pblnIsShow As Boolean)
        ' The multi-leg order entry is collapsed, not just disabled, when the flag is False.
        If pblnIsShow = True Then
            Me.mntOrderEntryMultiLegOrder.Visibility = Windows.Visibility.Visible
        Else
            Me.mntOrderEntryMultiLegOrder.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

End Class
