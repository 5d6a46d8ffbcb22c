' Searches one sub-user's bank accounts and opens the add/edit form for them. Loading fills the
' status list with fixed values and the bank list from broker bank records fetched from the
' server, remembering each bank name's code. Find turns the chosen filters into parallel
' column-name and value arrays and passes them to SearchList, which fills the list view or shows
' the server's error text. When an add or edit form closes, the search runs again, so the list
' reflects the change.
Imports CommonDialog
Imports Constants.General
Imports Utilities
Imports RecordSplitter
Imports System.ComponentModel
Imports Infrastructure

Public Class frmUserBankDetails
''' <summary>The states of a bank account as the status list offers and the server keeps them.</summary>
Private Const USER_BANKDETAILS_STATUS_Active As String = "ACTIVE"
Private Const USER_BANKDETAILS_STATUS_InActive As String = "INACTIVE"
Private Const USER_BANKDETAILS_STATUS_Suspended As String = "SUSPENDED"
Private Const NoSelection As String = "Select a bank account first."

#Region " Declarations"
    ''' <summary>
    ''' DATA_ARR holds column names and DATA_SET holds the values at the same indexes; only indexes
    ''' 0 to 3 are filled. Both live as long as the form, so a slot a click does not set keeps its
    ''' earlier value.
    ''' </summary>
    Dim DATA_ARR(6) As String
    Dim DATA_SET(6) As String
    Dim RecordSplitter As RecordHelper
    ''' <summary>
    ''' Maps a trimmed, upper-cased bank name to the code from field 0 of its broker bank record.
    ''' </summary>
    Dim brokerBankCode As New Hashtable
#End Region

#Region " Constructors"
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Form Events"
    Private Sub frmUserBankDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Module Name Used
        Const METHOD_NAME As String = "frmUserBankDetails_Load"
        Dim responseString As String = ""
        Dim REQ_RESPONSE_ARR(1) As String
        Dim REQ_DATA_SET(1) As String
        Me.AcceptButton = btnFind

        ctlBackOIfficeId.LoginDetails = gobjUtilityLoginDetails

        cmbStatus.Items.Add("")
        cmbStatus.Items.Add(USER_BANKDETAILS_STATUS_Active)
        cmbStatus.Items.Add(USER_BANKDETAILS_STATUS_InActive)
        cmbStatus.Items.Add(USER_BANKDETAILS_STATUS_Suspended)
        Try
            ' If the call throws, the message is shown and responseString stays empty.
            responseString = GetDataFromServer(MODULE_NAME_SEARCH_BROKERBANK, REQ_RESPONSE_ARR, REQ_DATA_SET, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Error)
        End Try

        RecordSplitter = New RecordHelper(responseString)

        ' Row 0 carries the success flag in field 0 and the record count in field 2; rows 1 to
        ' count carry the code in field 0 and the name in field 1.
        If RecordSplitter.getField(0, 0) = SUCCESS_FLAG Then
            Dim intRecordsCount As Int32
            Dim introw As Int32

            ' Choosing this blank item finds no key in the map, so the bank code sent is an empty
            ' string and no bank filter applies.
            cmbBank.Items.Add("")
            intRecordsCount = RecordSplitter.getField(0, 2)

            For introw = 1 To intRecordsCount Step 1
                ' Names that match after trimming and upper-casing are added once, keeping the
                ' first record's code.
                If brokerBankCode.Contains(RecordSplitter.getField(introw, 1).Trim.ToUpper()) Then
                Else
                    brokerBankCode.Add(RecordSplitter.getField(introw, 1).Trim.ToUpper(), RecordSplitter.getField(introw, 0))
                    cmbBank.Items.Add(RecordSplitter.getField(introw, 1))
                End If
            Next
        Else
            Logger.WriteLog(REPORT_BROKER_BANK_NOT_FOUND)
        End If

        Try
            ' A failure to center the form is ignored so loading still completes.
            CenterForm(Me, 8.25D)
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "Find"
    Private Sub btnFound_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        DATA_ARR(0) = REPORTS_USER_BANKDETAILS_SUBUSER
        DATA_ARR(1) = COL_USER_BANKDETAILS_STATUSCODE
        DATA_ARR(2) = COL_USER_BANKDETAILS_ACCOUNTNO
        DATA_ARR(3) = COL_USER_BANKDETAILS_BANKCODE

        DATA_SET(0) = ctlBackOIfficeId.SubUserBackOfficeId.Trim().ToUpper()

        ' The server takes a status number rather than text: ACTIVE sends "1", INACTIVE sends "2",
        ' any other text (SUSPENDED) sends "3", and blank sends "".
        If cmbStatus.SelectedItem = "" Then
            DATA_SET(1) = ""
        Else
            If cmbStatus.SelectedItem IsNot Nothing Or Not cmbStatus.SelectedItem = "" Then
                If CStr(cmbStatus.SelectedItem).Trim.ToUpper = USER_BANKDETAILS_STATUS_Active Then
                    DATA_SET(1) = CStr(1)
                ElseIf CStr(cmbStatus.SelectedItem).Trim.ToUpper = USER_BANKDETAILS_STATUS_InActive Then
                    DATA_SET(1) = CStr(2)
                Else
                    DATA_SET(1) = CStr(3)
                End If
            Else
                DATA_SET(1) = ""
            End If
        End If
        DATA_SET(2) = txtAccount.Text.Trim.ToUpper

        If cmbBank.SelectedItem IsNot Nothing Then
            DATA_SET(3) = CStr(brokerBankCode(CStr(cmbBank.SelectedItem).Trim.ToUpper))
        End If

        ' No request is sent until a back office id is entered.
        If DATA_SET(0) <> "" Then
            SearchList(DATA_ARR, DATA_SET)
        End If
    End Sub

#End Region

#Region "Add user Bank Details"

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim frmAdd As New frmAddEditUserBankDetails()

        frmAdd.MdiParent = MdiParent

        'To Add a new Bank Set Action to BackOfficeId
        frmAdd.Mode = frmAddEditUserBankDetails.UserBankDetails.BackOfficeId

        frmAdd.Show()
        ' The child form's Closing event re-runs Find on this form so the list refreshes.
        AddHandler frmAdd.Closing, AddressOf frmUserBankDetails_Closing
    End Sub
#End Region

#Region "Edit User Bank Details"
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwUserBankDetails.SelectedItems.Count = 0 Then
            MyMessage.Show(NoSelection, gstrMyTitle, Text, CustomDialogIcons.Error)
            Exit Sub
        End If
        Dim BackOfficeId As String
        Dim Account As String
        Dim status As String
        Dim BankName As String
        ' Subitem indexes are fixed column positions in the list view: 0 id, 1 status, 2 account,
        ' 6 bank name, 15 bank code, 16 bank id, 18 branch.
        BackOfficeId = lvwUserBankDetails.SelectedItems(0).SubItems(0).Text
        status = lvwUserBankDetails.SelectedItems(0).SubItems(1).Text
        Account = lvwUserBankDetails.SelectedItems(0).SubItems(2).Text
        BankName = lvwUserBankDetails.SelectedItems(0).SubItems(6).Text
        Dim BANK_CODE As String = lvwUserBankDetails.SelectedItems(0).SubItems(15).Text
        Dim BankId As String = lvwUserBankDetails.SelectedItems(0).SubItems(16).Text
        Dim BankBranch As String = lvwUserBankDetails.SelectedItems(0).SubItems(18).Text


        Dim frmEdit As New frmAddEditUserBankDetails()

        frmEdit.MdiParent = MdiParent

        frmEdit.Mode = frmAddEditUserBankDetails.UserBankDetails.Status
        frmEdit.Show()
        AddHandler frmEdit.Closing, AddressOf frmUserBankDetails_Closing

        ' Called after Show, so the edit form is already displayed when it receives the selected
        ' row's values.
        frmEdit.PopulateControls(BankId, BANK_CODE, status, BankName, Account, BankBranch, BackOfficeId)

    End Sub
#End Region

#Region " Close"

    Private Sub btnclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Close()
    End Sub
#End Region

#Region "Functions"

    Private Sub SearchList(ByVal Header() As String, ByVal Data() As String)
        Dim responseString As String = ""

        Try
            responseString = GetDataFromServer(REQUEST_REPORTS_USERBANKDETAILS, Header, Data, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Error)
        End Try
        ' The first character is the status flag. On failure, the message starts at index 2 and
        ' ends at the first CRLF found from index 2 on, or at the end of the string. For example,
        ' a CRLF at index 9 shows characters 2 through 8.
        If responseString.Substring(0, 1) = SUCCESS_FLAG Then
            lvwUserBankDetails.SetMessage(responseString)
        Else
            Dim intret As Integer
            intret = responseString.IndexOf(vbCrLf, 2)
            If intret <= 0 Then
                intret = responseString.Length()
            End If
            MyMessage.Show(responseString.Substring(2, intret - 2).ToString, gstrMyTitle, Text, CustomDialogIcons.Error)
        End If
        'Keep control on the grid after search response handled
        If lvwUserBankDetails.Items.Count > 0 Then
            ' Focus moves to the results only when the search returned rows.
            lvwUserBankDetails.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Attached by hand to each add or edit form this window opens, rather than through Handles.
    ''' </summary>
    Private Sub frmUserBankDetails_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)
        btnFind.PerformClick()
    End Sub

#End Region
End Class
