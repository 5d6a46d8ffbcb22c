Imports CommonDialog
Imports Constants
Imports RecordSplitter

''' <summary>
''' A server list that its maintenance window edits: the list, and Add, Edit, Delete, Refresh and
''' Close. Add and Edit (or a double click) open the maintenance window of the row's id; Delete
''' removes the chosen row on the server. The brokers and the IP address ranges are such lists.
''' </summary>
Public MustInherit Class MaintainedListForm
    Inherits GUI.cmpForm

    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents cmdAdd As GUI.cmpButton
    Friend WithEvents cmdEdit As GUI.cmpButton
    Friend WithEvents cmdDelete As GUI.cmpButton
    Friend WithEvents cmdRefresh As GUI.cmpButton
    Friend WithEvents cmdClose As GUI.cmpButton

    Private ReadOnly mstrListServlet As String
    Private ReadOnly mstrDeleteServlet As String
    Private ReadOnly mstrIdParameter As String
    Private ReadOnly mstrIdField As String
    Private ReadOnly mstrItem As String

    ''' <param name="pstrItem">What one row is, for the messages ("broker", "IP address").</param>
    Protected Sub New(ByVal pstrTitle As String, ByVal pstrItem As String, ByVal pstrListServlet As String, _
                      ByVal pstrDeleteServlet As String, ByVal pstrIdParameter As String, ByVal pstrIdField As String)
        mstrItem = pstrItem
        mstrListServlet = pstrListServlet
        mstrDeleteServlet = pstrDeleteServlet
        mstrIdParameter = pstrIdParameter
        mstrIdField = pstrIdField
        ctlInheritedList = New InheritedList.InheritedList
        pnlButtons = New GUI.cmpPanel
        cmdAdd = NewButton("&Add")
        cmdEdit = NewButton("&Edit")
        cmdDelete = NewButton("&Delete")
        cmdRefresh = NewButton("&Refresh")
        cmdClose = NewButton("&Close")
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.Height = 34
        ctlInheritedList.Dock = DockStyle.Fill
        Controls.Add(ctlInheritedList)
        Controls.Add(pnlButtons)
        ctlInheritedList.BringToFront()
        Name = Me.GetType().Name
        MyText = pstrTitle
        ClientSize = New Size(640, 400)
    End Sub

    ''' <summary>Opens the maintenance window of the row with this id (0: a new row).</summary>
    Protected MustOverride Sub Maintain(ByVal plngId As Long)

    Private Function NewButton(ByVal pstrText As String) As GUI.cmpButton
        Dim lobjButton As New GUI.cmpButton
        lobjButton.Text = pstrText
        lobjButton.Size = New Size(80, 24)
        lobjButton.Location = New Point(6 + pnlButtons.Controls.Count * 86, 5)
        pnlButtons.Controls.Add(lobjButton)
        Return lobjButton
    End Function

    ''' <summary>Lists the rows again from the server.</summary>
    Protected Sub ListAgain()
        ' The request fills the two slots with the session key and the thick-client pair.
        Dim lobjRecord As New RecordHelper(GetDataFromServer(mstrListServlet, New String() {"", ""}, New String() {"", ""}))
        If lobjRecord.getField(0, 0) <> General.SUCCESS_FLAG Then
            MyMessage.Show(lobjRecord.getField(0, 1), Text, Text, CustomDialogIcons.Exclamation)
            Return
        End If
        ctlInheritedList.Clear()
        ctlInheritedList.SetMessage(lobjRecord)
    End Sub

    Private Sub MaintainedListForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ListAgain()
    End Sub

    Private Function SelectedId() As Long
        Dim lstrId As String = ctlInheritedList.GetSelectedValue(mstrIdField)
        If String.IsNullOrEmpty(lstrId) OrElse Not IsNumeric(lstrId) Then
            MyMessage.Show("Select a " & mstrItem & " first.", Text, Text, CustomDialogIcons.Information)
            Return 0
        End If
        Return CLng(lstrId)
    End Function

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        Maintain(0)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click, ctlInheritedList.DoubleClick
        Dim llngId As Long = SelectedId()
        If llngId > 0 Then Maintain(llngId)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        Dim llngId As Long = SelectedId()
        If llngId <= 0 Then Return
        If MyMessage.Show("Delete the selected " & mstrItem & "?", Text, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) <> CustomDialogResults.Yes Then Return
        Dim lobjRecord As New RecordHelper(GetDataFromServer(mstrDeleteServlet, New String() {mstrIdParameter, "", ""}, New String() {CStr(llngId), "", ""}))
        If lobjRecord.getField(0, 0) <> General.SUCCESS_FLAG Then
            MyMessage.Show(lobjRecord.getField(0, 1), Text, Text, CustomDialogIcons.Exclamation)
        End If
        ListAgain()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRefresh.Click
        ListAgain()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

End Class
