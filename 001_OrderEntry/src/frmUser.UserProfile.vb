' Manages the user-configuration form's profile editing, child-tab setup, preference checkbox
' rules and mark-to-market admin value, all driven by pipe-delimited server responses read through
' RecordHelper. GenerateUserProfileControls builds one row of label, name textbox and browse
' button for each profile held in _RecordHelper. The Edit handler unlocks those rows, the browse
' buttons route a search-form pick into the clicked row, and SaveProfile posts every row and then
' rebuilds the rows from the server's reply. Tab switches configure each child control once with
' the back-office ids, tracked by the load flags. The same handler points AcceptButton at the
' active tab's default button.
Imports Constants.UserConstants
Imports Constants.UserOrderPreferenctsBean
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Color
Imports System.Windows.Forms
Imports System.Windows.Forms.ListViewItem
Imports Constants
Imports Constants.General
Imports Constants.UserBean
Imports Utilities
Imports Infrastructure
Imports MarketWatch
Imports GUI


Partial Public Class frmUser
    Inherits cmpForm

    ''' <summary>
    ''' Compared with ADD_MODE in SendMTMAdmin to decide whether the saved MTM value is fetched
    ''' again afterwards.
    ''' </summary>
    Private Mode As Long
    ''' <summary>
    ''' When set, the child tabs show their restricted views and the profile tab's Save, Refresh and
    ''' Reset buttons stay disabled.
    ''' </summary>
    Private isStarOneRights As Boolean
    Private userName As String
    ''' <summary>
    ''' Number of parameter slots reserved per profile row in SaveProfile; row i occupies slots i*17
    ''' through i*17+16.
    ''' </summary>
    Private Const PROFILE_FIELD_COUNT As Integer = 17
    Private backOfficeId As String
    Private backOfficeLoginId As String
    ''' <summary>
    ''' These flags mean "configure this tab on its next visit";
    ''' tabUserConfiguration_SelectedIndexChanged clears each one after pushing the ids into the
    ''' child control.
    ''' </summary>
    Private loadUserProfileTab As Boolean
    Private loadTradingRightsTab As Boolean
    Private loadRightsLimitsTab As Boolean
    Private loadMarkToMarketTab As Boolean
    Private profileEditAllowed As Boolean
    Private orderPreferncesTabLoaded As Boolean
    Private dealerCertificateTabLoaded As Boolean
    ''' <summary>
    ''' Row 0 holds the header, where field 2 is the profile count; rows 1 to that count hold one
    ''' profile each, with field 13 the label text and field 14 the profile name.
    ''' </summary>
    Private _RecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Parallel arrays indexed by profile row; GenerateUserProfileControls keeps all three the same
    ''' length as the profile count.
    ''' </summary>
    Private _UserProfileNameLabel As cmpLabel()
    Private _ProfileNameTxt As cmpTextbox()
    Private _ProfileNameBtn As cmpButton()
    Private SearchForm As Search.frmProfileSearch
    ''' <summary>
    ''' Row index of the browse button last clicked, taken from its Tag, so the search result lands
    ''' in the matching textbox.
    ''' </summary>
    Private btnClickedNumber As Integer
    Private _ListView As ListView
    Private _mtmAdmin As String
    Private _arSearchFilters As String()

    ''' <summary>
    ''' Creates controls only for slots that are still Nothing, so calling this again after a
    ''' refresh reuses the existing controls instead of adding duplicates to the tab. It then
    ''' re-applies position, name, text and disabled state to every row.
    ''' </summary>
    Private Sub GenerateUserProfileControls()
        ' A count of 0 gives arrays with upper bound -1, so the loop is skipped and the buttons
        ' sit at y = 100.
        Dim numOfUsers As Integer = Me._RecordHelper.getField(0, 2)
        ReDim Preserve _UserProfileNameLabel(numOfUsers - 1)
        ReDim Preserve _ProfileNameTxt(numOfUsers - 1)
        ReDim Preserve _ProfileNameBtn(numOfUsers - 1)

        For i As Integer = 0 To numOfUsers - 1

            If _UserProfileNameLabel(i) Is Nothing Then
                _UserProfileNameLabel(i) = New cmpLabel(Me.components)
                Me.UserProfileTab.Controls.Add(_UserProfileNameLabel(i))

                _UserProfileNameLabel(i).SkipFontOverride = True
                _UserProfileNameLabel(i).Font = New Font(FontNameClass.fontName, 11, FontStyle.Regular, GraphicsUnit.Pixel)
                _UserProfileNameLabel(i).ForeColor = Color.FromArgb(BasicBackcolorR, BasicBackcolorG, BasicBackcolorB)
                _UserProfileNameLabel(i).Size = New System.Drawing.Size(200, 23)
            End If

            ' Rows are 30 pixels apart starting at y = 100, so row 2 sits at y = 160 with the
            ' label at x 200, the textbox at 400 and the button at 540.
            _UserProfileNameLabel(i).Location = New Point(200, 100 + i * 30)
            _UserProfileNameLabel(i).Name = FlexAccountConstants.LABEL_PREFIX & CStr(i)
            _UserProfileNameLabel(i).TabIndex = 0
            _UserProfileNameLabel(i).Text = Me._RecordHelper.getField(i + 1, 13)

            If _ProfileNameTxt(i) Is Nothing Then
                _ProfileNameTxt(i) = New cmpTextbox(Me.components)
                Me.UserProfileTab.Controls.Add(_ProfileNameTxt(i))

                _ProfileNameTxt(i).BackColor = Color.White
                _ProfileNameTxt(i).BorderStyle = BorderStyle.FixedSingle
                _ProfileNameTxt(i).Font = New Font(FontNameClass.fontName, 11, FontStyle.Regular, GraphicsUnit.Pixel)
                _ProfileNameTxt(i).ForeColor = Drawing.Color.FromArgb(0, 0, 0)
                _ProfileNameTxt(i).Size = New System.Drawing.Size(120, 20)

            End If
            _ProfileNameTxt(i).Location = New Point(400, 100 + i * 30)
            _ProfileNameTxt(i).Name = FlexAccountConstants.PROFILE_PREFIX & CStr(i)
            ' Textbox and button take consecutive tab stops per row: row 0 gets 2 and 3, row 1
            ' gets 4 and 5, keeping the keyboard order left to right, then down.
            _ProfileNameTxt(i).TabIndex = 2 * (i + 1)
            _ProfileNameTxt(i).Text = Me._RecordHelper.getField(i + 1, 14)
            ' Rows start read-only; EnableDisableControls unlocks them when the user chooses to
            ' edit.
            _ProfileNameTxt(i).Enabled = False
            If _ProfileNameBtn(i) Is Nothing Then
                _ProfileNameBtn(i) = New cmpButton(Me.components)
                Me.UserProfileTab.Controls.Add(_ProfileNameBtn(i))

                _ProfileNameBtn(i).FlatStyle = FlatStyle.Popup
                _ProfileNameBtn(i).Font = New Font(FontNameClass.fontName, 11, FontStyle.Bold, GraphicsUnit.Pixel)
                _ProfileNameBtn(i).Text = "..."
                _ProfileNameBtn(i).Size = New System.Drawing.Size(24, 20)
                ' The handler is attached only when the button is created, so reused buttons never
                ' receive a second Click subscription.
                AddHandler _ProfileNameBtn(i).Click, AddressOf ButtonClick
            End If
            _ProfileNameBtn(i).Location = New Point(540, 100 + i * 30)
            _ProfileNameBtn(i).Name = FlexAccountConstants.BUTTON_PREFIX & CStr(i)
            _ProfileNameBtn(i).TabIndex = 2 * (i + 1) + 1
            _ProfileNameBtn(i).Enabled = False
            ' ButtonClick reads this index back to know which row's textbox the search result
            ' belongs to.
            _ProfileNameBtn(i).Tag = i


        Next
        ' Places Save, Refresh and Reset one row-height below the last profile; with 3 profiles
        ' they land at y = 190.
        Me.btnProfileSave.Location = New Point(btnProfileSave.Location.X, 100 + numOfUsers * 30)
        Me._btnProfileRefresh.Location = New Point(_btnProfileRefresh.Location.X, 100 + numOfUsers * 30)
        Me._btnProfileReset.Location = New Point(_btnProfileReset.Location.X, 100 + numOfUsers * 30)


        ' Puts the button bar back into view mode: only Refresh is available until editing is
        ' enabled.
        Me.btnProfileSave.Enabled = False
        Me._btnProfileRefresh.Enabled = True
        Me._btnProfileReset.Enabled = False

    End Sub

    ''' <summary>
    ''' Sends every profile row as name/value pairs whose names carry the row index as a suffix. On
    ''' success, the server's reply replaces the form's record data and the rows are rebuilt from
    ''' it.
    ''' </summary>
    Private Sub SaveProfile(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim numOfUsers As Integer = Me._RecordHelper.getField(0, 2)
        ' The upper bound PROFILE_FIELD_COUNT * n + 3 gives 17n + 4 elements; with 2 profiles that
        ' is 38, and row 1 fills slots 17 to 33. Slots 3 to 7 and 13 of each row, plus the last
        ' four, are left as Nothing.
        Dim parameterName(PROFILE_FIELD_COUNT * numOfUsers + 3) As String
        Dim parameterValue(PROFILE_FIELD_COUNT * numOfUsers + 3) As String
        For i As Integer = 0 To numOfUsers - 1
            Dim k As Integer = i * PROFILE_FIELD_COUNT
            Dim j As String = CStr(i)
            parameterName(k + 0) = UserProfileBean.f_Id & j
            parameterValue(k + 0) = Me._RecordHelper.getField(i + 1, 0)

            parameterName(k + 1) = UserProfileBean.f_UsId & j
            parameterValue(k + 1) = Me._RecordHelper.getField(i + 1, 1)

            parameterName(k + 2) = UserProfileBean.f_ProfileTypeId & j
            parameterValue(k + 2) = Me._RecordHelper.getField(i + 1, 2)

            parameterName(k + 8) = UserProfileBean.f_Field1 & j
            parameterValue(k + 8) = Me._RecordHelper.getField(i + 1, 8)

            parameterName(k + 9) = UserProfileBean.f_Field2 & j
            parameterValue(k + 9) = Me._RecordHelper.getField(i + 1, 9)

            parameterName(k + 10) = UserProfileBean.f_Field3 & j
            parameterValue(k + 10) = Me._RecordHelper.getField(i + 1, 10)

            parameterName(k + 11) = UserProfileBean.f_Field4 & j
            parameterValue(k + 11) = Me._RecordHelper.getField(i + 1, 11)

            parameterName(k + 12) = UserProfileBean.f_RowState & j
            parameterValue(k + 12) = Me._RecordHelper.getField(i + 1, 12)


            parameterName(k + 14) = UserProfileBean.f_ProfileName & j
            ' The edited textbox text is written into column 14 first, so the value sent and the
            ' stored record agree.
            Me._RecordHelper.setField(i + 1, 14, _ProfileNameTxt(i).Text)
            parameterValue(k + 14) = Me._RecordHelper.getField(i + 1, 14)

            parameterName(k + 15) = UserBean.f_LoginId & j
            parameterValue(k + 15) = Me.backOfficeLoginId

            parameterName(k + 16) = UserBean.f_BackOfficeId & j
            parameterValue(k + 16) = Me.backOfficeId
        Next

        Dim data As String = RequestHelper.GetDataFromServer(URL_EDIT_USER_PROFILES, parameterName, parameterValue, False, Nothing)
        ' This local deliberately shadows the field; the form's record data is replaced only on
        ' the success branch below.
        Dim _RecordHelper As New RecordSplitter.RecordHelper(data)
        ' The reply's header field 0 equal to 1 marks failure, and header field 1 carries the
        ' message shown in both cases.
        If CInt(_RecordHelper.getField(0, 0)) = 1 Then 'error condition
            MyMessage.Show(_RecordHelper.getField(0, 1), [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CustomDialogIcons.Error)
        Else  'successful condition
            MyMessage.Show(_RecordHelper.getField(0, 1), [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CustomDialogIcons.Information)
            ' The rebuild relies on the save reply having the same layout as the load data:
            ' profile count in header field 2 and names in field 14.
            Me._RecordHelper = _RecordHelper
            Me.GenerateUserProfileControls()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds from the current _RecordHelper, which discards unsaved textbox edits and returns
    ''' the buttons to view mode.
    ''' </summary>
    Private Sub ProfileReset(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.GenerateUserProfileControls()
    End Sub

    ''' <summary>
    ''' Requires GenerateUserProfileControls to have run first; before that the control arrays are
    ''' Nothing and the loops cannot iterate.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each profileTxt As cmpTextbox In _ProfileNameTxt
            profileTxt.Enabled = True
        Next
        For Each profileBtn As cmpButton In _ProfileNameBtn
            profileBtn.Enabled = True
        Next
        Me.btnProfileSave.Enabled = True
        Me._btnProfileRefresh.Enabled = False
        Me._btnProfileReset.Enabled = True
    End Sub

    ''' <summary>
    ''' Uses one search form for the whole form's lifetime; the selection handler is attached only
    ''' when the form is first created, so picks are not delivered twice.
    ''' </summary>
    Private Sub ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (SearchForm Is Nothing) Then
            Me.SearchForm = New Search.frmProfileSearch()
            AddHandler Me.SearchForm.SelectionFinished, AddressOf SearchForm_SelectionFinished
            Me.SearchForm.MultiSelect = False
        End If
        If IsMdiTheme Then
            Me.SearchForm.MdiParent = MdiParent
        End If

        ' Clears any previous search before showing it, and records which row was clicked so
        ' SearchForm_SelectionFinished knows where to write.
        Me.SearchForm.Clear()
        btnClickedNumber = CInt(CType(sender, cmpButton).Tag)
        Me.SearchForm.Show()
        Me.SearchForm.Focus()
    End Sub

    ''' <summary>
    ''' Only the first selected profile is used, and VB Collections are 1-based, so index 1 is that
    ''' first item. A null event, a null collection or an empty collection leaves the textbox
    ''' unchanged.
    ''' </summary>
    Private Sub SearchForm_SelectionFinished(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        Dim searchedProfiles As Collection
        Dim searchedClientCode As Search.SearchedProfile
        Dim numberOfProfiles As Integer
        If (Not e Is Nothing) AndAlso (Not e.Profiles Is Nothing) Then
            searchedProfiles = e.Profiles
            numberOfProfiles = searchedProfiles.Count
            If (numberOfProfiles > 0) Then
                searchedClientCode = searchedProfiles(1)
                Me._ProfileNameTxt(btnClickedNumber).Text = searchedClientCode.ProfileName
            End If
        End If

        If Not sender Is Nothing Then
            ' The search form is closed whether or not anything was picked.
            sender.Close()
        End If
        Visible = True
    End Sub

    ''' <summary>
    ''' Enforces mutual exclusion among the three radio buttons by hand. A button is identified as
    ''' the sender by comparing window handle hash codes, and the other two are cleared only when
    ''' that sender is the one now checked. Any exception is logged and otherwise ignored.
    ''' </summary>
    Private Sub RadioButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Me.ppRadioButton.Checked = True AndAlso Me.ppRadioButton.Handle.GetHashCode = CType(sender, cmpRadioButton).Handle.GetHashCode Then
                Me.mpRadioButton.Checked = False
                Me.poRadioButton.Checked = False
            End If
            If Me.mpRadioButton.Checked = True AndAlso Me.mpRadioButton.Handle.GetHashCode = CType(sender, cmpRadioButton).Handle.GetHashCode Then
                Me.ppRadioButton.Checked = False
                Me.poRadioButton.Checked = False
            End If
            If Me.poRadioButton.Checked = True AndAlso Me.poRadioButton.Handle.GetHashCode = CType(sender, cmpRadioButton).Handle.GetHashCode Then
                Me.ppRadioButton.Checked = False
                Me.mpRadioButton.Checked = False
            End If
        Catch ex As Exception
            Logger.WriteLog("frmUser >> PortfolioPreferencesSetting " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Dependency chain kept by these handlers: the up box requires the pt box, and the ex and aa
    ''' boxes require the up box. Checking a box whose prerequisite is unchecked shows a message and
    ''' unchecks it again.
    ''' </summary>
    Private Sub upTradeCheckBoxChecked(ByVal sender As Object, ByVal e As EventArgs)

        If upCheckBox.Checked = True And upCheckBox.Enabled = True Then
            If ptCheckBox.Checked = False Then
                Dim msg As String = String.Concat(ptCheckBox.Text, LanguageTranslation.General.MustToCheck)
                MyMessage.Show(msg, [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CustomDialogIcons.Information)
                upCheckBox.Checked = False
            End If
        End If
    End Sub
    Private Sub aoCheckBoxChecked(ByVal sender As Object, ByVal e As EventArgs)

        ' Runs when the up box is unchecked while ex or aa is still checked and pt is checked.
        ' Cancel clears ex and aa to match; any other answer re-checks up so the dependents stay
        ' valid.
        If upCheckBox.Enabled = True And upCheckBox.Checked = False Then
            If exCheckBox.Checked = True Or aaCheckBox.Checked = True Then
                If ptCheckBox.Checked = True Then
                    Dim userChoice As CommonDialog.CustomDialogResults = _
                        MyMessage.Show(LanguageTranslation.Common.ClearExpAutoCancelTrades, _
                        [Shared].LanguageTranslation.Common.LOGIN, Me.Text, _
                        CommonDialog.CustomDialogButtons.OKCancel, CommonDialog.CustomDialogIcons.Warning)
                    If userChoice = CommonDialog.CustomDialogResults.Cancel Then
                        exCheckBox.Checked = False
                        aaCheckBox.Checked = False
                    Else
                        upCheckBox.Checked = True
                    End If
                End If
            End If
        End If

    End Sub
    Private Sub exCheckBoxChecked(ByVal sender As Object, ByVal e As EventArgs)
        If exCheckBox.Checked = True And exCheckBox.Enabled = True Then
            If upCheckBox.Checked = False Then
                Dim msg As String = String.Concat(upCheckBox.Text, LanguageTranslation.General.MustToCheck)
                MyMessage.Show(msg, [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CustomDialogIcons.Information)
                exCheckBox.Checked = False
            End If
        End If
    End Sub
    Private Sub aaCheckBoxChecked(ByVal sender As Object, ByVal e As EventArgs)
        If aaCheckBox.Checked = True And aaCheckBox.Enabled = True Then
            If upCheckBox.Checked = False Then
                Dim msg As String = String.Concat(upCheckBox.Text, LanguageTranslation.General.MustToCheck)
                MyMessage.Show(msg, [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CustomDialogIcons.Information)
                aaCheckBox.Checked = False
            Else
                ' Even with the up box checked, aa is refused unless the study selection is the
                ' "None" entry.
                If studyComboBox.SelectedItem <> LanguageTranslation.General.None Then
                    Dim msg As String = LanguageTranslation.General.NoAutoCancel
                    MyMessage.Show(msg, [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CustomDialogIcons.Information)
                    aaCheckBox.Checked = False
                End If
            End If
        End If
    End Sub
    Private Sub ptCheckBoxChecked(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires when pt is being unchecked while any dependent box is checked. Cancel clears all
        ' three dependents; any other answer re-checks pt.
        If ptCheckBox.Enabled = True And ptCheckBox.Checked = False Then
            If upCheckBox.Checked = True Or exCheckBox.Checked = True Or aaCheckBox.Checked = True Then
                Dim userChoice As CommonDialog.CustomDialogResults = _
                MyMessage.Show(LanguageTranslation.Common.ClearUpdateAndCancelTrades, _
                [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CommonDialog.CustomDialogButtons.OKCancel, CommonDialog.CustomDialogIcons.Warning)
                If userChoice = CommonDialog.CustomDialogResults.Cancel Then
                    upCheckBox.Checked = False
                    aaCheckBox.Checked = False
                    exCheckBox.Checked = False
                Else
                    ptCheckBox.Checked = True
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' The two radio buttons are kept exclusive by each handler clearing the other when it becomes
    ''' checked.
    ''' </summary>
    Private Sub rbAllowedCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If rbAllowed.Checked Then
            rbNotAllowed.Checked = False
        End If
    End Sub
    Private Sub rbNotAllowedCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If rbNotAllowed.Checked Then
            rbAllowed.Checked = False
        End If
    End Sub

    Private Sub exPartyCheckBoxChecked(ByVal sender As Object, ByVal e As EventArgs)
        If exPrtptyCheckBox.Checked = True Then
            ' The ex-party box may stay checked only while the study combo's trimmed text equals
            ' SEBI_ID; otherwise it is reverted and a message explains why.
            If studyComboBox.Text.Trim <> SEBI_ID Then
                exPrtptyCheckBox.Checked = False
                MyMessage.Show(LanguageTranslation.General.ExtFactAllowedIfSEBI, [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CustomDialogIcons.Information)
            End If
        End If
    End Sub
    Private Sub ptEditCheckBoxCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If editCheckBox.Checked = True Then
            ' Edit is allowed only when the back-office id and the user id match after trimming,
            ' ignoring letter case; for example "abc " and "ABC" pass.
            If tbBackOfficeIdTxt.Text.Trim.ToUpper <> tbUserIdTxt.Text.Trim.ToUpper Then
                MyMessage.Show(LanguageTranslation.General.DifferentUserName, [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CustomDialogIcons.Information)
                editCheckBox.Checked = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter and Leave swap the form's default button between search and confirm.
    ''' </summary>
    Private Sub frmUser_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.AcceptButton = btnUserSearch
    End Sub
    Private Sub frmUser_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.AcceptButton = btnYes
    End Sub

    ''' <summary>
    ''' Shows a wait cursor while the newly selected tab is prepared, and sets AcceptButton so Enter
    ''' triggers that tab's main action.
    ''' </summary>
    Private Sub tabUserConfiguration_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor

        If tabUserConfiguration.SelectedTab Is loginTab Then
            Me.AcceptButton = btnOK
        ElseIf tabUserConfiguration.SelectedTab Is userProfileAndRightsTab Then
            ' Child tabs are configured once: the load flag is cleared after the ids are passed,
            ' and later visits only reset the accept button.
            If loadUserProfileTab Then
                If isStarOneRights Then
                    userProfileAndRights.ShowContractMargin = True
                Else : userProfileAndRights.ShowContractMargin = False
                End If
                userProfileAndRights.LoginId = Me.backOfficeLoginId
                userProfileAndRights.BackofficeId = Me.backOfficeId
                loadUserProfileTab = False
            End If
            Me.AcceptButton = userProfileAndRights.GetAcceptButton
        ElseIf tabUserConfiguration.SelectedTab Is tradingRightsTab Then
            If loadTradingRightsTab Then
                If Me.isStarOneRights Then
                    tradingRights.ShowTradingRights = True
                Else : tradingRights.ShowTradingRights = False
                End If
                tradingRights.LoginId = Me.backOfficeLoginId
                tradingRights.BackOfficeId = Me.backOfficeId
                loadTradingRightsTab = False
                tradingRights.setThemeColors(BasicBackcolorR, BasicBackcolorG, BasicBackcolorB)
            End If
            Me.AcceptButton = tradingRights.GetAcceptButton
        ElseIf tabUserConfiguration.SelectedTab Is setRightsLimitsTab Then
            If loadRightsLimitsTab Then
                If Me.isStarOneRights Then
                    setRightsLimits.ShowRightsLimits = True
                Else : setRightsLimits.ShowRightsLimits = False
                End If
                setRightsLimits.LoginId = Me.backOfficeLoginId
                setRightsLimits.BackofficeId = Me.backOfficeId
                loadRightsLimitsTab = False

            End If
            Me.AcceptButton = setRightsLimits.GetAcceptButton
        ElseIf tabUserConfiguration.SelectedTab Is markToMarketTab Then
            If loadMarkToMarketTab Then
                If Me.isStarOneRights Then
                    markToMarket.ShowMarkToMarket = True
                Else : markToMarket.ShowMarkToMarket = False
                End If
                markToMarket.LoginId = Me.backOfficeLoginId
                markToMarket.BackofficeId = Me.backOfficeId
            End If
            Me.AcceptButton = markToMarket.GetAcceptButton
            ' Unlike the other tabs, this flag is cleared outside the inner If, although the
            ' effect is the same.
            loadMarkToMarketTab = False
        ElseIf tabUserConfiguration.SelectedTab Is UserProfileTab Then
            ' The profile tab is rebuilt from scratch on every visit unless rights restrict it or
            ' no back-office user is loaded. In those two cases all three profile buttons are
            ' disabled instead.
            If Me.isStarOneRights Or (Me.backOfficeLoginId Is Nothing And Me.backOfficeId Is Nothing) Then
                Me.btnProfileSave.Enabled = False
                Me._btnProfileRefresh.Enabled = False
                Me._btnProfileReset.Enabled = False
            Else
                ClearUserProfileControls()
                GenerateUserProfileControls()
                ' Keeps the tab in view mode after the rebuild.
                Me.profileEditAllowed = False
            End If
            Me.AcceptButton = btnProfileSave
        ElseIf tabUserConfiguration.SelectedTab Is OrderPreferncesTab Then
            ' Despite the name, True here means the order-preference control still needs its ids
            ' and configuration details.
            If orderPreferncesTabLoaded Then
                ' NEGONE for Id and ProfileId is passed together with the user and login ids
                ' before SetUserConfigurationDetails loads the data.
                userOrderPreferencesControl.Id = Constants.NEGONE
                userOrderPreferencesControl.ProfileId = Constants.NEGONE
                userOrderPreferencesControl.UserId = userName
                userOrderPreferencesControl.LoginId = Me.backOfficeLoginId
                userOrderPreferencesControl.BackofficeId = Me.backOfficeId
                userOrderPreferencesControl.SetUserConfigurationDetails()
                orderPreferncesTabLoaded = False
            End If
            Me.AcceptButton = userOrderPreferencesControl.GetAcceptButton
        ElseIf tabUserConfiguration.SelectedTab Is portfolioPreferenceTab Then
            ' Both the portfolio-preference and template tabs re-read the MTM admin value from the
            ' server on every visit.
            GetMTMAdmin()
            Me.AcceptButton = btnportfolioPreferenceAccept
        ElseIf tabUserConfiguration.SelectedTab Is UserTemplate Then
            GetMTMAdmin()
            Me.AcceptButton = btnUserTemplateAccept
        ElseIf tabUserConfiguration.SelectedTab Is tpDealerCertificate Then
            If dealerCertificateTabLoaded Then
                If isStarOneRights Then
                    dealerCertificate.ShowDealerCertificate = True
                Else : dealerCertificate.ShowDealerCertificate = False
                End If
                dealerCertificate.LoginId = Me.backOfficeLoginId
                dealerCertificate.BackOfficeId = Me.backOfficeId
                dealerCertificateTabLoaded = False
            End If
            Me.AcceptButton = dealerCertificate.GetAcceptButton
        End If
        PerformAutoScroll(tabUserConfiguration.SelectedTab, 8.25D)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Marks the numeric keypad plus and minus keys as handled in the form's KeyDown event.
    ''' </summary>
    Private Sub tabUserConfiguration_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Subtract OrElse _
          e.KeyCode = System.Windows.Forms.Keys.Add Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the user list from the server rows starting at ROW_DATA_START; the strict
    ''' greater-than check means at least one data row must exist before anything is read.
    ''' </summary>
    Private Sub FillUserList(ByRef _RecordHelper As RecordSplitter.RecordHelper)

        ' SuspendLayout and ResumeLayout batch the item additions into a single layout pass.
        lstUser.SuspendLayout()
        lstUser.Items.Clear()
        UpdateLanguage()
        If _RecordHelper.numberOfRecords > ROW_DATA_START Then
            Dim numUsers As Integer = _RecordHelper.numberOfRecords
            _ListView = lstUser
            Dim Id As String
            Dim firstName As String
            Dim lastName As String
            Dim Status As String
            Dim loginId As String
            Dim backOfficeId As String
            Dim mtmADMIN As String
            For i As Integer = ROW_DATA_START To numUsers - 1
                Id = _RecordHelper.getFieldByName(i, f_Id)
                firstName = _RecordHelper.getFieldByName(i, f_FirstName)
                lastName = _RecordHelper.getFieldByName(i, f_LastName)
                Status = _RecordHelper.getFieldByName(i, f_Status)
                loginId = _RecordHelper.getFieldByName(i, f_LoginId)
                backOfficeId = _RecordHelper.getFieldByName(i, UserBean.f_BackOfficeId)
                mtmADMIN = _RecordHelper.getFieldByName(i, MTMPercentage.f_MTMADMIN)
                ' Overwritten on each row, so the MTM textbox ends up holding the last listed
                ' user's value.
                txtPortfolioPreferenceMTM.Text = mtmADMIN

                _ListView.Items.Add(New lvUserItem(Id, firstName, lastName, Status, loginId, backOfficeId, mtmADMIN))
            Next
        End If
        lstUser.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Asks the server for the MTM admin value on behalf of the logged-in user. On a network error
    ''' a message is shown and data stays Nothing, so the textbox keeps its current text.
    ''' </summary>
    Private Sub GetMTMAdmin()
        Dim param(4) As String
        Dim value(4) As String
        Dim data As String = Nothing
        Me.Cursor = Cursors.WaitCursor
        param(0) = PARAMUSLOGGEDINID
        value(0) = LoggedInUser.UserLoginId
        Try
            data = GetDataFromServer(SERVLET_GET_MTM_ADMIN, param, value, False, Nothing, False, Constants.NEGONE)
        Catch ex As Exception
            MyMessage.Show(ex.Message, [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CustomDialogIcons.Error)
        End Try
        ' Accepts only replies whose first character equals MTM_ADMIN_SUCCESS, then takes the
        ' second pipe-separated field; a reply of that flag followed by "|25" puts "25" in the
        ' textbox.
        If Not data Is Nothing AndAlso data.Length > 0 AndAlso data.Substring(0, 1) = MTM_ADMIN_SUCCESS Then
            If Not data Is Nothing Then
                txtPortfolioPreferenceMTM.Text = data.Split("|"c)(1)
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Posts _mtmAdmin to the server. The Finally block restores the cursor on every exit,
    ''' including the early Return after a rejected save.
    ''' </summary>
    Private Sub SendMTMAdmin()
        Dim param(2) As String
        Dim value(2) As String
        Dim data As String = Nothing
        Me.Cursor = Cursors.WaitCursor
        param(0) = PARAMMTMADMINUSERID
        value(0) = _mtmAdmin
        Try
            data = GetDataFromServer(SERVLET_SET_MTM_ADMIN, param, value, False, Nothing, False, Constants.NEGONE)
            Dim stringArray() As String = data.Split("|"c)
            ' The reply's first pipe field must equal SUCCESS_FLAG; otherwise its second field is
            ' shown as the error text.
            If stringArray(0) <> SUCCESS_FLAG Then 'Not OK
                MyMessage.Show(stringArray(1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Return
            End If

            ' Both branches confirm the save, but only add mode reads the value back into the
            ' textbox.
            If Me.Mode = ADD_MODE Then
                MyMessage.Show(LanguageTranslation.Message.MTM_SAVED, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Call GetMTMAdmin()
            Else
                MyMessage.Show(LanguageTranslation.Message.MTM_SAVED, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, [Shared].LanguageTranslation.Common.LOGIN, Me.Text, CustomDialogIcons.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnPortfolioPreferenceEditUser(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim loginAction As Boolean = False
        ' Trim on a non-null string never yields Nothing, so these checks pass and even an empty
        ' trimmed value is sent.
        If Not txtPortfolioPreferenceMTM.Text.Trim Is Nothing Then
            _mtmAdmin = txtPortfolioPreferenceMTM.Text.Trim
            If Not _mtmAdmin Is Nothing Then
                Call SendMTMAdmin()
            End If
        End If

    End Sub

    ''' <summary>
    ''' IsMatch succeeds if the pattern matches anywhere in boId, so a whole-string check depends on
    ''' PATTERN_BACKOFFICEID being anchored.
    ''' </summary>
    Private Function CheckBackOfficeValidation(ByVal boId As String) As Boolean
        Dim oRegex As New System.Text.RegularExpressions.Regex(PATTERN_BACKOFFICEID)
        If Not oRegex.IsMatch(boId) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Adds each search filter not already in the combo, so repeated calls do not duplicate
    ''' entries. _arSearchFilters must be set beforehand.
    ''' </summary>
    Private Sub BindComboBox()
        For i As Integer = 0 To _arSearchFilters.Length - 1
            If Not Me.cmbCleintCodeTs.Items.Contains(_arSearchFilters(i)) Then
                Me.cmbCleintCodeTs.Items.Add(_arSearchFilters(i))
            End If

        Next

        ' Selecting index 0 needs the combo to hold at least one item, or the assignment throws.
        Me.cmbCleintCodeTs.SelectedIndex = 0
    End Sub
End Class
