' Lets the user pick a bank and a back-office user, fetch that user's account number at the bank,
' and save it through HTTP POST requests. On load it downloads the bank list into a Hashtable
' keyed by bank id, then fills the combo box with wrapper items that show the bank name. A user
' search form is shown while this form hides, and it returns the chosen back-office id. Each reply
' is parsed by RecordSplitter.RecordHelper, where row 0 holds the status flag in field 0 and a
' message in field 1. The action button's caption, add or edit, is the state that fetching, user
' selection and saving all read or reset.
Imports Constants
Imports CommonDialog
Imports GUI.Utils
Imports Infrastructure

Public Class frmBankAccount
    Inherits GUI.cmpForm

#Region " Private Constants & variables "
    Private Const MODE_ADD As String = "ADD"
    Private Const MODE_EDIT As String = "EDIT"
    ''' <summary>
    ''' Bank id to display name, filled by getListCombobox and read by fillCombobox; it stays
    ''' Nothing if the first list request fails.
    ''' </summary>
    Private categories As Hashtable
    ''' <summary>
    ''' Kept between clicks and recreated only when Nothing or disposed, so the SelectionFinished
    ''' handler is attached once per instance.
    ''' </summary>
    Private _UserForm As Search.frmUserSearch
#End Region

#Region " Private Class "
    ''' <summary>
    ''' Combo box item pairing the server value with its display text; ToString supplies the text
    ''' the ComboBox draws.
    ''' </summary>
    Private Class Application
        Private _appVal As String
        Private _appDisplay As String

        Public Sub New(ByVal appVal As String, ByVal appDisplay As String)
            _appVal = appVal
            _appDisplay = appDisplay
        End Sub

        Public Overrides Function ToString() As String
            Return _appDisplay
        End Function

        Public Property AppVal() As String
            Get
                Return _appVal
            End Get
            Set(ByVal Value As String)
                _appVal = Value
            End Set
        End Property
        Public Property AppDisplay() As String
            Get
                Return _appDisplay
            End Get
            Set(ByVal Value As String)
                _appDisplay = Value
            End Set

        End Property

    End Class
#End Region

#Region " Private Methods "
    Private Sub getListCombobox()
        ' Both arrays hold three slots (0 to 2), none of which is filled, so the list request sets
        ' no parameters.
        Dim keys(2), values(2) As String
        Dim RecHelper As RecordSplitter.RecordHelper
        Dim resultSet As String

        Try
            resultSet = HTTPRequestHelper.HttpPostRequest(UserBankBean.URL_LIST_BANK, keys, values, False, Nothing, False, Fn.getNone)
            RecHelper = New RecordSplitter.RecordHelper(resultSet)

            ' On success, header field 2 gives the number of bank rows that follow; a count of 3
            ' reads rows 1, 2 and 3, each as id then name.
            If (RecHelper.getField(0, 0).Equals(General.SUCCESS_FLAG)) Then
                Dim siz As Integer
                siz = CInt(RecHelper.getField(0, 2))

                ' The table is rebuilt on every call; a duplicate id makes Add throw, which the
                ' catch below logs, leaving a partly filled table.
                categories = New Hashtable
                Dim i As Integer
                For i = 1 To siz
                    categories.Add(RecHelper.getField(i, 0), RecHelper.getField(i, 1))
                Next
            Else
                MyMessage.Show(RecHelper.getField(0, 1), dictionary.itemvalue, Me.Text, CustomDialogIcons.ErrorIcon)
            End If
        Catch ex As Exception
            Logger.WriteLog(dictionary.SYSTEM_ERROR_CONNECTION & ex.Message)
        End Try
    End Sub

    Private Sub fillCombobox()
        cmbBanks.Items.Clear()

        ' Hashtable enumeration follows no set order, so banks may not appear in server order;
        ' selecting index 0 keeps SelectedItem non-null for the later casts.
        If ((Not categories Is Nothing) AndAlso (categories.Count > 0)) Then
            Dim appsEnum As IDictionaryEnumerator
            appsEnum = categories.GetEnumerator

            While appsEnum.MoveNext
                cmbBanks.Items.Add(New Application(CStr(appsEnum.Key), CStr(appsEnum.Value)))
            End While

            If (cmbBanks.Items.Count > 0) Then
                cmbBanks.SelectedIndex = 0
            End If

        End If
    End Sub

    Private Sub getBankAccount()
        Dim keys(4), values(4) As String
        Dim RecHelper As RecordSplitter.RecordHelper
        Dim resultSet As String

        Try
            keys(0) = UserBankBean.f_BnkId
            ' With no bank selected, SelectedItem is Nothing and reading AppVal throws, which ends
            ' in the log below.
            values(0) = CType(cmbBanks.SelectedItem, Application).AppVal
            keys(1) = UserBean.f_BackOfficeId
            values(1) = txtBackOfficeId.Text.Trim()

            resultSet = HTTPRequestHelper.HttpPostRequest(UserBankBean.URL_PRE_EDIT_BANK, keys, values, False, Nothing, False, Fn.getNone)
            RecHelper = New RecordSplitter.RecordHelper(resultSet)

            ' Field 2 carries the stored account number; the edit caption marks it as an existing
            ' account, while a failure reverts to add with an empty number.
            If (RecHelper.getField(0, 0).Equals(General.SUCCESS_FLAG)) Then
                txtBankAccountNumber.Text = RecHelper.getField(0, 2).Trim()
                btnAction.Text = Fn.getEdit
            Else
                MyMessage.Show(RecHelper.getField(0, 1), dictionary.itemvalue, Me.Text, CustomDialogIcons.ErrorIcon)
                btnAction.Text = Fn.getAdd
                txtBankAccountNumber.Text = Fn.getNone
            End If
        Catch ex As Exception
            Logger.WriteLog(ex.Message)
        End Try
    End Sub

#End Region

#Region " Control Event Handlers "
    Private Sub _UserForm_SelectionFinished(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Dim users As Collection = e.Users

        If (users.Count > 0) Then
            ' VB Collection indexes start at 1, so this is the first and, with MultiSelect off,
            ' only chosen user.
            Dim user As Search.SearchedUser = users.Item(1)
            txtBackOfficeId.Text = user.BackOfficeId
        End If

        ' The account shown belonged to the previous user, so it is cleared and the caption
        ' returns to add until a fetch is made.
        txtBankAccountNumber.Text = Fn.getNone
        btnAction.Text = Fn.getAdd
        ' Disposing the search form makes FindButton_Click build a fresh one next time.
        sender.Dispose()
        Me.Visible = True
    End Sub

    Private Sub setEnableForm()
        btnAction.Enabled = True
        txtBackOfficeId.ReadOnly = False
        txtBankAccountNumber.ReadOnly = False
        cmbBanks.Enabled = True
    End Sub

    Private Sub setDisableForm()
        btnAction.Enabled = False
        txtBackOfficeId.ReadOnly = True
        txtBankAccountNumber.ReadOnly = True
        cmbBanks.Enabled = False
    End Sub

    Private Sub updateBankAccount()
        Dim keys(5), values(5) As String
        Dim resultSet As String
        Dim recHelper As RecordSplitter.RecordHelper
        ' Only in add mode is a blank account number rejected; the caption is upper-cased before
        ' comparing with Fn.getAdd().
        If (btnAction.Text.Trim().ToUpper().Equals(Fn.getAdd())) Then
            If (txtBankAccountNumber.Text.Trim() = Fn.getNone()) Then
                MyMessage.Show(dictionary.INPUT_REQUIRE_ACCOUNTNUMBER, dictionary.itemvalue, Me.Text, CustomDialogIcons.ErrorIcon)
                txtBankAccountNumber.Focus()
                Exit Sub
            End If
        End If
        Try
            keys(0) = UserBankBean.f_BnkId
            values(0) = CType(cmbBanks.SelectedItem, Application).AppVal
            keys(1) = UserBean.f_BackOfficeId
            values(1) = txtBackOfficeId.Text.Trim()
            keys(2) = UserBankBean.BankAccountNumber
            values(2) = txtBankAccountNumber.Text.Trim()
            ' Controls stay locked during the blocking request; setEnableForm at the end runs on
            ' success, server error and exception alike, since the catch does not exit.
            setDisableForm()
            resultSet = HTTPRequestHelper.HttpPostRequest(UserBankBean.URL_EDIT_BANK, keys, values, False, Nothing, False, Fn.getNone)
            recHelper = New RecordSplitter.RecordHelper(resultSet)
            If (recHelper.getField(0, 0).Equals(General.SUCCESS_FLAG)) Then
                ' The success message is optional and shown only when non-blank.
                If recHelper.getField(0, 1).Trim.Length > 0 Then
                    MyMessage.Show(recHelper.getField(0, 1), dictionary.itemvalue, Me.Text, CustomDialogIcons.InforIcon)
                End If
                btnAction.Text = Fn.getEdit()
            Else
                MyMessage.Show(recHelper.getField(0, 1), dictionary.itemvalue, Me.Text, CustomDialogIcons.ErrorIcon)
            End If
        Catch ex As Exception
            Logger.WriteLog(ex.Message)
            MyMessage.Show(dictionary.SYSTEM_ERROR_CONNECTION, dictionary.itemvalue, Me.Text, CustomDialogIcons.ErrorIcon)
        End Try
        setEnableForm()
    End Sub
#End Region

#Region " Control Event Handlers 1"
    Private Sub QuerySearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetAccNo.Click
        getBankAccount()
    End Sub

    Private Sub FindButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If (_UserForm Is Nothing) OrElse _UserForm.IsDisposed Then
            _UserForm = New Search.frmUserSearch
            AddHandler _UserForm.SelectionFinished, AddressOf _UserForm_SelectionFinished
        End If
        _UserForm.MultiSelect = False
        _UserForm.Clear()
        ' The search form joins the same MDI parent only when MDI is enabled.
        If (SystemConfig.MDI_ENABLED) Then
            _UserForm.MdiParent = Me.MdiParent
        End If
        ' This form stays hidden until the search handler makes it visible again.
        Me.Visible = False
        _UserForm.Show()
    End Sub

    Private Sub btnAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAction.Click
        updateBankAccount()

    End Sub

    ''' <summary>
    ''' The bank list must be fetched before the combo box is filled, and the caption starts in add
    ''' mode.
    ''' </summary>
    Private Sub VisitorsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getListCombobox()
        fillCombobox()
        btnAction.Text = Fn.getAdd()
    End Sub
#End Region

End Class
