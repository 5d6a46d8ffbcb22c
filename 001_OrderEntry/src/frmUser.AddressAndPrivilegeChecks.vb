' Runs the address tab of the user form and holds the helpers for the user's privilege flags. The
' m_blnAddIsActive and m_blnEditIsActive flags gate saving: cmdAddAddress_Click validates the
' fields and fills m_rhpAddressRecord from the group's controls. It then posts that record to the
' add or edit address URL and, on success, returns the group to read-only. cmdCancelAddress_Click
' clears the group (add mode) or restores it from m_rhpAddressRecord (edit mode). Privileges are
' stored as one number in which each checked control adds 2 raised to its Tag; getPrivilegeValue
' builds that number and setControls(controls, totalLong) turns it back into check states.
Imports Utilities
Imports Constants
Imports Infrastructure
Imports GUI
Imports RecordSplitter
Imports System.Text.RegularExpressions
Imports CommonDialog

Public Partial Class frmUser
    Inherits cmpForm

#Region " Variables "
    ''' <summary>
    ''' Record behind the address group: filled from the controls before a save and read back when
    ''' an edit is cancelled.
    ''' </summary>
    Private m_rhpAddressRecord As RecordHelper
    ''' <summary>
    ''' Parsed reply of the last add or edit address request; the new address's fields are read from
    ''' it.
    ''' </summary>
    Private m_rhpAddress As RecordHelper
    ''' <summary>
    ''' Add and edit mode flags; cmdAddAddress_Click does nothing unless one of them is set, and a
    ''' successful save or a cancel clears them.
    ''' </summary>
    Private m_blnAddIsActive As Boolean
    Private m_blnEditIsActive As Boolean
    ''' <summary>
    ''' Privilege slots 0 through PRIVILIGES_SIZE, so 18 entries; IsPrivilegeEmpty allocates it when
    ''' it is Nothing.
    ''' </summary>
    Private m_strUserPrivilegeRecords As String()
    ''' <summary>
    ''' Used as the upper bound of the privilege array and loops, not as a count.
    ''' </summary>
    Private Const PRIVILIGES_SIZE As Integer = 17
    ''' <summary>
    ''' Keys sent by GetPassword with the pre-edit profile request.
    ''' </summary>
    Private m_strBackOfficeId As String
    Private m_strLoginId As String
    Private m_rhpGetAddressRecord As RecordHelper

#End Region

#Region "Address Tab"
    Private Sub cmdAddAddress_Click(sender As Object, e As EventArgs)
        ' With neither mode active the click is ignored, so a save cannot run while the group is
        ' read-only.
        If m_blnAddIsActive Or m_blnEditIsActive Then

            Dim m_ctrls As Control.ControlCollection
            Dim strResponse As String = Nothing
            Dim strAddAddressRecords() As String
            Dim strAddAddressFields() As String
            'If All data Valid then
            If Not IsValidPersonalData() Then
                MyMessage.Show(fn.EmptyFieldsNotAllowed, gstrMyTitle, Me.Text, CustomDialogIcons.EXCLAMATION)
                Exit Sub
            End If
            If Not IsValidUserName(txtADFIELD41.Text) Then
                MyMessage.Show(fn.InvalidEntityId, gstrMyTitle, Me.Text, CustomDialogIcons.EXCLAMATION)
                Exit Sub
            End If
            If Not IsNumeric(txtADFIELD42.Text) Then
                MyMessage.Show(fn.InvalidZipCode, gstrMyTitle, Me.Text, CustomDialogIcons.EXCLAMATION)
                Exit Sub
            End If
            ' A txtADFIELD40 value other than fn.Zero marks an address that already exists, so the
            ' save becomes an edit; the type and entity type are then written at index 6 instead
            ' of 3.
            If txtADFIELD40.Text.Trim <> fn.Zero Then
                m_ctrls = grpUserAddDetails.Controls
                Call setControls(m_ctrls, m_rhpAddressRecord, 6, 4, 1)
                m_rhpAddressRecord.setFieldByName(6, AddressBean.f_Type, cmbHomeSecOfficeo.Text, 4)
                m_rhpAddressRecord.setFieldByName(6, AddressBean.f_EntityType, cmbAdd.Text, 4)
                strAddAddressRecords = m_rhpAddressRecord.getRecord(4)
                strAddAddressFields = m_rhpAddressRecord.getRecord(6)
            Else
                m_ctrls = grpUserAddDetails.Controls
                Call setControls(m_ctrls, m_rhpAddressRecord, 6, 4, 1)
                m_rhpAddressRecord.setFieldByName(3, AddressBean.f_Type, cmbHomeSecOfficeo.Text, 4)
                m_rhpAddressRecord.setFieldByName(3, AddressBean.f_EntityType, cmbAdd.Text, 4)
                strAddAddressRecords = m_rhpAddressRecord.getRecord(4)
                strAddAddressFields = m_rhpAddressRecord.getRecord(6)
            End If
            Try
                ' The records array grows by three slots, and the fields array is then sized to
                ' match; e.g. 10 records become 13, so both arrays end with 13 entries and the new
                ' slots hold Nothing.
                ReDim Preserve strAddAddressRecords(strAddAddressRecords.Length + 2)
                ReDim Preserve strAddAddressFields(strAddAddressRecords.Length - 1)
                ' The same test on txtADFIELD40 as above picks the edit URL or the add URL.
                If txtADFIELD40.Text.Trim <> fn.Zero Then
                    strResponse = GetDataFromServer(UserConstants.URL_EDIT_ADDRESS, strAddAddressRecords, strAddAddressFields, False, Nothing, False, fn.Zero)
                Else
                    strResponse = GetDataFromServer(UserConstants.URL_ADD_ADDRESS, strAddAddressRecords, strAddAddressFields, False, Nothing, False, fn.Zero)
                End If

            Catch exp As Exception
                MyMessage.Show(exp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.EXCLAMATION)
                Exit Sub
            End Try
            m_rhpAddress = New RecordHelper(strResponse)
            ' A reply that starts with fn.One is an error whose text begins at index 2; any other
            ' reply is success.
            If (Not strResponse.Substring(0, 1) = fn.One) Then
                If m_blnAddIsActive Then
                    ' Only an add stores the new key from field (1,0) in txtADFIELD40, so a later
                    ' save of the same address takes the edit path.
                    txtADFIELD40.Text = m_rhpAddress.getField(1, 0)
                    txtADFIELD2.Text = m_rhpAddress.getField(2, 0)
                    ' The success text is cut at a fixed length from index 2 (18 characters here,
                    ' 19 for an edit), so a reply shorter than that makes Substring throw.
                    MyMessage.Show(strResponse.Substring(2, 18), gstrMyTitle, Me.Text, CustomDialogIcons.SUCCESS)
                Else
                    MyMessage.Show(strResponse.Substring(2, 19), gstrMyTitle, Me.Text, CustomDialogIcons.SUCCESS)
                    txtADFIELD2.Text = m_rhpAddress.getField(2, 0)
                End If
                ' After a save the group is read-only again and both mode flags are cleared; a
                ' failed save keeps the mode so the user can correct and retry.
                m_ctrls = grpUserAddDetails.Controls
                DisableCtrls(m_ctrls, False)
                cmdSearch.Enabled = False
                cmdAddAddress.Enabled = True
                cmdCancelAddress.Enabled = True
                cmdEditAddress.Enabled = True
                m_blnAddIsActive = False
                m_blnEditIsActive = False
            Else
                MyMessage.Show(strResponse.Substring(2), gstrMyTitle, Me.Text, CustomDialogIcons.EXCLAMATION)
            End If

        End If
    End Sub
    Private Sub cmdCancelAddress_Click(sender As Object, e As EventArgs)
        Dim m_ctrls As Control.ControlCollection

        ' Cancelling an add empties the group's top-level text boxes and leaves add mode.
        If m_blnAddIsActive Then
            m_ctrls = grpUserAddDetails.Controls
            ClearText(m_ctrls)
            cmdAddAddress.Enabled = True
            cmdCancelAddress.Enabled = True
            m_blnAddIsActive = False
            cmdEditAddress.Enabled = True
            m_ctrls = grpUserAddDetails.Controls
            DisableCtrls(m_ctrls, False)
            cmdSearch.Enabled = False
            m_ctrls = grpUserAddDetails.Controls
            ClearText(m_ctrls)
        Else
            ' Cancelling an edit puts back the saved record and the two combo values, but only
            ' when the grid has a selected row; with no selection the form stays in edit mode.
            If m_blnEditIsActive Then
                If grdAddress.SelectedItems.Count > 0 Then
                    If Not grdAddress.SelectedItems.Item(0) Is Nothing Then
                        m_ctrls = grpUserAddDetails.Controls
                        setControls(m_ctrls, 6, 4, 1)
                        cmbHomeSecOfficeo.Text = m_rhpAddressRecord.getFieldByName(6, AddressBean.f_Type, 4)
                        cmbAdd.Text = m_rhpAddressRecord.getFieldByName(6, AddressBean.f_EntityType, 4)
                        cmdAddAddress.Enabled = True
                        cmdCancelAddress.Enabled = True
                        m_blnEditIsActive = False
                        cmdEditAddress.Enabled = True
                        m_ctrls = grpUserAddDetails.Controls
                        DisableCtrls(m_ctrls, False)
                        cmdSearch.Enabled = False
                    End If
                End If

            End If
        End If
    End Sub
    Private Sub cmdClose_Click(sender As Object, e As EventArgs)
        MyBase.Close()
    End Sub
    Private Sub txtHomeAddressForm_TextChanged(sender As Object, e As EventArgs)
        ' Keeps txtOfficeEntityType equal to the home address text as it is typed.
        txtOfficeEntityType.Text = txtHomeAddressForm.Text
    End Sub
    Private Shared Sub setEntityTypeCombobox(ByRef combobox As cmpCombobox)
        With combobox
            .Items.Clear()
            .Items.Add(fn.Zero)
            .Items.Add(fn.PRIVATE_LIMITED)
            .Items.Add(fn.LIMITED)
            .Items.Add(fn.TRUST)
            .Items.Add(fn.PARTNERSHIP)
        End With
    End Sub
    Private Shared Sub setAccountTypeCombobox(ByRef combobox As cmpCombobox)
        With combobox
            .Items.Clear()
            .Items.Add(fn.INDIVIDUAL)
            .Items.Add(fn.JOINT)
            ' The institutional choice is offered only to users whose UserType is 3.
            If g_objUser.UserType = 3 Then
                .Items.Add(fn.INSTITUTIONAL)
            End If
            .Items.Add(fn.MC)
            .Items.Add(fn.MF)
        End With
    End Sub
    Private Shared Sub setAddressTypeCombobox(ByRef combobox As cmpCombobox)
        With combobox
            .Items.Clear()
            .Items.Add(fn.Zero)
            .Items.Add(fn.TEXT_HOME)
            .Items.Add(fn.TEXT_OFFICE)
            .Items.Add(fn.TEXT_SECONDARY)
            .Items.Add(fn.TEXT_OTHER)
        End With
    End Sub
    ''' <summary>
    ''' Matches case-insensitively and is the inverse of setAddressType: Home gives fn.One, and
    ''' Office, Secondary and Other give their fn.LETTER_ codes. Any other text gives
    ''' fn.WHITE_SPACE, which setAddressType turns back into fn.Zero.
    ''' </summary>
    Private Shared Function getAddressType(ByRef combobox As cmpCombobox) As String
        getAddressType = fn.Zero
        Select Case combobox.Text.ToUpper
            Case fn.TEXT_HOME.ToUpper
                getAddressType = fn.One
            Case fn.TEXT_OFFICE.ToUpper
                getAddressType = fn.LETTER_OFFICE
            Case fn.TEXT_SECONDARY.ToUpper
                getAddressType = fn.LETTER_SECONDARY
            Case fn.TEXT_OTHER.ToUpper
                getAddressType = fn.LETTER_OTHER
            Case fn.WHITE_SPACE.ToUpper
                getAddressType = fn.WHITE_SPACE
            Case Else
                getAddressType = fn.WHITE_SPACE
        End Select
    End Function
    Private Shared Sub setAddressType(ByRef combobox As cmpCombobox, ByVal type As String)
        Dim Text As String
        Select Case type
            Case fn.One
                Text = fn.TEXT_HOME
            Case fn.LETTER_OFFICE
                Text = fn.TEXT_OFFICE
            Case fn.LETTER_SECONDARY
                Text = fn.TEXT_SECONDARY
            Case fn.LETTER_OTHER
                Text = fn.TEXT_OTHER
            Case Else
                Text = fn.Zero
        End Select
        combobox.Text = Text
    End Sub
    ''' <summary>
    ''' Uses the same codes as getAddressType: Individual gives fn.One, Joint gives
    ''' fn.LETTER_OFFICE, and so on. Both MF and any unknown text give fn.WHITE_SPACE, so an unknown
    ''' value read back through setEntityType shows as MF.
    ''' </summary>
    Private Shared Function getEntityType(ByRef combobox As cmpCombobox) As String
        getEntityType = fn.Zero
        Select Case combobox.Text.ToUpper
            Case fn.INDIVIDUAL.ToUpper
                getEntityType = fn.One
            Case fn.JOINT.ToUpper
                getEntityType = fn.LETTER_OFFICE
            Case fn.INSTITUTIONAL.ToUpper
                getEntityType = fn.LETTER_SECONDARY
            Case fn.MC.ToUpper
                getEntityType = fn.LETTER_OTHER
            Case fn.MF.ToUpper
                getEntityType = fn.WHITE_SPACE
            Case Else
                getEntityType = fn.WHITE_SPACE
        End Select
    End Function
    Private Shared Sub setEntityType(ByRef combobox As cmpCombobox, ByVal type As String)
        Dim Text As String
        Select Case type
            Case fn.One
                Text = fn.INDIVIDUAL
            Case fn.LETTER_OFFICE
                Text = fn.JOINT
            Case fn.LETTER_SECONDARY
                Text = fn.INSTITUTIONAL
            Case fn.LETTER_OTHER
                Text = fn.MC
            Case fn.WHITE_SPACE
                Text = fn.MF
            Case Else
                Text = fn.Zero
        End Select
        combobox.Text = Text
    End Sub
    ''' <summary>
    ''' Returns True only when all eight home and office fields differ from fn.Zero after trimming;
    ''' any one blank field makes it False.
    ''' </summary>
    Private Function IsAddressUnSelected() As Boolean
        If txtHomeAddressForm.Text.Trim = fn.Zero Or _
           cmbHomeCity.Text.Trim = fn.Zero Or _
           txtStateOffHome.Text.Trim = fn.Zero Or _
           txtHomeFaxNo.Text.Trim = fn.Zero Or _
           txtHomeTelephone.Text.Trim = fn.Zero Or _
           txtHomePinCode.Text.Trim = fn.Zero Or _
           txtOfficeEntityType.Text.Trim = fn.Zero Or _
           txtOfficeAddress.Text.Trim = fn.Zero Then
            Return False
        End If
        Return True
    End Function
    Private Function IsValidUserDetails() As Boolean
        If cmbAccountType.Text.Trim = fn.Zero Or _
           cmbEntityType.Text.Trim = fn.Zero Or _
           txtUserName.Text.Trim = fn.Zero Then
            Return False
        End If

        Return True
    End Function
    Private Function IsValidPersonalData() As Boolean
        If cmbHomeSecOfficeo.Text.Trim = fn.Zero Or _
           cmbAdd.Text.Trim = fn.Zero Or _
           txtADFIELD3.Text.Trim = fn.Zero Then
            Return False
        End If

        Return True
    End Function


    Public Function ValidateChar(ByVal password As String) As Boolean
        Dim strRegularExpression As String = fn.REGULAR_EXPRESSION_PATTERN
        ' A new Regex is built on each call, and IsMatch succeeds on a match anywhere in the text
        ' unless fn.REGULAR_EXPRESSION_PATTERN is anchored.
        Dim oRegex As New Regex(strRegularExpression)
        Return oRegex.IsMatch(password)
    End Function
    ''' <summary>
    ''' Sums 2 raised to the Tag of each checked check box and each checked radio button inside a
    ''' group box, skipping grpPrivilege and grpPersonalDetails. E.g. boxes tagged 0 and 3 checked
    ''' give 1 + 8 = 9, returned as "9".
    ''' </summary>
    Private Shared Function getPrivilegeValue(ByRef controls As Control.ControlCollection) As String
        Dim intTotalPrivilegeValue As Long = 0
        Try
            For Each ctrl As Control In controls
                If ctrl.Name <> fn.grpPrivilege AndAlso ctrl.Name <> fn.grpPersonalDetails Then

                    If ctrl.GetType().ToString = General.TYPE_CHECK_BOX Then
                        If DirectCast(ctrl, CheckBox).Checked Then
                            intTotalPrivilegeValue += (2 ^ CLng(ctrl.Tag))
                        End If
                    End If
                    If ctrl.GetType().ToString = General.TYPE_GROUP_BOX Then
                        If ctrl.Name <> fn.grpPrivilege AndAlso ctrl.Name <> fn.grpPersonalDetails Then
                            For Each ctrlRadioButton As Control In ctrl.Controls
                                If ctrl.Name <> fn.grpPrivilege AndAlso ctrl.Name <> fn.grpPersonalDetails Then
                                    If DirectCast(ctrlRadioButton, RadioButton).Checked Then
                                        ' Radio buttons with a blank Tag add nothing, so they can
                                        ' act as a "none" choice inside a group.
                                        If Not String.IsNullOrWhiteSpace(ctrlRadioButton.Tag) Then
                                            intTotalPrivilegeValue += (2 ^ CLng(ctrlRadioButton.Tag))
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        Catch exp As Exception
            Logger.WriteLog(fn.GetPrivilegeValueFromControl + exp.Message)
        End Try
        Return intTotalPrivilegeValue.ToString
    End Function
    ''' <summary>
    ''' Inverse of getPrivilegeValue. Check boxes and top-level radio buttons are first cleared and
    ''' rdoMkt5 is checked as the default; then each control whose bit is set in totalLong is
    ''' checked. E.g. "9" sets the controls tagged 0 and 3.
    ''' </summary>
    Private Sub setControls(ByRef controls As Control.ControlCollection, ByVal totalLong As String)
        For Each ctrl As Control In controls
            If ctrl.Name <> fn.grpPrivilege Then
                If ctrl.GetType().ToString = General.TYPE_CHECK_BOX Then
                    DirectCast(ctrl, CheckBox).Checked = False
                End If
                If ctrl.GetType().ToString = General.TYPE_RADIO_BUTTON Then
                    DirectCast(ctrl, RadioButton).Checked = False
                End If
            End If
        Next
        rdoMkt5.Checked = True
        Try
            ' An fn.Zero total leaves only the cleared state and the rdoMkt5 default.
            If totalLong <> fn.Zero Then
                For Each ctrl As Control In controls
                    If ctrl.Name <> fn.grpPrivilege Then
                        If ctrl.GetType().ToString = General.TYPE_CHECK_BOX Then
                            ' The string total is converted for the bitwise And with 2 raised to
                            ' the Tag; a non-numeric string or Tag lands in the Catch below.
                            If ((totalLong And (2 ^ CLng(ctrl.Tag))) <> 0) Then
                                DirectCast(ctrl, CheckBox).Checked = True
                            End If
                        End If
                        If ctrl.GetType().ToString = General.TYPE_GROUP_BOX Then

                            If ctrl.Name <> fn.grpPrivilege Then
                                For Each cntRadioButtonControl As Control In ctrl.Controls
                                    If Not String.IsNullOrWhiteSpace(cntRadioButtonControl.Tag) Then
                                        If ctrl.Name <> fn.grpPrivilege Then
                                            If ((totalLong And (2 ^ CLng(cntRadioButtonControl.Tag))) <> 0) Then
                                                DirectCast(cntRadioButtonControl, RadioButton).Checked = True
                                            End If
                                        End If
                                    End If

                                Next
                            End If
                        End If
                    End If
                Next
            End If
        Catch exp As Exception
            Logger.WriteLog(fn.SetPrivilegeControl + exp.Message)
        End Try

    End Sub
    Private Function FillPrivilege() As Boolean
        Dim intIndex As Integer = 0
        ' Resets all 18 slots, so m_strUserPrivilegeRecords must already be allocated (e.g. by
        ' IsPrivilegeEmpty), or this throws.
        For intIndex = 0 To PRIVILIGES_SIZE
            m_strUserPrivilegeRecords(intIndex) = fn.EMPTY_STRING
        Next
        Return True
    End Function
    Private Function IsPrivilegeEmpty() As Boolean
        Dim intIndex As Integer = 0
        ' Lazily allocates the array with every slot set to fn.EMPTY_STRING; the result is then
        ' True only if no slot holds anything else.
        If m_strUserPrivilegeRecords Is Nothing Then
            ReDim m_strUserPrivilegeRecords(PRIVILIGES_SIZE)
            For intIndex = 0 To PRIVILIGES_SIZE
                m_strUserPrivilegeRecords(intIndex) = fn.EMPTY_STRING
            Next
        End If
        For intIndex = 0 To PRIVILIGES_SIZE
            If m_strUserPrivilegeRecords(intIndex) <> fn.EMPTY_STRING Then
                Return False
            End If
        Next
        Return True
    End Function
    Private Function setPrivilegeRecords(ByVal USER_PRIVILEGES As String) As Boolean
        Dim intIndex As Integer = 0
        Try
            ' A string that cannot be parsed, or that parses to fewer than 9 records, returns
            ' False before the slots are touched.
            Dim m_rhpUserPriviligeRecord As New recordsplitter.RecordHelper(USER_PRIVILEGES)
            If m_rhpUserPriviligeRecord.getRecords().Length < 9 Then
                Return False
            End If
        Catch objExp As Exception
            Return False
        End Try
        ' Slots holding fn.Zero are set to fn.EMPTY_STRING so that IsPrivilegeEmpty treats them as
        ' empty; the array must already be allocated.
        For intIndex = 0 To PRIVILIGES_SIZE
            If m_strUserPrivilegeRecords(intIndex) = fn.Zero Then
                m_strUserPrivilegeRecords(intIndex) = fn.EMPTY_STRING
            End If
        Next
        Return True
    End Function
    Private Sub AmountOrPercentage(ByVal sender As Object, ByVal e As EventArgs)
        Dim cmbAmountPercentage As ComboBox
        Dim txtIdentity As TextBox
        txtIdentity = Nothing
        cmbAmountPercentage = CType(sender, ComboBox)

        ' Amount, part-of-amount and any unrecognised text all select General.AMOUNT_TAG; only the
        ' percentage text selects General.PERCENTAGE_TAG.
        Select Case cmbAmountPercentage.Text.ToUpper
            Case fn.AmountText.ToUpper
                txtIdentity.Tag = General.AMOUNT_TAG
            Case fn.dPART_OF_AMOUNT.ToUpper
                txtIdentity.Tag = General.AMOUNT_TAG
            Case fn.PERCENTAGE_TEXT.ToUpper
                txtIdentity.Tag = General.PERCENTAGE_TAG
            Case Else
                txtIdentity.Tag = General.AMOUNT_TAG
        End Select
    End Sub
    ''' <summary>
    ''' Looks only at top-level text boxes. A box counts as empty when its trimmed text is fn.Zero
    ''' or its text is fn.MINUS_SIGH_NEGATIVE or fn.EMPTY_STRING; the first other value returns
    ''' False, and a collection with no text boxes returns True.
    ''' </summary>
    Private Shared Function isControlsEmpty(ByRef controls As Control.ControlCollection) As Boolean
        For Each ctrl As Control In controls
            If ctrl.GetType().ToString = General.TYPE_TEXT_BOX Then
                If ctrl.Text.Trim() = fn.Zero Or
                    ctrl.Text = fn.MINUS_SIGH_NEGATIVE Or
                    ctrl.Text = fn.EMPTY_STRING Then
                Else
                    Return False
                End If
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Blank boxes receive strClearText. When strClearText equals fn.Zero, every text box is set to
    ''' fn.Zero.
    ''' </summary>
    ''' <summary>Empties every text box of the controls (each is set to the screen's empty value).</summary>
    Private Shared Sub ClearText(ByRef controls As Control.ControlCollection)
        ' The collection is not searched recursively, so text boxes inside nested group boxes keep
        ' their values.
        ClearText(controls, fn.Zero)
    End Sub
    Private Shared Sub ClearText(ByRef controls As Control.ControlCollection, ByVal strClearText As String)
        For Each ctrl As Control In controls
            If ctrl.GetType().ToString = General.TYPE_TEXT_BOX Then
                If ctrl.Text.Trim() = fn.Zero Then
                    ctrl.Text = strClearText
                End If
                If strClearText = fn.Zero Then
                    ctrl.Text = fn.Zero
                End If
            End If

        Next
    End Sub
    Private Shared Function IsValidUserName(ByVal userName As String) As Boolean
        If (userName.IndexOf(fn.DOT) = -1) Then
            Return False
        End If
        If (userName.IndexOf(fn.DOT) = 0) Then
            Return False
        End If
        If (userName.IndexOf(fn.AT_THE_RATE) = -1) Then
            Return False
        End If
        If (userName.IndexOf(fn.AT_THE_RATE, userName.IndexOf(fn.DOT)) = -1) Then
            Return False
        End If
        If (userName.Substring(userName.IndexOf(fn.DOT) + 1, 1) = fn.AT_THE_RATE) Then
            Return False
        End If
        If (userName.Substring(userName.IndexOf(fn.AT_THE_RATE) + 1) = fn.Zero) Then
            Return False
        End If
        Return True
    End Function
    Private Sub GetPassword()
        ' The arrays have six slots (0 to 5), but only the first two are filled: login id and
        ' back-office id.
        Dim strDataFields(5) As String
        Dim strDataValues(5) As String

        strDataFields(0) = UserBean.f_LoginId
        strDataFields(1) = UserBean.f_BackOfficeId

        strDataValues(0) = m_strLoginId
        strDataValues(1) = m_strBackOfficeId

        Dim strReply As String = g_objUserConfiguration.GetDataFromServer(UserConstants.URL_PRE_EDIT_USER_PROFILES, strDataFields, strDataValues, False, Nothing)
        m_rhpGetAddressRecord = New RecordHelper(strReply)
        ' Field (0,0) is read as a status code, and 1 shows the message in field (0,1); a reply
        ' whose first field is not numeric makes CInt throw. The parsed reply stays in
        ' m_rhpGetAddressRecord.
        If CInt(m_rhpGetAddressRecord.getField(0, 0)) = 1 Then
            MyMessage.Show(m_rhpGetAddressRecord.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.EXCLAMATION)
        End If

    End Sub
#End Region

End Class
