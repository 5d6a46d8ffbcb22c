' Edits one dealer certificate record: login id, exchange, market, certificate number, expiry date
' and expiry-warning days. CheckMode picks add or edit mode from Id. In edit mode it fetches the
' record by id into a RecordHelper and copies each field into the control whose name, minus a
' three-character prefix, matches. Save validates the inputs, writes the controls back into the
' helper and sends its column-name and data rows to the server through an add or a modify
' procedure. It then parses the pipe-delimited reply, which may offer to switch to editing an
' existing record. The Load handler must run first, since it obtains the shared helper instances
' that CheckMode, Save and the combo filling all use.
Imports System.Text.RegularExpressions
Imports CommonDialog
Imports Utilities.UtilitiesHelper
Imports Utilities.Utilities
Imports Utilities
Imports ContractSelector
Imports Constants

Public Class DealerCertificate : Inherits GUI.cmpUserControl
    ''' <summary>
    ''' Holds the current record. Nothing means no record is loaded. It is created empty by
    ''' CheckMode in add mode, filled by FillCombination, created on demand in btnSave_Click, and
    ''' reset to Nothing when a fetch fails or the user declines to edit an existing record.
    ''' </summary>
    Private objRecordHelper As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Zero means add mode, both in CheckMode and when btnSave_Click chooses the server procedure.
    ''' btnSave_Click may overwrite it with an id returned by the server.
    ''' </summary>
    Private mlngId As Long
    Private mlngType As Long
    Private mlngBrokerId As Long
    Private mlngUserLevel As Long
    Private mlngSecurityGroup As Long
    Private frmUserSearch As Search.frmUserSearch
    Private frmProfileSearch As Search.frmProfileSearch
    ''' <summary>
    ''' Set True while CheckMode repopulates the controls and False at its end; the duplicate-record
    ''' branch of btnSave_Click also sets it True.
    ''' </summary>
    Private IsNotFromEditFunction As Boolean
    ''' <summary>
    ''' True only while OnUserCodeSearchComplete writes the chosen login id into txtUSLOGINID.
    ''' </summary>
    Private mblnIsFromSearch As Boolean
    ''' <summary>
    ''' Set True in FillControlsData just before the market combo is set from the loaded record.
    ''' </summary>
    Private mblnDoNotValidate As Boolean
    Private mblnIsMdiChild As Boolean
    ''' <summary>
    ''' When set, a successful save or a cancel closes mfrmParent and shows this form again. When
    ''' Nothing, the list control is notified instead.
    ''' </summary>
    Private mfrmCallingForm As System.Windows.Forms.Form
    Private getData As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' The hosting form. It is hidden during profile search and shown again after any search, and
    ''' its Text is the title of error messages. Set it through GetParentForm before any path that
    ''' shows an error or opens a search.
    ''' </summary>
    Private mfrmParent As System.Windows.Forms.Form
    Private mobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    ''' <summary>
    ''' Shared by every instance and reassigned each time an instance loads.
    ''' </summary>
    Public Shared mobjUtilityScript As UtilitiesHelper.UtilityScript
    Private mobjUtilityEMS As UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' The list view this editor works with. After a successful save it is either flagged for
    ''' refresh or hidden and reloaded.
    ''' </summary>
    Private _ListDealerCertificate As ListDealerCertificate
    Private _ProfileId As String
    Private _ProfileName As String
#Region " Objects used for storing stock combination "
    Private mobjfrmSearchContracts As Search.frmSearchContracts
    Private lastid As Integer = -1
    ''' <summary>
    ''' Members number from zero, so User is 0, Group is 3 and No_Of_Keys_To_Check is 4, which
    ''' equals the count of keys before it.
    ''' </summary>
    Public Enum ValidCombinationKeys As Integer
        User
        Exchange
        Segment
        Group
        No_Of_Keys_To_Check
    End Enum
#End Region
#Region " Variables related to the combinations which are not complete at any instant of control flow "
    Private _profileVisible As Boolean
    ''' <summary>
    ''' When True, OnParentChanged makes btnSave the host form's AcceptButton if the host has none.
    ''' </summary>
    Private _useAcceptButton As Boolean = True
    Private _useCancelButton As Boolean = True
#End Region

    ''' <summary>
    ''' Called once from the Load handler inside a Try. btnUserSearch_Click recreates the user
    ''' search form if it has been disposed.
    ''' </summary>
    Private Sub InitialiseSearchControls()
        Me.frmUserSearch = New Search.frmUserSearch()
        Me.frmProfileSearch = New Search.frmProfileSearch()
    End Sub

    ''' <summary>
    ''' Builds the schema text for an empty record: NEW_ROW, then each qualifying control's name
    ''' without its first three characters followed by COMMA_STRING, then DELIMETER_PIPE, then one
    ''' COMMA_STRING per column. For example, controls txtUSLOGINID and txtUCECertificateNo produce
    ''' NEW_ROW &amp; "USLOGINID" &amp; COMMA_STRING &amp; "UCECertificateNo" &amp; COMMA_STRING
    ''' &amp; DELIMETER_PIPE &amp; two COMMA_STRINGs. Columns follow the order of Me.Controls, and
    ''' only top-level controls are visited.
    ''' </summary>
    Private Function CreateRecordhelper() As String
        Dim controlname As String = String.Empty
        Dim Values As String = String.Empty
        For Each objControl As Control In Me.Controls
            ' The check compares the runtime type's full name, so a control whose class derives
            ' from one of these types matches only if the constant names that derived class.
            If objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Or objControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Or objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX _
            Or objControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Or objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                ' Substring(3) needs names of at least three characters and turns, for example,
                ' "txtUSLOGINID" into the field name "USLOGINID".
                controlname = controlname & objControl.Name.ToString.Substring(3) & Constants.General.COMMA_STRING
                Values = Values & Constants.General.COMMA_STRING
            End If
        Next
        CreateRecordhelper = Constants.General.NEW_ROW & controlname & Constants.General.DELIMETER_PIPE & Values
    End Function

    ''' <summary>
    ''' Writes each top-level control's value into the data row of objRecordHelper under its field
    ''' name. It needs objRecordHelper and mobjUtilityEMS to be set, and is the reverse of
    ''' FillControlsData.
    ''' </summary>
    Private Sub FillDynamicRecords()
        For Each objControl As Control In Me.Controls
            If objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                objRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3), objControl.Text.Trim())
            ElseIf objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                ' Only combos named exactly as in these two strings are stored, and they store the
                ' id resolved by the utility, not the display text.
                If objControl.Name.ToString = "cboUCEEXCHANGE" Then
                    objRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3), _
                    mobjUtilityEMS.GetExchangeId(cboUCEExchange))
                End If
                If objControl.Name.ToString = "cboUCEMarket" Then
                    objRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3), _
                    mobjUtilityEMS.GetMarketId(cboUCEMarket))
                End If
            ElseIf objControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                Dim strValue1 As String
                ' CDate("3000/12/31") is for setting infinty time in EMS with date diff
                strValue1 = "3000/12/31"

                ' Stores the signed number of seconds from the reference date to the chosen date
                ' at midnight, so any earlier date gives a negative number: a date one day before
                ' the reference gives -86400. The value always comes from
                ' dtpUCECertificateExpiryDate, whichever picker is being visited.
                Dim stDateSpect As String = DateDiff(DateInterval.Second, CDate(strValue1), dtpUCECertificateExpiryDate.Value.Date)
                objRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3), stDateSpect)
            ElseIf objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                ' Check boxes are stored as TRUE_VALUE or FALSE_VALUE and read back by
                ' SetCheckControlValuefortrade.
                If CType(objControl, CheckBox).Checked Then
                    objRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3), Constants.General.TRUE_VALUE)
                Else
                    objRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3), Constants.General.FALSE_VALUE)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the data row of objRecordHelper into the controls by field name. Text boxes take the
    ''' value as-is, including blanks. Dates and check boxes change only when their field is
    ''' non-blank. Exchange and market ids are collected during the loop and applied afterwards.
    ''' </summary>
    Private Sub FillControlsData()
        Dim txt As String
        Dim strExchange As String = Constants.General.VALUE_BLANK
        Dim strMarket As String = Constants.General.VALUE_BLANK
        Dim strValue As String = Constants.General.VALUE_BLANK

        For Each objControl As Control In Me.Controls

            If objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                txt = objRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                ' The text box takes whatever the field holds; a blank field empties it.
                objControl.Text = objRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))

            ElseIf objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                If objControl.Name.ToString = "cboUCEEXCHANGE" Then _
                strExchange = objRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                If objControl.Name.ToString = "cboUCEMarket" Then _
                 strMarket = objRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
            ElseIf objControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                ' A blank date field leaves the picker unchanged, which after CheckMode's clearing
                ' means the current date.
                If objRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, _
                                        objControl.Name.ToString.Substring(3)) <> Constants.General.VALUE_BLANK Then
                    SetDateControlValuefordate(CType(objControl, System.Windows.Forms.DateTimePicker), _
                    objRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3)))
                End If
            ElseIf objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                If objRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, _
                                       objControl.Name.ToString.Substring(3)) <> Constants.General.VALUE_BLANK Then
                    SetCheckControlValuefortrade(CType(objControl, System.Windows.Forms.CheckBox), _
                    objRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3)))
                End If

            End If
        Next
        ' The exchange is set before the market, so the exchange change handler, which refills
        ' cboUCEMarket, can run before the market id is selected.
        mobjUtilityEMS.SetExchangeId(cboUCEExchange, strExchange)
        mblnDoNotValidate = True
        mobjUtilityEMS.SetMarketId(cboUCEMarket, strMarket)

    End Sub

    ''' <summary>
    ''' The inverse of the conversion in FillDynamicRecords: it adds the stored seconds to the
    ''' reference date, so -86400 becomes the day before it. A blank value only unchecks the picker,
    ''' and a non-numeric value makes CDbl throw.
    ''' </summary>
    Public Sub SetDateControlValuefordate(ByRef dtpControl As System.Windows.Forms.DateTimePicker, ByVal strData As String)

        If Trim(strData) = Constants.General.VALUE_BLANK Then
            dtpControl.Checked = False
        Else
            Dim dtControlDate As Date
            dtControlDate = DateAdd(DateInterval.Second, CDbl(strData), CDate("3000/12/31"))
            dtpControl.Value = dtControlDate
        End If
    End Sub

    ''' <summary>
    ''' Any value other than TRUE_VALUE after trimming, including blank, unchecks the box.
    ''' </summary>
    Public Sub SetCheckControlValuefortrade(ByRef chkControl As System.Windows.Forms.CheckBox, ByVal strData As String)

        If Trim(strData) = Constants.General.TRUE_VALUE Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Resets each top-level control: text emptied, checks cleared, combo selection removed and
    ''' date pickers set to now. Controls nested inside containers are not visited. Setting
    ''' cboUCEExchange's index to -1 can raise its SelectedIndexChanged handler, which refills the
    ''' market list.
    ''' </summary>
    Private Sub ClearScreenPriceType(ByRef objControlCollection As System.Windows.Forms.Control.ControlCollection)
        For Each obj As System.Windows.Forms.Control In objControlCollection
            If obj.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                obj.Text = Constants.General.VALUE_BLANK
            End If
            If obj.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(obj, CheckBox).Checked = False
            End If
            If obj.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                CType(obj, ComboBox).SelectedIndex = -1
            End If
            If obj.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                CType(obj, DateTimePicker).Value = DateTime.Now
            End If
        Next
    End Sub

    ''' <summary>
    ''' Takes the first selected user's login id into txtUSLOGINID, closes the search form, shows
    ''' the host again and detaches itself.
    ''' </summary>
    Private Sub OnUserCodeSearchComplete(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
            Dim colUsers As Microsoft.VisualBasic.Collection = e.Users
            If colUsers.Count > 0 Then
                ' Microsoft.VisualBasic.Collection is one-based, so index 1 is the first selected
                ' user.
                Dim objUser As Search.SearchedUser = CType(colUsers(1), Search.SearchedUser)
                mblnIsFromSearch = True
                txtUSLOGINID.Text = objUser.LoginId
                mblnIsFromSearch = False
            End If
        End If
        If Not sender Is Nothing Then
            ' sender is typed Object, so Close is bound at run time.
            sender.Close()
        End If
        If Not mfrmParent Is Nothing Then
            mfrmParent.Visible = True
        End If
        ' Detaching here matters because btnUserSearch_Click attaches the handler on every click;
        ' without this a later search would run the handler more than once.
        RemoveHandler frmUserSearch.SelectionFinished, AddressOf OnUserCodeSearchComplete
    End Sub

    ''' <summary>
    ''' Recreates the search form if it was disposed, then shows it modally, so this call blocks
    ''' until the search form closes.
    ''' </summary>
    Private Sub btnUserSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If frmUserSearch.IsDisposed Then
            frmUserSearch = New Search.frmUserSearch()
        End If
        AddHandler frmUserSearch.SelectionFinished, AddressOf OnUserCodeSearchComplete
        frmUserSearch.MultiSelect = False
        frmUserSearch.Clear()
        frmUserSearch.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the profile search without blocking and hides the host until OnProfileSearchComplete
    ''' shows it again. mfrmParent must be set, and inside an MDI host the search form joins the
    ''' same MDI parent.
    ''' </summary>
    Private Sub btnProfileSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        AddHandler frmProfileSearch.SelectionFinished, AddressOf OnProfileSearchComplete
        frmProfileSearch.MultiSelect = False
        frmProfileSearch.Clear()
        If mblnIsMdiChild Then
            frmProfileSearch.MdiParent = mfrmParent.MdiParent
        End If
        mfrmParent.Visible = False
        frmProfileSearch.Show()
    End Sub

    ''' <summary>
    ''' Closes the search form, shows the host again and detaches itself, matching
    ''' OnUserCodeSearchComplete.
    ''' </summary>
    Private Sub OnProfileSearchComplete(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Profiles Is Nothing Then
            Dim colProfiles As Microsoft.VisualBasic.Collection = e.Profiles
            If colProfiles.Count > 0 Then
                Dim objProfile As Search.SearchedProfile = CType(colProfiles(1), Search.SearchedProfile)
                mblnIsFromSearch = True
                mblnIsFromSearch = False
            End If
        End If
        If Not sender Is Nothing Then
            sender.Close()
        End If
        If Not mfrmParent Is Nothing Then
            mfrmParent.Visible = True
        End If
        RemoveHandler frmProfileSearch.SelectionFinished, AddressOf OnProfileSearchComplete
    End Sub

#Region " Control function for stock search "
    ''' <summary>
    ''' Exposes btnSave so the host can use it as its default button.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            Return btnSave
        End Get
    End Property

    ''' <summary>
    ''' The only way to set mfrmParent, which messages, searches and closing depend on.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mfrmParent = Value
        End Set

    End Property
#End Region

#Region " Funtions added for setting and getting values of combination "
    Public Property ListDealerCertificate() As ListDealerCertificate
        Get
            Return _ListDealerCertificate
        End Get
        Set(ByVal Value As ListDealerCertificate)
            _ListDealerCertificate = Value

        End Set
    End Property


    ''' <summary>
    ''' Every assignment, even of the same value, clears all top-level controls.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return _ProfileId
        End Get
        Set(ByVal Value As String)
            _ProfileId = Value
            Me.ClearScreenPriceType(Me.Controls)
            If Not _ProfileId Is Nothing Then
                If Not _ListDealerCertificate Is Nothing Then

                End If
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return _ProfileName
        End Get
        Set(ByVal Value As String)
            _ProfileName = Value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return _useAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            _useAcceptButton = Value
        End Set
    End Property
    Public Property UseCancelButton() As Boolean
        Get
            Return _useCancelButton
        End Get
        Set(ByVal Value As Boolean)
            _useCancelButton = Value
        End Set
    End Property

    ''' <summary>
    ''' Set before calling CheckMode. Zero selects add mode, any other value edit mode.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property
    Public Property Type() As Long
        Get
            Return mlngType
        End Get
        Set(ByVal Value As Long)
            mlngType = Value
        End Set
    End Property
    Public Property BrokerId() As Long
        Get
            Return mlngBrokerId
        End Get
        Set(ByVal Value As Long)
            mlngBrokerId = Value
        End Set
    End Property
    Public Property UserLevel() As Long
        Get
            Return mlngUserLevel
        End Get
        Set(ByVal Value As Long)
            mlngUserLevel = Value
        End Set
    End Property
    Public Property SecurityGroup() As Long
        Get
            Return mlngSecurityGroup
        End Get
        Set(ByVal Value As Long)
            mlngSecurityGroup = Value
        End Set
    End Property
    Public Property IsMdiChild() As Boolean
        Get
            Return mblnIsMdiChild
        End Get
        Set(ByVal Value As Boolean)
            mblnIsMdiChild = Value
        End Set
    End Property
    ''' <summary>
    ''' Typed Object but stored in a Form field, so assigning anything that is not a Form raises
    ''' InvalidCastException.
    ''' </summary>
    Public Property CallingForm() As Object
        Get
            Return mfrmCallingForm
        End Get
        Set(ByVal Value As Object)
            mfrmCallingForm = Value
        End Set
    End Property
    Public Property ProfileVisible() As Boolean
        Get
            Return _profileVisible
        End Get
        Set(ByVal Value As Boolean)
            _profileVisible = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Prepares the screen after Id and the other properties are set and after Load has run. Add
    ''' mode builds an empty record and may copy the login id from the list. Edit mode fetches the
    ''' record and fills the controls, unless the fetch failed and left the helper Nothing. Every
    ''' path disables the login id box, and only OnFormActivated enables it again.
    ''' </summary>
    Public Sub CheckMode()
        IsNotFromEditFunction = True

        ClearScreenPriceType(Me.Controls)
        If mlngId = 0 Then
            ' Add Mode
            objRecordHelper = New RecordSplitter.RecordHelper(CreateRecordhelper())
            ToggleAdd(False)
            If Not _ProfileId Is Nothing Then
                If _profileVisible Then
                End If
                If Not _ProfileName Is Nothing Then
                End If
            Else
                If Not _ListDealerCertificate Is Nothing Then
                    ' And evaluates both sides, and the login id is copied only when both LoginId
                    ' and BackOfficeId are present.
                    If Not _ListDealerCertificate.LoginId Is Nothing And _
                        Not _ListDealerCertificate.BackOfficeId Is Nothing Then
                        txtUSLOGINID.Text = _ListDealerCertificate.LoginId
                    End If
                    ToggleAdd(False)
                End If
            End If

            If Not mfrmCallingForm Is Nothing Then
                If _profileVisible Then
                Else
                End If
            End If
        Else
            ' Edit Mode
            FillCombination(mlngId)

            If Not objRecordHelper Is Nothing Then
                FillControlsData()
            End If
            ToggleAdd(False)
        End If
        IsNotFromEditFunction = False
    End Sub


    ''' <summary>
    ''' Returns True when the string contains at least one letter, digit, underscore or space
    ''' anywhere, because the pattern is not anchored. "AB-12" gives True and "--" gives False.
    ''' </summary>
    Public Function IsSpecialChar(ByVal strspcahr As String) As Boolean
        Const patern As String = "[a-zA-Z0-9_ ]"
        Dim rgx As New Regex(patern)
        Return rgx.IsMatch(strspcahr)
    End Function

    ''' <summary>
    ''' Checks run in order, and the first failure shows a message, moves focus and stops: login id,
    ''' exchange, market, certificate number, digits-only warning days, an expiry date after today,
    ''' and a warning of at most 180 days. Only then are the values stored and sent.
    ''' </summary>
    Private Sub btnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click
        Dim strResponse As String = Constants.General.VALUE_BLANK
        Dim strArray() As String
        Dim strMarket As String
        strMarket = mobjUtilityEMS.GetMarketId(cboUCEMarket)
        If txtUSLOGINID.Text.Trim() = Constants.General.VALUE_BLANK Then
            MyMessage.Show("Login Id Cannot Be Blank", Constants.General.VALUE_BLANK, Me.Text, CustomDialogIcons.dlgicInfo)
        ElseIf cboUCEExchange.Text.Trim() = Constants.General.VALUE_BLANK OrElse cboUCEExchange.Text.Trim = "All" Then
            MyMessage.Show("Exchange Cannot Be Blank", Constants.General.VALUE_BLANK, Me.Text, CustomDialogIcons.dlgicHand)
            cboUCEExchange.Focus()

        ElseIf cboUCEMarket.Text.Trim() = Constants.General.VALUE_BLANK Then
            MyMessage.Show("Market Cannot Be Blank", Constants.General.VALUE_BLANK, Me.Text, CustomDialogIcons.dlgicHand)
            cboUCEMarket.Focus()

        ElseIf txtUCECertificateNo.Text.Trim() = Constants.General.VALUE_BLANK Then
            MyMessage.Show("Certificate No Cannot Be Left Blank", Constants.General.VALUE_BLANK, Me.Text, CustomDialogIcons.dlgicHand)
            txtUCECertificateNo.Focus()
        ElseIf IsSpecialChar(txtUCECertificateNo.Text.Trim()) = False Then
            MyMessage.Show("Certificate No Cannot Be Left Blank", Constants.General.VALUE_BLANK, Me.Text, CustomDialogIcons.dlgicHand)
            txtUCECertificateNo.Focus()
        ElseIf txtUCENoOFDaysForExpiryWarning.Text.Trim() = Constants.General.VALUE_BLANK Then
            MyMessage.Show("Number Of Days For Expiry Warning Cannot Be Blank", Constants.General.VALUE_BLANK, Me.Text, CustomDialogIcons.dlgicHand)
            txtUCENoOFDaysForExpiryWarning.Focus()

        Else
            Dim Str As Char() = New Char(3) {}
            Dim counter As Integer
            Dim k As Integer
            counter = txtUCENoOFDaysForExpiryWarning.Text.Length
            Str = txtUCENoOFDaysForExpiryWarning.Text.ToCharArray()
            ' Checking each character rejects signs, decimal points and spaces. "30" passes, but
            ' "3.5" fails at the '.'.
            For k = 0 To counter - 1
                If IsNumeric(Str(k)) = False Then
                    MsgBox("Only Numeric Value In No. Of Days For Expiry")
                    txtUCENoOFDaysForExpiryWarning.Focus()
                    Exit Sub
                End If
            Next
            Dim Value As String = Format$(dtpUCECertificateExpiryDate.Value, "dd/MM/yyyy")
            Dim c As String = Format$(DateTime.Now, "dd/MM/yyyy").ToString
            If Value <> "3000/12/31" Then
                ' The expiry date must be strictly after today, so today's date itself is
                ' rejected.
                If dtpUCECertificateExpiryDate.Value.Date <= DateTime.Now.Date Then
                    MyMessage.Show("Certificate Expiry Date Should Not Be Less Than Current Date", Constants.General.VALUE_BLANK, Me.Text, CustomDialogIcons.dlgicHand)
                    dtpUCECertificateExpiryDate.Focus()
                    Exit Sub
                End If
            End If
            ' For example, 180 passes and 181 is rejected; 0 passes.
            If Convert.ToInt64(txtUCENoOFDaysForExpiryWarning.Text) > 180 Then
                MyMessage.Show("Days Should Not be Greater Than 180", "", Me.Text, CustomDialogIcons.dlgicHand)
                txtUCENoOFDaysForExpiryWarning.Focus()
                Exit Sub

            End If
            ' The helper can be Nothing here after the user declined to edit an existing record,
            ' so an empty one is built first.
            If objRecordHelper Is Nothing Then
                objRecordHelper = New RecordSplitter.RecordHelper(CreateRecordhelper())
            End If

            FillDynamicRecords()
            ' The column-name row and the data row come back as arrays aligned by index.
            Dim strCols() As String = objRecordHelper.getRecord(Constants.General.ROW_COLUMN_NAME)
            Dim strData() As String = objRecordHelper.getRecord(Constants.General.ROW_DATA_START)

            ' An upper bound of Length + 2 grows each array by three elements, so 6 columns become
            ' 9. The new trailing slots are Nothing.
            ReDim Preserve strCols(strCols.Length + 2)
            ReDim Preserve strData(strData.Length + 2)

            Try
                ' mlngId chooses between the add and modify procedures.
                If mlngId = 0 Then
                    strResponse = getData.GetDataFromServer(Constants.Procedures.DEALER_CERTIFICATE_WITHOUT_ID_Add, strCols, strData, False, Nothing)

                Else
                    'modify function needs to be called here.
                    strResponse = getData.GetDataFromServer(Constants.Procedures.DEALER_CERTIFICATE_WITHOUT_ID_Modify, strCols, strData, False, Nothing)
                End If
            Catch ex As Exception
                ' A failed request shows the exception text and abandons the save, leaving every
                ' control as it was.
                MyMessage.Show(ex.Message, "", mfrmParent.Text, CustomDialogIcons.dlgicHand)
                Exit Sub
            End Try


            ' The reply is read by position: element 0 is the status flag, element 1 the message,
            ' and an optional element 2 holds an existing record id or "NO".
            strArray = strResponse.Split(Constants.General.DELIMETER_PIPE)

            ' On failure the message is shown. A third element that is neither "NO" nor blank is
            ' taken as the id of a record that already exists.
            If strArray(0) <> General.SUCCESS_FLAG Then
                MyMessage.Show(strArray(1).ToString(), Constants.General.VALUE_BLANK, mfrmParent.Text, CustomDialogIcons.dlgicHand)
                If strArray.Length >= 3 Then
                    If strArray(2).ToUpper() <> "NO" And strArray(2).ToUpper <> Constants.General.VALUE_BLANK Then
                        mlngId = strArray(2).ToString()
                        If mlngId > 0 Then
                            Dim ruleid As CommonDialog.CustomDialogResults
                            ' Accepting loads the existing record into the controls and leaves
                            ' mlngId set, so the next save uses the modify procedure.
                            ruleid = MyMessage.Show("Data Already Exists.Do You Want to Edit?", Constants.General.VALUE_BLANK, mfrmParent.Text, CustomDialogButtons.dlgbtnOK, CustomDialogIcons.dlgicQues)
                            If ruleid = CustomDialogResults.dlgresOK Then
                                'Modify mode
                                IsNotFromEditFunction = True
                                ClearScreenPriceType(Me.Controls)
                                FillCombination(mlngId)
                                If Not objRecordHelper Is Nothing Then
                                    FillControlsData()
                                End If
                            Else
                                ' Declining clears the controls and returns to add mode with no
                                ' helper, so the next save builds a fresh one.
                                ClearScreenPriceType(Me.Controls)
                                objRecordHelper = Nothing
                                mlngId = 0
                                If Not _ListDealerCertificate Is Nothing Then

                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' On success the message is shown and the controls cleared before control returns
                ' to the caller or the list.
                MyMessage.Show(strArray(1).ToString(), Constants.General.VALUE_BLANK, mfrmParent.Text, CustomDialogIcons.dlgicInfo)

                ClearScreenPriceType(Me.Controls)

                ' With a calling form, the host closes, the caller is shown and the list is
                ' flagged to refresh. Without one, the list hides this editor and reloads its
                ' data.
                If Not mfrmCallingForm Is Nothing Then
                    mfrmParent.Close()

                    mfrmCallingForm.Visible = True
                    If Not _ListDealerCertificate Is Nothing Then

                        _ListDealerCertificate.DoRefresh = True

                    End If
                Else
                    If Not _ListDealerCertificate Is Nothing Then
                        _ListDealerCertificate.ShowDealerCertificate = False
                        _ListDealerCertificate.GetData()
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Sends a query whose only filled column is f_Id, set to the key. Both arrays have four slots,
    ''' and the unused ones are Nothing. The whole reply becomes the new helper. On an exception the
    ''' helper is set to Nothing, so callers skip FillControlsData. Passing a Long id above
    ''' Integer.MaxValue raises OverflowException at the call.
    ''' </summary>
    Private Sub FillCombination(ByVal lngKey As Integer)

        Dim arrString1(3) As String
        Dim arrString2(3) As String
        Dim strResponse As String = Constants.General.VALUE_BLANK

        arrString1(0) = Constants.DealerCertificate.f_Id
        arrString2(0) = lngKey

        Try
            strResponse = getData.GetDataFromServer(Constants.Procedures.DEALER_CERTIFICATE_WITHOUT_PARAMS, arrString1, arrString2, False, Nothing)
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", mfrmParent.Text, CustomDialogIcons.dlgicHand)
            objRecordHelper = Nothing
            Exit Sub
        End Try
        objRecordHelper = New RecordSplitter.RecordHelper(strResponse)
    End Sub

    ''' <summary>
    ''' Resolves exchange and market ids from the combo text. Any exception is shown in a message,
    ''' and the host cursor returns to default either way.
    ''' </summary>
    Private Sub btnGetMarketType_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim ExchangeId As Integer
        Dim MarketId As Integer
        Try
            ExchangeId = mobjUtilityEMS.GetExchangeId(CType(cboUCEExchange, ComboBox).Text)
            MarketId = mobjUtilityEMS.GetMarketId(CType(cboUCEMarket, ComboBox).Text)

        Catch Exc As Exception
            mfrmParent.Cursor = Cursors.Default
            MyMessage.Show(Exc.Message, "", mfrmParent.Text, CustomDialogIcons.dlgicHand)
        End Try
        mfrmParent.Cursor = Cursors.Default
    End Sub

#Region " Functions added for id info in a particular form "

    ''' <summary>
    ''' Takes the first script from a contract search. A market id at or above MKT_DERIVATIVE_VALUE
    ''' is treated as a ContractBase, and its fields are copied into ctlContractSelector. If that
    ''' object is not a ContractBase, the assignment throws and the Catch shows the message.
    ''' Afterwards it closes the search form, shows the host again and detaches itself.
    ''' </summary>
    Private Sub GetIDsFromStock(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            Dim objScriptCol As ScriptCollection
            If Not e Is Nothing Then
                If Not e.Script Is Nothing Then

                    objScriptCol = e.Script
                    If objScriptCol.Count > 0 Then
                        Dim objScript As IScript
                        objScript = objScriptCol.Item(0)

                        If objScript.MarketId >= Constants.General.MKT_DERIVATIVE_VALUE Then
                            ' The assignment casts at run time, so it succeeds only when the
                            ' script object really is a ContractBase.
                            Dim pObjCBase As ContractBase = objScript

                            Me.ctlContractSelector.SetExchangeMarket(pObjCBase.ExchangeId, pObjCBase.MarketId, Constants.General.VALUE_BLANK)
                            Me.ctlContractSelector.InstrumentName = pObjCBase.InstrumentName
                            Me.ctlContractSelector.Symbol = pObjCBase.Symbol
                            Me.ctlContractSelector.ExpiryDate = pObjCBase.DisplayExpiryDate
                            Me.ctlContractSelector.DisplayStrikePrice = pObjCBase.DisplayStrikePrice
                            Me.ctlContractSelector.OptionType = pObjCBase.OptionType
                        Else
                            If objScript.ExchangeId = General.EX_ZALVITRO_VALUE Then
                            Else

                            End If

                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            mfrmParent.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, Constants.General.VALUE_BLANK, Me.Text, CustomDialogIcons.dlgicHand)
        End Try
        If Not sender Is Nothing Then
            sender.Close()
        End If
        If Not mfrmParent Is Nothing Then
            mfrmParent.Visible = True
        End If
        mfrmParent.Cursor = Cursors.Default
        RemoveHandler mobjfrmSearchContracts.SelectionFinished, AddressOf GetIDsFromStock
    End Sub
#End Region


    ''' <summary>
    ''' The helper instances must be obtained before SetComboItems runs, because it does nothing
    ''' while mobjUtilityEMS is Nothing. Returning early when L1Displaytext gives True leaves every
    ''' helper Nothing.
    ''' </summary>
    Private Sub dealer_DealerCertificate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Licensing_Protection.L1Displaytext() Then
            Exit Sub
        End If
        mobjUtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance
        mobjUtilityConnParameters = UtilitiesHelper.UtilityConnParameters.GetInstance
        mobjUtilityScript = UtilitiesHelper.UtilityScript.GetInstance
        getData = DataForStocks.GetDataForStocks.GetInstance
        ' Calls the parameterless overload, which fills the exchange and market combos.
        SetComboItems()
        Try
            InitialiseSearchControls()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the controls. With a calling form it closes the host and shows the caller again;
    ''' otherwise it asks the list to hide this editor.
    ''' </summary>
    Private Sub btncancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Dim objControlCollection As System.Windows.Forms.Control.ControlCollection
        objControlCollection = Me.Controls
        ClearScreenPriceType(objControlCollection)
        If Not mfrmCallingForm Is Nothing Then
            mfrmParent.Close()
            ' BaseType is only the immediate base class, so a calling form that derives from an
            ' intermediate form class is not shown again.
            If mfrmCallingForm.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then


                mfrmCallingForm.Visible = True

            End If
        Else
            If Not _ListDealerCertificate Is Nothing Then
                _ListDealerCertificate.ShowDealerCertificate = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Only the login id box is affected; every other control stays enabled.
    ''' </summary>
    Private Sub ToggleAdd(ByVal blnMode As Boolean)
        txtUSLOGINID.Enabled = blnMode
    End Sub

    ''' <summary>
    ''' Maps 1 to TRUE_VALUE and 2 to FALSE_VALUE and leaves the text unchanged for any other
    ''' number. CDbl throws on blank or non-numeric input. GetComboValues is its inverse.
    ''' </summary>
    Private Shared Sub SetComboItems(ByRef objCombo As GUI.cmpCombobox, ByVal strData As String)
        If CDbl(strData) = 1 Then
            CType(objCombo, ComboBox).Text = Constants.General.TRUE_VALUE
        ElseIf CDbl(strData) = 2 Then
            CType(objCombo, ComboBox).Text = Constants.General.FALSE_VALUE
        End If
    End Sub

    ''' <summary>
    ''' Returns "1" for TRUE_VALUE, "2" for FALSE_VALUE and blank otherwise; the integers become
    ''' strings through the String return type.
    ''' </summary>
    Private Shared Function GetComboValues(ByRef objCombo As System.Windows.Forms.ComboBox) As String
        GetComboValues = Constants.General.VALUE_BLANK
        If objCombo.Text = Constants.General.TRUE_VALUE Then
            GetComboValues = 1
        ElseIf objCombo.Text = Constants.General.FALSE_VALUE Then
            GetComboValues = 2
        End If
    End Function

    ''' <summary>
    ''' Replaces the items with exactly TRUE_VALUE followed by FALSE_VALUE.
    ''' </summary>
    Private Shared Sub SetComboItems(ByRef objCombo As GUI.cmpCombobox)
        CType(objCombo, ComboBox).Items.Clear()
        CType(objCombo, ComboBox).Items.Add(Constants.General.TRUE_VALUE)
        CType(objCombo, ComboBox).Items.Add(Constants.General.FALSE_VALUE)
    End Sub

    '-- utility methods
    Private Sub SetComboItems()
        ' Fills both combos from the utility and removes the "All" entries and the cost-of-carry
        ' default so they cannot be chosen. Special-key mapping happens only when the utility
        ' instance exists.
        If Not mobjUtilityEMS Is Nothing Then
            mobjUtilityEMS.FillExchangeCombo(cboUCEExchange, True)
            cboUCEExchange.Items.Remove(Constants.General.EX_ALL)
            mobjUtilityEMS.FillMarketCombo(cboUCEMarket, True)
            cboUCEMarket.Items.Remove("All")
            cboUCEMarket.Items.Remove(Constants.General.COST_OF_CARRY_DEFAULT)
            Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
        End If
    End Sub

    ''' <summary>
    ''' In add mode with a calling form, each activation enables the login id box and empties it.
    ''' </summary>
    Private Sub OnFormActivated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' And evaluates both conditions, so mlngId is read even when there is no calling form.
        If Not mfrmCallingForm Is Nothing And mlngId = 0 Then

            ToggleAdd(True)
            txtUSLOGINID.Text = Constants.General.VALUE_BLANK

        End If
    End Sub

    ''' <summary>
    ''' Reconciles the new host's default buttons with the two flags. If the host's accept or cancel
    ''' button is this control's button and its flag is False, the button is removed. If the host
    ''' has none and the flag is True, this control's button is installed. A different button
    ''' already on the host is left alone.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.ParentForm Is Nothing Then
            If Not Me.ParentForm.AcceptButton Is Nothing Then
                ' Buttons are matched by window handle; reading Handle creates the handle if it
                ' does not exist yet.
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnSave.Handle.ToInt32 Then
                    If _useAcceptButton = False Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If
                End If
            Else
                If _useAcceptButton = True Then
                    Me.ParentForm.AcceptButton = btnSave
                End If
            End If
            If Not Me.ParentForm.CancelButton Is Nothing Then
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = btnCancel.Handle.ToInt32 Then
                    If _useCancelButton = False Then
                        Me.ParentForm.CancelButton = Nothing
                    End If
                End If
            Else
                If _useCancelButton = True Then
                    Me.ParentForm.CancelButton = btnCancel
                End If
            End If

        End If
        ' The base call comes last, so ParentChanged subscribers see the buttons already adjusted.
        MyBase.OnParentChanged(e)
    End Sub


    Private Sub txtTRDNGSMBL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Refills the market list for the chosen exchange, then removes "All" and the cost-of-carry
    ''' default again because the refill can put them back. Errors go to the log and are not shown
    ''' to the user.
    ''' </summary>
    Private Sub cboUSEXCHCD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUCEExchange.SelectedIndexChanged
        Try
            mobjUtilityEMS.OnExchangesChangedNEW(cboUCEExchange, cboUCEMarket, Nothing, True, Nothing, False)
            cboUCEMarket.Items.Remove("All")
            cboUCEMarket.Items.Remove(Constants.General.COST_OF_CARRY_DEFAULT)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in onSearchingComplete method" & ex.Message)
        End Try
    End Sub

    Private Sub cboUSMKT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUCEMarket.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Only detaches the search handlers; it neither closes nor disposes the search forms.
    ''' </summary>
    Public Sub Close()
        If Not frmUserSearch Is Nothing Then
            RemoveHandler frmUserSearch.SelectionFinished, AddressOf OnUserCodeSearchComplete
        End If
        If Not frmProfileSearch Is Nothing Then
            RemoveHandler frmProfileSearch.SelectionFinished, AddressOf OnProfileSearchComplete
        End If

    End Sub

End Class
