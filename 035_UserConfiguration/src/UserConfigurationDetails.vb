' A Windows Forms user control for viewing and editing one user configuration record, which
' applies either to a single user or to a profile. SetUserConfigurationDetails posts the Id,
' UserId and ProfileId keys to the pre-edit servlet and keeps the reply in a RecordHelper.
' GetControlsValues then copies each field into the control whose name, minus its first three
' characters, matches the column. Saving runs the other way: SetControlsValues writes the controls
' back into that RecordHelper and the rows go to the edit servlet. The host must set
' GetDataFromServer and GetParentForm before loading or saving, because both paths use them
' without a null check.
Imports Constants.General
Imports System.ComponentModel
Imports Constants
Imports System.Windows
Imports CommonDialog
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Search

''' <summary>
''' Text boxes, pickers, check boxes and combo boxes double as record fields: a control named
''' "txtUCId" reads and writes the column "UCId", so renaming a control changes which column it is
''' bound to.
''' </summary>
Public Class UserConfigurationDetails
    Inherits GUI.cmpUserControl

#Region " Form Variables And Their Access Functions "

    ''' <summary>
    ''' When True, OnbtnProfileSearch makes the profile search a child of the parent form's MDI
    ''' parent.
    ''' </summary>
    Private m_bIsMdiChild As Boolean
    Private m_frmProfileSearch As frmProfileSearch
    Private m_frmUserSearch As frmUserSearch
    Private m_GetDataFromServer As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Hidden while a search dialog is open and shown again when that search finishes; closed after
    ''' a successful save or a cancel when a calling form is set.
    ''' </summary>
    Private m_frmParentForm As [Form]
    Private m_BusinessLayer As BusinessLogic
    Private m_ConnParameters As UtilityConnParameters
    ''' <summary>
    ''' Holds the record loaded by SetUserConfigurationDetails, so that a later save edits the same
    ''' row; the save handler replaces it with an AutoFill template only when no record was loaded.
    ''' </summary>
    Private m_rhRecordHelper As RecordHelper
    ''' <summary>
    ''' The Id, UserId and ProfileId keys are sent to the pre-edit servlet; the non-empty ProfileId
    ''' or UserId also fixes the level and locks it.
    ''' </summary>
    Private m_sId As String
    Private m_sLoginId As String
    Private m_sBackOfficeId As String
    Private m_sProfileId As String
    Private m_sUserId As String
    Private m_sProfileName As String
    Private m_bIsProfileShow As Boolean = True
    ''' <summary>
    ''' Backs the UseAcceptButton property and decides in OnParentChanged whether btnSave becomes
    ''' the parent's AcceptButton.
    ''' </summary>
    Private m_bIsUseClearButton As Boolean = True
    Private m_bIsUseCancelButton As Boolean = True
    ''' <summary>
    ''' When set, save and cancel close the parent form and show this form again instead of
    ''' reloading the record in place.
    ''' </summary>
    Private m_frmCallingFrom As [Form]
    Private m_frmListUserConfiguration As ListUserConfiguration

#End Region

#Region " Initialize and Destroy "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        BuildForm()
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Assigning a non-null business layer also replaces ConnectionParameters with the layer's own,
    ''' overwriting any value set directly before.
    ''' </summary>
    Public Property BusinessLayer() As BusinessLogic
        Get
            Return m_BusinessLayer
        End Get
        Set(ByVal Business As BusinessLogic)
            m_BusinessLayer = Business
            If (Not m_BusinessLayer Is Nothing) Then
                m_ConnParameters = m_BusinessLayer.ConnectionParameters
            End If
        End Set
    End Property

    Public Property ConnectionParameters() As UtilityConnParameters
        Get
            Return m_ConnParameters
        End Get
        Set(ByVal Parameters As UtilityConnParameters)
            m_ConnParameters = Parameters
        End Set
    End Property

    Public ReadOnly Property GetAcceptButton() As Button
        Get
            Return btnSave
        End Get
    End Property

    Public WriteOnly Property GetParentForm() As [Form]
        Set(ByVal fParentForm As Form)
            m_frmParentForm = fParentForm
        End Set
    End Property

    Public Property GetDataFromServer() As DataForStocks.GetDataForStocks
        Get
            Return m_GetDataFromServer
        End Get
        Set(ByVal value As DataForStocks.GetDataForStocks)
            m_GetDataFromServer = value
        End Set
    End Property

    ''' <summary>
    ''' Typed Object but stored in a Form field, so an assigned value that is not a Form fails the
    ''' implicit conversion.
    ''' </summary>
    Public Property CallingForm() As Object
        Get
            Return m_frmCallingFrom
        End Get
        Set(ByVal Value As Object)
            m_frmCallingFrom = Value
        End Set
    End Property

    Public Property Id() As String
        Get
            Return m_sId
        End Get
        Set(ByVal Value As String)
            m_sId = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return m_sProfileId
        End Get
        Set(ByVal Value As String)
            m_sProfileId = Value
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return m_sProfileName
        End Get
        Set(ByVal Value As String)
            m_sProfileName = Value
        End Set
    End Property

    Public Property BackofficeId() As String
        Get
            Return m_sBackOfficeId
        End Get
        Set(ByVal Value As String)
            m_sBackOfficeId = Value
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return m_sLoginId
        End Get
        Set(ByVal Value As String)
            m_sLoginId = Value
        End Set
    End Property

    Public Property UserId() As String
        Get
            Return m_sUserId
        End Get
        Set(ByVal Value As String)
            m_sUserId = Value
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return m_bIsProfileShow
        End Get
        Set(ByVal Value As Boolean)
            m_bIsProfileShow = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes m_bIsUseClearButton; it must be set before the control is parented for
    ''' OnParentChanged to apply it.
    ''' </summary>
    Public Property UseAcceptButton() As Boolean
        Get
            Return m_bIsUseClearButton
        End Get
        Set(ByVal Value As Boolean)
            m_bIsUseClearButton = Value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return m_bIsUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            m_bIsUseCancelButton = Value
        End Set
    End Property

    Public Property ListUserConfiguration() As ListUserConfiguration
        Get
            Return m_frmListUserConfiguration
        End Get
        Set(ByVal Value As ListUserConfiguration)
            m_frmListUserConfiguration = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return m_bIsMdiChild
        End Get
        Set(ByVal Value As Boolean)
            m_bIsMdiChild = Value
        End Set
    End Property


#End Region
    
#Region " Build Form "

    ''' <summary>
    ''' Both search dialogs are created once here and reused; their SelectionFinished events fill
    ''' the user or profile fields.
    ''' </summary>
    Private Sub BuildForm()
        BuildLevel()
        BuildUCBroadcastMode()
        m_frmProfileSearch = New frmProfileSearch()
        AddHandler m_frmProfileSearch.SelectionFinished, AddressOf ProfileSearch_SelectionsFinished
        m_frmUserSearch = New frmUserSearch()
        AddHandler m_frmUserSearch.SelectionFinished, AddressOf UserSearch_SelectionsFinished
    End Sub

    ''' <summary>
    ''' STR_SELECT comes first as the "no level" entry, which the level change handler treats as
    ''' neither user nor profile.
    ''' </summary>
    Private Sub BuildLevel()
        cboUserProfileLevel.Items.Clear()
        cboUserProfileLevel.Items.Add(STR_SELECT)
        cboUserProfileLevel.Items.Add(LEVEL_USER)
        cboUserProfileLevel.Items.Add(LEVEL_PROFILE)
    End Sub

    Private Sub BuildUCBroadcastMode()
        cboUCBroadcastMode.Items.Clear()
        cboUCBroadcastMode.Items.Add(STR_USE_GLOBALSETTING)
        cboUCBroadcastMode.Items.Add(STR_USE_LOCALSETTING)
        cboUCBroadcastMode.Items.Add(STR_DO_NOT_USE_BROADCAST)
    End Sub

#End Region

#Region "LEVEL Information"

    ''' <summary>
    ''' Shows only the panel for the chosen level and resets the other level's fields to STR_SELECT.
    ''' A record therefore never carries both a user and a profile. Comparison is trimmed and
    ''' case-insensitive; any other text, including STR_SELECT, hides both panels and clears all
    ''' five fields.
    ''' </summary>
    Private Sub cboUserProfileLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUserProfileLevel.SelectedIndexChanged
        If cboUserProfileLevel.Text.Trim().ToUpper() = LEVEL_USER.ToUpper() Then
            txtprofile.Text = STR_SELECT
            txtUCPFId.Text = STR_SELECT
            pnlProfile.Visible = False
            pnlBackOfficeID.Visible = True
        ElseIf cboUserProfileLevel.Text.Trim().ToUpper() = LEVEL_PROFILE.ToUpper() Then
            txtUSBackOfficeId.Text = STR_SELECT
            txtUSLOGINID.Text = STR_SELECT
            txtUCUsId.Text = STR_SELECT
            pnlBackOfficeID.Visible = False
            pnlProfile.Visible = True
        Else
            txtUSBackOfficeId.Text = STR_SELECT
            txtUSLOGINID.Text = STR_SELECT
            txtUCUsId.Text = STR_SELECT
            txtprofile.Text = STR_SELECT
            txtUCPFId.Text = STR_SELECT
            pnlBackOfficeID.Visible = False
            pnlProfile.Visible = False
        End If
    End Sub

#End Region

#Region " Form Load "

    ''' <summary>
    ''' Restricts txtUCBroadCastIP to the keystrokes accepted by the shared numeric KeyPress
    ''' handler.
    ''' </summary>
    Private Sub UserConfigurationDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler txtUCBroadCastIP.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

#End Region

#Region " Search User "

    ''' <summary>
    ''' The user search runs modally with the parent hidden. Its result arrives through
    ''' UserSearch_SelectionsFinished, which shows the parent again. A disposed dialog is replaced
    ''' before use.
    ''' </summary>
    Private Sub OnbtnUserSearch(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUserSearch.Click
        If m_frmUserSearch.IsDisposed = True Then
            m_frmUserSearch = New frmUserSearch
        End If
        m_frmUserSearch.MultiSelect = False
        m_frmUserSearch.Clear()
        m_frmParentForm.Visible = False
        m_frmUserSearch.ShowDialog()
    End Sub

#End Region

#Region " Search Profile "

    ''' <summary>
    ''' Unlike the user search, this dialog is shown modeless, so the call returns at once and the
    ''' result is applied later in ProfileSearch_SelectionsFinished. A replacement dialog needs the
    ''' handler attached again because the old subscription died with the disposed instance.
    ''' </summary>
    Private Sub OnbtnProfileSearch(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click
        If m_frmProfileSearch.IsDisposed = True Then
            m_frmProfileSearch = New frmProfileSearch()
            AddHandler m_frmProfileSearch.SelectionFinished, AddressOf ProfileSearch_SelectionsFinished
        End If
        m_frmProfileSearch.MultiSelect = False
        m_frmProfileSearch.Clear()
        If m_bIsMdiChild Then
            m_frmProfileSearch.MdiParent = m_frmParentForm.MdiParent
        End If
        m_frmParentForm.Visible = False
        m_frmProfileSearch.Show()
    End Sub

    ''' <summary>
    ''' Takes only the first profile from the one-based Collection, since MultiSelect is off. An
    ''' empty or missing selection leaves the fields unchanged. In every case, the Finally block
    ''' closes the dialog through a late-bound call of STR_CLOSE, shows the parent again and
    ''' restores its cursor.
    ''' </summary>
    Private Sub ProfileSearch_SelectionsFinished(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)
        Try
            If (Not e Is Nothing AndAlso Not e.Profiles Is Nothing) Then
                Dim colProfiles As Collection = e.Profiles
                If colProfiles.Count > 0 Then
                    Dim foundProfile As SearchedProfile = colProfiles.Item(1)
                    txtprofile.Text = foundProfile.ProfileName
                    txtUCPFId.Text = foundProfile.ProfileId
                End If
            End If
        Catch exp As Exception
            m_frmParentForm.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(exp.Message, STR_EMPTY_STRING, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.ErrorCustomDialog)
        Finally
            If (Not sender Is Nothing) Then
                CallByName(sender, STR_CLOSE, CallType.Method)
            End If
            If (Not m_frmParentForm Is Nothing) Then
                m_frmParentForm.Visible = True
            End If
            ' Runs after the null check above, not inside it, so it relies on m_frmParentForm
            ' having been set.
            m_frmParentForm.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the profile handler: the first user fills the back-office id, login id and user id
    ''' fields. The dialog is always closed and the parent shown again, even when an exception was
    ''' reported.
    ''' </summary>
    Private Sub UserSearch_SelectionsFinished(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Try
            If (Not e Is Nothing AndAlso Not e.Users Is Nothing) Then
                Dim colUsers As Collection = e.Users
                If colUsers.Count > 0 Then
                    Dim foundUser As SearchedUser = colUsers.Item(1)
                    txtUSBackOfficeId.Text = foundUser.BackOfficeId
                    txtUSLOGINID.Text = foundUser.LoginId
                    txtUCUsId.Text = foundUser.Id
                End If
            End If
        Catch exp As Exception
            m_frmParentForm.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(exp.Message, STR_EMPTY_STRING, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.ErrorCustomDialog)
        Finally
            If (Not sender Is Nothing) Then
                CallByName(sender, STR_CLOSE, CallType.Method)
            End If
            If (Not m_frmParentForm Is Nothing) Then
                m_frmParentForm.Visible = True
            End If
            m_frmParentForm.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Add User Configuration Details "

    ''' <summary>
    ''' Walks the controls recursively, into panels and group boxes, and writes each value into the
    ''' data row of m_rhRecordHelper. Matching is by exact type name, so subclassed controls are
    ''' skipped. Each control is handled in its own Try, so a value that fails conversion leaves
    ''' that one column unwritten and the loop carries on.
    ''' </summary>
    Private Sub SetControlsValues(ByRef oControls As Control.ControlCollection)
        Dim TemporaryString As String = STR_SELECT
        For Each objControl As Control In oControls
            Try
                If objControl.GetType().ToString() = TYPE_TEXT_BOX Then
                    ' AMOUNT_TAG and PERCENTAGE_TAG fields are stored scaled: text t is saved as t
                    ' × AMOUNT_FACTOR or t × PERCENTAGE_FACTOR. GetControlsValues divides by the
                    ' same factor, so both methods must agree. Blank text stores STR_SELECT rather
                    ' than zero.
                    If DirectCast(objControl, TextBox).Tag = AMOUNT_TAG Then
                        If objControl.Text.Trim.Length > 0 Then
                            TemporaryString = Convert.ToDouble(objControl.Text.Trim()) * AMOUNT_FACTOR
                        Else
                            TemporaryString = STR_SELECT
                        End If
                    ElseIf DirectCast(objControl, TextBox).Tag = PERCENTAGE_TAG Then
                        If objControl.Text.Trim.Length > 0 Then
                            TemporaryString = CDbl(objControl.Text.Trim()) * PERCENTAGE_FACTOR
                        Else
                            TemporaryString = STR_SELECT
                        End If
                    ElseIf DirectCast(objControl, TextBox).Tag = STR_SELECT Then
                        TemporaryString = objControl.Text.Trim
                    End If
                    m_rhRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.Substring(3), TemporaryString)
                End If

                If objControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                    ' Dates are serialized with CUSTOM_DATE_FORMAT; GetControlsValues parses them
                    ' back through CmpDateTimePicker.SetDateTimePickerValue.
                    m_rhRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.Substring(3), Format(DirectCast(objControl, DateTimePicker).Value, CUSTOM_DATE_FORMAT))
                End If

                If objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                    If DirectCast(objControl, CheckBox).Checked Then
                        ' Check boxes are stored as YESNO_Y or YESNO_N.
                        m_rhRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.Substring(3), YESNO_Y)
                    Else
                        m_rhRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.Substring(3), YESNO_N)
                    End If
                End If

                If objControl.GetType().ToString() = TYPE_COMBO_BOX Then
                    TemporaryString = DirectCast(objControl, ComboBox).Text.Trim()
                    m_rhRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.Substring(3), TemporaryString)
                End If

                If objControl.GetType().ToString() = TYPE_PANEL OrElse objControl.GetType().ToString() = TYPE_GROUP_BOX Then
                    SetControlsValues(objControl.Controls)
                End If
            Catch exp As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Inverse of SetControlsValues, reading the data row into the controls through the same
    ''' name-minus-prefix mapping and recursion. Scaled fields are divided back by their factor
    ''' unless the stored value is STR_SELECT in either case. Per-control errors are swallowed, so
    ''' an unparsable field keeps its previous display.
    ''' </summary>
    Private Sub GetControlsValues(ByRef oControls As Control.ControlCollection)
        Dim sValue As String
        For Each objControl As Control In oControls
            Try
                If objControl.GetType().ToString() = TYPE_TEXT_BOX Then
                    sValue = m_rhRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                    If objControl.Tag = AMOUNT_TAG And (sValue <> STR_SELECT And sValue <> STR_SELECT_LOWER_CASED) Then
                        objControl.Text = Convert.ToDouble(sValue) / AMOUNT_FACTOR
                    ElseIf objControl.Tag = PERCENTAGE_TAG And (sValue <> STR_SELECT And sValue <> STR_SELECT_LOWER_CASED) Then
                        objControl.Text = Convert.ToDouble(sValue) / PERCENTAGE_FACTOR
                    Else
                        objControl.Text = sValue
                    End If
                End If

                If objControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                    CmpDateTimePicker.SetDateTimePickerValue(objControl, m_rhRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3)))
                End If

                If objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                    sValue = m_rhRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                    ' Only an exact YESNO_Y checks the box; Nothing or any other value unchecks
                    ' it.
                    If Not sValue Is Nothing AndAlso sValue = YESNO_Y Then
                        DirectCast(objControl, CheckBox).Checked = True
                    Else
                        DirectCast(objControl, CheckBox).Checked = False
                    End If
                End If

                If objControl.GetType().ToString() = TYPE_COMBO_BOX Then
                    sValue = m_rhRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                    DirectCast(objControl, ComboBox).Text = sValue
                End If

                If objControl.GetType().ToString() = TYPE_PANEL OrElse objControl.GetType().ToString() = TYPE_GROUP_BOX Then
                    GetControlsValues(objControl.Controls)
                End If
            Catch exp As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' A new record, with txtUCId and txtUCROWSTATE both STR_SELECT, gets a fresh template from
    ''' AutoFill. A loaded record reuses m_rhRecordHelper, so the edit servlet gets the original row
    ''' with the edited values. The reply's first field is a status, where 0 means success, and its
    ''' second field is the message shown in either case.
    ''' </summary>
    Private Sub AddUserConfigurationDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sColumns As String()
        Dim sValues As String()
        Dim sResult As String
        Dim rhRecordHelper As RecordHelper
        If txtUCId.Text.Trim() = STR_SELECT AndAlso txtUCROWSTATE.Text.Trim() = STR_SELECT Then
            m_rhRecordHelper = New RecordHelper(AutoFill())
        End If
        SetControlsValues(Me.Controls)
        sColumns = m_rhRecordHelper.getRecord(ROW_COLUMN_NAME)
        sValues = m_rhRecordHelper.getRecord(ROW_DATA_START)
        ' Upper bound Length + 2 grows each array by three trailing elements, which stay Nothing.
        ReDim Preserve sColumns(sColumns.Length + 2)
        ReDim Preserve sValues(sValues.Length + 2)
        Try
            ' A thrown request error is shown with the parent form's title and abandons the save,
            ' leaving the controls as typed.
            sResult = m_GetDataFromServer.GetDataFromServer(UserConfigurationBean.SERVLET_NAME_EDIT_USERCONFIGURATION, sColumns, sValues, False, Nothing)
        Catch Exp As Exception
            CommonDialog.MyMessage.Show(Exp.Message, STR_EMPTY_STRING, m_frmParentForm.Text, CommonDialog.CustomDialogIcons.ErrorCustomDialog)
            Exit Sub
        End Try
        rhRecordHelper = New RecordHelper(sResult)
        If rhRecordHelper.getField(0, 0) = 0 Then
            CommonDialog.MyMessage.Show(rhRecordHelper.getField(0, 1).ToString(), STR_EMPTY_STRING, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.InformationCustomDialog)
            SetControlValuesAsNull(Me.Controls)
            ' Success with a calling form closes this host and returns to the caller, refreshing
            ' the list form if one was given. Without a caller, the record is reloaded in place
            ' from the server.
            If Not m_frmCallingFrom Is Nothing Then
                m_frmParentForm.Close()
                If m_frmCallingFrom.GetType().BaseType.FullName = TYPE_FORM Then
                    m_frmCallingFrom.Visible = True
                End If
                If Not m_frmListUserConfiguration Is Nothing Then
                    m_frmListUserConfiguration.FillListView()
                End If
            Else
                SetUserConfigurationDetails()
            End If
        Else
            CommonDialog.MyMessage.Show(rhRecordHelper.getField(0, 1).ToString(), STR_EMPTY_STRING, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.InformationCustomDialog)
        End If
    End Sub

#End Region

#Region "Set User Configuration Details"

    ''' <summary>
    ''' Clears the controls before requesting, so fields missing from the reply show STR_SELECT.
    ''' Only the first three key slots are filled; the rest stay Nothing. A non-zero status also
    ''' resets txtUCId and txtUCROWSTATE to STR_SELECT, which makes the next save build a new record
    ''' through AutoFill.
    ''' </summary>
    Public Sub SetUserConfigurationDetails()
        Dim singleColumnNames(5) As String
        Dim singleColumnValues(5) As String
        Dim sData As String = STR_SELECT
        SetControlValuesAsNull(Me.Controls)
        singleColumnNames(0) = UserConfigurationBean.f_Id
        singleColumnValues(0) = m_sId
        singleColumnNames(1) = UserConfigurationBean.f_UsId
        singleColumnValues(1) = m_sUserId
        singleColumnNames(2) = UserConfigurationBean.f_PFId
        singleColumnValues(2) = m_sProfileId
        Try
            ' If the request throws, the error is shown and nothing is loaded.
            sData = m_GetDataFromServer.GetDataFromServer(UserConfigurationBean.SERVLET_NAME_PREEDIT_USERCONFIGURATION, singleColumnNames, singleColumnValues, False, Nothing)
        Catch exp As Exception
            CommonDialog.MyMessage.Show(exp.Message, STR_EMPTY_STRING, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.ErrorCustomDialog)
            Exit Sub
        End Try
        m_rhRecordHelper = New RecordHelper(sData)
        If Convert.ToInt16(m_rhRecordHelper.getField(0, 0)) = 0 Then
            GetControlsValues(Me.Controls)
        Else
            txtUCId.Text = STR_SELECT
            txtUCROWSTATE.Text = STR_SELECT
            SetControlValuesAsNull(Me.Controls)
        End If
        ' Runs after the controls are filled, so the preset profile or user keys override whatever
        ' the server returned for the level fields.
        SetControlsAsPerCondition()
        DiableEnableControls()
    End Sub

    ''' <summary>
    ''' Sets the level from whichever fields hold data, with the profile checked first. The level is
    ''' locked when the control was opened for a given profile or user. With neither key set, the
    ''' level, profile panel and user lookup stay editable.
    ''' </summary>
    Private Sub DiableEnableControls()
        If txtprofile.Text.Trim <> STR_SELECT Then
            cboUserProfileLevel.Text = LEVEL_PROFILE
        ElseIf txtUSBackOfficeId.Text.Trim <> STR_SELECT Then
            cboUserProfileLevel.Text = LEVEL_USER
        End If
        If (Not m_sProfileId Is Nothing AndAlso m_sProfileId.Trim <> STR_SELECT) Then
            cboUserProfileLevel.Enabled = False
            pnlProfile.Enabled = False
        ElseIf (Not m_sUserId Is Nothing AndAlso m_sUserId.Trim <> STR_SELECT) Then
            cboUserProfileLevel.Enabled = False
            DisableEnableControls(False)
        Else
            cboUserProfileLevel.Enabled = True
            pnlProfile.Enabled = True
            DisableEnableControls(True)
        End If
    End Sub

    Private Sub DisableEnableControls(ByVal EnableDisable As Boolean)
        txtUSBackOfficeId.Enabled = EnableDisable
        btnUserSearch.Enabled = EnableDisable
    End Sub

    ''' <summary>
    ''' A non-blank ProfileId wins over UserId. It fixes the level to profile, shows the given
    ''' profile name and id, and disables choosing another. A UserId alone shows the given user's
    ''' ids and disables the user lookup instead.
    ''' </summary>
    Private Sub SetControlsAsPerCondition()
        If (Not m_sProfileId Is Nothing AndAlso m_sProfileId.Trim <> STR_SELECT) Then
            cboUserProfileLevel.Text = LEVEL_PROFILE
            txtprofile.Text = m_sProfileName
            txtUCPFId.Text = m_sProfileId
            cboUserProfileLevel.Enabled = False
            pnlProfile.Visible = True
            pnlProfile.Enabled = False
            DisableEnableControls(False)
        ElseIf (Not m_sUserId Is Nothing AndAlso m_sUserId.Trim <> STR_SELECT) Then
            cboUserProfileLevel.Text = LEVEL_USER
            txtUCUsId.Text = m_sUserId
            txtUSBackOfficeId.Text = m_sBackOfficeId
            txtUSLOGINID.Text = m_sLoginId
            pnlProfile.Visible = False
            pnlBackOfficeID.Visible = True
            DisableEnableControls(False)
        End If
    End Sub

    ''' <summary>
    ''' Resets text boxes to STR_SELECT, clears list selections, unchecks check boxes and sets combo
    ''' boxes to no selection (index -1), recursing into panels and group boxes. Unlike the copy
    ''' routines, it has no Try, so an exception here propagates to the caller.
    ''' </summary>
    Private Sub SetControlValuesAsNull(ByRef oControls As Control.ControlCollection)
        For Each objControl As Control In oControls
            If objControl.GetType().ToString() = TYPE_TEXT_BOX Then
                objControl.Text = STR_SELECT
            End If
            If objControl.GetType().ToString() = TYPE_LIST_BOX Then
                DirectCast(objControl, ListBox).ClearSelected()
            End If
            If objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                DirectCast(objControl, CheckBox).Checked = False
            End If
            If objControl.GetType().ToString() = TYPE_COMBO_BOX Then
                DirectCast(objControl, ComboBox).SelectedIndex = -1
            End If
            If objControl.GetType().ToString() = TYPE_GROUP_BOX Then
                SetControlValuesAsNull(objControl.Controls)
            End If
            If objControl.GetType().ToString() = TYPE_PANEL OrElse objControl.GetType().ToString() = TYPE_GROUP_BOX Then
                SetControlValuesAsNull(objControl.Controls)
            End If
        Next
    End Sub

#End Region

#Region " CheckUcShowChart_CheckedChanged "

    ''' <summary>
    ''' Unchecking disables both chart address fields and resets them to STR_SELECT, so no address
    ''' is saved while charts are off.
    ''' </summary>
    Private Sub CheckUcShowChart_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUCShowCharts.CheckedChanged
        If chkUCShowCharts.Checked Then
            txtUCChartsServerIP.Enabled = True
            txtUCChartsBroadcastIP.Enabled = True
        ElseIf Not chkUCShowCharts.Checked Then
            txtUCChartsServerIP.Enabled = False
            txtUCChartsBroadcastIP.Enabled = False
            txtUCChartsServerIP.Text = STR_SELECT
            txtUCChartsBroadcastIP.Text = STR_SELECT
        End If
    End Sub

#End Region

#Region " Auto fill User Configuration Details "

    ''' <summary>
    ''' Builds the empty-record text for RecordHelper: STR_UC, then each field name followed by
    ''' STR_COMMA, then STR_UF, then one STR_COMMA per field. With only txtUCId and txtUCROWSTATE,
    ''' the names part is "UCId" STR_COMMA "UCROWSTATE" STR_COMMA and the values part is two
    ''' STR_COMMA. It descends one level only, and inner date pickers are not included.
    ''' </summary>
    Private Function AutoFill() As String
        Dim sResult As String
        Dim sSplitString As String
        sSplitString = STR_EMPTY_STRING
        sResult = STR_EMPTY_STRING
        Dim frmControl As Control
        For Each frmControl In Controls
            If Not (frmControl.GetType().ToString() <> TYPE_TEXT_BOX AndAlso frmControl.GetType().ToString() <> TYPE_DATE_TIME_PICKER AndAlso frmControl.GetType().ToString() <> TYPE_COMBO_BOX AndAlso frmControl.GetType().ToString() <> TYPE_CHECK_BOX) OrElse frmControl.GetType().ToString() = TYPE_LIST_BOX Then
                sSplitString = sSplitString & frmControl.Name.ToString().Substring(3) & STR_COMMA
                sResult = sResult & STR_COMMA
            End If
            If frmControl.GetType().ToString() = TYPE_PANEL OrElse frmControl.GetType().ToString() = TYPE_GROUP_BOX Then
                For Each innerControl As Control In frmControl.Controls
                    If Not (innerControl.GetType().ToString() <> TYPE_TEXT_BOX AndAlso innerControl.GetType().ToString() <> TYPE_COMBO_BOX) OrElse innerControl.GetType().ToString() = TYPE_CHECK_BOX Then
                        sSplitString = sSplitString & innerControl.Name.ToString().Substring(3) & STR_COMMA
                        sResult = sResult & STR_COMMA
                    End If
                Next
            End If
        Next
        Return STR_UC & sSplitString & STR_UF & sResult
    End Function

#End Region

#Region " Cancel User Configuration "

    ''' <summary>
    ''' With a calling form, edits are discarded by clearing, closing the host and showing the
    ''' caller. Otherwise the record is reloaded from the server, which also undoes unsaved edits.
    ''' </summary>
    Private Sub CancelUserConfiguration_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Not m_frmCallingFrom Is Nothing Then
            SetControlValuesAsNull(Me.Controls)
            m_frmParentForm.Close()
            If m_frmCallingFrom.GetType().BaseType.FullName = TYPE_FORM Then
                m_frmCallingFrom.Visible = True
            End If
        Else
            SetUserConfigurationDetails()
        End If
    End Sub

    ''' <summary>
    ''' On being hosted, it registers btnSave and btnCancel as the parent's Accept and Cancel
    ''' buttons if the parent has none and the flags allow. It removes them when the flags are off
    ''' and the parent's button is this control's, compared by window handle. A non-Button
    ''' AcceptButton or CancelButton would fail the CType cast.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If ParentForm IsNot Nothing Then
            If ParentForm.AcceptButton Is Nothing Then
                If (m_bIsUseClearButton) Then ParentForm.AcceptButton = btnSave
            Else
                If CType(ParentForm.AcceptButton, Button).Handle.ToInt32 = btnSave.Handle.ToInt32 Then
                    If Not m_bIsUseClearButton Then ParentForm.AcceptButton = Nothing
                End If
            End If

            If ParentForm.CancelButton Is Nothing Then
                If (m_bIsUseCancelButton) Then ParentForm.CancelButton = btnCancel
            Else
                If CType(ParentForm.CancelButton, Button).Handle.ToInt32 = btnCancel.Handle.ToInt32 Then
                    If Not m_bIsUseCancelButton Then ParentForm.CancelButton = Nothing
                End If
            End If

        End If
        MyBase.OnParentChanged(e)
    End Sub

#End Region

End Class
