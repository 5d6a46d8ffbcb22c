' Searches for users, lists the matches, and loads a chosen user's details into the edit panels,
' including the deposit preference check boxes. The search handler sends the filter values to the
' server and turns the reply into a RecordHelper. DisplayToListView fills the result list from
' that RecordHelper, and the search handler then disables the detail groups. Picking exactly one
' row runs the edit handler, which loads the user into m_objReadBean, copies its records into the
' controls, and re-enables the groups. Deposit preferences travel as bitmask strings:
' SetDepositPrefPermissionsControls ticks boxes from the stored masks, and
' Calculate_Checked_USDepositPref rebuilds the shared US*ProductPref values from the ticked boxes.
Imports InheritedList
Imports RecordSplitter
Imports CommonDialog
Imports Constants
Imports Constants.General
Imports GUI

Partial Public Class frmUser
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Holds the CDEF text of the row most recently loaded by btnEdit_Click.
    ''' </summary>
    Private m_strFromReload As String
    ''' <summary>
    ''' Record set read by record index: 3 holds the user, 5 the billing address and 6 the work
    ''' address. DisplayControls also passes a second index, 2 for the user and 4 for both
    ''' addresses.
    ''' </summary>
    Private m_objReadBean As RecordSplitter.RecordHelper
    ''' <summary>
    ''' These three fields are set together in btnEdit_Click from the selected row, so they always
    ''' describe the same user.
    ''' </summary>
    Dim m_lngUserCode As Long
    Dim m_strLoginIDUseForListView As String
    Dim m_strStatusUseForListView As String
    ''' <summary>
    ''' Column of the previous header click; -1 makes the next click on any column start a normal
    ''' sort again.
    ''' </summary>
    Private m_intLastListSortColumn As Integer
    ''' <summary>
    ''' Four account-level texts indexed 0 to 3, checked in that order against the margin, delivery,
    ''' MTF and PTST check box groups in SetDepositPrefPermissionsControls.
    ''' </summary>
    Private Final_EdisPledgeRequest_PreAllocation As String()

    ''' <summary>
    ''' Fills each control from the record by deriving the field name from the control name. The
    ''' first three characters are dropped, then pintNameTrim characters are cut from the end. For
    ''' example, "txtCity1" with a trim of 1 looks up "City". Names must be at least 3 +
    ''' pintNameTrim characters long.
    ''' </summary>
    Private Sub DisplayControls(ByRef pobjControls As Control.ControlCollection, ByVal pintCurrCol As Integer, ByVal pintPrevCol As Integer, ByVal pintNameTrim As Integer)
        Dim strValue As String
        For Each objControl As Control In pobjControls
            ' Controls are matched on their full type name, so a subclass of TextBox is not filled
            ' by this branch.
            If objControl.GetType().ToString = TYPE_TEXT_BOX Then
                strValue = m_objReadBean.getFieldByName(pintCurrCol, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintNameTrim), pintPrevCol)
                ' Zero and null texts are shown as they are and are not scaled. With an
                ' AMOUNT_FACTOR of 100, a stored "12345" would display as 123.45.
                If objControl.Tag = AMOUNT_TAG And (strValue <> ZERO_TEXT And strValue <> NULL_TEXT) Then
                    objControl.Text = CDbl(strValue) / AMOUNT_FACTOR
                ElseIf objControl.Tag = PERCENTAGE_TAG And (strValue <> ZERO_TEXT And strValue <> NULL_TEXT) Then
                    objControl.Text = CDbl(strValue) / PERCENTAGE_FACTOR
                Else
                    objControl.Text = strValue
                End If
            End If
            ' Each control is checked against every type in turn, so the branches never overlap in
            ' practice.
            If objControl.GetType().ToString = TYPE_DATE_TIME_PICKER Then
                SetDateTimePickerValue(objControl, m_objReadBean.getFieldByName(pintCurrCol, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintNameTrim), pintPrevCol))
            End If
            If objControl.GetType().ToString = TYPE_CHECK_BOX Then
                SetCheckBoxValue(objControl, m_objReadBean.getFieldByName(pintCurrCol, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintNameTrim), pintPrevCol))
            End If
            If objControl.GetType().ToString = TYPE_COMBO_BOX Then
                strValue = m_objReadBean.getFieldByName(pintCurrCol, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintNameTrim), pintPrevCol)
                SetComboBoxValue(CType(objControl, ComboBox), strValue)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the result list. Records before ROW_DATA_START are skipped, so a reply containing
    ''' nothing beyond those leading records leaves an empty list with only the column headers.
    ''' </summary>
    Private Sub DisplayToListView(ByRef objRecord As RecordSplitter.RecordHelper)
        'Display search data
        lstvUserPrompt.SuspendLayout()
        ' Clearing the items and rebuilding the columns on every call keeps the column layout in
        ' step with the argument order of ListViewUserCustom.
        lstvUserPrompt.Items.Clear()
        AddColumnToListView()
        If objRecord.numberOfRecords() > ROW_DATA_START Then
            'Populate users data
            Dim strID As String
            Dim strFirstName As String
            Dim strLastName As String
            Dim strStatus As String
            Dim strLoginId As String
            Dim strBackOfficeId As String
            Dim UserMTMLimit As String
            Dim intRowCount As Integer
            ' Each data record becomes one row. The field values are passed in the same order as
            ' the columns set up in AddColumnToListView.
            For intRowCount = ROW_DATA_START To objRecord.numberOfRecords() - 1
                strID = objRecord.getFieldByName(intRowCount, UserBean.f_Id)
                strFirstName = objRecord.getFieldByName(intRowCount, UserBean.f_FirstName)
                strLastName = objRecord.getFieldByName(intRowCount, UserBean.f_LastName)
                strStatus = objRecord.getFieldByName(intRowCount, UserBean.f_Status)
                strLoginId = objRecord.getFieldByName(intRowCount, UserBean.f_LoginId)
                strBackOfficeId = objRecord.getFieldByName(intRowCount, UserBean.f_BackOfficeId)
                UserMTMLimit = objRecord.getFieldByName(intRowCount, MTMPercentage.f_MTMADMIN)
                lstvUserPrompt.Items.Add(New ListViewUserCustom(strID, strLoginId, strStatus, strFirstName, strLastName, strBackOfficeId, UserMTMLimit))
            Next
            ' Focus moves to the list only when at least one row was added.
            lstvUserPrompt.Focus()
        End If
        ' ResumeLayout pairs with the SuspendLayout above, so the list redraws once rather than
        ' per row.
        lstvUserPrompt.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Sends the filter fields to the user search servlet and shows the reply in the list.
    ''' Parameter slots 5 to 7 are left as Nothing.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strParam(7) As String
        Dim strValue(7) As String
        Dim strData As String = Nothing
        Dim objRecord As RecordSplitter.RecordHelper
        Dim strExtraData As String
        Cursor = Cursors.WaitCursor

        strParam(0) = UserConstants.PARAMUSERFIRSTNAME
        strValue(0) = txtLoginFirstName.Text
        strParam(1) = UserConstants.PARAMUSERLOGINID
        strValue(1) = txtLoginId.Text
        strParam(2) = UserConstants.PARAMUSERSTATUS
        strValue(2) = GetStatusComboValue(cmbCurrentStatus)
        strParam(3) = UserConstants.PARAMUSERACCESSMODES

        ' An empty or select-all access mode sends an empty filter. Any other unrecognised text
        ' leaves slot 3 as Nothing.
        If cmbCurrentAccessMode.Text.Trim.Length = 0 OrElse cmbCurrentAccessMode.Text.Trim.ToUpper = SELECT_ALL Then
            'All AccessMode is selected so search with empty
            strValue(3) = String.Empty
        ElseIf cmbCurrentAccessMode.Text.Trim.ToUpper = ACCESS_FRONT_OFFICE Then
            strValue(3) = LOGIN_FRONT_OFFICE
        ElseIf cmbCurrentAccessMode.Text.Trim.ToUpper = ACCESS_BACK_OFFICE Then
            strValue(3) = LOGIN_BACK_OFFICE
        End If

        strParam(4) = UserConstants.PARAMUSEROWNERID
        strValue(4) = txtOwner.Text

        ' A failed request shows the exception text, restores the cursor and returns before the
        ' reply is checked.
        Try
            strData = GetDataFromServer(UserConstants.SERVLET_USER_SEARCH, strParam, strValue, False, Nothing, False, ZERO_TEXT)
        Catch exp As Exception
            MyMessage.Show(exp.Message, COMMON_ERR_LOCALIZE_ID, Text, CustomDialogIcons.Exclamation)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' A reply is a failure when it starts with the error delimiter or carries the
        ' invalid-command code at positions 2 to 5. The second test needs the reply to be at least
        ' six characters long.
        If strData.Substring(0, 1) <> ERR_DELIMITER AndAlso strData.Substring(2, 4).ToUpper <> UI_INVALID_COMMAND Then
            ' Without the count delimiter the reply is ignored, and the list keeps its earlier
            ' contents.
            If strData.Contains(UserConstants.SERVLET_USER_SEARCH_CNT_DELIMT) = True Then
                'Split the data and extra data
                strExtraData = strData.Substring(0, strData.IndexOf(UserConstants.SERVLET_USER_SEARCH_CNT_DELIMT)) + SERVLET_USER_SEARCH_CNT_NO_REC_MOR_DATA + strData.Substring(strData.IndexOf(UserConstants.SERVLET_USER_SEARCH_CNT_DELIMT))
                objRecord = New RecordSplitter.RecordHelper(strExtraData)
                DisplayToListView(objRecord)
                ' Detail groups stay disabled after a search until a user is loaded for editing.
                EnableControls(False)
            End If
        Else
            lstvUserPrompt.Items.Clear()
            ' Shows the reply without its first two and last two characters. A 10-character reply
            ' yields the 6 characters at positions 2 to 7.
            MyMessage.Show(strData.Substring(2, strData.Substring(2).Length - 2), COMMON_ERR_LOCALIZE_ID, Text, CustomDialogIcons.Exclamation)
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the first selected user into the detail panels. It reads m_objReadBean only after
    ''' FetchContract returns True. The steps after the outer If run even when nothing is selected
    ''' or the fetch fails.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs)
        Dim lvi As ListViewUserCustom
        Dim strDataVlu As String
        Dim UserControlsList As Control.ControlCollection

        If (lstvUserPrompt.SelectedItems.Count > 0) Then
            lvi = lstvUserPrompt.SelectedItems.Item(0)
            m_lngUserCode = CLng(lvi.CDEF)
            m_strLoginIDUseForListView = lvi.LOGIN_ID
            m_strStatusUseForListView = lvi.STATUS
            m_strFromReload = lvi.CDEF

            ' The back-office panel is keyed by the trimmed login ID for both of its IDs.
            gVCBackOfficeInfo.BackOfficeId = lvi.LOGIN_ID.Trim
            gVCBackOfficeInfo.strUSLoginID = lvi.LOGIN_ID.Trim

            If (FetchContract() = True) Then
                UserControlsList = userInfo.Controls
                DisplayControls(UserControlsList, 3, 2)
                strDataVlu = m_objReadBean.getFieldByName(3, UserBean.f_Status)
                SetStatusComboValue(cmbStatus, strDataVlu)
                strDataVlu = m_objReadBean.getFieldByName(3, UserBean.f_Type)
                SetTypeComboValue(cmbType, strDataVlu)
                UserControlsList = grpSecurity.Controls
                ' The security group is filled using the user's flags field rather than a record
                ' index pair.
                DisplayControls(UserControlsList, m_objReadBean.getFieldByName(3, UserBean.f_Flags))

                UserControlsList = grpBilling.Controls
                DisplayControls(UserControlsList, 5, 4)
                cmbBillingAddrType.Text = m_objReadBean.getFieldByName(5, AddressBean.f_Type, 4)
                cmbBillingAddrEntityType.Text = m_objReadBean.getFieldByName(5, AddressBean.f_EntityType, 4)

                'Fill Work Address
                UserControlsList = grpWork.Controls
                ' A trim of 1 means the work address controls carry one extra trailing character
                ' in their names, which is cut before the field lookup.
                DisplayControls(UserControlsList, 6, 4, 1)
                cmbWorkAddrType.Text = m_objReadBean.getFieldByName(6, AddressBean.f_Type, 4)
                cmbWorkAddrEntityType.Text = m_objReadBean.getFieldByName(6, AddressBean.f_EntityType, 4)

                ' Edit mode undoes the disabling done after a search.
                EnableControls(True)
                btnNew.Enabled = True
                PrepareForEditOrNewUser(True)
                SetDateTimePicker(Me, New EventArgs)
                txtFirstName.Focus()
                If (m_objReadBean IsNot Nothing) Then
                    ' Deposit preferences are loaded only when both the MTF and PTST fields exist.
                    ' The margin and delivery fields are then converted with CLng, so they must
                    ' hold numbers.
                    If (m_objReadBean.getFieldByName(3, UserBean.f_MTFProductPref) IsNot Nothing AndAlso m_objReadBean.getFieldByName(3, UserBean.f_PTSTProductPref) IsNot Nothing) Then
                        ValDepositPreference = CLng(m_objReadBean.getFieldByName(3, UserBean.f_MarginProductPref))
                        ValDepositPreference_Del = CLng(m_objReadBean.getFieldByName(3, UserBean.f_DeliveryProductPref))
                        ValDepositPreference_MTF = CLng(m_objReadBean.getFieldByName(3, UserBean.f_MTFProductPref))
                        ValDepositPreference_PTST = CLng(m_objReadBean.getFieldByName(3, UserBean.f_PTSTProductPref))
                        ' The stored values are passed as strings so the check boxes can be set
                        ' from the same bitmasks.
                        SetDepositPrefPermissionsControls(m_objReadBean.getFieldByName(3, UserBean.f_MarginProductPref).ToString(), m_objReadBean.getFieldByName(3, UserBean.f_DeliveryProductPref).ToString(), m_objReadBean.getFieldByName(3, UserBean.f_MTFProductPref).ToString(), m_objReadBean.getFieldByName(3, UserBean.f_PTSTProductPref).ToString())
                    End If
                End If
            End If
        End If
        ' These DisplayControls overloads take a Boolean flag instead of record indexes.
        DisplayControls(userInfo.Controls, False)
        DisplayControls(grpBilling.Controls, False)
        DisplayControls(grpWork.Controls, False)
        btnEdit.Enabled = True
        btnDelete.Enabled = False
        gVCBackOfficeInfo.Visible = True
        gVCBackOfficeInfo.EnableControls()
        ' The back-office panel's client flag mirrors the client check box.
        If chkClient.Checked = True Then
            gVCBackOfficeInfo.IsINSTClient = True
        Else
            gVCBackOfficeInfo.IsINSTClient = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds each US deposit preference as the sum of 2 raised to the Tag of every ticked box in
    ''' its group. Ticked tags 0 and 3 give 1 + 8 = 9. A group with no ticked box keeps its previous
    ''' value. Tags must differ within a group, or the sum stops being a mask.
    ''' </summary>
    Private Sub Calculate_Checked_USDepositPref()
        Dim USMarginProductPrefTemp As Long
        Dim USDeliveryProductPrefTemp As Long
        Dim USMTFProductPrefTemp As Long
        Dim USPTSTProductPrefTemp As Long
        Dim lngBitValue As Long
        ' Each Temp copy starts equal to its preference. The first ticked box therefore resets
        ' both to 0, and from then on they differ, so later boxes add to the sum instead of
        ' resetting it.
        Try
            USMarginProductPrefTemp = USMarginProductPref
            USDeliveryProductPrefTemp = USDeliveryProductPref
            USMTFProductPrefTemp = USMTFProductPref
            USPTSTProductPrefTemp = USPTSTProductPref

            For Each depositcontrols As Control In grpUSMarginRadioButtons.Controls
                If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                    If CType(depositcontrols, CheckBox).Checked Then
                        If USMarginProductPrefTemp = USMarginProductPref Then
                            USMarginProductPref = 0
                            USMarginProductPrefTemp = 0
                        End If
                        ' 2 ^ n yields a Double, which is converted when added to the Long
                        ' preference.
                        lngBitValue = 2 ^ CLng(CType(depositcontrols, CheckBox).Tag)
                        USMarginProductPref += 2 ^ CLng(CType(depositcontrols, CheckBox).Tag)
                    End If
                End If
            Next

            For Each depositcontrols As Control In grpUSDeliveryRadioButtons.Controls
                If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                    If CType(depositcontrols, CheckBox).Checked Then
                        If USDeliveryProductPrefTemp = USDeliveryProductPref Then
                            USDeliveryProductPref = 0
                            USDeliveryProductPrefTemp = 0
                        End If
                        USDeliveryProductPref += 2 ^ CLng(CType(depositcontrols, CheckBox).Tag)
                    End If
                End If
            Next

            For Each depositcontrols As Control In grpUSMTFRadioButtons.Controls
                If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                    If CType(depositcontrols, CheckBox).Checked Then
                        If USMTFProductPrefTemp = USMTFProductPref Then
                            USMTFProductPref = 0
                            USMTFProductPrefTemp = 0
                        End If
                        USMTFProductPref += 2 ^ CLng(CType(depositcontrols, CheckBox).Tag)
                    End If
                End If
            Next

            For Each depositcontrols As Control In grpUS_PTST_RadioButtons.Controls
                If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                    If CType(depositcontrols, CheckBox).Checked Then
                        If USPTSTProductPrefTemp = USPTSTProductPref Then
                            USPTSTProductPref = 0
                            USPTSTProductPrefTemp = 0
                        End If
                        USPTSTProductPref += 2 ^ CLng(CType(depositcontrols, CheckBox).Tag)
                    End If
                End If
            Next
        Catch exp As Exception
            Infrastructure.Logger.WriteLog(ScreenMessages.SCREEN_CALC_DEPOSIT_PREF_ERROR_MSG & exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unticks every box in all four groups, then reticks only the group whose account level
    ''' matches the current account level text. It also stores the four masks as the current
    ''' preferences.
    ''' </summary>
    Sub SetDepositPrefPermissionsControls(ByVal pstrIntraPermissions As String, ByVal pstrDeliveryPermissions As String, ByVal pstrMTFPermissions As String, ByVal pstrPTSTPermissions As String)
        ' The flag is set before any box changes state.
        gDepositFlag = True
        For Each depositcontrols As Control In grpUSMarginRadioButtons.Controls
            If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                CType(depositcontrols, CheckBox).Checked = False
            End If
        Next

        For Each depositcontrols As Control In grpUSDeliveryRadioButtons.Controls
            If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                CType(depositcontrols, CheckBox).Checked = False
            End If
        Next

        For Each depositcontrols As Control In grpUSMTFRadioButtons.Controls
            If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                CType(depositcontrols, CheckBox).Checked = False
            End If
        Next

        For Each depositcontrols As Control In grpUS_PTST_RadioButtons.Controls
            If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                CType(depositcontrols, CheckBox).Checked = False
            End If
        Next

        Try

            ' The strings are converted to the preference fields' types here. A non-numeric string
            ' jumps to the logging handler.
            USMarginProductPref = pstrIntraPermissions
            USDeliveryProductPref = pstrDeliveryPermissions
            USMTFProductPref = pstrMTFPermissions
            USPTSTProductPref = pstrPTSTPermissions

            ' A "0" mask leaves its group unticked. A group is also left unticked when the account
            ' level text does not match its entry.
            If pstrIntraPermissions <> ZERO_TEXT Then
                If cmbAccountLevel.Text.Trim = Final_EdisPledgeRequest_PreAllocation(0) Then
                    For Each depositcontrols As Control In grpUSMarginRadioButtons.Controls
                        If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                            ' The And test ticks a box when its bit is set. Mask 9 with Tag 3
                            ' gives 9 And 8 = 8, so the box is ticked. With Tag 1 it gives 9 And 2
                            ' = 0, so the box stays unticked.
                            If (CLng(pstrIntraPermissions) And 2 ^ CLng(depositcontrols.Tag)) Then
                                CType(depositcontrols, CheckBox).Checked = True
                            End If
                        End If
                    Next
                    ' All four branches write into this same amount box. The value comes from
                    ' whichever group matched the account level.
                    txt_DepositAmount_USMargin.Text = ValDepositPreference
                End If
            End If

            If pstrDeliveryPermissions <> ZERO_TEXT Then
                If cmbAccountLevel.Text.Trim = Final_EdisPledgeRequest_PreAllocation(1) Then
                    For Each depositcontrols As Control In grpUSDeliveryRadioButtons.Controls
                        If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                            If (CLng(pstrDeliveryPermissions) And 2 ^ CLng(depositcontrols.Tag)) Then
                                CType(depositcontrols, CheckBox).Checked = True
                            End If
                        End If
                    Next
                    txt_DepositAmount_USMargin.Text = ValDepositPreference_Del
                End If
            End If

            If pstrMTFPermissions <> ZERO_TEXT Then
                If cmbAccountLevel.Text.Trim = Final_EdisPledgeRequest_PreAllocation(2) Then
                    For Each depositcontrols As Control In grpUSMTFRadioButtons.Controls
                        If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                            If (CLng(pstrMTFPermissions) And 2 ^ CLng(depositcontrols.Tag)) Then
                                CType(depositcontrols, CheckBox).Checked = True
                            End If
                        End If
                    Next
                    txt_DepositAmount_USMargin.Text = ValDepositPreference_MTF
                End If
            End If

            If pstrPTSTPermissions <> ZERO_TEXT Then
                If cmbAccountLevel.Text.Trim = Final_EdisPledgeRequest_PreAllocation(3) Then
                    For Each depositcontrols As Control In grpUS_PTST_RadioButtons.Controls
                        If depositcontrols.GetType().ToString = TYPE_CHECK_BOX Then
                            If (CLng(pstrPTSTPermissions) And 2 ^ CLng(depositcontrols.Tag)) Then
                                CType(depositcontrols, CheckBox).Checked = True
                            End If
                        End If
                    Next
                    txt_DepositAmount_USMargin.Text = ValDepositPreference_PTST
                End If
            End If

        Catch exp As Exception
            ' Any conversion error is logged. Boxes already changed stay as they are.
            Infrastructure.Logger.WriteLog(ScreenMessages.SCREEN_SET_DEPOSIT_PREF_ERROR_MSG & exp.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Enables or disables the detail groups together. A search passes False and a user load passes
    ''' True.
    ''' </summary>
    Private Sub EnableControls(ByVal pblnEnable As Boolean)
        grpBilling.Enabled = pblnEnable
        grpWork.Enabled = pblnEnable
        grpPictures.Enabled = pblnEnable
        grpDepositPref.Enabled = pblnEnable
        grpProdAcctNLvlExp.Enabled = pblnEnable
        grpVarDepositPref.Enabled = pblnEnable
        grpAccMnMngmntSvExp.Enabled = pblnEnable
        grpFlexiCapLast.Enabled = pblnEnable
        grpIntObj.Enabled = pblnEnable
        grpIPOnDisp.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' The CDEF column has width 0, so the ID travels with each row without being shown.
    ''' </summary>
    Private Sub AddColumnToListView()
        lstvUserPrompt.Columns.Clear()
        lstvUserPrompt.Columns.Add(COL_CDEF, 0, HorizontalAlignment.Left)
        lstvUserPrompt.Columns.Add(COL_LOGIN_ID, 50, HorizontalAlignment.Left)
        lstvUserPrompt.Columns.Add(COL_STATUS, 50, HorizontalAlignment.Center)
        lstvUserPrompt.Columns.Add(COL_FIRST_NAME, 100, HorizontalAlignment.Left)
        lstvUserPrompt.Columns.Add(COL_LAST_NAME, 120, HorizontalAlignment.Left)
        lstvUserPrompt.Columns.Add(COL_BACK_OFFICE_ID, 50, HorizontalAlignment.Left)
        lstvUserPrompt.Columns.Add(COL_USER_MTM_LIMIT, 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Sorts by the clicked column. A second click on the same column sorts with AltSort, and a
    ''' third click goes back to a normal sort. Assigning ListViewItemSorter makes the list sort at
    ''' once.
    ''' </summary>
    Private Sub lstvUserPrompt_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)

        Dim objListSort As New InheritedList.InheritedList.SortClass

        objListSort.column = e.Column
        If (m_intLastListSortColumn = e.Column) Then
            objListSort.AltSort = True
            m_intLastListSortColumn = -1
        Else
            m_intLastListSortColumn = e.Column
        End If
        lstvUserPrompt.ListViewItemSorter = objListSort
    End Sub

    ''' <summary>
    ''' Loads a user only when exactly one row is selected. Clearing the selection or selecting
    ''' several rows does nothing.
    ''' </summary>
    Private Sub lstvUserPrompt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (lstvUserPrompt.SelectedItems.Count = 1) Then btnEdit_Click(Me, New EventArgs)
    End Sub

End Class
