Imports CommonDialog
Imports Finisar.SQLite

''' <summary>
''' The user's price alerts, as the alerts database holds them. Add and Edit open frmUserAlerts,
''' which saves the alert and tells the alerts controller; Delete (and the alert window's delete)
''' removes the alert from the database and from the controller.
''' </summary>
Public Class frmListUserAlerts
    Inherits GUI.cmpForm

    Friend WithEvents lvwAlerts As ListView
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents cmdAdd As GUI.cmpButton
    Friend WithEvents cmdEdit As GUI.cmpButton
    Friend WithEvents cmdDelete As GUI.cmpButton
    Friend WithEvents cmdClose As GUI.cmpButton

    Private Shared mobjOpenLists As New List(Of frmListUserAlerts)

    Public Sub New()
        lvwAlerts = New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False}
        For Each lstrColumn As String In New String() {"Alert", "Exchange", "Market", "Token", "Symbol", "Index", "Valid Up To", "Remarks"}
            lvwAlerts.Columns.Add(lstrColumn, 90)
        Next
        pnlButtons = New GUI.cmpPanel With {.Dock = DockStyle.Bottom, .Height = 34}
        cmdAdd = NewButton("&Add")
        cmdEdit = NewButton("&Edit")
        cmdDelete = NewButton("&Delete")
        cmdClose = NewButton("&Close")
        Controls.Add(lvwAlerts)
        Controls.Add(pnlButtons)
        lvwAlerts.BringToFront()
        Name = "frmListUserAlerts"
        MyText = "Alerts"
        ClientSize = New Size(720, 320)
    End Sub

    Private Function NewButton(ByVal pstrText As String) As GUI.cmpButton
        Dim lobjButton As New GUI.cmpButton With {.Text = pstrText, .Size = New Size(80, 24), .Location = New Point(6 + pnlButtons.Controls.Count * 86, 5)}
        pnlButtons.Controls.Add(lobjButton)
        Return lobjButton
    End Function

    ''' <summary>
    ''' Lists the user's alerts again from the alerts database.
    ''' </summary>
    Public Sub RefreshList()
        lvwAlerts.Items.Clear()
        If gobjUserAlertConnection Is Nothing Then Return
        SyncLock gobjUserAlertConnection
            Dim lobjCommand As SQLiteCommand = gobjUserAlertConnection.CreateCommand()
            lobjCommand.CommandText = Constants.UserAlertsController.SqliteListAlertsQuery
            AddParameter(lobjCommand, "@userId", gobjUtilityLoginDetails.UserId)
            Using lobjReader As SQLiteDataReader = lobjCommand.ExecuteReader()
                While lobjReader.Read()
                    Dim lobjItem As New ListViewItem(CStr(lobjReader(0)))
                    For lintField As Integer = 1 To lobjReader.FieldCount - 1
                        lobjItem.SubItems.Add(If(IsDBNull(lobjReader(lintField)), "", CStr(lobjReader(lintField))))
                    Next
                    lvwAlerts.Items.Add(lobjItem)
                End While
            End Using
        End SyncLock
    End Sub

    ''' <summary>A parameter of the command, made by the command itself.</summary>
    Private Shared Sub AddParameter(ByVal pobjCommand As SQLiteCommand, ByVal pstrName As String, ByVal pobjValue As Object)
        Dim lobjParameter As Data.Common.DbParameter = pobjCommand.CreateParameter()
        lobjParameter.ParameterName = pstrName
        lobjParameter.Value = pobjValue
        pobjCommand.Parameters.Add(lobjParameter)
    End Sub

    ''' <summary>
    ''' Removes the alert from the alerts database and stops the controller checking it; the open
    ''' alert lists are listed again.
    ''' </summary>
    Public Shared Sub DeleteAlert(ByVal pstrAlertId As String)
        Try
            If gobjUserAlertConnection IsNot Nothing Then
                SyncLock gobjUserAlertConnection
                    For Each lstrQuery As String In New String() {Constants.UserAlertsController.SqliteDeleteAlertDetailsQuery, Constants.UserAlertsController.SqliteDeleteAlertQuery}
                        Dim lobjCommand As SQLiteCommand = gobjUserAlertConnection.CreateCommand()
                        lobjCommand.CommandText = lstrQuery
                        AddParameter(lobjCommand, "@alertId", CLng(pstrAlertId))
                        lobjCommand.ExecuteNonQuery()
                    Next
                End SyncLock
            End If
            If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.AlertDeleted(CLng(pstrAlertId))
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in DeleteAlert : " & ex.Message)
        End Try
        For Each lfrmList As frmListUserAlerts In mobjOpenLists.ToArray()
            lfrmList.RefreshList()
        Next
    End Sub

    Private Sub frmListUserAlerts_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mobjOpenLists.Add(Me)
        RefreshList()
    End Sub

    Private Sub frmListUserAlerts_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        mobjOpenLists.Remove(Me)
    End Sub

    Private Sub OpenAlert(ByVal pstrAlertId As String)
        Dim lfrmAlert As New frmUserAlerts
        lfrmAlert.ListUserAlertsForm = Me
        If pstrAlertId IsNot Nothing Then lfrmAlert.UserAlertId = pstrAlertId
        AddHandler lfrmAlert.AlertSaved, AddressOf RefreshList
        lfrmAlert.Owner = Me
        lfrmAlert.Show()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        OpenAlert(Nothing)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click, lvwAlerts.DoubleClick
        If lvwAlerts.SelectedItems.Count > 0 Then OpenAlert(lvwAlerts.SelectedItems(0).Text)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        If lvwAlerts.SelectedItems.Count = 0 Then Return
        If MyMessage.Show("Delete the selected alert?", Text, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) <> CustomDialogResults.Yes Then Return
        DeleteAlert(lvwAlerts.SelectedItems(0).Text)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

End Class
