' A dialog that searches the server for groups by name, lists the matches and reports the user's
' choice through the SelectedGroups event. Search sends the group text and fills the list when the
' reply's status field equals SUCCESS_FLAG. OK joins the selected groups' texts into one string,
' raises the event, sets a flag and closes. Any other close raises the event with CANCEL_FLAG
' instead, so each close path sends the event once.
Imports RecordSplitter
Imports Utilities
Imports UserConfiguration
Imports Constants
Imports CommonDialog
Imports Infrastructure

Public Class frmSearchGroups

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Listeners get either the delimiter-joined texts of the selected groups or CANCEL_FLAG.
    ''' </summary>
    Public Event SelectedGroups(ByVal pstrSelectedUsIds As String)
    ''' <summary>
    ''' Set by OK before the form closes, so the Closing handler does not also send the cancel
    ''' value.
    ''' </summary>
    Private m_blnOkBn As Boolean = False

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' The arrays have an upper bound of 2, but only slot 0 is filled, with the group search
        ' text.
        Dim strKeys(2), strValues(2) As String
        Dim strData As String
        Me.Cursor = Cursors.WaitCursor
        strKeys(0) = KEY_GROUP
        strValues(0) = txtGroup.Text
        strData = GetDataFromServer(AGGROUPS, strKeys, strValues, False, Nothing, False, cTexts.EMPTY_TEXT)
        Dim objRH As RecordHelper = New RecordHelper(strData)
        ' Field 0 of record 0 holds the reply status.
        If objRH.getField(0, 0) = General.SUCCESS_FLAG Then
            ReadGroups(objRH, lstGroups, True)
        Else
            MyMessage.Show("No Groups Found", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            lstGroups.Items.Clear()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears and refills the list. With True it adds Groups items from columns 0 and 1, and CLng
    ''' throws if an id is not numeric. With False it adds Users items read by field name.
    ''' </summary>
    Private Sub ReadGroups(ByRef objRH As RecordHelper, ByVal lstGroups As ListBox, ByVal pbln_WithArray As Boolean)
        lstGroups.SuspendLayout()
        lstGroups.Items.Clear()
        lstGroups.DisplayMember = MY_TEXT_PROPERTY

        Dim pStrGrId As String
        Dim pStrGrName As String
        Dim pStrUsId As String
        Dim pStrUsFName As String
        Dim pStrUsLName As String
        Dim pStrLoginId As String
        Dim pStrBackofficeId As String
        Dim i As Integer
        If pbln_WithArray Then
            ' Records 0 to 2 are skipped, so a reply with five records gives two groups, taken
            ' from records 3 and 4.
            For i = 3 To objRH.numberOfRecords - 1
                pStrGrId = objRH.getField(i, 0)
                pStrGrName = objRH.getField(i, 1)
                lstGroups.Items _
                    .Add(New Groups(CLng(pStrGrId), pStrGrName))
            Next
        Else
            For i = 3 To objRH.numberOfRecords - 1
                pStrUsId = objRH.getFieldByName(i, UserBean.f_Id)
                pStrUsFName = objRH.getFieldByName(i, UserBean.f_FirstName)
                pStrUsLName = objRH.getFieldByName(i, UserBean.f_LastName)
                pStrLoginId = objRH.getFieldByName(i, UserBean.f_LoginId)
                pStrBackofficeId = objRH.getFieldByName(i, UserBean.f_BackOfficeId)
                lstGroups.Items _
                    .Add(New Users(pStrUsId, pStrUsFName, pStrUsLName, pStrLoginId, pStrBackofficeId))
            Next
        End If
        lstGroups.ResumeLayout()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If lstGroups.SelectedItems.Count > 0 Then
            Dim pstrUsers As New System.Text.StringBuilder
            Dim n As Integer
            For n = 0 To lstGroups.SelectedItems.Count - 1
                ' Every selected item is cast to Groups, as the search path adds.
                pstrUsers.Append(CType(lstGroups.SelectedItems(n), Groups).Text)
                pstrUsers.Append(DELIMITER_STR)
            Next
            ' Drops the final character so no delimiter trails the last group.
            pstrUsers.Remove(pstrUsers.Length() - 1, 1)

            RaiseEvent SelectedGroups(pstrUsers.ToString)
            ' The flag is set before Close because Close runs the Closing handler.
            m_blnOkBn = True
            Me.Close()
        Else
            MyMessage.Show(NO_GROUP_ERR_STR, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This runs for Cancel and for any close that did not come through OK.
    ''' </summary>
    Private Sub frmSerachGroups_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not m_blnOkBn Then
            RaiseEvent SelectedGroups(CANCEL_FLAG)
        End If
    End Sub

End Class
