' Drives a security administration screen: it loads one security's details from a server, shows
' them read-only, and switches between view, add and edit modes before sending the general fields
' back. Controls are matched to record columns by their names minus a three-character prefix, so
' PopulateForm and PopulateRecordHelper move values between the form and the RecordHelper held in
' m_objData. SelectedSecurity sends a detail request without waiting, and the reply comes back
' through PopulateFormWithSecurityDetailHelper; add and edit saves in AddSecurity wait for their
' reply. The bIsAdd and bIsEdit flags and the buttons' Enabled states record the current mode, and
' ResetSecurity must run before an add so that m_objData holds a header with column names. Five
' check boxes are packed into one permissions integer, one bit each.
Imports Infrastructure.Delegates
Imports CommonDialog
Imports System.Web
Imports RecordSplitter
Imports HTTPRequestHelper.HTTPHelper
Imports Search.frmSearchContracts
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports DataForStocks.GetDataForStocks
Imports Constants.General
Imports Constants.SecurityBean
Imports Constants.SecurityConstants
Imports GUI
Imports System.Windows.Forms


Partial Public Class frmSecurity
    Inherits cmpForm

    ''' <summary>
    ''' Security id kept in m_SecurityId; SelectedSecurity sends it as the first request parameter.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return m_SecurityId
        End Get
        Set(ByVal value As Long)
            m_SecurityId = value
        End Set
    End Property

    ''' <summary>
    ''' Form that opened this one, stored untyped; here it is only stored and returned.
    ''' </summary>
    Public Property CallingForm() As Object
        Get
            Return m_CallingForm
        End Get
        Set(ByVal value As Object)
            m_CallingForm = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a header-only record string for a blank security: RECORD_HEADER_PREFIX, then the name
    ''' of each matching control followed by '|', one more '|', and then one '|' per matching
    ''' control. Example: txtSymbol and dtpExpiry give the prefix followed by "Symbol|Expiry|" &amp;
    ''' "|" &amp; "||". Check boxes are not listed, and group boxes are named but not entered. The
    ''' type test compares the exact runtime type name, so subclasses of these controls are not
    ''' counted.
    ''' </summary>
    Private Shared Function PopulateRecord(ByRef pobjControls As Control.ControlCollection) As String
        Dim ControlsWithValues As String = strEmpty()
        Dim ControlIdentifiers As String = strEmpty()
        Dim lobjEnumerator As IEnumerator = Nothing

        Try
            lobjEnumerator = pobjControls.GetEnumerator
            While lobjEnumerator.MoveNext()
                Dim lobjControl As Control = CType(lobjEnumerator.Current, Control)
                If lobjControl.GetType.ToString = TYPE_TEXT_BOX _
                    Or lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER _
                    Or lobjControl.GetType.ToString = TYPE_GROUP_BOX _
                    Or lobjControl.GetType.ToString = TYPE_COMBO_BOX Then
                    ' Substring(3) drops the three-character name prefix; a control name shorter
                    ' than three characters throws ArgumentOutOfRangeException.
                    ControlsWithValues = ControlsWithValues & lobjControl.Name.Substring(3) & "|"
                    ControlIdentifiers &= "|"
                End If
            End While
        Finally
            ' Disposing in Finally releases the enumerator even when a cast or a lookup inside the
            ' loop throws.
            If TypeOf lobjEnumerator Is IDisposable Then
                CType(lobjEnumerator, IDisposable).Dispose()
            End If
        End Try
        Return RECORD_HEADER_PREFIX & ControlsWithValues & "|" & ControlIdentifiers
    End Function

    ''' <summary>
    ''' Writes this collection's text box, date picker and check box values into row pintRow of pobjRecord, matched
    ''' by name against column-name row pintColumnNameRow. Group boxes are not entered, so nested controls are
    ''' skipped.
    ''' </summary>
    Private Shared Sub PopulateRecordHelper(ByRef pobjControls As Control.ControlCollection, ByRef pobjRecord As RecordHelper, ByVal pintRow As Integer, ByVal pintColumnNameRow As Integer)
        Dim lobjEnumerator As IEnumerator = Nothing
        Try
            lobjEnumerator = pobjControls.GetEnumerator

            While lobjEnumerator.MoveNext()

                Dim lobjControl As Control

                lobjControl = CType(lobjEnumerator.Current, Control)

                ' Text is trimmed before it is stored, so leading and trailing spaces do not reach
                ' the record.
                If lobjControl.GetType.ToString = TYPE_TEXT_BOX Then

                    pobjRecord.setFieldByName(pintRow, lobjControl.Name.Substring(3), lobjControl.Text.Trim, pintColumnNameRow)

                End If

                If lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then

                    ' Dates are written as text in CUSTOM_DATE_FORMAT, the same format
                    ' SetComponentsMaxLength gives the two date pickers.
                    pobjRecord.setFieldByName(pintRow, lobjControl.Name.Substring(3), Format(CType(lobjControl, DateTimePicker).Value, CUSTOM_DATE_FORMAT), pintColumnNameRow)

                End If

                If lobjControl.GetType.ToString = TYPE_CHECK_BOX Then

                    ' Check boxes are stored as CHECK_BOX_ON or CHECK_BOX_OFF, not as the Boolean
                    ' itself.
                    If CType(lobjControl, CheckBox).Checked Then
                        pobjRecord.setFieldByName(pintRow, lobjControl.Name.Substring(3), CHECK_BOX_ON, pintColumnNameRow)
                    Else
                        pobjRecord.setFieldByName(pintRow, lobjControl.Name.Substring(3), CHECK_BOX_OFF, pintColumnNameRow)
                    End If
                End If

            End While
        Finally
            If TypeOf lobjEnumerator Is IDisposable Then
                CType(lobjEnumerator, IDisposable).Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fills controls from data row pintDataRow of m_objData, looking up names in column-name row pintColumnNameRow. The rows
    ''' used are 3 and 2 for general data, 5 and 4 for NSE, and 7 and 6 for ZALVITRO.
    ''' </summary>
    Private Sub PopulateForm(ByRef pobjControls As Control.ControlCollection, ByVal pintDataRow As Integer, ByVal pintColumnNameRow As Integer)
        Dim lobjEnumerator As IEnumerator = Nothing

        Try
            lobjEnumerator = pobjControls.GetEnumerator

            While lobjEnumerator.MoveNext()

                Dim lobjControl As Control

                lobjControl = CType(lobjEnumerator.Current, Control)

                If lobjControl.GetType.ToString = TYPE_TEXT_BOX Then
                    ' The two text boxes named by these constants are left as they are, so their
                    ' contents survive loading a record.
                    If (lobjControl.Name <> SECURITY_ADMIN_TEXT_BOX_ID_NAME AndAlso lobjControl.Name <> SECURITY_ADMIN_TEXT_BOX_NAME_NAME) Then
                        ' Each value is looked up in the column-name row by the control name minus
                        ' its prefix; group boxes are not entered, so controls inside them are not
                        ' filled.
                        lobjControl.Text = m_objData.getFieldByName(pintDataRow, lobjControl.Name.Substring(3), pintColumnNameRow)
                    End If
                End If
                If lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                    ' Turning the stored text into a date or a checked state is left to the Common
                    ' helpers.
                    Common.SetDateTimePickerValue(lobjControl, m_objData.getFieldByName(pintDataRow, lobjControl.Name.Substring(3), pintColumnNameRow))
                End If
                If lobjControl.GetType.ToString = TYPE_CHECK_BOX Then
                    Common.SetCheckBoxValue(lobjControl, m_objData.getFieldByName(pintDataRow, lobjControl.Name.Substring(3), pintColumnNameRow))
                End If
            End While
        Finally
            If TypeOf lobjEnumerator Is IDisposable Then
                CType(lobjEnumerator, IDisposable).Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Clears text boxes, unchecks check boxes and resets date pickers in a collection, recursing
    ''' into group boxes so that nested controls are cleared too.
    ''' </summary>
    Private Sub ResetFields(ByRef pobjControls As Control.ControlCollection)
        Dim lobjEnumerator As IEnumerator = Nothing
        Try
            lobjEnumerator = pobjControls.GetEnumerator

            While lobjEnumerator.MoveNext()

                Dim lobjControl As Control
                lobjControl = CType(lobjEnumerator.Current, Control)
                If lobjControl.GetType.ToString = TYPE_TEXT_BOX Then
                    lobjControl.Text = strEmpty()
                End If

                ' The header Id and Name boxes are cleared on every pass of the loop. They are
                ' therefore cleared whenever the collection holds at least one control, and not at
                ' all when it is empty.
                CType(txtSecurityHeaderId, TextBox).Text = strEmpty()

                CType(txtSecurityHeaderName, TextBox).Text = strEmpty()
                If lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then

                    ' A picker that shows a check box is blanked by unchecking it; a plain picker
                    ' has no empty state, so it is set to the current time.
                    If CType(lobjControl, DateTimePicker).ShowCheckBox Then
                        CType(lobjControl, DateTimePicker).Checked = False
                    Else
                        CType(lobjControl, DateTimePicker).Value = Now
                    End If
                End If
                If lobjControl.GetType.ToString = TYPE_CHECK_BOX Then
                    CType(lobjControl, CheckBox).Checked = False
                End If
                ' Recursion goes one level deeper per nested group box, unlike PopulateForm and
                ' PopulateRecordHelper, which stay at the top level.
                If lobjControl.GetType.ToString = TYPE_GROUP_BOX Then
                    ResetFields(lobjControl.Controls)
                End If
            End While
        Finally
            If TypeOf lobjEnumerator Is IDisposable Then
                CType(lobjEnumerator, IDisposable).Dispose()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Resets the general group and both exchange tabs; the tab pages are reset even when
    ''' SecurityAdmin removed them from the tab control, because the page objects still exist.
    ''' </summary>
    Private Sub ResetFormFields()

        Dim lobjControls As Control.ControlCollection

        lobjControls = grpSecurityGeneralControls.Controls
        ResetFields(lobjControls)

        lobjControls = tbpSecurityNSE.Controls
        ResetFields(lobjControls)

        lobjControls = tbpSecurityZALVITRO.Controls
        ResetFields(lobjControls)

    End Sub

    ''' <summary>
    ''' Clears the form and the search inputs, reloads the equity symbol choices and brings all
    ''' docked panels back, docking the first one.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetFormFields()
        Me.grpSearchScripSymbol.Text = strEmpty()
        ' Uses the same symbol query as ResetComboBoxes: market MKT_EQUITY_VALUE with empty
        ' filters.
        Me.grpSearchScripSymbol.Choices = m_UtilityScript.GetScriptSymbols(0, CInt(MKT_EQUITY_VALUE), strEmpty(), strEmpty(), False, False, strEmpty(), strEmpty())

        ' Both columns and items are cleared, so the list starts with no columns at all.
        Me.grpSearchScriplist.Columns.Clear()
        Me.grpSearchScriplist.Items.Clear()

        Me.grpSearchTextBoxLoginId.Text = strEmpty()
        Me.grpSearchTextBoxUserName.Text = strEmpty()

        dockmanger.ShowAllContents()
        dockmanger.Contents.Item(0).Docked = True
    End Sub

    ''' <summary>
    ''' Requests one security's detail from the server without waiting; the reply arrives later
    ''' through PopulateFormWithSecurityDetailHelper.
    ''' </summary>
    Private Sub SelectedSecurity(ByVal pstrSearchType As String, ByVal pstrSearchValue As String)
        Dim lstrParameterNames(4) As String
        Dim lstrParameterValues(4) As String
        ' The wait cursor stays on until PopulateFormWithSecurityDetail finishes its success path
        ' or the send below throws.
        Me.Cursor = Cursors.WaitCursor

        lstrParameterNames(0) = f_Id
        lstrParameterValues(0) = CStr(m_SecurityId)

        lstrParameterNames(1) = PARAMETER_SEARCH_TYPE
        lstrParameterValues(1) = pstrSearchType

        lstrParameterNames(2) = PARAMETER_SEARCH_VALUE
        lstrParameterValues(2) = pstrSearchValue

        Try


            Dim objCallBack As ResponseReturned
            objCallBack = New ResponseReturned(AddressOf PopulateFormWithSecurityDetailHelper)

            ' A callback is passed here, so the reply goes to the delegate. AddSecurity instead
            ' passes Nothing and reads the return value.
            m_Servlet.GetDataFromServer(SERVLET_NAME_GET_SECURITY_DETAIL, lstrParameterNames, lstrParameterValues, False, objCallBack)

        Catch ex As Exception
            ' Only failures raised while sending are caught here; errors while handling the reply
            ' are logged in PopulateFormWithSecurityDetail.
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, strEmpty(), Me.Text, CustomDialogIcons.iconError)
        End Try


    End Sub

    Private Sub PopulateFormWithSecurityDetailHelper(ByVal response As String)
        ' CheckForIllegalCrossThreadCalls is a shared setting, so turning it off disables the
        ' cross-thread check for every control in the process and lets the reply handler touch
        ' controls directly.
        Control.CheckForIllegalCrossThreadCalls = False
        PopulateFormWithSecurityDetail(response)
    End Sub

    Private Sub PopulateFormWithSecurityDetail(ByVal response As String)
        Dim lobjControls As Control.ControlCollection
        Try
            ' The reply replaces m_objData, which CancelEditSecurity and the edit branch of
            ' AddSecurity later read at rows 3 and 2.
            m_objData = New RecordHelper(response)

            ' Field (0,0) carries the status; on failure, field (0,1) holds the message that is
            ' shown.
            If (m_objData.getField(0, 0) = SUCCESS_FLAG) Then
                lobjControls = grpSecurityGeneralControls.Controls
                PopulateForm(lobjControls, 3, 2)

                ' The permissions column is read from the general data row. A non-numeric value
                ' makes Integer.Parse throw, which is caught and logged below, so the remaining
                ' steps are skipped.
                PopulateSecurityComboBoxes(Integer.Parse(m_objData.getFieldByName(3, f_Permissions, 2)))

                ' Exchange tabs are filled only for exchanges the EMS helper reports as valid, the
                ' same test SecurityAdmin uses to keep the tabs.
                If m_UtilityEMS.IsValidExchange(EX_NSE_VALUE) Then
                    lobjControls = tbpSecurityNSE.Controls
                    PopulateForm(lobjControls, 5, 4)
                End If
                If m_UtilityEMS.IsValidExchange(EX_ZALVITRO_VALUE) Then
                    lobjControls = tbpSecurityZALVITRO.Controls
                    PopulateForm(lobjControls, 7, 6)
                End If

                tbpSecurityNSE.Enabled = True
                tbpSecurityZALVITRO.Enabled = True

                EnableComponents(True)

                lobjControls = grpSecurityGeneralControls.Controls
                ' After loading, all three areas are locked, so the record stays view-only until
                ' EditSecurity opens the general group.
                SetFieldsEnabled(lobjControls, False)
                lobjControls = tbpSecurityNSE.Controls
                SetFieldsEnabled(lobjControls, False)
                lobjControls = tbpSecurityZALVITRO.Controls
                SetFieldsEnabled(lobjControls, False)

                ' These buttons are hidden rather than disabled; EnableComponents(True) above only
                ' sets Enabled, so they stay out of sight.
                btnSecuritySearch.Visible = False
                btnSecurityDelete.Visible = False
                btnSecurityReset.Visible = False
                btnSecurityCancel.Visible = False
                Me.Cursor = Cursors.Default
            Else
                MyMessage.Show(m_objData.getField(0, 1).ToString, strEmpty(), Me.Text, CustomDialogIcons.iconInformation)
            End If
        Catch ex As Exception
            ' Errors here are only logged and are not shown to the user.
            Infrastructure.Logger.WriteLog(ERROR_FILLING_SECURITY_DATA + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Sets Enabled on the Delete, Reset and Cancel buttons together and leaves their visibility
    ''' untouched.
    ''' </summary>
    Private Sub EnableComponents(ByVal pblnEnabled As Boolean)
        Me.btnSecurityDelete.Enabled = pblnEnabled
        Me.btnSecurityReset.Enabled = pblnEnabled
        Me.btnSecurityCancel.Enabled = pblnEnabled

    End Sub


    ''' <summary>
    ''' Enables or disables the matching controls at the top level of a collection. Group boxes are
    ''' included, and because a disabled container disables its children in Windows Forms, their
    ''' nested controls follow without recursion.
    ''' </summary>
    Private Shared Sub SetFieldsEnabled(ByRef pobjControls As Control.ControlCollection, ByVal pblnEnabled As Boolean)
        Dim lobjEnumerator As IEnumerator = Nothing

        Try
            lobjEnumerator = pobjControls.GetEnumerator

            While lobjEnumerator.MoveNext()
                Dim lobjControl As Control = CType(lobjEnumerator.Current, Control)
                If lobjControl.GetType.ToString = TYPE_TEXT_BOX _
                    Or lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER _
                    Or lobjControl.GetType.ToString = TYPE_COMBO_BOX _
                    Or lobjControl.GetType.ToString = TYPE_GROUP_BOX _
                     Or lobjControl.GetType.ToString = TYPE_CHECK_BOX Then
                    lobjControl.Enabled = pblnEnabled
                End If

            End While
        Finally
            If TypeOf lobjEnumerator Is IDisposable Then
                CType(lobjEnumerator, IDisposable).Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Checks that all four required fields are non-blank after trimming. A single blank field
    ''' fails the whole check, and AddSecurity then refuses to save.
    ''' </summary>
    Private Function SearchScriptValid() As Boolean
        If CType(txtSecurityAdministrationId, TextBox).Text.Trim = strEmpty() _
        Or CType(txtSecurityAdministrationSeries, TextBox).Text.Trim = strEmpty() _
        Or CType(txtSecurityAdministrationContact, TextBox).Text.Trim = strEmpty() _
        Or CType(txtSecurityAdministrationActive, TextBox).Text.Trim = strEmpty() Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Decodes a permission bit mask into the five check boxes: 1 sets chkSecurityVieEquity, 2 sets
    ''' chkSecurityVieEquityT2t, 4 sets chkSecurityVieDerivatices, 8 sets
    ''' chkSecurityVieCurrencyDerivatices and 16 sets chkSecurityVieCommodity. Example: 5 (1 + 4)
    ''' checks only the first and third boxes. Bits above 16 are ignored.
    ''' </summary>
    Private Sub PopulateSecurityComboBoxes(ByVal pintPermissions As Integer)


        ' Everything is cleared first so bits missing from pintPermissions come out unchecked.
        chkSecurityVieEquity.Checked = False
        chkSecurityVieEquityT2t.Checked = False
        chkSecurityVieDerivatices.Checked = False
        chkSecurityVieCurrencyDerivatices.Checked = False
        chkSecurityVieCommodity.Checked = False

        If (pintPermissions And 1) <> 0 Then
            chkSecurityVieEquity.Checked = True
        End If

        If (pintPermissions And 2) <> 0 Then
            chkSecurityVieEquityT2t.Checked = True
        End If

        If (pintPermissions And 4) <> 0 Then
            chkSecurityVieDerivatices.Checked = True
        End If

        If (pintPermissions And 8) <> 0 Then
            chkSecurityVieCurrencyDerivatices.Checked = True
        End If
        If (pintPermissions And 16) <> 0 Then
            chkSecurityVieCommodity.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Inverse of PopulateSecurityComboBoxes: it adds one power of two per checked box, so
    ''' chkSecurityVieEquity and chkSecurityVieCommodity checked give 1 + 16 = 17.
    ''' </summary>
    Private Function GetPermissionBits() As Integer
        Dim Permission As Integer = 0
        If chkSecurityVieEquity.Checked = True Then Permission += 1
        If chkSecurityVieEquityT2t.Checked = True Then Permission += 2
        If chkSecurityVieDerivatices.Checked = True Then Permission += 4
        If chkSecurityVieCurrencyDerivatices.Checked = True Then Permission += 8
        If chkSecurityVieCommodity.Checked = True Then Permission += 16
        Return Permission
    End Function
    ''' <summary>
    ''' Sets input limits and date formats, configures the result list, and puts the form into its
    ''' initial locked state with no add or edit in progress.
    ''' </summary>
    Private Sub SetComponentsMaxLength()
        ' MaxLength only limits what users type; text set from code, such as values written by
        ' PopulateForm, is not cut to these lengths.
        CType(Me.txtSecurityAdministrationId, TextBoxBase).MaxLength = 10
        CType(Me.txtSecurityAdministrationUserName, TextBoxBase).MaxLength = 62
        CType(Me.dtpSecurityAdministrationStartingDate, DateTimePicker).Format = DateTimePickerFormat.Custom
        CType(Me.dtpSecurityAdministrationStartingDate, DateTimePicker).CustomFormat = CUSTOM_DATE_FORMAT
        CType(Me.dtpSecurityAdministrationExpiryDate, DateTimePicker).Format = DateTimePickerFormat.Custom
        CType(Me.dtpSecurityAdministrationExpiryDate, DateTimePicker).CustomFormat = CUSTOM_DATE_FORMAT
        CType(Me.txtSecurityAdministrationContact, TextBoxBase).MaxLength = 126
        CType(Me.txtSecurityAdministrationActive, TextBoxBase).MaxLength = 1
        CType(Me.txtSecurityAdministrationSeries, TextBoxBase).MaxLength = 2
        Me.grpSearchScriplist.View = View.Details
        Me.grpSearchScriplist.HideSelection = False
        Me.grpSearchScriplist.FullRowSelect = True
        Me.grpSearchScriplist.AllowColumnReorder = True


        Dim lobjControls As Control.ControlCollection = grpSecurityGeneralControls.Controls
        SetFieldsEnabled(lobjControls, False)

        EnableComponents(False)
        tbpSecurityNSE.Enabled = False
        tbpSecurityZALVITRO.Enabled = False

        btnSecuritySave.Enabled = False
        btnSecurityEdit.Enabled = False
        bIsAdd = False
        bIsEdit = False
        ' Selections made in the mfrmSearchContracts window are routed to SetSecuritySymbol, as
        ' SearchSecurity also does for each new search window.
        AddHandler mfrmSearchContracts.SelectionFinished, AddressOf SetSecuritySymbol
    End Sub

    ''' <summary>
    ''' Saves the general fields, but only in add or edit mode; it runs on form closing and on every
    ''' key press and does nothing in view mode. An empty symbol id means a new security, built from
    ''' the template rows set up by ResetSecurity; otherwise rows 3 and 2 of the loaded detail are
    ''' updated and sent.
    ''' </summary>
    Private Sub AddSecurity(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closing, Me.KeyDown
        If bIsAdd Or bIsEdit Then
            If (SearchScriptValid() = False) Then
                MyMessage.Show(REQUIRED_FIELDS_ARE_NOT_FILLED, strEmpty(), Me.Text, CustomDialogIcons.iconError)
            Else

                Dim lstrColumns(), lstrValues() As String

                Dim lobjControls, lobjFieldControls As Control.ControlCollection

                ' An empty symbol id selects the add path; the same test later picks the servlet
                ' and the handling of the reply.
                If CType(Me.txtSecurityAdministrationSymbolId, TextBox).Text.Trim = strEmpty() Then

                    lobjFieldControls = grpSecurityGeneralControls.Controls

                    ' Writing into m_objData changes the held record in place, so the typed values
                    ' stay there even if the server rejects them.
                    PopulateRecordHelper(lobjFieldControls, m_objData, ROW_DATA_START, ROW_COLUMN_NAME)

                    ' The permissions column is taken from the check boxes and overwrites whatever
                    ' value was loaded.
                    m_objData.setFieldByName(ROW_DATA_START, f_Permissions, CStr(GetPermissionBits()), ROW_COLUMN_NAME)

                    ' Columns and values are sent as parallel arrays, with the column-name row
                    ' first.
                    lstrColumns = m_objData.getRecord(ROW_COLUMN_NAME)

                    lstrValues = m_objData.getRecord(ROW_DATA_START)

                Else

                    lobjFieldControls = grpSecurityGeneralControls.Controls

                    PopulateRecordHelper(lobjFieldControls, m_objData, 3, 2)

                    m_objData.setFieldByName(3, f_Permissions, CStr(GetPermissionBits()), 2)

                    lstrColumns = m_objData.getRecord(2)

                    lstrValues = m_objData.getRecord(3)

                End If


                Dim lstrResponse As String

                ReDim Preserve lstrColumns(lstrColumns.Length + 2)

                ReDim Preserve lstrValues(lstrValues.Length + 2)

                Try

                    If CType(Me.txtSecurityAdministrationSymbolId, TextBox).Text.Trim = strEmpty() Then
                        ' Both calls wait for the reply, since no callback is passed.
                        lstrResponse = m_Servlet.GetDataFromServer(SERVLET_NAME_ADD_SECURITY, lstrColumns, lstrValues, False, Nothing)
                    Else
                        lstrResponse = m_Servlet.GetDataFromServer(SERVLET_NAME_EDIT_SECURITY, lstrColumns, lstrValues, False, Nothing)
                    End If
                Catch ex As Exception
                    ' On a sending error, Search and Delete are re-enabled while the form stays in
                    ' its current mode with Save still available.
                    MyMessage.Show(ex.Message.ToString, strEmpty(), Me.Text, CustomDialogIcons.iconError)
                    Me.btnSecuritySearch.Enabled = True
                    Me.btnSecurityDelete.Enabled = True
                    Exit Sub
                End Try

                m_SecurityRecord = New RecordHelper(lstrResponse)

                Dim lstrReplyParts() As String

                ' The raw reply is split on '|' so that the status can be read in part 0 and the
                ' message in part 1.
                lstrReplyParts = lstrResponse.Split("|"c)

                If lstrReplyParts(0) <> SUCCESS_FLAG Then

                    MyMessage.Show(lstrReplyParts(1).ToString, strEmpty(), Me.Text, CustomDialogIcons.iconError)
                    Exit Sub

                Else

                    If (CType(Me.txtSecurityAdministrationSymbolId, TextBox).Text.Trim = strEmpty()) Then
                        MyMessage.Show(MESSAGE_SECURITY_IS_ADDED, strEmpty(), Me.Text, CustomDialogIcons.iconInformation)
                        ' After an add, the server returns the new symbol id in field (1,0) and
                        ' the code in field (2,0); after an edit, only the code is refreshed.
                        Me.txtSecurityAdministrationSymbolId.Text = m_SecurityRecord.getField(1, 0)
                        Me.txtSecurityAdministrationCode.Text = m_SecurityRecord.getField(2, 0)
                    Else
                        MyMessage.Show(MESSAGE_SECURITY_IS_MOD, strEmpty(), Me.Text, CustomDialogIcons.iconInformation)
                        Me.txtSecurityAdministrationCode.Text = m_SecurityRecord.getField(2, 0)
                    End If
                    ' Back to view mode: the flags are cleared, the general fields locked, Edit
                    ' made available and Save turned off.
                    Me.btnSecuritySearch.Enabled = True
                    Me.btnSecurityDelete.Enabled = True
                    Me.tbpSecurityNSE.Enabled = True
                    Me.tbpSecurityZALVITRO.Enabled = True
                    Me.btnSecurityEdit.Enabled = True
                    Me.btnSecuritySave.Enabled = False
                    bIsAdd = False
                    bIsEdit = False
                    lobjControls = grpSecurityGeneralControls.Controls
                    SetFieldsEnabled(lobjControls, False)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Enters add mode. It clears everything, locks the exchange tabs and opens the general fields.
    ''' It then replaces m_objData with a header-only record built from the general controls' names,
    ''' so that AddSecurity has column names to match.
    ''' </summary>
    Private Sub ResetSecurity(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ResetFormFields()
            Me.tbpSecurityNSE.Enabled = False
            Me.tbpSecurityZALVITRO.Enabled = False

            Dim lstrRecord As String

            Dim lobjControls As Control.ControlCollection

            lobjControls = grpSecurityGeneralControls.Controls
            SetFieldsEnabled(lobjControls, True)

            Me.btnSecuritySearch.Enabled = False
            Me.btnSecurityDelete.Enabled = False
            Me.btnSecuritySave.Enabled = True
            Me.btnSecurityEdit.Enabled = False

            ' bIsAdd lets AddSecurity and CancelEditSecurity tell a new security apart from an
            ' edit.
            bIsAdd = True

            lobjControls = grpSecurityGeneralControls.Controls
            lstrRecord = PopulateRecord(lobjControls)

            ' The new RecordHelper is parsed from the PopulateRecord string, and any detail loaded
            ' earlier into m_objData is dropped.
            m_objData = New RecordHelper(lstrRecord)

        Catch ex As Exception
            Me.Cursor = Cursors.Default

            MyMessage.Show(ex.Message, strEmpty(), Me.Text, CustomDialogIcons.iconError)

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Enters edit mode only when a security is loaded, shown by a non-empty symbol id; only the
    ''' general group is opened.
    ''' </summary>
    Private Sub EditSecurity(ByVal sender As Object, ByVal e As EventArgs)
        If (CType(Me.txtSecurityAdministrationSymbolId, TextBox).Text.Trim <> strEmpty()) Then
            Dim lobjControls As Control.ControlCollection

            lobjControls = grpSecurityGeneralControls.Controls
            SetFieldsEnabled(lobjControls, True)

            Me.btnSecuritySave.Enabled = True
            bIsEdit = True

            Me.btnSecuritySearch.Enabled = True
            Me.btnSecurityDelete.Enabled = True
            Me.btnSecuritySave.Enabled = True
            Me.btnSecurityEdit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Leaves add or edit mode. Add mode clears and locks the general fields. Edit mode restores
    ''' them from m_objData rows 3 and 2, but only when a result list item is selected; otherwise
    ''' the edited values and bIsEdit stay as they are. Save ends disabled in every case.
    ''' </summary>
    Private Sub CancelEditSecurity(ByVal sender As Object, ByVal e As EventArgs)
        Dim lobjControls As Control.ControlCollection

        If (bIsAdd) Then

            ResetFormFields()

            Me.btnSecuritySearch.Enabled = True
            Me.btnSecurityDelete.Enabled = True

            bIsAdd = False

            Me.btnSecurityEdit.Enabled = True
            lobjControls = grpSecurityGeneralControls.Controls
            SetFieldsEnabled(lobjControls, False)
            Me.btnSecuritySave.Enabled = False

            lobjControls = grpSecurityGeneralControls.Controls
            ResetFields(lobjControls)

        Else
            If (bIsEdit) Then
                If Me.grpSearchScriplist.SelectedItems.Count > 0 AndAlso Me.grpSearchScriplist.SelectedItems(0) IsNot Nothing Then

                    lobjControls = grpSecurityGeneralControls.Controls
                    PopulateForm(lobjControls, 3, 2)
                    Me.btnSecuritySearch.Enabled = True
                    Me.btnSecurityDelete.Enabled = True

                    bIsEdit = False

                    Me.btnSecurityEdit.Enabled = True

                    lobjControls = grpSecurityGeneralControls.Controls
                    SetFieldsEnabled(lobjControls, False)
                    Me.btnSecuritySave.Enabled = False

                End If
            End If
        End If
        Me.btnSecuritySave.Enabled = False
    End Sub

    Private Sub CloseSecurityForm(ByVal sender As Object, ByVal e As EventArgs)
        ' Closing through the base form raises Closing, which also runs AddSecurity.
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' The search is fixed to ZALVITRO equity contracts. Each call creates a new search window with its
    ''' own handler.
    ''' </summary>
    Private Sub SearchSecurity(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim SearchForm As New frmSearchContracts()
            SearchForm.ExchangeId = CInt(EX_ZALVITRO_VALUE)
            SearchForm.MarketId = CInt(MKT_EQUITY_VALUE)
            SearchForm.FindScrip(strEmpty(), strEmpty(), strEmpty(), strEmpty(), strEmpty(), True)
            ' The window is shown without waiting, so the chosen contract comes back only through
            ' SelectionFinished.
            AddHandler SearchForm.SelectionFinished, AddressOf SetSecuritySymbol
            SearchForm.Show()
        Catch ex As Exception
            ' Failures are logged without the exception text, and nothing is shown to the user.
            Infrastructure.Logger.WriteLog(ERROR_SEARCH_SECURITY)

        End Try
    End Sub

    ''' <summary>
    ''' Copies the symbol and series of the first selected script into the form, closes the sending
    ''' search window and makes this form visible. An empty or missing selection leaves the fields
    ''' unchanged but still closes the window.
    ''' </summary>
    Private Sub SetSecuritySymbol(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Dim lobjScripts As Utilities.ScriptCollection
        Dim lobjScript As Utilities.IScript
        If e IsNot Nothing AndAlso e.Script IsNot Nothing Then
            lobjScripts = e.Script
            If lobjScripts.Count > 0 Then
                lobjScript = lobjScripts.Item(0)
                Me.txtSecurityAdministrationId.Text = lobjScript.Symbol
                ' The series comes from a cast to SecurityBase, which throws InvalidCastException
                ' if the script is a different IScript type.
                Me.txtSecurityAdministrationSeries.Text = CType(lobjScript, Utilities.SecurityBase).Series
            End If
        End If

        If sender IsNot Nothing Then
            ' sender is typed Object, so Close is resolved late bound at run time.
            sender.Close()
        End If
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Load handler: it docks the main panel, fetches the helper instances used throughout, and
    ''' keeps an exchange tab only when the EMS helper reports that exchange as valid. Kept tabs are
    ''' titled with the exchange string plus MESSAGE_STRING_NUMBER, and the others are removed from
    ''' the tab control.
    ''' </summary>
    Private Sub SecurityAdmin(ByVal Sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Common.AddDockingContent(Me, grpMarketWatchGroup, CONTINUOUS_SECURITY_ADMINISTRATOR, 3, grpMarketWatchMainPanel, dockmanger)
        grpMarketWatchGroup.Visible = True
        ' The server, symbol and exchange helpers are set here, so the methods that use them
        ' depend on Load having run first.
        m_Servlet = DataForStocks.GetDataForStocks.GetInstance
        m_UtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        m_UtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance

        If m_UtilityEMS.IsValidExchange(EX_NSE_VALUE) Then

            Dim lstrNSETabText As String

            lstrNSETabText = m_UtilityEMS.GetExchangeString(EX_NSE_VALUE) + MESSAGE_STRING_NUMBER
            tbpSecurityNSE.MyText = lstrNSETabText
            tbpSecurityNSE.Text = lstrNSETabText
        Else

            If grpSecurityFeaturewiseTabControl.Controls.Contains(tbpSecurityNSE) Then
                grpSecurityFeaturewiseTabControl.Controls.Remove(tbpSecurityNSE)

            End If

        End If
        If m_UtilityEMS.IsValidExchange(EX_ZALVITRO_VALUE) Then

            Dim lstrZALVITROTabText As String

            lstrZALVITROTabText = m_UtilityEMS.GetExchangeString(EX_ZALVITRO_VALUE) + MESSAGE_STRING_NUMBER
            tbpSecurityZALVITRO.MyText = lstrZALVITROTabText
            tbpSecurityZALVITRO.Text = lstrZALVITROTabText
        Else

            If grpSecurityFeaturewiseTabControl.Controls.Contains(tbpSecurityZALVITRO) Then
                grpSecurityFeaturewiseTabControl.Controls.Remove(tbpSecurityZALVITRO)

            End If

        End If
        ' Loading the symbol choices needs m_UtilityScript, so this call comes after the helpers
        ' are fetched.
        ResetComboBoxes()
        ' With NSE as the current exchange, the ZALVITRO tab is preferred when present, and its fields
        ' are enabled.
        If m_ExchangeId = EX_NSE_VALUE Then

            If grpSecurityFeaturewiseTabControl.Contains(tbpSecurityZALVITRO) Then

                grpSecurityFeaturewiseTabControl.SelectedTab = tbpSecurityZALVITRO
            Else
                grpSecurityFeaturewiseTabControl.SelectedTab = tbpSecurityNSE
            End If

            Dim lobjControls As Control.ControlCollection
            lobjControls = tbpSecurityZALVITRO.Controls
            ' The ZALVITRO fields are enabled here even when that tab was removed above.
            SetFieldsEnabled(lobjControls, True)
        Else
            ' For any other current exchange, the ZALVITRO tab is brought forward and selected.
            tbpSecurityZALVITRO.BringToFront()
            grpSecurityFeaturewiseTabControl.SelectedTab = tbpSecurityZALVITRO
        End If

    End Sub

    ''' <summary>
    ''' Fills the symbol choices for the equity market after turning off the process-wide
    ''' cross-thread check, as the detail callback also does.
    ''' </summary>
    Private Sub ResetComboBoxes()
        Control.CheckForIllegalCrossThreadCalls = False
        grpSearchScripSymbol.Choices = m_UtilityScript.GetScriptSymbols(0, CInt(MKT_EQUITY_VALUE), strEmpty(), strEmpty(), False, False, strEmpty(), strEmpty())

    End Sub

End Class
