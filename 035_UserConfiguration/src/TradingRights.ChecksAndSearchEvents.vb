' Resets, validates and loads the trading-rights entry controls, and runs the user and profile
' search dialogs that fill in their identifiers. CheckMode is the entry point: it clears every
' control through SetControlsToDefault, then either prepares a new entry when strUserId is zero or
' loads an existing one through SetControlsFromRights, and finally picks the check level from the
' identifiers that are filled. CheckRights first calls IsValidSegmentId, then builds a string with
' one enabled/disabled flag per field and accepts it only if it equals an entry of
' arrstrUserRights. GetData and SetData turn a set of check boxes into a bit mask and back, using
' each box's Tag as the bit number. The search handlers share winTmp and blnSettingSearchResult
' and attach their finish handler on each click and detach it once a selection arrives.
Imports System.Text
Imports Utilities.UtilitiesHelper.UtilityScript
Imports CommonDialog

Partial Public Class TradingRights
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' In the new-entry case this is built from GetXMLData; in the edit case it is read for the
    ''' segment and gates loading of instrument and segment details.
    ''' </summary>
    Private objUserData As RecordSplitter.RecordHelper
    'pass by the parent form
    Private strUserId As Long
    ''' <summary>
    ''' Recreated on the next click once disposed, because the selection handler disposes the form
    ''' it came from.
    ''' </summary>
    Private objUserSearchForm As Search.frmUserSearch
    Private objProfileSearchForm As Search.frmProfileSearch
    ''' <summary>
    ''' Allowed flag patterns; CheckRights succeeds only on an exact, case-sensitive match with one
    ''' of them, and reads its Length, so it must be set before CheckRights runs.
    ''' </summary>
    Private arrstrUserRights As String()
    ''' <summary>
    ''' True only while CheckMode is running.
    ''' </summary>
    Private blnReadOnly As Boolean
    ''' <summary>
    ''' True only while a search result is being written into the id and name text boxes.
    ''' </summary>
    Private blnSettingSearchResult As Boolean
    ''' <summary>
    ''' When True, the profile search form is shown as an MDI child of winTmp's MDI parent.
    ''' </summary>
    Private blnModalDialog As Boolean


#Region "const"
    ''' <summary>
    ''' CheckMode only tests whether this is set; when it is, the check-level box is locked unless a
    ''' profile is specified.
    ''' </summary>
    Private winUserSearch As System.Windows.Forms.Form
    ''' <summary>
    ''' Hidden while the profile search form is open and made visible again when a user or profile
    ''' is selected.
    ''' </summary>
    Private winTmp As System.Windows.Forms.Form

#End Region

    ''' <summary>
    ''' Supplies the login and back-office ids for a new entry when no profile id is given.
    ''' </summary>
    Private lisTradingRights As ListTradingRights
    Private strProfileId As String
    Private strProfileName As String
    ''' <summary>
    ''' When True, a profile selection sets the check level to Profile and keeps the check-level box
    ''' editable.
    ''' </summary>
    Private blnIsProfileSpecified As Boolean

#Region "Setting all the controls on this usercontrol to their default values"
    ''' <summary>
    ''' Controls are matched by their exact runtime type name, so a control of a derived type
    ''' matches only if its own name equals the constant; group boxes and panels are walked
    ''' recursively so nested controls are cleared too.
    ''' </summary>
    Private Sub SetControlsToDefault(ByRef p_ctrlControlsCollections As System.Windows.Forms.Control.ControlCollection)
        Dim objControls As System.Windows.Forms.Control
        For Each objControls In p_ctrlControlsCollections
            'intializing all the textboxes to null value if they are populated with the values
            If Not (objControls.GetType.ToString = Constants.General.TYPE_TEXT_BOX) Then
            Else
                objControls.Text = Constants.General.EMPTY_STRING
            End If

            'checking for the checkbox
            If Not (objControls.GetType.ToString = Constants.General.TYPE_CHECK_BOX) Then
            Else
                DirectCast(objControls, System.Windows.Forms.CheckBox).Checked = False
            End If

            'intializing all the comboboxes to no selection
            If Not (objControls.GetType.ToString = Constants.General.TYPE_COMBO_BOX) Then
            Else
                DirectCast(objControls, System.Windows.Forms.ComboBox).SelectedIndex = -1   'default
            End If

            'for checking to the groupbox
            If Not (objControls.GetType.ToString = Constants.General.TYPE_GROUP_BOX) Then
            Else
                SetControlsToDefault(objControls.Controls)
            End If

            'for checking to the listbox
            If Not (objControls.GetType.ToString = Constants.General.TYPE_LIST_BOX) Then
            Else
                DirectCast(objControls, System.Windows.Forms.ListBox).ClearSelected()
            End If

            If Not (objControls.GetType.ToString = Constants.General.TYPE_PANEL) Then
            Else
                SetControlsToDefault(objControls.Controls)
            End If
        Next

        ' The contract selector is reset separately through the utility script, and the reset is
        ' skipped when no script object is set.
        If Not mobjUtilityScript Is Nothing Then
            ' Intializing the contracts control.
            Dim objContractTifo As ContractSelector.ContractSelector = txtContractTIFO
            mobjUtilityScript.SetContractControlDefault(objContractTifo)
            txtContractTIFO = objContractTifo
        End If

    End Sub
#End Region

    ''' <summary>
    ''' For futures, options and the commodity segments the contract control must report an empty
    ''' validation message; for equity, symbol and series must be both filled or both empty. An
    ''' empty or unrecognised segment is accepted. Example: symbol filled and series blank gives
    ''' Not(False OrElse True) OrElse False, which is False, so the Else branch returns False.
    ''' </summary>
    Private Function IsValidSegmentId() As Boolean
        If Not cbxSegmentIdTIFO.Text = Constants.General.EMPTY_STRING Then

            ' Compared case-insensitively but untrimmed, unlike the segment-id flag in
            ' CheckRights, which trims first.
            If (cbxSegmentIdTIFO.Text.ToString.ToUpper = Constants.General.SGT_FUTURES.ToUpper() OrElse cbxSegmentIdTIFO.Text.ToString.ToUpper = Constants.General.SGT_OPTIONS.ToUpper() OrElse cbxSegmentIdTIFO.Text.ToString.ToUpper = Constants.General.SGT_COMM_FUTURES.ToUpper() OrElse cbxSegmentIdTIFO.Text.ToString.ToUpper() = Constants.General.SGT_COMM_OPTIONS.ToUpper()) OrElse (cbxSegmentIdTIFO.Text.ToString.ToUpper = Constants.General.SGT_COMM_CASH.ToUpper()) Then
                Dim strContractText As String = txtContractTIFO.IsValidContract
                If Not strContractText.Trim = Constants.General.EMPTY_STRING Then
                    Return False
                End If
            ElseIf cbxSegmentIdTIFO.Text.ToString.ToUpper = Constants.General.SGT_EQUITY.ToUpper Then
                If Not (txtSymbolTIFO.Text.Trim = Constants.General.EMPTY_STRING OrElse cbxSeriesTIFO.Text.Trim = Constants.General.EMPTY_STRING) OrElse (txtSymbolTIFO.Text.Trim = Constants.General.EMPTY_STRING AndAlso cbxSeriesTIFO.Text.Trim = Constants.General.EMPTY_STRING) Then
                Else
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Function for checking whether the user rights are equal to one of the
    ''' allowed rights
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Function CheckRights() As Boolean
        ' Flags are appended in a fixed order: basic info, clearing, exchange, segment code,
        ' segment id, a fixed disabled flag, instrument name, symbol, series, expiry, strike price
        ' and call/put. Every arrstrUserRights entry must follow this same order and length.
        Dim strUserRights As New StringBuilder
        Dim intIndex As Integer

        ' An invalid segment/contract combination fails before any pattern is built.
        If IsValidSegmentId() = False Then
            Return False
        Else

            ' Basic info is disabled only when user, login and back-office ids are all filled and
            ' a profile name and id are both present; if any user id is blank, the flag is enabled
            ' whatever the profile fields hold.
            If (txtUserIdTIFO.Text.Trim().Length <> 0 AndAlso txtLoginIdTIFO.Text.Trim().Length <> 0 AndAlso txtBackOfficeIdTIFO.Text.Trim().Length <> 0) Then
                If (txtProfileNameTIFO.Text.Trim().Length = 0 OrElse txtProfileIdTIFO.Text.Trim().Length = 0) Then
                    strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED) 'for basicinfo
                Else
                    strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED) 'for basicinfo
                End If
            Else
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED) 'for basicinfo
            End If
            'for Clearing-->checking for the Clearing Code Validity
            If Not (cbxCMIdTIFO.SelectedIndex <= 0) Then
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED) 'for Clearing
            Else
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED) ' for Clearing
            End If

            'for Exchange
            If Not (cbxExIdTIFO.SelectedIndex <= 0) Then
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED)
            Else
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED)
            End If

            'for segmentId
            If Not (cbxSegmentCodeTIFO.SelectedIndex <= 0) Then

                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED)
            Else
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED) 'for segmentid
            End If

            ' Enabled only for the futures, options and commodity segments; equity and any other
            ' segment give disabled.
            If (cbxSegmentIdTIFO.Text.Trim().ToUpper() = Constants.General.SGT_FUTURES.ToUpper OrElse cbxSegmentIdTIFO.Text.Trim().ToUpper() = Constants.General.SGT_OPTIONS.ToUpper OrElse cbxSegmentIdTIFO.Text.Trim().ToUpper() = Constants.General.SGT_COMM_FUTURES.ToUpper OrElse cbxSegmentIdTIFO.Text.Trim().ToUpper() = Constants.General.SGT_COMM_OPTIONS.ToUpper) OrElse (cbxSegmentIdTIFO.Text.Trim.ToUpper = Constants.General.SGT_COMM_CASH.ToUpper()) Then
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED)
            Else
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED)
            End If

            'Instrument name
            strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED)

            'InstrumentName
            If txtContractTIFO.InstrumentName.Trim.Length > 0 Then
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED)
            Else
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED) ' for InstrumentName
            End If
            'Symbol  for equity And derivates
            If txtContractTIFO.Symbol.Trim.Length > 0 Or txtSymbolTIFO.Text.Trim.Length > 0 Then
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED)
            Else
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED) 'for symbol
            End If

            'Series
            If cbxSeriesTIFO.Text.Trim.Length > 0 Then
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED)
            Else
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED) 'for series
            End If

            'ExpiryDate
            If txtContractTIFO.ExpiryDate.Trim.Length > 0 Then
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED)
            Else
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED)   'for expirydate
            End If

            'StrikePrice
            If txtContractTIFO.DisplayStrikePrice.Trim.Length > 0 Then
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED)
            Else
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED) 'for strikeprice
            End If

            'CALLPut
            If (cbxExIdTIFO.Text.ToUpper() = Constants.General.EX_NMCE.ToUpper OrElse cbxExIdTIFO.Text.ToUpper() = Constants.General.EX_MCX_VALUE.ToUpper()) OrElse cbxExIdTIFO.Text.ToUpper() = Constants.General.EX_DGCX_VALUE.ToUpper() Then
                strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED)
            Else

                If txtContractTIFO.OptionType.Trim.Length > 0 Then
                    strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_ENABLED)
                Else
                    strUserRights.Append(Constants.General.TRADING_RIGHTS_USERS_RIGHT_DISABLED)
                End If
            End If
        End If
        ' The pattern must match a whole entry exactly; no partial or prefix match is accepted.
        For intIndex = 0 To arrstrUserRights.Length - 1
            If (strUserRights.ToString = arrstrUserRights(intIndex).ToString()) Then
                Return True
            End If
        Next
        'If none of the value is equal return false
        Return False
    End Function

#Region "SetData-->API returns value of clients rights or admin rights in integer form"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' set the check box controls with respect to the integer value contained in 
    ''' the record,return the integer value based on the checked status of the check 
    ''' box controls
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Shared Function GetData(ByRef p_ctrlsControlCollectionsc As System.Windows.Forms.Control.ControlCollection) As Integer
        Dim r As Integer = 0
        Dim objControls As System.Windows.Forms.Control
        For Each objControls In p_ctrlsControlCollectionsc
            If (objControls.GetType.ToString = Constants.General.TYPE_CHECK_BOX) Then
                If DirectCast(objControls, System.Windows.Forms.CheckBox).Checked = True Then
                    r += 2 ^ objControls.Tag
                End If
            End If
        Next
        If r = Constants.General.INT_Zero Then
            Return Constants.General.INT_Zero
        Else
            Return r
        End If
    End Function
    ''' <summary>
    ''' All boxes are cleared first so that bits absent from p_intRights leave their boxes
    ''' unchecked; each box is then checked when its Tag bit is set. Example: 9 checks the boxes
    ''' tagged 0 and 3.
    ''' </summary>
    Private Overloads Shared Sub SetData(ByRef p_ctrlsControlCollectionsc As System.Windows.Forms.Control.ControlCollection, ByVal p_intRights As Integer)
        Dim objControls As System.Windows.Forms.Control
        For Each objControls In p_ctrlsControlCollectionsc
            If (objControls.GetType.ToString = Constants.General.TYPE_CHECK_BOX) Then
                DirectCast(objControls, System.Windows.Forms.CheckBox).Checked = False
            End If
        Next
        For Each objControls In p_ctrlsControlCollectionsc
            If (objControls.GetType.ToString = Constants.General.TYPE_CHECK_BOX) Then
                ' The And result is a number; any nonzero value counts as True.
                If p_intRights And 2 ^ CInt(objControls.Tag) Then
                    DirectCast(objControls, System.Windows.Forms.CheckBox).Checked = True
                End If
            End If
        Next
    End Sub

#End Region

#Region "events"
    ''' <summary>
    ''' Only the first selected user is used; Item(1) because Collection indexes start at 1.
    ''' </summary>
    Private Sub OnUserSearchSelectionFinished(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)

        Dim objUsers As Collection

        If Not e Is Nothing Then
            If Not e.Users Is Nothing Then
                objUsers = e.Users
                If objUsers.Count > 0 Then
                    Dim objSearchedUser As Search.SearchedUser = objUsers.Item(1)
                    blnSettingSearchResult = True
                    txtBackOfficeIdTIFO.Text = objSearchedUser.BackOfficeId
                    txtLoginIdTIFO.Text = objSearchedUser.LoginId
                    txtUserIdTIFO.Text = objSearchedUser.Id
                    blnSettingSearchResult = False
                End If

            End If
        End If
        ' Disposes the search form that raised the event, which is why OnUserSearchClicked checks
        ' IsDisposed.
        If Not sender Is Nothing Then
            sender.Dispose()
        End If
        If Not winTmp Is Nothing Then
            winTmp.Visible = True
        End If
        ' Detaching here keeps the next click from adding a second subscription to the same form.
        RemoveHandler objUserSearchForm.SelectionFinished, AddressOf OnUserSearchSelectionFinished
    End Sub

    Private Sub OnUserSearchClicked(ByVal sender As Object, ByVal e As System.EventArgs)

        ' A form disposed after an earlier selection is replaced before use.
        If (objUserSearchForm.IsDisposed()) Then
            objUserSearchForm = New Search.frmUserSearch
        End If
        AddHandler objUserSearchForm.SelectionFinished, AddressOf OnUserSearchSelectionFinished
        objUserSearchForm.MultiSelect = False
        objUserSearchForm.Clear()
        ' The user search is modal, while the profile search below is modeless with winTmp hidden.
        objUserSearchForm.ShowDialog()
    End Sub
    Private Sub OnProfileSearchClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (objProfileSearchForm.IsDisposed()) Then
            objProfileSearchForm = New Search.frmProfileSearch
        End If
        AddHandler objProfileSearchForm.SelectionFinished, AddressOf OnProfileSearchSelectionFinished
        objProfileSearchForm.MultiSelect = False
        objProfileSearchForm.Clear()
        If Me.blnModalDialog Then
            ' winTmp must be set here because it is dereferenced without a Nothing check.
            objProfileSearchForm.MdiParent = winTmp.MdiParent
        End If
        winTmp.Visible = False
        objProfileSearchForm.Show()
    End Sub
    Private Sub OnProfileSearchSelectionFinished(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        Dim objProfiles As Collection = Nothing
        If Not e Is Nothing Then
            If Not e.Profiles Is Nothing Then
                objProfiles = e.Profiles
                If objProfiles.Count > 0 Then
                    ' Only the first selected profile is used; the Collection is 1-based.
                    Dim objSearchedProfile As Search.SearchedProfile = objProfiles.Item(1)
                    blnSettingSearchResult = True
                    txtProfileIdTIFO.Text = objSearchedProfile.ProfileId
                    txtProfileNameTIFO.Text = objSearchedProfile.ProfileName
                    blnSettingSearchResult = False
                End If
            End If
        End If
        If Not sender Is Nothing Then
            sender.Dispose()
        End If
        If Not winTmp Is Nothing Then
            winTmp.Visible = True
        End If
        ' Detached so a reused form does not call this handler twice.
        RemoveHandler objProfileSearchForm.SelectionFinished, AddressOf OnProfileSearchSelectionFinished
    End Sub
#End Region

    ''' <summary>
    ''' Resets every control first so no value from a previous record remains, then fills the form
    ''' for a new or existing entry.
    ''' </summary>
    Public Sub CheckMode()
        blnReadOnly = True
        txtContractTIFO.BackColor = Me.BackColor
        Me.SetControlsToDefault(MyBase.Controls)
        lblBasicReadOnlyClm1TxtBox.Text = Constants.General.STAR
        lblDailyReadOnlyTxtBox.Text = Constants.General.STAR

        If strUserId = Constants.General.INT_Zero Then
            ' A new entry has no contract details, so the contract, symbol, series, segment,
            ' exchange and clearing controls are disabled.
            objUserData = New RecordSplitter.RecordHelper(GetXMLData())
            txtContractTIFO.Enabled = False
            cbxSeriesTIFO.Enabled = False
            txtSymbolTIFO.Enabled = False
            cbxSegmentTIFO.Enabled = False
            cbxExchangeTIFO.Enabled = False
            cbxClearingMemberTIFO.Enabled = False
            SetEnabled(False)

            ' A given profile id takes priority; the login and back-office ids from
            ' lisTradingRights are used only when there is none.
            If Not strProfileId Is Nothing Then
                'Profile to which this user belongs to is specified.
                txtProfileIdTIFO.Text = strProfileId
                If blnIsProfileSpecified Then
                    ' Profile is checked.
                    ' Set checklevel.
                    SetCheckLevel(cbxCheckLevelTIFO, Constants.UserConfiguration.CheckLevel.Profile)
                End If
                If Not strProfileName Is Nothing Then
                    txtProfileNameTIFO.Text = strProfileName
                End If
            Else
                If Not lisTradingRights Is Nothing Then
                    ' Both ids must be present; And evaluates both sides even when the first is
                    ' False.
                    If Not lisTradingRights.LoginId Is Nothing And Not lisTradingRights.BackOfficeId Is Nothing Then
                        SetCheckLevel(cbxCheckLevelTIFO, Constants.UserConfiguration.CheckLevel.User)
                        txtLoginIdTIFO.Text = lisTradingRights.LoginId
                        txtBackOfficeIdTIFO.Text = lisTradingRights.BackOfficeId
                    End If
                End If
            End If

            ' With a user search window set and no profile specified, the level is forced to User
            ' and locked.
            If Not winUserSearch Is Nothing Then
                If blnIsProfileSpecified Then
                    cbxCheckLevelTIFO.Enabled = True
                Else
                    SetCheckLevel(cbxCheckLevelTIFO, Constants.UserConfiguration.CheckLevel.User)
                    cbxCheckLevelTIFO.Enabled = False
                End If
            End If

        Else
            ' Edit Case.
            SetControlsFromRights(CInt(strUserId))

            'Checking if the users belongs to profile
            If Not objUserData Is Nothing Then
                Dim strSegmentId As String = objUserData.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradingRights.f_Segment)

                ' Instrument and segment details are loaded before the check level is chosen.
                GetInstrumentDetails()
                GetSegmentIdDetails()

                ' Profile level needs a profile name with login and back-office both blank; User
                ' level needs both filled. Example: profile name set and only login filled matches
                ' neither, so the level stays as loaded.
                If Not txtProfileNameTIFO.Text = Constants.General.EMPTY_STRING And (txtLoginIdTIFO.Text = Constants.General.EMPTY_STRING And txtBackOfficeIdTIFO.Text = Constants.General.EMPTY_STRING) Then
                    If blnIsProfileSpecified Then
                        'Profile level check is turned on if profile is being specified.
                        SetCheckLevel(cbxCheckLevelTIFO, Constants.UserConfiguration.CheckLevel.Profile)
                    End If
                Else
                    If txtLoginIdTIFO.Text <> Constants.General.EMPTY_STRING And txtBackOfficeIdTIFO.Text <> Constants.General.EMPTY_STRING Then
                        SetCheckLevel(cbxCheckLevelTIFO, Constants.UserConfiguration.CheckLevel.User)
                    End If
                End If
            End If
            ' An existing entry is shown with its fields disabled after loading.
            SetEnabled(False)
        End If
        blnReadOnly = False
    End Sub
End Class
