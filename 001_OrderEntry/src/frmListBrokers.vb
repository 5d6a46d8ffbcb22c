Imports CommonDialog
Imports Constants
Imports RecordSplitter

''' <summary>
''' The brokers of the branch, as the server lists them. Add and Edit open frmBroker, which
''' refreshes this list when it closes; Delete removes the selected broker on the server.
''' </summary>
Public Class frmListBrokers
    Inherits GUI.cmpForm

    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents cmdAdd As GUI.cmpButton
    Friend WithEvents cmdEdit As GUI.cmpButton
    Friend WithEvents cmdDelete As GUI.cmpButton
    Friend WithEvents cmdRefresh As GUI.cmpButton
    Friend WithEvents cmdClose As GUI.cmpButton

    Public Sub New()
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
        Name = "frmListBrokers"
        MyText = "Brokers"
        ClientSize = New Size(640, 400)
    End Sub

    Private Function NewButton(ByVal pstrText As String) As GUI.cmpButton
        Dim lobjButton As New GUI.cmpButton
        lobjButton.Text = pstrText
        lobjButton.Size = New Size(80, 24)
        lobjButton.Location = New Point(6 + pnlButtons.Controls.Count * 86, 5)
        pnlButtons.Controls.Add(lobjButton)
        Return lobjButton
    End Function

    ''' <summary>
    ''' Lists the brokers again from the server.
    ''' </summary>
    Public Sub RefreshMe()
        Dim lobjRecord As New RecordHelper(GetDataFromServer(UserConstants.URL_LIST_BROKER, New String() {}, New String() {}))
        If lobjRecord.getField(0, 0) <> General.SUCCESS_FLAG Then
            MyMessage.Show(lobjRecord.getField(0, 1), Text, Text, CustomDialogIcons.Exclamation)
            Return
        End If
        ctlInheritedList.Clear()
        ctlInheritedList.SetMessage(lobjRecord)
    End Sub

    Private Sub frmListBrokers_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RefreshMe()
    End Sub

    Private Sub Maintain(ByVal plngId As Long)
        Dim lobjMaintain As New frmBroker
        lobjMaintain.GetFrmListBroker = Me
        lobjMaintain.Id = CInt(plngId)
        lobjMaintain.Owner = Me
        lobjMaintain.Show()
    End Sub

    Private Function SelectedId() As Long
        Dim lstrId As String = ctlInheritedList.GetSelectedValue(BrokerBean.f_Id)
        If String.IsNullOrEmpty(lstrId) OrElse Not IsNumeric(lstrId) Then
            MyMessage.Show("Select a broker first.", Text, Text, CustomDialogIcons.Information)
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
        If MyMessage.Show("Delete the selected broker?", Text, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) <> CustomDialogResults.Yes Then Return
        Dim lobjRecord As New RecordHelper(GetDataFromServer(UserConstants.URL_DELETE_BROKER, New String() {UserConstants.PARAMBROKERID}, New String() {CStr(llngId)}))
        If lobjRecord.getField(0, 0) <> General.SUCCESS_FLAG Then
            MyMessage.Show(lobjRecord.getField(0, 1), Text, Text, CustomDialogIcons.Exclamation)
        End If
        RefreshMe()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRefresh.Click
        RefreshMe()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

End Class
