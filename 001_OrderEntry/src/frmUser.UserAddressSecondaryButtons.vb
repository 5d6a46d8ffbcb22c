' Runs a user maintenance form with three panels that follow one editing pattern. A New or Edit
' button unlocks a control group and sets a mode flag. Save validates the inputs, copies control
' values into a RecordHelper, and posts a name row and a value row to an add or edit URL. Cancel
' either clears the group or restores it from the record. Addresses and secondary details take
' their login ID from txt_Login or from lastLoginId, which only a successful user add sets.
' userRecord is shared by every panel, and starting a new address or secondary detail replaces it
' with a fresh template.
Imports GUI
Imports RecordSplitter
Imports Constants
Imports Utilities
Imports ContractSelector
Imports CommonDialog
Imports SharedModule
Imports UI.apps
Imports UI


Partial Public Class frmUser
    Inherits cmpForm

#Region "Users"
    ''' <summary>
    ''' Working record for whichever panel is being edited: user values sit in row 3 with names in
    ''' row 2, and address values sit in row 5 with names in row 4.
    ''' </summary>
    Private userRecord As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Parsed server reply from the last successful save. On user saves, fields (1,0) and (2,0)
    ''' carry identifiers and (0,1) the message text.
    ''' </summary>
    Private resultRecord As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Mode flags for the user panel. Save does nothing unless one of them is set, and a successful
    ''' save clears both.
    ''' </summary>
    Dim adduser As Boolean
    Dim edituser As Boolean

    ' To Edit Existed Address
    Private checkAdd As Boolean
    ''' <summary>
    ''' Together with checkAdd, marks whether the address panel is adding or editing.
    ''' New_SaveAddress_Click runs only while one of them is set and clears both on success.
    ''' </summary>
    Private checkEdit As Boolean

    ''' <summary>
    ''' Set by newSecondary and btnEditSecondary_Click for the secondary details panel.
    ''' </summary>
    Private addingSecondary As Boolean
    Private editingSecondary As Boolean

    'Variables
    Private LoginName As String
    ''' <summary>
    ''' Login ID returned by the last successful user add. The address and secondary New handlers
    ''' fall back to it when txt_Login is blank.
    ''' </summary>
    Private lastLoginId As String
    ''' <summary>
    ''' Built after a successful save when lastUpdatedDateTime is visible, and cleared when a user
    ''' add is cancelled.
    ''' </summary>
    Private updateAddressMessage As String
    Private updateUserMessage As String
    ''' <summary>
    ''' Entity type text captured when editing begins, so Save can refuse a move between the two
    ''' zero types. It is cleared after a successful save.
    ''' </summary>
    Private LastStatus As String

#Region "[User]"

    ''' <summary>
    ''' Saves the user panel. Validation stops at the first failing rule, shows its message and
    ''' leaves the form in its current mode so the entry can be corrected and saved again.
    ''' </summary>
    Private Sub btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Rejects a save with all three deposit checkboxes ticked unless the selected type is the
        ' active constant. This runs before the mode check, so it applies even when neither flag
        ' is set.
        If chk_Margin.Checked And chk_Delivery.Checked And chk_MTF.Checked And cmb_Type.SelectedItem <> fn.CONST_ACTIVE Then
            MyMessage.Show(fn.MSG_UPDATE_USER_STATUS, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If
        Dim res As String
        res = Nothing

        If (edituser = True) Then
            ' A blank LastStatus means no baseline was captured, so the transition rules are
            ' skipped.
            If LastStatus.Trim() <> fn.CONST_BLANK Then
                ' Blocks a change from CONST_ZERO_POINT to CONST_ZERO_ACTIVE, and the next check
                ' blocks the reverse, so neither of these types can be switched to the other.
                If LastStatus.Trim() = fn.CONST_ZERO_POINT AndAlso cmb_Type.Text.Trim() = fn.CONST_ZERO_ACTIVE Then
                    MyMessage.Show(fn.MSG_User_NOT_ACTIVE, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                    Exit Sub
                End If
                If LastStatus.Trim() = fn.CONST_ZERO_ACTIVE AndAlso cmb_Type.Text.Trim() = fn.CONST_ZERO_POINT Then
                    MyMessage.Show(fn.MSG_Zero_NOT_ACTIVE, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                    Exit Sub
                End If
            End If
        End If

        If (adduser Or edituser) Then

            ' A blank login ID skips this check; only a non-blank ID must pass ValidateLogin.
            If txtLoginId.Text.Trim() <> fn.CONST_BLANK And Not ValidateLogin(txtLoginId.Text) Then
                MyMessage.Show(fn.MSG_INVAILD_LOGIN_ID, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            ElseIf String.IsNullOrEmpty(txtBackOfficeId.Text.Trim()) OrElse Not (txtBackOfficeId.Text.Trim().Length = 10) Then
                MyMessage.Show(fn.MSG_BACKOFFICE_ID, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                txtBackOfficeId.Focus()
                Exit Sub
            ElseIf Not IsAlphaNumeric(txtBackOfficeId.Text.Trim()) Then
                MyMessage.Show(fn.MSG_BACKOFFICE_ID, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                txtBackOfficeId.Focus()
                Exit Sub
            ElseIf Not (Validate_LoginPassword()) Then
                MyMessage.Show(fn.MSG_LOGIN_PASSWORD_MATCH, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            ElseIf Not ValidateChar(txt_MailPassword.Text.ToString()) Then
                MyMessage.Show(fn.MSG_MAIL_PASSWORD, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                txt_MailPassword.Focus()
                Exit Sub
            ElseIf InStr(TxtPhone.Text.Trim(), fn.CONST_QUESTION) > 0 Then
                MyMessage.Show(fn.MSG_INVALID_PHONE_NUMBER, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            Else

                Dim loginUser As String = txt_Login.Text.Trim()

                If adduser = True Then
                    ' For a new user with neither external login filled in, the CRM login is set
                    ' to CONST_ZERO before the controls are read into the record.
                    If ((txtCRMLogin.Text.Trim() = fn.CONST_BLANK) And (txtGipsyLogin.Text.Trim() = fn.CONST_BLANK)) Then
                        txtCRMLogin.Text = fn.CONST_ZERO
                    End If
                End If
                ' The restricted login name forces a fixed module set. This runs before the
                ' checkbox flags are read, so the forced values are the ones posted.
                If txtLoginName.Text = fn.CONST_RESTRICTED_LOGIN Then
                    chkOptModule1.Checked = False
                    chkOptModule2.Checked = False
                    chkOptModule3.Checked = False
                    chkOptModule4.Checked = True
                    chkOptModule5.Checked = True
                    chkOptModule6.Checked = True
                End If

                ' Copies the group's control values into userRecord, with values in row 3 keyed by
                ' the names in row 2. Status and type are then overwritten from the combo tag and
                ' value.
                GetControlValues(grpUserDetails.Controls, userRecord, 3, 2, 0)

                userRecord.setFieldByName(3, UserBean.f_Status, GetSelectedTag(cmb_Status))
                userRecord.setFieldByName(3, UserBean.f_Type, GetSelectedValue(cmb_Type))

                ' LoginName was read from the record when editing began. If it differs from the
                ' phone text, ignoring case and surrounding spaces, module 1 is ticked. Because
                ' flags are read only afterwards, this overrides the restricted-login reset above.
                If (LoginName IsNot Nothing) Then
                    If LoginName.Trim().ToUpper() <> TxtPhone.Text.Trim().ToUpper() Then
                        chkOptModule1.Checked = True
                    End If
                End If
                userRecord.setFieldByName(3, UserBean.f_Flags, GetCheckboxValues(chkLoginControls.Controls))
                Dim columnNames As String() = userRecord.getRecord(General.ROW_COLUMN_NAME)
                Dim altColumnNames As String() = userRecord.getRecord(General.ROW_DATA_START)
                Try
                    ' ReDim Preserve with Length + 2 sets the upper bound two past the old length,
                    ' so each array gains three slots. For 29 entries the new length is 32, and
                    ' indexes up to 31 become valid.
                    ReDim Preserve columnNames(columnNames.Length + 2)
                    ReDim Preserve altColumnNames(altColumnNames.Length + 2)

                    ReadDepositPrefPermissions()
                    ' Any zero preference aborts the save here, reusing the password-match
                    ' message.
                    If USMarginProductPref = 0 OrElse USDeliveryProductPref = 0 OrElse USMTFProductPref = 0 OrElse USPTSTProductPref = 0 Then
                        MyMessage.Show(fn.MSG_LOGIN_PASSWORD_MATCH, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                        Exit Sub
                    End If
                    ' Set Data for PostField

                    If (loginUser.Trim() <> fn.CONST_BLANK) Then
                        If USMarginProductPref <> 0 Then
                            altColumnNames(27) = Convert.ToString(USMarginProductPref)
                        End If

                        If USDeliveryProductPref <> 0 Then
                            altColumnNames(28) = USDeliveryProductPref
                        End If
                        If USMTFProductPref <> 0 Then
                            altColumnNames(30) = USMTFProductPref
                        End If
                        If USPTSTProductPref <> 0 Then
                            altColumnNames(31) = USPTSTProductPref
                        End If

                        ' Reached only for a non-blank login, so an existing user is posted to the
                        ' edit URL; the mode follows the login text, not adduser. The preferences
                        ' land at indexes 27, 28, 30 and 31 here, and at 25, 26, 28 and 29 on the
                        ' add path, two lower in each case.
                        res = UI.apps.ContactServerForResults(UserConstants.URL_EDIT_USER, columnNames, altColumnNames, False, Nothing, False, fn.CONST_BLANK)

                    Else
                        If USMarginProductPref <> 0 Then
                            altColumnNames(25) = Convert.ToString(USMarginProductPref)
                        End If
                        If USDeliveryProductPref <> 0 Then
                            altColumnNames(26) = USDeliveryProductPref
                        End If
                        If USMTFProductPref <> 0 Then
                            altColumnNames(28) = USMTFProductPref
                        End If
                        If USPTSTProductPref <> 0 Then
                            altColumnNames(29) = USPTSTProductPref
                        End If

                        ' New users are posted through GetDataFromServer, while edits go through
                        ' UI.apps.ContactServerForResults.
                        res = GetDataFromServer(UserConstants.URL_ADD_USER, columnNames, altColumnNames, False, Nothing, False, fn.CONST_BLANK)
                    End If
                Catch ex As Exception
                    MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                End Try
                ' A first character other than "1" is treated as success and the reply is parsed
                ' as a record. Otherwise the text after the first two characters is shown as the
                ' error.
                If Not res.Substring(0, 1) = 1 Then
                    resultRecord = New RecordSplitter.RecordHelper(res)
                    If adduser = True Then
                        ' On an add, the returned login ID is kept in lastLoginId for the address
                        ' and secondary panels, and the address button is unlocked.
                        lastLoginId = resultRecord.getField(1, 0)
                        txt_Login.Text = resultRecord.getField(1, 0)
                        txtUserID.Text = resultRecord.getField(2, 0)
                        Dim resMessage As String = resultRecord.getField(0, 1)
                        MyMessage.Show(resMessage, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                        btnUserAddresses.Enabled = True
                    Else
                        Dim resMessage As String = resultRecord.getField(0, 1)
                        MyMessage.Show(resMessage, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                        txtUserID.Text = resultRecord.getField(2, 0)
                    End If
                    If (lastUpdatedDateTime.Visible) Then
                        updateUserMessage = TxtPhone.Text.Trim() & fn.CONST_LAST_UPDATED_DATE_USER & lastUpdatedDateTime.Text
                        updateAddressMessage = txt_UserName.Text.Trim() & fn.CONST_LAST_UPDATED_DATE_USER & lastUpdatedDateTime.Text
                    End If

                    ' Returns the form to browse mode. The group is locked, the list and address
                    ' panel are re-enabled, and the flags and LastStatus are reset, so Save does
                    ' nothing until New or Edit is pressed again.
                    EnableControls(grpUserDetails.Controls, False)
                    EnableUserList(True)
                    EnableAddressPanel(True)
                    btnSave.Enabled = False
                    btnNewUser.Enabled = True
                    btnEditUser.Enabled = True
                    btnClose.Enabled = True

                    adduser = False
                    edituser = False
                    LastStatus = fn.CONST_BLANK
                Else
                    MyMessage.Show(res.Substring(2), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enters edit mode only when a user is loaded, and keeps the CRM login and phone fields
    ''' locked.
    ''' </summary>
    Private Sub btn_EditUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (txt_Login.Text.Trim() <> fn.CONST_BLANK) Then
            INIEdit()
            ' Captured now so that Save can compare it with the phone text.
            LoginName = userRecord.getFieldByName(3, UserBean.f_LoginId, 2)
            EnableControls(grpUserDetails.Controls, True)
            txtCRMLogin.Enabled = False
            TxtPhone.Enabled = False
            btnSave.Enabled = True
            edituser = True
            ' Baseline type for the zero-type transition checks in Save.
            LastStatus = cmb_Type.Text.Trim()
            btnEditUser.Enabled = False
            btnNewUser.Enabled = False
            btnClose.Enabled = False
            tabUserDetails.Focus()
            txt_MailPassword.Focus()
            lblpassword.ForeColor = Color.Red
        End If
    End Sub

    Private Sub btn_CancelUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' An add is discarded entirely: the fields are cleared, the address button and address
        ' panel are disabled, and pending update messages are dropped.
        If (adduser = True) Then
            INIClear()
            btnNewUser.Enabled = True
            btnEditUser.Enabled = True
            adduser = False
            btnClose.Enabled = True
            EnableControls(grpUserDetails.Controls, False)
            btnSave.Enabled = False
            ClearInputFields(grpUserDetails.Controls)
            btnUserAddresses.Enabled = False
            updateUserMessage = Nothing
            updateAddressMessage = Nothing
            EnableUserList(True)
            EnableAddressPanel(False)
        ElseIf (edituser = True) Then

            ' Cancelling an edit restores the controls from userRecord only when a list item is
            ' selected. With no selection, edituser stays set, the group stays enabled and only
            ' the list is re-enabled.
            If (lvwEndUser.Items.Count > 0) Then

                If (lvwEndUser.SelectedItems.Count > 0 AndAlso lvwEndUser.SelectedItems(0) IsNot Nothing) Then
                    SetControlValues(grpUserDetails.Controls, 3, 2)
                    SetComboValue(cmb_Status, userRecord.getFieldByName(3, UserBean.f_Status))
                    SetComboText(cmb_Type, userRecord.getFieldByName(3, UserBean.f_Type))
                    SetCheckboxValues(chkLoginControls.Controls, userRecord.getFieldByName(3, UserBean.f_Flags))
                    btnNewUser.Enabled = True
                    btnEditUser.Enabled = True
                    edituser = False
                    btnClose.Enabled = True
                    EnableControls(grpUserDetails.Controls, False)
                    btnSave.Enabled = False
                    If (userRecord IsNot Nothing) Then
                        ' Restores the four deposit preference controls from the record's text
                        ' values.
                        SetDepositPrefPermissionsControls(userRecord.getFieldByName(3, UserBean.f_MarginProductPref).ToString(), userRecord.getFieldByName(3, UserBean.f_DeliveryProductPref).ToString(), userRecord.getFieldByName(3, UserBean.f_MTFProductPref).ToString(), userRecord.getFieldByName(3, UserBean.f_PTSTProductPref).ToString())
                    End If
                End If

            End If

            EnableUserList(True)

        End If

    End Sub

    Private Sub btnCloseUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.Close()
    End Sub

#End Region

#End Region

#Region "Address"

    ''' <summary>
    ''' Starts an address add by replacing the shared userRecord with an empty address template, so
    ''' the previously loaded record no longer backs later reads.
    ''' </summary>
    Private Sub newAddress()
        checkAdd = True
        btnAddNewAddress.Enabled = False
        btnEditAddress.Enabled = False
        btnClose.Enabled = False
        btnSave.Enabled = True
        Dim record As String
        record = GetAddressRecordTemplate(grpUserAddressesDetails.Controls)
        userRecord = New RecordSplitter.RecordHelper(record)
    End Sub

    ''' <summary>
    ''' findIsEmpty must return False for the address group before an add can start. When a login is
    ''' loaded, a True result shows a warning instead.
    ''' </summary>
    Private Sub btnNewAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (txt_Login.Text.Trim() <> fn.CONST_BLANK) Then

            If (findIsEmpty(grpUserAddressesDetails.Controls) = False) Then
                ClearInputFields(grpUserAddressesDetails.Controls)
                EnableControls(grpUserAddressesDetails.Controls, True)
                txtAddressLoginId.Text = txt_Login.Text
                txtAddressLoginId.Enabled = False
                cmbEntityType.Text = cmb_Type.Text
                cmbEntityType.Enabled = False
                newAddress()
            Else
                MyMessage.Show(fn.MSG_TIMER_START, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            End If
        Else
            ' With no login in txt_Login, the ID from the last user add is used. This branch shows
            ' no warning, and the fixed address type below is still applied.
            If findIsEmpty(grpUserAddressesDetails.Controls) = False Then
                EnableControls(grpUserAddressesDetails.Controls, True)
                txtAddressLoginId.Text = lastLoginId.ToString()
                txtAddressLoginId.Enabled = False
                cmbEntityType.Text = cmb_Type.Text
                cmbEntityType.Enabled = False
                newAddress()
            End If
        End If
        ' New addresses get the default address type, locked against change.
        cmbAddressTypeList.Text = fn.CONST_DEFAULT_ADDRESS_TYPE
        cmbAddressTypeList.Enabled = False
    End Sub

    ''' <summary>
    ''' Editing requires a loaded address ID and findIsEmpty returning True, the opposite of what
    ''' New requires. The login, entity type and address type stay locked.
    ''' </summary>
    Private Sub btnEditAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If txtaddressid.Text.Trim() <> fn.CONST_BLANK Then
            If findIsEmpty(grpUserAddressesDetails.Controls) Then
                EnableControls(grpUserAddressesDetails.Controls, True)
                txtAddressLoginId.Enabled = False
                cmbEntityType.Enabled = False
                cmbAddressTypeList.Enabled = False
                btnSave.Enabled = True
                checkEdit = True
                btnEditAddress.Enabled = False
                btnAddNewAddress.Enabled = False
                btnClose.Enabled = False
            End If
        End If
    End Sub

    Private Sub New_SaveAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim res As String
        res = Nothing
        If (checkAdd = True Or checkEdit = True) Then

            ' The address name is checked with the same ValidateLogin rule used for login IDs.
            If Not ValidateLogin(txtAddressName.Text) Then
                MyMessage.Show(fn.MSG_INVALID_ADDRESS_NAME, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            End If

            If (Not IsNumeric(txtStreetNumber.Text)) Then
                MyMessage.Show(fn.MSG_ADDRESS_NUMBER, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            End If

            If (ValidateTelephone() = False) Then

                MyMessage.Show(fn.MSG_INVALID_TELEPHONE, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub

            End If

            Dim columnNames As String()
            Dim altColumnNames As String()
            ' Both branches read the controls the same way: values in row 5 keyed by names in row
            ' 4, with type and entity type taken from their combos.
            If (txtaddressid.Text.Trim() <> fn.CONST_BLANK) Then
                GetControlValues(grpUserAddressesDetails.Controls, userRecord, 5, 4, 0)
                userRecord.setFieldByName(5, AddressBean.f_Type, cmbAddressTypeList.Text, 4)
                userRecord.setFieldByName(5, AddressBean.f_EntityType, Me.cmbEntityType.Text, 4)
                columnNames = userRecord.getRecord(4)
                altColumnNames = userRecord.getRecord(5)
            Else
                GetControlValues(grpUserAddressesDetails.Controls, userRecord, 5, 4, 0)
                userRecord.setFieldByName(5, AddressBean.f_Type, cmbAddressTypeList.Text, 4)
                userRecord.setFieldByName(5, AddressBean.f_EntityType, Me.cmbEntityType.Text, 4)
                columnNames = userRecord.getRecord(4)
                altColumnNames = userRecord.getRecord(5)
            End If

            Try
                ' columnNames gains three slots, then altColumnNames is resized to the same
                ' length. For example, 20 names become 23 and the value array also becomes 23.
                ReDim Preserve columnNames(columnNames.Length + 2)
                ReDim Preserve altColumnNames(columnNames.Length - 1)

                ' An existing address ID selects the edit URL; otherwise the add URL is used.
                If (txtaddressid.Text.Trim() <> fn.CONST_BLANK) Then
                    res = UI.apps.ContactServerForResults(UserConstants.URL_EDIT_ADDRESS, columnNames, altColumnNames, False, Nothing, False, fn.CONST_BLANK)

                Else
                    res = GetDataFromServer(UserConstants.URL_ADD_ADDRESS, columnNames, altColumnNames, False, Nothing, False, fn.CONST_BLANK)
                End If
            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            End Try

            ' Here a first character equal to CONST_ZERO means failure, and the text after two
            ' characters is shown as the error.
            resultRecord = New RecordSplitter.RecordHelper(res)
            If Not res.Substring(0, 1) = fn.CONST_ZERO Then
                ' On an add, the new address ID and user name come from fields (1,0) and (2,0) of
                ' the reply.
                If (checkAdd = True) Then
                    Me.txtaddressid.Text = resultRecord.getField(1, 0)
                    txtAddressUsername.Text = resultRecord.getField(2, 0)

                    ' The confirmation is a fixed slice of the reply, 18 characters after an add
                    ' and 19 after an edit. A reply shorter than 20 or 21 characters makes
                    ' Substring throw here.
                    MyMessage.Show(res.Substring(2, 18), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)

                Else
                    MyMessage.Show(res.Substring(2, 19), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    txtAddressUsername.Text = resultRecord.getField(2, 0)
                End If
                EnableControls(grpUserAddressesDetails.Controls, False)

                ' Success locks the group, re-enables the address buttons and clears both mode
                ' flags.
                btnSave.Enabled = False
                btnSave.Enabled = False

                btnAddNewAddress.Enabled = True
                btnEditAddress.Enabled = True
                btnClose.Enabled = True

                checkAdd = False
                checkEdit = False
            Else
                MyMessage.Show(res.Substring(2), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            End If
        End If
    End Sub

    Private Sub New_CancelAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (checkAdd = True) Then
            ' An add discards the entries, and the group is cleared both before and after being
            ' locked.
            ClearInputFields(grpUserAddressesDetails.Controls)
            btnAddNewAddress.Enabled = True
            btnEditAddress.Enabled = True
            checkAdd = False
            btnClose.Enabled = True
            EnableControls(grpUserAddressesDetails.Controls, False)
            btnSave.Enabled = False
            ClearInputFields(grpUserAddressesDetails.Controls)

        ElseIf (checkEdit = True) Then
            ' An edit restores the controls from userRecord rows 5 and 4, but only while a user
            ' list item is selected. Otherwise checkEdit stays set.
            If (lvwEndUser.SelectedItems.Count > 0 AndAlso lvwEndUser.SelectedItems(0) IsNot Nothing) Then
                SetControlValues(grpUserAddressesDetails.Controls, 5, 4)
                cmbAddressTypeList.Text = userRecord.getFieldByName(5, AddressBean.f_Type, 4)
                cmbEntityType.Text = userRecord.getFieldByName(5, AddressBean.f_EntityType, 4)
                btnAddNewAddress.Enabled = True
                btnEditAddress.Enabled = True
                checkEdit = False
                btnClose.Enabled = True
                EnableControls(grpUserAddressesDetails.Controls, False)
                btnSave.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closes the whole form, like the user close button.
    ''' </summary>
    Private Sub btnCancel_Address_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.Close()
    End Sub

#End Region

#Region "Secondary Details"

    ''' <summary>
    ''' Starts a secondary detail add by replacing the shared userRecord with a template built by
    ''' GetDetailRecordTemplate.
    ''' </summary>
    Private Sub newSecondary()
        addingSecondary = True
        btnAddNewSecondary.Enabled = False
        btnEditSecondary.Enabled = False
        btnClose.Enabled = False
        btnSave.Enabled = True
        Dim record As String
        record = GetDetailRecordTemplate(grpUserAddressesDetails.Controls)
        userRecord = New RecordSplitter.RecordHelper(record)
    End Sub

    ''' <summary>
    ''' Mirrors btnNewAddress_Click for the secondary group. It takes the login ID from txt_Login or
    ''' lastLoginId and locks the entity type and address type combos.
    ''' </summary>
    Private Sub btnNewSecondary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (txt_Login.Text.Trim() <> fn.CONST_BLANK) Then

            If (findIsEmpty(grpSecondaryDetails.Controls) = False) Then
                ClearInputFields(grpSecondaryDetails.Controls)
                EnableControls(grpSecondaryDetails.Controls, True)
                txtSecondaryLoginId.Text = txt_Login.Text
                txtSecondaryLoginId.Enabled = False
                cmbAddressTypeList.Enabled = False
                cmbSecondaryEntityType.Text = cmb_Type.Text
                cmbSecondaryEntityType.Enabled = False
                newSecondary()
            Else
                MyMessage.Show(fn.MSG_TIMER_START, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            End If
        Else
            If findIsEmpty(grpSecondaryDetails.Controls) = False Then
                EnableControls(grpSecondaryDetails.Controls, True)
                txtSecondaryLoginId.Text = lastLoginId.ToString()
                txtSecondaryLoginId.Enabled = False
                cmbSecondaryEntityType.Text = cmb_Type.Text
                cmbSecondaryEntityType.Enabled = False
                cmbAddressTypeList.Enabled = False
                newSecondary()
            End If
        End If
        ' New secondary details get the default secondary type, locked against change.
        cmbSecondaryType.Text = fn.CONST_DEFAULT_SECONDARY_TYPE
        cmbSecondaryType.Enabled = False
    End Sub

    ''' <summary>
    ''' Uses the same gate as address editing, a loaded secondary ID and findIsEmpty returning True,
    ''' then sets editingSecondary.
    ''' </summary>
    Private Sub btnEditSecondary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If txtSecondaryId.Text.Trim() <> fn.CONST_BLANK Then
            If findIsEmpty(grpSecondaryDetails.Controls) Then
                EnableControls(grpSecondaryDetails.Controls, True)
                txtSecondaryLoginId.Enabled = False
                cmbSecondaryEntityType.Enabled = False
                cmbAddressTypeList.Enabled = False
                btnSave.Enabled = True
                editingSecondary = True
                btnEditSecondary.Enabled = False
                btnAddNewSecondary.Enabled = False
                btnClose.Enabled = False
            End If
        End If
    End Sub

#End Region

End Class
