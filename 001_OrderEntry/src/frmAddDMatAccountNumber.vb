Imports System
Imports System.Text
Imports RecordSplitter.RecordHelper
Imports GUI.MySharedFunctions
Imports CommonDialog


Public Class frmAddDMatAccountNumber
#Region "declaration"
    ''' <summary>
    ''' An upper bound of 6 gives seven slots. Only slots 0 to 4 are filled, by enuColumns.
    ''' </summary>
    Private _strAllColNames(6) As String
#End Region

#Region "Enumeration"
    ''' <summary>
    ''' Each value indexes both _strAllColNames and the list view sub-items, so renumbering a member
    ''' moves both.
    ''' </summary>
    Private Enum enuColumns
        AccountNumber = 0
        IsMainDmat = 1
        DosAccountId = 2
        DosAccountNo = 3
        Status = 4
    End Enum
#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        'The Me.InitializeComponent call is required by the Windows Form Designer.
        InitializeComponent()

        'Add initialization code after the call to Me.InitializeComponent
    End Sub
#End Region

#Region "Form Events"
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This sub initializes the controls with the data which are to be displayed on the form.
        'This sub will be called when form loads.
        ctlBackOfficeIdControl.LoginDetails = gobjUtilityLoginDetails
        ' This has to run before any request, since every handler sends _strAllColNames as the
        ' field names.
        FillColNames()
    End Sub
#End Region

#Region "Functions"

#Region "Form Level methods"
    Private Sub FillColNames()
        'This sub stores the column names in an array which will be sent to server for the service(Filed names)
        _strAllColNames(enuColumns.AccountNumber) = CAccountNumber
        _strAllColNames(enuColumns.IsMainDmat) = CIsMainDmat
        _strAllColNames(enuColumns.DosAccountId) = CDosAccountId
        _strAllColNames(enuColumns.DosAccountNo) = CDosAccountNo
        _strAllColNames(enuColumns.Status) = fn.큃큁()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        'This event will call the Function to send the request to the server.
        Dim strMsg As String = EMPTY_STRING
        Dim astrParams(6) As String
        astrParams(enuParamIndex.UserId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        ' Refresh sends operation 1, while add, edit and delete send 2, 3 and 4.
        astrParams(enuParamIndex.Operation) = CStr(1)

        Try
            strMsg = GetDataFromServer(REQUESTNAME, _strAllColNames, astrParams, False, Nothing, False, EMPTY_STRING)
        Catch ex As System.Exception
            MyMessage.Show(ex.Message, gstrMyTitle, MyText, CustomDialogIcons.Stop)
        End Try
        ' The method stops here on an empty reply, including one left empty because the call threw
        ' and its message was already shown.
        If String.IsNullOrEmpty(strMsg) Then Exit Sub
        ' The reply starts with a one-character flag. On failure, the first two characters are
        ' dropped and the rest is shown as the message.
        If (strMsg.Substring(0, 1) = Constants.General.SUCCESS_FLAG) Then
            lstListView.SetMessage(strMsg)
        Else
            strMsg = strMsg.Substring(2)
            MyMessage.Show(strMsg, gstrMyTitle, MyText, CustomDialogIcons.Stop)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'Closes the AddDmatAccount Screen.
        Close()
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        'Makes the account number controls visible and places the add button to the front.Also places the edit
        'button to the back
        grpAdd.Visible = True
        ' Both inner buttons sit at the same spot in grpAdd, so z-order alone decides which one
        ' shows and takes the click. This brings Add forward.
        btnAddAccountNo.BringToFront()
        btnEditAccountNo.SendToBack()
    End Sub

    Private Sub btnEDIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEDIT.Click
        'On clicking of the Edit button,Firstly  we validate whether we have selected an account or not.
        'then the edit button is brought to the front and the add button is sent to back
        If lstListView.CheckedItems.Count = 0 Then
            MyMessage.Show(SELECT_ACCOUNT, gstrMyTitle, MyText, CustomDialogIcons.Information)
            Exit Sub
        Else
            grpAdd.Visible = True
            ' Only the first checked row is taken, even when several are checked.
            txtAccountNumber.Text = lstListView.CheckedItems(0).SubItems(enuColumns.AccountNumber).Text
            ' Edit shares Add's position, so bringing it forward hides Add until the next switch.
            btnEditAccountNo.BringToFront()
            btnAddAccountNo.SendToBack()
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        'this sub will be called to delete the demat accounts corresponding to the dos account , but before we send
        'the request of deletion to server we firstly validate whether we have selected an account or not
        If lstListView.CheckedItems.Count > 0 Then
            Dim strMsg As String = EMPTY_STRING
            Dim astrParams(6) As String
            Dim sbAccCodes As New System.Text.StringBuilder
            Dim objRecordHelper As RecordSplitter.RecordHelper = Nothing
            astrParams(enuParamIndex.UserId) = ctlBackOfficeIdControl.SubUserBackOfficeId
            astrParams(enuParamIndex.Operation) = CStr(4)
            For iCTR As Integer = 0 To lstListView.CheckedItems.Count - 1
                sbAccCodes.Append(lstListView.CheckedItems(iCTR).SubItems(enuColumns.AccountNumber).Text)
                sbAccCodes.Append(RECORD_SEPARATOR)
            Next
            If sbAccCodes.Length > 0 Then
                ' This removes one trailing character, the separator after the last code. With two
                ' 16-character codes and a one-character separator, the 34 built characters become
                ' 33.
                sbAccCodes.Remove(sbAccCodes.Length - 1, 1)
            End If
            astrParams(enuParamIndex.Field3) = sbAccCodes.ToString

            Try
                strMsg = GetDataFromServer(REQUESTNAME, _strAllColNames, astrParams, False, Nothing, False, EMPTY_STRING)
                objRecordHelper = New RecordSplitter.RecordHelper(strMsg)
            Catch ex As System.Exception
                MyMessage.Show(ex.Message, gstrMyTitle, MyText, CustomDialogIcons.Stop)
            End Try
            ' objRecordHelper stays Nothing when the call or the reply parsing threw, and that
            ' message has already been shown.
            If objRecordHelper Is Nothing Then Exit Sub
            If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                MyMessage.Show(fn.큃큌(), gstrMyTitle, MyText, CustomDialogIcons.Information)
                ' The list is reloaded so the deleted rows disappear. The handler ignores sender
                ' and e, so passing Nothing is accepted.
                btnRefresh_Click(Nothing, Nothing)
            Else
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MyText, CustomDialogIcons.Stop)
            End If
        Else
            ' No request is sent when nothing is checked.
            MyMessage.Show(SELECT_ACCOUNTS, gstrMyTitle, MyText, CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'This will hide the account number controls
        grpAdd.Visible = False
    End Sub

    Private Sub btnEditAccountNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAccountNo.Click
        'This is for editing the demat account of the selected row
        Dim strMsg As String = EMPTY_STRING
        Dim astrParams(6) As String
        Dim objRecordHelper As RecordSplitter.RecordHelper = Nothing
        astrParams(enuParamIndex.UserId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        astrParams(enuParamIndex.Operation) = CStr(3)
        astrParams(enuParamIndex.Field1) = txtAccountNumber.Text
        ' Field1 holds the new number and Field2 the number it replaces. Field2 is read from the
        ' first checked row at the moment this button is clicked.
        astrParams(enuParamIndex.Field2) = lstListView.CheckedItems(0).SubItems(enuColumns.AccountNumber).Text
        Try
            strMsg = GetDataFromServer(REQUESTNAME, _strAllColNames, astrParams, False, Nothing, False, EMPTY_STRING)
            objRecordHelper = New RecordSplitter.RecordHelper(strMsg)
        Catch ex As System.Exception
            MyMessage.Show(ex.Message, gstrMyTitle, MyText, CustomDialogIcons.Stop)
        End Try
        If objRecordHelper Is Nothing Then Exit Sub
        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            MyMessage.Show(EDIT_SUCCESS, gstrMyTitle, MyText, CustomDialogIcons.Information)
            grpAdd.Visible = False
            ' The box is cleared so the next add does not start with the old number.
            txtAccountNumber.Text = EMPTY_STRING
            btnRefresh_Click(Nothing, Nothing)
        Else
            MyMessage.Show(fn.큃큭(), gstrMyTitle, MyText, CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub btnAddAccountNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAccountNo.Click
        'This is for adding the demat account
        Dim strMsg As String = EMPTY_STRING
        Dim astrParams(6) As String
        Dim objRecordHelper As RecordSplitter.RecordHelper = Nothing
        astrParams(enuParamIndex.UserId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        astrParams(enuParamIndex.Operation) = CStr(2)
        ' The text is sent as typed, and the designer caps it at 16 characters.
        astrParams(enuParamIndex.Field1) = txtAccountNumber.Text
        Try
            strMsg = GetDataFromServer(REQUESTNAME, _strAllColNames, astrParams, False, Nothing, False, EMPTY_STRING)
            objRecordHelper = New RecordSplitter.RecordHelper(strMsg)
        Catch ex As System.Exception
            MyMessage.Show(ex.Message, gstrMyTitle, MyText, CustomDialogIcons.Stop)
        End Try
        If objRecordHelper Is Nothing Then Exit Sub
        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            MyMessage.Show(ADD_SUCCESS, gstrMyTitle, MyText, CustomDialogIcons.Information)
            grpAdd.Visible = False
            txtAccountNumber.Text = EMPTY_STRING
            btnRefresh_Click(Nothing, Nothing)
        Else
            MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MyText, CustomDialogIcons.Information)
        End If
    End Sub
#End Region

#End Region
End Class
