' Lets a user add or edit one bank account record. On load, it asks a remote service for the bank
' list, fills the bank combo and builds a name-to-id table. For an edit, the owner calls
' PopulateControls to preload the fields, row state and id. Save validates the inputs, turns the
' status and bank name into codes, sends them to the remote service and shows the reply. The bank
' and status selections can only match entries after Load has filled both combos.
Imports Utilities
Imports Constants
Imports Infrastructure
Imports CommonDialog


Public Class frmAddEditUserBankDetails
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Holds the parsed reply of the most recent remote call; Load and Save each replace it.
    ''' </summary>
    Private objRecHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Maps a bank name, trimmed and upper-cased, to its bank id; filled in Load and read in Save.
    ''' </summary>
    Private objList As Hashtable = New Hashtable
    ''' <summary>
    ''' Set only by PopulateControls and sent back unchanged in Save; strId stays Constants.INIT
    ''' otherwise.
    ''' </summary>
    Private strRowState As String
    Private strId As String = Constants.INIT

    Public Enum UserBankStatus
        ADD = 1
        EDIT = 2
    End Enum

    Public Enum UserBankDetails
        Id
        BackOfficeId
        Status
        Account
        BankId
        BranchName
        ROWSTATE
        Size
    End Enum

    ''' <summary>
    ''' Checked in Load: EDIT locks the back office id control so the key of an existing record
    ''' cannot change.
    ''' </summary>
    Private m_mode As UserBankStatus
    Public Property Mode As UserBankDetails
        Get
            Return m_mode
        End Get
        Set(value As UserBankDetails)
            m_mode = value
        End Set
    End Property

    Private Sub frmAddEditUserBankDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim strResponse As String = Nothing
        ' Both arrays stay empty, so the bank list request carries no parameters.
        Dim lstrMKeys(1) As String
        Dim lstrMValues(1) As String
        Me.AcceptButton = Me.btnSave
        ctlBackOfficeId.LoginDetails = objclsGnomeGlobal.LoginDetails
        cboAccountStatus.Items.Add(USER_BANKDETAILS_STATUS_Active)
        cboAccountStatus.Items.Add(USER_BANKDETAILS_STATUS_InActive)
        cboAccountStatus.Items.Add(USER_BANKDETAILS_STATUS_Suspended)

        If m_mode = UserBankStatus.EDIT Then
            ctlBackOfficeId.Enabled = False
        Else
            ctlBackOfficeId.Enabled = True
        End If

        Try
            ' If this throws, strResponse stays Nothing and is still passed to the RecordHelper
            ' below.
            strResponse = objclsGnomeGlobal.CallRemoteService(REQUEST_GET_BANK_DETAILS, lstrMKeys, lstrMValues, False, Nothing, False, INIT)
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.MG_INFO)
        End Try

        objRecHelper = New RecordSplitter.RecordHelper(strResponse)
        ' Row 0 is a header: field 0 holds the status flag and field 2 the record count. Rows 1 to
        ' count hold the id in field 0 and the name in field 1.
        If objRecHelper.getField(0, 0) = SUCCESS_FLAG Then
            ' Placeholder at index 0; Save treats index 0 as no bank chosen.
            cboBankName.Items.Add(Constants.INIT)
            Dim intCount As Integer = CType(objRecHelper.getField(0, 2), Integer)
            For i = 1 To intCount
                ' Names that differ only by case or spacing collapse to the first one: "Abc " then
                ' "ABC" gives one entry with the first id.
                If Not objList.Contains(objRecHelper.getField(i, 1).Trim.ToUpper()) Then
                    objList.Add(objRecHelper.getField(i, 1).Trim.ToUpper(), objRecHelper.getField(i, 0))
                    cboBankName.Items.Add(objRecHelper.getField(i, 1))
                End If
            Next
        Else
            Logger.WriteLog("Error during Bank Details Load")
        End If

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        ' Only slots 0 to 6 are filled; the rest stay Nothing.
        Dim lstrKeys(9) As String
        Dim lstrValues(9) As String

        ' The checks run in order, and the first that fails shows its message and sends nothing.
        If ctlBackOfficeId.SubUserBackOfficeId.Trim.Length = 0 Then
            MyMessage.Show("Id should not be empty", gstrMyTitle, Me.Text, CustomDialogIcons.MG_INFO)
        ElseIf txtAccountName.Text.Trim.Length = 0 Then
            MyMessage.Show("Account Name Cannot be empty", gstrMyTitle, Me.Text, CustomDialogIcons.MG_INFO)
        ElseIf cboBankName.SelectedItem Is Nothing OrElse cboBankName.SelectedIndex = 0 Then
            MyMessage.Show("Please Select a Bank", gstrMyTitle, Me.Text, CustomDialogIcons.MG_INFO)
        ElseIf txtBranchName.Text.Trim.Length = 0 Then
            MyMessage.Show("Branch Name Cannot be empty", gstrMyTitle, Me.Text, CustomDialogIcons.MG_INFO)
        ElseIf cboAccountStatus.SelectedItem Is Nothing Then
            MyMessage.Show("Please Select an Account Status", gstrMyTitle, Me.Text, CustomDialogIcons.MG_INFO)
        Else

            ' IsNumeric also accepts forms such as "1.5", so this does not require digits only.
            If Not IsNumeric(txtAccountName.Text.Trim) AndAlso txtAccountName.Text.Trim.Length > 0 Then
                MyMessage.Show("Accound Number must be numeric", gstrMyTitle, Me.Text, CustomDialogIcons.MG_INFO)
                Return
            End If

            lstrKeys(0) = USER_BANKDETAILS_ACTION
            lstrKeys(1) = USER_BACKOFFICE_ID
            lstrKeys(2) = USER_BANKDETAILS_STATUS
            lstrKeys(3) = USER_BANKDETAILS_ACCOUNT_NO
            lstrKeys(4) = USER_BANKDETAILS_BANK_ID
            lstrKeys(5) = USER_BANKDETAILS_BRANCH_NAME
            lstrKeys(6) = ROWSTATE

            lstrValues(0) = strId
            lstrValues(1) = ctlBackOfficeId.SubUserBackOfficeId
            ' Active becomes 1 and InActive becomes 2; any other status, including Suspended,
            ' becomes 3.
            If cboAccountStatus.SelectedItem.Trim.ToUpper = USER_BANKDETAILS_STATUS_Active Then
                lstrValues(2) = CStr(1)

            ElseIf cboAccountStatus.SelectedItem.Trim.ToUpper = USER_BANKDETAILS_STATUS_InActive Then
                lstrValues(2) = CStr(2)
            Else
                lstrValues(2) = CStr(3)
            End If
            lstrValues(3) = txtAccountName.Text.Trim.ToUpper
            ' Uses the same trim and upper-case key as Load. Index 0 was rejected above, so the
            ' name comes from the loaded list.
            lstrValues(4) = objList(Me.cboBankName.SelectedItem.Trim.ToUpper)
            lstrValues(5) = txtBranchName.Text.Trim.ToUpper
            lstrValues(6) = strRowState

            Try
                Dim strResponse As String = objclsGnomeGlobal.CallRemoteService(REQUEST_INSERT_UPDATE_BANK_DETAILS, lstrKeys, lstrValues, False, Nothing, False, INIT)
                objRecHelper = New RecordSplitter.RecordHelper(strResponse)

                ' Field 1 of the reply header carries the message shown for both failure and
                ' success.
                If objRecHelper.getField(0, 0) <> SUCCESS_FLAG Then
                    MyMessage.Show(objRecHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.MG_INFO)

                Else
                    MyMessage.Show(objRecHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.MG_SUCCESS)
                End If
            Catch ex As Exception
                Logger.WriteLog("Error during bank details Insertion")
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.MG_INFO)
                Return
            End Try

            ' Closes after success or a server error message. An exception keeps the form open.
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        txtAccountName.Text = Constants.INIT
        txtBranchName.Text = Constants.INIT
        ctlBackOfficeId.SetTxtBackOfficeId = Constants.INIT
        ' Needs the status items that Load adds; with an empty combo, index 0 would be out of
        ' range.
        cboAccountStatus.SelectedIndex = 0
        If cboBankName.Items.Count > 0 Then cboBankName.SelectedIndex = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' The status is upper-cased before it is matched. The bank name must equal a combo entry
    ''' exactly as loaded, or no bank is selected.
    ''' </summary>
    Public Sub PopulateControls(pstrAccountName As String, pstrBranchName As String, pstrBackOfficeId As String, pstrAccountStatus As String, pstrBankName As String, pstrRowState As String, pstrId As String)
        txtAccountName.Text = pstrAccountName
        txtBranchName.Text = pstrBranchName
        ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
        strRowState = pstrRowState
        strId = pstrId
        cboAccountStatus.SelectedItem = pstrAccountStatus.Trim.ToUpper()
        cboBankName.SelectedItem = pstrBankName
    End Sub

    Private Sub txtAccountName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAccountName.KeyPress
        ' Allows Enter (13), Backspace (8) and digit characters; every other key is swallowed.
        If Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

End Class
