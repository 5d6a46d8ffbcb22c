' Runs a profile maintenance form: the user searches profiles by name, opens one, adds, edits or
' deletes it, and moves to tabs that pass the chosen profile to child list controls. OnSearch
' parses the reply with RecordSplitter.RecordHelper and fills lstProfiles through FillProfileList.
' OnViewProfile fills the detail text boxes through FillTextBoxes and records the loaded id and
' name. OnSaveProfile sends an add or an edit depending on mblnNewProfile and mblnProfileLoaded.
' OnTabSelectedIndexChanged sends each tab change to a Show method that reads the same flags,
' mstrLoadedProfileId and mstrLoadedProfileName, so those fields must be set before a tab is
' opened.
Imports GUI
Imports CommonDialog

Partial Public Class frmProfile
    Inherits cmpForm

#Region " Member List "
    ''' <summary>
    ''' mblnNewProfile is set True only by OnNewProfile. mblnProfileLoaded is True after a successful view or edit save.
    ''' Together they pick the save call and the tab branch.
    ''' </summary>
    Private mblnNewProfile As Boolean
    Private mblnProfileLoaded As Boolean
    ''' <summary>
    ''' This holds the id of the loaded profile, or empty. mstrLoadedProfileName holds its last loaded or saved name.
    ''' </summary>
    Private mstrLoadedProfileId As String
    ''' <summary>
    ''' Holds a parsed reply only while a handler runs; FillTextBoxes reads it, so it must be
    ''' assigned before that call, and the view and successful save paths set it back to Nothing
    ''' afterwards.
    ''' </summary>
    Private mobjResponseRecord As RecordSplitter.RecordHelper
    Private mstrLoadedProfileName As String
#End Region

#Region " Functions "
    ''' <summary>
    ''' Gives the four list controls and the configuration control this form as parent and the MDI
    ''' flag. ProfileVisible is copied from gblnShowUserProfiles at the moment of the call, so a
    ''' later change to that value reaches the controls only if this runs again.
    ''' </summary>
    Private Sub SetupChildControls()
        Me.ctlListTradingRights.GetParentForm = Me
        Me.ctlListTradingRights.IsMdiChild = True
        Me.ctlListTradingRights.ProfileVisible = Global.큕.퀭.gblnShowUserProfiles

        Me.ctlListContractMargin.GetParentForm = Me
        Me.ctlListContractMargin.IsMdiChild = True
        Me.ctlListContractMargin.ProfileVisible = Global.큕.퀭.gblnShowUserProfiles

        Me.ctlListRightLimits.GetParentForm = Me
        Me.ctlListRightLimits.IsMdiChild = True
        Me.ctlListRightLimits.ProfileVisible = Global.큕.퀭.gblnShowUserProfiles

        Me.ctlListMarkToMarket.GetParentForm = Me
        Me.ctlListMarkToMarket.IsMdiChild = True
        Me.ctlListMarkToMarket.ProfileVisible = Global.큕.퀭.gblnShowUserProfiles

        Me.ctlUserConfigurationDetails.GetParentForm = Me
        ' Only ctlUserConfigurationDetails also gets the server call and business layer. The others get parent, MDI flag and
        ' profile visibility.
        Me.ctlUserConfigurationDetails.GetDataFromServer = Global.큕.퀭.gobjDataForStocks
        Me.ctlUserConfigurationDetails.BusinessLayer = Global.큕.퀭.gobjSessionBusinessLogic
        Me.ctlUserConfigurationDetails.IsMdiChild = True
        Me.ctlUserConfigurationDetails.ProfileVisible = Global.큕.퀭.gblnShowUserProfiles
    End Sub

    ''' <summary>
    ''' Resets the flags, the loaded id and name, and the search box, so each load starts with no
    ''' profile selected and with no carry-over from an earlier use of the form.
    ''' </summary>
    Private Sub frmProfile_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.mblnProfileLoaded = False
        Me.mblnNewProfile = False
        Me.mstrLoadedProfileId = String.Empty
        Me.mstrLoadedProfileName = String.Empty
        Me.txtProfileName.Text = String.Empty
        Me.txtProfileName.Focus()

        Me.btnGetProfileDetails.Enabled = False
        EnableTabPages(False)
        ' The form starts with nothing loaded: tabs disabled and, of these buttons, only btnFindProfiles
        ' enabled.
        Me.btnFindProfiles.Enabled = True
        Me.btnSaveProfile.Enabled = False
        Me.btnAddProfile.Enabled = False
        Me.btnCancelProfile.Enabled = False
        Me.txtPFName.Enabled = False
        Me.txtPFDescription.Enabled = False
    End Sub

    ''' <summary>
    ''' Covers every tab page except TabPageProfileDetails, so the details tab stays usable while
    ''' the others are locked.
    ''' </summary>
    Private Sub EnableTabPages(ByVal enable As Boolean)
        Me.TabPageUserConfig.Enabled = enable
        Me.TabPageTradingRights.Enabled = enable
        Me.TabPageContractMargin.Enabled = enable
        Me.TabPageMarkToMarket.Enabled = enable
        Me.TabPageRightsLimits.Enabled = enable

    End Sub

    ''' <summary>
    ''' Clears only the direct children whose full type name, trimmed and upper-cased, equals
    ''' TYPE_TEXT_BOX. Text boxes inside nested containers and subclasses of the text box type are
    ''' not matched and keep their text.
    ''' </summary>
    Private Shared Sub ClearTextBoxes(ByRef controls As Control.ControlCollection)

        For Each ctrl As Control In controls

            If ctrl.GetType().ToString.Trim.ToUpper = Constants.General.TYPE_TEXT_BOX.Trim.ToUpper Then

                ctrl.Text = String.Empty

            End If

        Next

    End Sub

    ''' <summary>
    ''' Uses the same type-name match as ClearTextBoxes, so the same direct-children-only rule
    ''' applies when enabling or disabling.
    ''' </summary>
    Private Shared Sub EnableTextBoxes(ByRef controls As Control.ControlCollection, ByVal enable As Boolean)

        For Each ctrl As Control In controls

            If ctrl.GetType().ToString.Trim.ToUpper = Constants.General.TYPE_TEXT_BOX.Trim.ToUpper Then

                ctrl.Enabled = enable

            End If

        Next

    End Sub

    ''' <summary>
    ''' Each matching text box reads the field named by its control name minus the first three
    ''' characters, from row ROW_DATA_START of mobjResponseRecord. For example, txtPFROWSTATE reads
    ''' field PFROWSTATE. A text box added to the panel therefore needs a name whose tail matches a
    ''' field in the reply.
    ''' </summary>
    Private Sub FillTextBoxes(ByVal panel As Panel)

        For Each ctrl As Control In panel.Controls

            If ctrl.GetType().ToString.Trim.ToUpper = Constants.General.TYPE_TEXT_BOX.Trim.ToUpper Then

                ctrl.Text = mobjResponseRecord.getFieldByName(Constants.General.ROW_DATA_START, ctrl.Name.ToString().Substring(3))

            End If

        Next

    End Sub

    ''' <summary>
    ''' Or evaluates both sides, which is harmless here because neither side has side effects. A
    ''' name of "  " trims to empty and fails.
    ''' </summary>
    Private Function IsValidInput() As Boolean

        ' Both txtPFName and txtPFDescription must be non-blank after trimming.
        If Me.txtPFName.Text.Trim() = String.Empty Or Me.txtPFDescription.Text.Trim() = String.Empty Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' The name column gets the list width minus 4 pixels, and the first and third columns get
    ''' width 0. Only the name is visible, while id and description stay in their columns to match
    ''' the ProfileItem layout.
    ''' </summary>
    Private Sub AddListColumns()

        Me.lstProfiles.Columns.Clear()
        Me.lstProfiles.Columns.Add(a.fn.퀦퀡(), 0, HorizontalAlignment.Left)
        Me.lstProfiles.Columns.Add(a.fn.퀦퀴(), (Me.lstProfiles.Width - 4), HorizontalAlignment.Left)
        Me.lstProfiles.Columns.Add(a.fn.퀦큛(), 0, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Row 0, field 2 of the reply holds the row count, and data rows run from 1 to that count with
    ''' id, name and description in fields 0 to 2. For example, a count of 3 reads rows 1, 2 and 3.
    ''' A count of 0 or less leaves the list empty, and CInt throws if the field is not numeric.
    ''' </summary>
    Private Sub FillProfileList(ByRef records As RecordSplitter.RecordHelper)
        Me.lstProfiles.SuspendLayout()
        Me.lstProfiles.Items.Clear()
        ' The columns are rebuilt on each fill after the items are cleared, so repeated searches
        ' never stack extra columns.
        AddListColumns()

        Dim profileId, profileName, profileDescription As String

        Dim row As Integer
        Dim rowCount As Integer = CInt(records.getField(0, 2))

        If rowCount > 0 Then

            ' Add items to the list
            For row = 1 To rowCount

                profileId = records.getField(row, 0)
                profileName = records.getField(row, 1)
                profileDescription = records.getField(row, 2)
                Me.lstProfiles.Items.Add(New ProfileItem(profileId, profileName, profileDescription))

            Next

        End If

        Me.lstProfiles.ResumeLayout()

    End Sub


#End Region

#Region " Event List "
    ''' <summary>
    ''' Sends the trimmed search text under PARAMPROFILENAME. Only index 0 of the arrays is filled.
    ''' </summary>
    Private Sub OnSearch(ByVal sender As Object, ByVal e As EventArgs)

        Dim names(3) As String
        Dim values(3) As String
        Dim response As String = Nothing

        Me.Cursor = Cursors.WaitCursor

        names(0) = Constants.AccesscontrolConstants.PARAMPROFILENAME
        values(0) = Me.txtProfileName.Text.Trim()

        Try

            response = Global.큕.퀭.큕(Constants.ProfileBean.SERVLET_SEARCH_PROFILE, names, values, False, Nothing, False, String.Empty)

        Catch ex As Exception

            MyMessage.Show(ex.Message, Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Warning)
            Me.Cursor = Cursors.Default
            Exit Sub

        End Try

        ' The first character is compared with a.fn.큈() and the fourth with a.fn.퀒(). If the first
        ' does not match and the fourth does not match, the list is filled. If the fourth matches,
        ' a message is shown and the list is cleared. If the first matches, the list is cleared
        ' with no message.
        If response.Substring(0, 1) <> a.fn.큈() Then

            If response.Substring(3, 1) <> a.fn.퀒() Then

                Dim records As New RecordSplitter.RecordHelper(response)
                FillProfileList(records)

                ' The details button is enabled only when at least one profile came back, so a
                ' search with no results cannot lead to a view.
                If Me.lstProfiles.Items.Count > 0 Then

                    Me.btnGetProfileDetails.Enabled = True
                    Me.lstProfiles.Focus()

                End If

            Else

                MyMessage.Show(a.fn.퀦퀜(), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Information)
                Me.lstProfiles.Items.Clear()
                Me.btnGetProfileDetails.Enabled = False

            End If

        Else

            Me.lstProfiles.Items.Clear()

        End If

        ' The search box is emptied on each path that reaches this point. The exception path exits
        ' earlier and leaves it as typed.
        Me.txtProfileName.Text = String.Empty
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Views the first selected item by sending its PFID under f_Id. On success it loads the
    ''' details and marks the profile as loaded. On failure it clears the loaded state, so the tab
    ''' handlers fall back to their no-profile behavior.
    ''' </summary>
    Private Sub OnViewProfile(ByVal sender As Object, ByVal e As EventArgs)

        Dim names(2) As String
        Dim values(2) As String
        Dim item As ProfileItem
        Dim response As String = Nothing

        ' An empty list exits silently, while a list with no selection shows a message first.
        If Me.lstProfiles.Items.Count <= 0 Then

            Exit Sub

        End If
        If Me.lstProfiles.SelectedItems.Count <= 0 Then

            MyMessage.Show(a.fn.퀦큹(), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Information)
            Exit Sub

        End If

        Me.Cursor = Cursors.WaitCursor

        item = Me.lstProfiles.SelectedItems.Item(0)

        names(0) = Constants.ProfileBean.f_Id
        values(0) = item.PFID

        Try

            response = Global.큕.퀭.큕(Constants.ProfileBean.SERVLET_GET_PROFILEDETAILS, names, values, False, Nothing, False, String.Empty)

        Catch ex As Exception

            MyMessage.Show(ex.Message, Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Warning)
            Me.mblnNewProfile = False
            Me.mblnProfileLoaded = False
            Me.mstrLoadedProfileId = String.Empty
            Me.Cursor = Cursors.Default
            Exit Sub

        End Try

        ' A reply starting with a.fn.큈() is treated as failure, and everything after that first
        ' character is shown as the message.
        If response.Substring(0, 1) = a.fn.큈() Then

            Me.Cursor = Cursors.Default
            MyMessage.Show(response.Substring(1), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Warning)
            Me.mstrLoadedProfileId = String.Empty
            Me.mstrLoadedProfileName = String.Empty
            Me.mblnNewProfile = False
            Me.mblnProfileLoaded = False
            ClearTextBoxes(Me.pnlProfileDetails.Controls)
            Exit Sub

        End If

        ' Tabs are enabled before the text boxes are filled. No control events fire between these
        ' steps, so the order is not significant beyond the rule that FillTextBoxes needs
        ' mobjResponseRecord set.
        Me.mobjResponseRecord = New RecordSplitter.RecordHelper(response)
        EnableTabPages(True)
        FillTextBoxes(Me.pnlProfileDetails)
        ' mstrLoadedProfileName becomes the baseline the tab handlers compare the name box against.
        Me.mstrLoadedProfileId = item.PFID
        Me.mstrLoadedProfileName = item.PFName
        Me.mblnNewProfile = False
        Me.mblnProfileLoaded = True
        ' This must stay after FillTextBoxes, which reads from mobjResponseRecord.
        Me.mobjResponseRecord = Nothing

        ' Save, Add and Cancel are enabled here. The enabled state of txtPFName and
        ' txtPFDescription is left as it was.
        Me.btnSaveProfile.Enabled = True
        Me.btnAddProfile.Enabled = True
        Me.btnCancelProfile.Enabled = True

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Switches to new-profile entry. Find, Delete and Get Details are disabled, so a search or
    ''' view cannot replace the blank entry until Save or Cancel. The tabs keep whatever enabled
    ''' state they had before.
    ''' </summary>
    Private Sub OnNewProfile(ByVal sender As Object, ByVal e As EventArgs)

        Me.lstProfiles.SelectedItems.Clear()
        Me.mblnNewProfile = True
        Me.mblnProfileLoaded = False
        Me.txtPFDescription.Enabled = True
        Me.txtPFName.Enabled = True
        Me.txtPFName.Focus()

        ClearTextBoxes(Me.pnlProfileDetails.Controls)
        Me.mstrLoadedProfileId = String.Empty
        Me.mstrLoadedProfileName = String.Empty

        Me.btnSaveProfile.Enabled = True
        Me.btnAddProfile.Enabled = False
        Me.btnFindProfiles.Enabled = False
        Me.btnDeleteProfile.Enabled = False
        Me.btnGetProfileDetails.Enabled = False

    End Sub

    ''' <summary>
    ''' An add sends name and description at indexes 0 and 1. An edit also sends txtPFID under f_Id
    ''' at 2 and txtPFROWSTATE under f_RowState at 3, so the edit payload is {f_Name, f_Description,
    ''' f_Id, f_RowState} plus two unset slots.
    ''' </summary>
    Private Sub OnSaveProfile(ByVal sender As Object, ByVal e As EventArgs)

        Dim names(), values(), response As String
        response = Nothing

        If IsValidInput() = False Then

            MyMessage.Show(a.fn.퀦퀒(), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Warning)

            Exit Sub

        Else

            Me.Cursor = Cursors.WaitCursor

            If Me.mblnNewProfile Then

                ReDim names(3)
                ReDim values(3)

            Else

                ReDim names(5)
                ReDim values(5)

                names(2) = Constants.ProfileBean.f_Id
                values(2) = Me.txtPFID.Text.Trim()

                names(3) = Constants.ProfileBean.f_RowState
                values(3) = Me.txtPFROWSTATE.Text.Trim()

            End If

            names(0) = Constants.ProfileBean.f_Name
            values(0) = Me.txtPFName.Text.Trim()

            names(1) = Constants.ProfileBean.f_Description
            values(1) = Me.txtPFDescription.Text.Trim()

            Try

                If Me.mblnNewProfile = True Then

                    response = Global.큕.퀭.큕(Constants.ProfileBean.SERVLET_ADD_PROFILE, names, values, False, Nothing, False, String.Empty)

                Else

                    ' When neither flag is set, no call is made and response keeps its initial
                    ' value.
                    If Me.mblnProfileLoaded = True Then

                        response = Global.큕.퀭.큕(Constants.ProfileBean.SERVLET_EDIT_PROFILE, names, values, False, Nothing, False, String.Empty)

                    End If

                End If

            Catch ex As Exception

                MyMessage.Show(ex.Message, Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Warning)
                Me.Cursor = Cursors.Default
                Exit Sub

            End Try

            ' The reply is parsed before the outcome is checked, because both branches show the
            ' message in row 0, field 1.
            Me.mobjResponseRecord = New RecordSplitter.RecordHelper(response)

            ' Success means the trimmed reply starts with a.fn.퀒().
            If response.Trim.Substring(0, 1) = a.fn.퀒() Then

                MyMessage.Show(Me.mobjResponseRecord.getField(0, 1), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Information)

                If Me.mblnNewProfile Then

                    Me.mblnProfileLoaded = False
                    ' Row 2 of the add response gives the new id in field 0 and the value for txtPFROWSTATE in
                    ' field 1. The profile is added to the list here, with no new search.
                    Me.mstrLoadedProfileId = Me.mobjResponseRecord.getField(2, 0)
                    Me.txtPFROWSTATE.Text = Me.mobjResponseRecord.getField(2, 1)
                    ' After an add, the detail boxes and Save are disabled and mblnNewProfile
                    ' stays True. The tab handlers then take the new-profile branch with the id
                    ' that came back.
                    EnableTextBoxes(Me.pnlProfileDetails.Controls, False)
                    Me.btnSaveProfile.Enabled = False
                    Me.mstrLoadedProfileName = Me.txtPFName.Text.Trim()
                    ' The new profile is appended at the end of the list from the trimmed box
                    ' text. It is not placed in search order.
                    Me.lstProfiles.Items.Add(New ProfileItem(Me.mstrLoadedProfileId, Me.txtPFName.Text.Trim(), Me.txtPFDescription.Text.Trim))

                Else

                    ' An edit response with more than two fields in row 0 carries row 2. Otherwise
                    ' the name box goes back to mstrLoadedProfileName, so the tab checks see no pending rename.
                    If Me.mobjResponseRecord.numberOfFields(0) > 2 Then

                        ' Row 2, field 0 of an edit reply gives the new row state. Keeping
                        ' txtPFROWSTATE current lets the next edit send the latest value.
                        Me.txtPFROWSTATE.Text = Me.mobjResponseRecord.getField(2, 0)

                        ' Here we have to find the profile from the List which was selected
                        For index As Integer = 0 To Me.lstProfiles.Items.Count - 1

                            Dim profile As ProfileItem = Me.lstProfiles.Items(index)

                            ' The match uses txtPFID rather than mstrLoadedProfileId.
                            ' ProfileItem's setters change only its fields, so the visible
                            ' SubItems are updated separately just below.
                            If profile.PFID = Me.txtPFID.Text.Trim Then

                                profile.PFName = Me.txtPFName.Text.Trim()
                                profile.PFDescription = Me.txtPFDescription.Text.Trim

                                Me.lstProfiles.Items(index).SubItems.Item(1).Text = profile.PFName
                                Me.lstProfiles.Items(index).SubItems.Item(2).Text = profile.PFDescription

                            End If

                        Next

                        Me.mstrLoadedProfileName = Me.txtPFName.Text.Trim()

                    Else

                        Me.txtPFName.Text = Me.mstrLoadedProfileName

                    End If

                    Me.mblnProfileLoaded = True

                End If

                ' Tabs are enabled after either success path, and Find and Add come back on.
                EnableTabPages(True)
                Me.mobjResponseRecord = Nothing

                Me.btnFindProfiles.Enabled = True
                Me.btnAddProfile.Enabled = True

            Else

                ' On a failed save, Find and Add stay disabled, so the user remains on the current
                ' entry and can correct it and save again.
                MyMessage.Show(Me.mobjResponseRecord.getField(0, 1), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Information)
                Me.btnFindProfiles.Enabled = False
                Me.btnAddProfile.Enabled = False

            End If

            ' Get Details, Delete and the search box are enabled whatever the outcome.
            Me.btnGetProfileDetails.Enabled = True
            Me.btnDeleteProfile.Enabled = True
            Me.txtProfileName.Enabled = True

            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Both flags are cleared before the selection check, so even a click with nothing selected
    ''' ends the loaded or new state.
    ''' </summary>
    Private Sub OnDeleteProfile(ByVal sender As Object, ByVal e As EventArgs)

        Me.mblnNewProfile = False
        Me.mblnProfileLoaded = False

        If Me.lstProfiles.SelectedItems.Count <= 0 Then

            MyMessage.Show(a.fn.퀦큹(), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Information)
            Exit Sub

        End If

        Dim result As CustomDialogResults
        Dim item As ProfileItem = Me.lstProfiles.SelectedItems.Item(0)

        ' The prompt is the a.fn.퀦퀝() text followed by the profile name. Only Yes continues, and
        ' No or Cancel leave the list and boxes untouched.
        result = MyMessage.Show(a.fn.퀦퀝() & item.PFName, Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.Question)

        If result = CustomDialogResults.Yes Then

            Dim names(2), values(2), response As String
            response = Nothing

            Me.Cursor = Cursors.WaitCursor

            names(0) = Constants.ProfileBean.f_Id
            values(0) = item.PFID

            Try

                response = Global.큕.퀭.큕(Constants.ProfileBean.SERVLET_DELETE_PROFILE, names, values, False, Nothing, False, String.Empty)

            Catch ex As Exception

                MyMessage.Show(ex.Message, Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Warning)

            End Try

            Me.mobjResponseRecord = New RecordSplitter.RecordHelper(response)

            ' Row 0, field 0 is a numeric status where 0 means success. CDbl treats "0" and "0.0"
            ' alike. The item is removed from the list only on success.
            If CDbl(Me.mobjResponseRecord.getField(0, 0)) <> 0 Then

                MyMessage.Show(Me.mobjResponseRecord.getField(0, 1), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Warning)

            Else

                MyMessage.Show(Me.mobjResponseRecord.getField(0, 1), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogIcons.Information)
                Me.lstProfiles.Items.Remove(item)

            End If

            ' Add is enabled only when profiles remain in the list. Otherwise it keeps its
            ' previous state.
            If Me.lstProfiles.Items.Count > 0 Then

                Me.btnAddProfile.Enabled = True

            End If

            ' The details are cleared and the tabs locked whatever the outcome.
            ' mstrLoadedProfileId and mstrLoadedProfileName keep their values.
            ClearTextBoxes(Me.pnlProfileDetails.Controls)
            EnableTabPages(False)

            Me.btnSaveProfile.Enabled = False
            Me.btnDeleteProfile.Enabled = True
            Me.btnGetProfileDetails.Enabled = True
            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Returns to a no-profile state like Load, but leaves lstProfiles and its items in place and
    ''' enables Find, Get Details, Add and Delete.
    ''' </summary>
    Private Sub OnCancel(ByVal sender As Object, ByVal e As EventArgs)

        Me.mblnNewProfile = False
        Me.mblnProfileLoaded = False

        Me.mstrLoadedProfileId = String.Empty
        Me.mstrLoadedProfileName = String.Empty

        Me.btnSaveProfile.Enabled = False

        ClearTextBoxes(Me.pnlProfileDetails.Controls)
        Me.txtPFName.Enabled = False
        Me.txtPFDescription.Enabled = False

        Me.btnFindProfiles.Enabled = True
        Me.btnGetProfileDetails.Enabled = True
        Me.btnAddProfile.Enabled = True
        Me.btnDeleteProfile.Enabled = True

        EnableTabPages(False)

    End Sub

    ''' <summary>
    ''' Opens the selected profile through the same path as the Get Details button.
    ''' </summary>
    Private Sub OnProfileListDoubleClick(ByVal sender As Object, ByVal e As EventArgs)

        If Me.lstProfiles.SelectedItems.Count = 0 Then

            Exit Sub

        End If

        ' PerformClick raises Click only when btnGetProfileDetails can be selected, so this does nothing while btnGetProfileDetails is
        ' disabled.
        Me.btnGetProfileDetails.PerformClick()

    End Sub

    ''' <summary>
    ''' Runs when the details tab is chosen. After an add, this ends the new-profile state, so later
    ''' tab visits no longer pass the returned id.
    ''' </summary>
    Private Sub ShowGeneralTab()

        ' With mblnNewProfile cleared, the other tab handlers update their controls only if mblnProfileLoaded is True, which
        ' it is not right after an add.
        Me.mblnNewProfile = False

    End Sub

    ''' <summary>
    ''' If the trimmed name box differs from mstrLoadedProfileName (the comparison is
    ''' case-sensitive), the user is asked. Only Cancel restores the box and continues, while Yes
    ''' and No exit and leave the control as it was. For example, a loaded "Alpha" with "Alpha2"
    ''' typed prompts, and Cancel sets the box back to "Alpha".
    ''' </summary>
    Private Sub ShowContractMarginTab()

        If Me.txtPFName.Text.Trim() <> Me.mstrLoadedProfileName Then

            Dim result As CustomDialogResults
            result = MyMessage.Show(a.fn.퀦퀠(), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.Question)

            If result = CustomDialogResults.Cancel Then

                Me.txtPFName.Text = Me.mstrLoadedProfileName

            Else

                Exit Sub

            End If

        End If

        Me.Cursor = Cursors.WaitCursor

        ' After an add, mblnNewProfile stays True and mstrLoadedProfileId holds the id the server returned, so this branch also
        ' serves a just-saved profile. If neither flag is set, the control is left unchanged.
        If Me.mblnNewProfile Then

            ' ShowContractMargin is True for a just-added profile and False for a loaded one. The
            ' name comes from the box, which at this point matches mstrLoadedProfileName after
            ' trimming.
            Me.ctlListContractMargin.ShowContractMargin = True
            Me.ctlListContractMargin.ProfileName = Me.txtPFName.Text.Trim
            Me.ctlListContractMargin.ProfileId = Me.mstrLoadedProfileId

        Else

            If Me.mblnProfileLoaded Then

                Me.ctlListContractMargin.ShowContractMargin = False
                Me.ctlListContractMargin.ProfileName = Me.txtPFName.Text.Trim
                Me.ctlListContractMargin.ProfileId = Me.mstrLoadedProfileId

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Uses the same rename prompt and the same new or loaded branches as ShowContractMarginTab,
    ''' applied to ctlListRightLimits and its ShowRightsLimits flag.
    ''' </summary>
    Private Sub ShowRightsLimitsTab()

        If Me.txtPFName.Text.Trim() <> Me.mstrLoadedProfileName Then

            Dim result As CustomDialogResults
            result = MyMessage.Show(a.fn.퀦퀠(), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.Question)

            If result = CustomDialogResults.Cancel Then

                Me.txtPFName.Text = Me.mstrLoadedProfileName

            Else

                Exit Sub

            End If

        End If

        Me.Cursor = Cursors.WaitCursor

        If Me.mblnNewProfile Then

            Me.ctlListRightLimits.ShowRightsLimits = True
            Me.ctlListRightLimits.ProfileName = Me.txtPFName.Text.Trim()
            Me.ctlListRightLimits.ProfileId = Me.mstrLoadedProfileId

        Else

            If Me.mblnProfileLoaded Then

                Me.ctlListRightLimits.ShowRightsLimits = False
                Me.ctlListRightLimits.ProfileName = Me.txtPFName.Text.Trim()
                Me.ctlListRightLimits.ProfileId = Me.mstrLoadedProfileId

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Uses the same rename prompt and flag branches as ShowContractMarginTab, applied to
    ''' ctlListTradingRights and ShowTradingRights.
    ''' </summary>
    Private Sub ShowTradingRightsTab()

        If Me.txtPFName.Text.Trim() <> Me.mstrLoadedProfileName Then

            Dim result As CustomDialogResults
            result = MyMessage.Show(a.fn.퀦퀠(), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.Question)

            If result = CustomDialogResults.Cancel Then

                Me.txtPFName.Text = Me.mstrLoadedProfileName

            Else

                Exit Sub

            End If

        End If

        Me.Cursor = Cursors.WaitCursor

        If Me.mblnNewProfile Then

            Me.ctlListTradingRights.ShowTradingRights = True
            Me.ctlListTradingRights.ProfileName = Me.txtPFName.Text.Trim()
            Me.ctlListTradingRights.ProfileId = Me.mstrLoadedProfileId

        Else
            If Me.mblnProfileLoaded Then

                Me.ctlListTradingRights.ShowTradingRights = False
                Me.ctlListTradingRights.ProfileName = Me.txtPFName.Text.Trim()
                Me.ctlListTradingRights.ProfileId = Me.mstrLoadedProfileId

            End If

        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses the same rename prompt and flag branches as ShowContractMarginTab, applied to
    ''' ctlListMarkToMarket and ShowMarkToMarket.
    ''' </summary>
    Private Sub ShowMarkToMarketTab()

        If Me.txtPFName.Text.Trim() <> Me.mstrLoadedProfileName Then

            Dim result As CustomDialogResults
            result = MyMessage.Show(a.fn.퀦퀠(), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.Question)

            If result = CustomDialogResults.Cancel Then

                Me.txtPFName.Text = Me.mstrLoadedProfileName

            Else

                Exit Sub

            End If

        End If

        Me.Cursor = Cursors.WaitCursor

        If Me.mblnNewProfile Then

            Me.ctlListMarkToMarket.ShowMarkToMarket = True
            Me.ctlListMarkToMarket.ProfileName = Me.txtPFName.Text.Trim
            Me.ctlListMarkToMarket.ProfileId = Me.mstrLoadedProfileId

        Else

            If Me.mblnProfileLoaded Then

                Me.ctlListMarkToMarket.ShowMarkToMarket = False
                Me.ctlListMarkToMarket.ProfileName = Me.txtPFName.Text.Trim
                Me.ctlListMarkToMarket.ProfileId = Me.mstrLoadedProfileId

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Keeps the same rename prompt as the other tabs, where only Cancel lets loading go ahead.
    ''' </summary>
    Private Sub ShowUserConfigurationTab()

        If Me.txtPFName.Text.Trim() <> Me.mstrLoadedProfileName Then

            Dim result As CustomDialogResults
            result = MyMessage.Show(a.fn.퀦퀠(), Global.큕.퀭.gstrApplicationName, Me.Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.Question)

            If result = CustomDialogResults.Cancel Then

                Me.txtPFName.Text = Me.mstrLoadedProfileName

            Else

                Exit Sub

            End If

        End If

        ' Unlike the other tabs, this one takes mstrLoadedProfileName rather than the name box text and ignores mblnNewProfile
        ' and mblnProfileLoaded. It clears Id and UserId before loading.
        Me.ctlUserConfigurationDetails.Id = String.Empty
        Me.ctlUserConfigurationDetails.UserId = String.Empty
        Me.ctlUserConfigurationDetails.ProfileId = Me.mstrLoadedProfileId
        Me.ctlUserConfigurationDetails.ProfileName = Me.mstrLoadedProfileName
        ' Called last, so it runs with the Id, UserId, ProfileId and ProfileName just assigned.
        Me.ctlUserConfigurationDetails.SetUserConfigurationDetails()

    End Sub


    ''' <summary>
    ''' Any key handled here, not just Enter, opens the selected profile, as long as something is
    ''' selected and the details button is enabled.
    ''' </summary>
    Private Sub OnProfileListKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If Me.lstProfiles.SelectedItems.Count = 0 Then

            Exit Sub

        End If

        Me.btnGetProfileDetails.PerformClick()

    End Sub

    ''' <summary>
    ''' The Else branch also catches TabPageUserConfig and any tab not listed, so every unmatched
    ''' tab loads the user configuration.
    ''' </summary>
    Private Sub OnTabSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        If Me.TabProfile.SelectedTab Is Me.TabPageProfileDetails Then

            ShowGeneralTab()

        ElseIf Me.TabProfile.SelectedTab Is Me.TabPageContractMargin Then

            ShowContractMarginTab()

        ElseIf Me.TabProfile.SelectedTab Is Me.TabPageRightsLimits Then

            ShowRightsLimitsTab()

        ElseIf Me.TabProfile.SelectedTab Is Me.TabPageTradingRights Then

            ShowTradingRightsTab()

        ElseIf Me.TabProfile.SelectedTab Is Me.TabPageMarkToMarket Then

            ShowMarkToMarketTab()

        Else
            ShowUserConfigurationTab()

        End If

    End Sub

    ''' <summary>
    ''' Hides the form and detaches the tab handler, so selection changes while the form closes do
    ''' not run the Show methods and their prompts.
    ''' </summary>
    Private Sub frmProfile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Me.Visible = False
        RemoveHandler Me.TabProfile.SelectedIndexChanged, AddressOf OnTabSelectedIndexChanged

    End Sub

    Private Sub OnDeleteButtonEnter(ByVal sender As Object, ByVal e As EventArgs)

        ' btnDeleteProfile is the accept button only while it has focus, so Enter triggers it only then.
        Me.AcceptButton = btnDeleteProfile

    End Sub

    ''' <summary>
    ''' Clears the accept button on leave, so Enter elsewhere on the form does not delete.
    ''' </summary>
    Private Sub OnDeleteButtonLeave(ByVal sender As Object, ByVal e As EventArgs)

        Me.AcceptButton = Nothing

    End Sub

#End Region

#Region " Classes "
    ''' <summary>
    ''' A list row whose Text is the id and whose SubItems are name and description, in the column
    ''' order set by AddListColumns. The three values are also kept in fields. The setters change
    ''' only those fields, not the shown SubItems, so callers that rename must update both, as
    ''' OnSaveProfile does.
    ''' </summary>
    Public Class ProfileItem
        Inherits ListViewItem

#Region " Members "
        Private m_PFID As String
        Private m_PFName As String

        Private m_PFDescription As String

#End Region

#Region " Constructor "

        Sub New(ByVal pstrPFId As String, ByVal pstrPFName As String, ByVal pstrPFDesc As String)
            m_PFID = pstrPFId
            m_PFName = pstrPFName
            m_PFDescription = pstrPFDesc

            Me.Text = pstrPFId

            Me.SubItems.Add(pstrPFName)
            Me.SubItems.Add(pstrPFDesc)
        End Sub


        Public Property PFID() As String
            Set(ByVal value As String)
                m_PFID = value
            End Set
            Get
                Return m_PFID
            End Get
        End Property

        Public Property PFName() As String
            Set(ByVal value As String)
                m_PFName = value
            End Set
            Get
                Return m_PFName
            End Get
        End Property

        Public Property PFDescription() As String
            Set(ByVal value As String)
                m_PFDescription = value
            End Set
            Get
                Return m_PFDescription
            End Get
        End Property

#End Region

    End Class
#End Region

End Class
