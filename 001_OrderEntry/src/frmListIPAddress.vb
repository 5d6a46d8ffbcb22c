Imports CommonDialog
Imports Constants
Imports RecordSplitter

''' <summary>
''' The IP address ranges that users may or may not log in from, as the server lists them. Add and
''' Edit open frmMaintainIPAddress, which refreshes this list after a save; Delete removes the
''' selected range on the server.
''' </summary>
Public Class frmListIPAddress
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
        Name = "frmListIPAddress"
        MyText = "IP Addresses"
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
    ''' Lists the ranges again from the server.
    ''' </summary>
    Public Sub RefreshList()
        Dim lobjRecord As New RecordHelper(GetDataFromServer(UserConstants.URL_LIST_I_P_ADDRESS, New String() {}, New String() {}))
        If lobjRecord.getField(0, 0) <> General.SUCCESS_FLAG Then
            MyMessage.Show(lobjRecord.getField(0, 1), Text, Text, CustomDialogIcons.Exclamation)
            Return
        End If
        ctlInheritedList.Clear()
        ctlInheritedList.SetMessage(lobjRecord)
    End Sub

    Private Sub frmListIPAddress_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RefreshList()
    End Sub

    Private Sub Maintain(ByVal plngId As Long)
        Dim lobjMaintain As New frmMaintainIPAddress
        lobjMaintain.FrmListIPAddress = Me
        lobjMaintain.Id = plngId
        lobjMaintain.Owner = Me
        lobjMaintain.Show()
    End Sub

    Private Function SelectedId() As Long
        Dim lstrId As String = ctlInheritedList.GetSelectedValue(IPAddressBean.f_Id)
        If String.IsNullOrEmpty(lstrId) OrElse Not IsNumeric(lstrId) Then
            MyMessage.Show("Select an IP address first.", Text, Text, CustomDialogIcons.Information)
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
        If MyMessage.Show("Delete the selected IP address?", Text, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) <> CustomDialogResults.Yes Then Return
        Dim lobjRecord As New RecordHelper(GetDataFromServer(UserConstants.URL_DELETE_I_P_ADDRESS, New String() {UserConstants.PARAMIPADDRESSID}, New String() {CStr(llngId)}))
        If lobjRecord.getField(0, 0) <> General.SUCCESS_FLAG Then
            MyMessage.Show(lobjRecord.getField(0, 1), Text, Text, CustomDialogIcons.Exclamation)
        End If
        RefreshList()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRefresh.Click
        RefreshList()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

End Class
