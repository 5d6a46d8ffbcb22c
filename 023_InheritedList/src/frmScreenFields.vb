Imports System.Data.SqlClient
Imports RecordSplitter

''' <summary>
''' "Choose Columns": the fields of one screen, checked where the user shows them, in the user's
''' order. OK keeps the checked ones as the user's columns; PersistInformation keeps the order and
''' widths of a list's columns. Both go through the screen's user fields (LocalDb.Screen, or
''' LocalDb.ScreenSQL when the settings are kept on the SQL Server).
''' </summary>
Public Class frmScreenFields
    Inherits Form

    ' Fields of a record of the screen's user fields: id, position, width; then, after the
    ' table's own fields, the display name and two flags.
    Private Const FIELD_ID As Integer = 0
    Private Const FIELD_POSITION As Integer = 5
    Private Const FIELD_WIDTH As Integer = 12
    Private Const FIELDS_AFTER_NAME As Integer = 2

    Private WithEvents lstFields As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Private WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
    Private mobjSqlScreensConn, mobjSqlUserScreenFieldConn As SqlConnection
    Private mobjRecords As RecordHelper

    Public Property ScreenId As Long
    Public Property UserId As Long
    Public Property DataForStocks As DataForStocks.GetDataForStocks
    Public Property FetchNSaveToZALRORO As Boolean
    ''' <summary>Columns of a list whose order the fields take when it is given.</summary>
    Public Property ColumnsForNetPosition As ListView.ColumnHeaderCollection

    Public Sub New()
        Text = SELECT_COLUMNS_STRING
        ClientSize = New Size(260, 360)
        Dim lpnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        lpnlButtons.Controls.AddRange(New Control() {btnCancel, btnOK})
        Controls.Add(lstFields)
        Controls.Add(lpnlButtons)
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Public Sub SetLocalDatabaseConnections(ByVal pobjScreensConn As SqlConnection, ByVal pobjUserScreenFieldConn As SqlConnection)
        mobjSqlScreensConn = pobjScreensConn
        mobjSqlUserScreenFieldConn = pobjUserScreenFieldConn
    End Sub

    Private Function GetScreen() As Object
        If FetchNSaveToZALRORO Then Return New LocalDb.ScreenSQL(UserId, CInt(ScreenId), mobjSqlScreensConn, mobjSqlUserScreenFieldConn)
        Return New LocalDb.Screen(UserId, CInt(ScreenId), Nothing, Nothing)
    End Function

    Private Shared Function FieldName(ByVal parrRecord As String()) As String
        Return parrRecord(parrRecord.Length - 1 - FIELDS_AFTER_NAME).Trim
    End Function

    ''' <summary>Lists the screen's fields: the user's first, in their order, checked.</summary>
    Public Sub frmScreenFields_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mobjRecords = New RecordHelper(CStr(GetScreen().GetPreEditUserScreenFields()))
        lstFields.Items.Clear()
        Dim lobjNames As New List(Of String)
        If ColumnsForNetPosition IsNot Nothing Then
            lobjNames.AddRange(From lobjColumn As ColumnHeader In ColumnsForNetPosition Order By lobjColumn.DisplayIndex Select lobjColumn.Text.Trim)
        End If
        For lintIndex As Integer = 1 To mobjRecords.records.Length - 1
            Dim lstrName As String = FieldName(mobjRecords.records(lintIndex))
            If Not lobjNames.Contains(lstrName) Then lobjNames.Add(lstrName)
        Next
        For Each lstrName As String In lobjNames
            Dim larrRecord As String() = FindRecord(lstrName)
            If larrRecord IsNot Nothing Then lstFields.Items.Add(lstrName, larrRecord(FIELD_ID).Trim.Length > 0)
        Next
    End Sub

    Private Function FindRecord(ByVal pstrName As String) As String()
        For lintIndex As Integer = 1 To mobjRecords.records.Length - 1
            If FieldName(mobjRecords.records(lintIndex)) = pstrName Then Return mobjRecords.records(lintIndex)
        Next
        Return Nothing
    End Function

    ''' <summary>Keeps the given records, in the given order, as the user's fields of the screen.</summary>
    Private Sub Save(ByVal pobjRecords As List(Of String()))
        For lintIndex As Integer = 0 To pobjRecords.Count - 1
            pobjRecords(lintIndex)(FIELD_POSITION) = CStr(lintIndex + 1)
        Next
        Dim lstrRecords As String = "0||" & pobjRecords.Count
        For Each larrRecord As String() In pobjRecords
            lstrRecords &= DESTKN & String.Join(PIPE, larrRecord)
        Next
        GetScreen().SetPreEditUserScreenFields(lstrRecords)
    End Sub

    Private Function CheckedRecords() As List(Of String())
        Return (From lstrName As String In lstFields.CheckedItems Select FindRecord(lstrName)).ToList
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Save(CheckedRecords())
    End Sub

    Public Sub SaveColumnsWithoutopenForm()
        If ColumnsForNetPosition IsNot Nothing Then
            PersistInformation(ColumnsForNetPosition)
        Else
            Save(CheckedRecords())
        End If
    End Sub

    ''' <summary>
    ''' Keeps the order and widths of a list's shown columns as the user's fields of the screen.
    ''' </summary>
    Public Function PersistInformation(ByVal pobjColumns As ListView.ColumnHeaderCollection) As String
        Try
            If mobjRecords Is Nothing Then frmScreenFields_Load(Me, EventArgs.Empty)
            Dim lobjRecords As New List(Of String())
            For Each lobjColumn As ColumnHeader In (From lobjHeader As ColumnHeader In pobjColumns Order By lobjHeader.DisplayIndex)
                Dim larrRecord As String() = FindRecord(lobjColumn.Text.Trim)
                If larrRecord Is Nothing OrElse lobjColumn.Width = 0 Then Continue For
                larrRecord(FIELD_WIDTH) = CStr(lobjColumn.Width)
                lobjRecords.Add(larrRecord)
            Next
            Save(lobjRecords)
            Return SAVE_SETTINGS_COLUMN & ": " & lobjRecords.Count
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(SAVE_SETTINGS_COLUMN & ": " & ex.Message)
            Return PERSIST_CANCELLED
        End Try
    End Function

    ''' <summary>
    ''' A server reply laid out in the user's fields of a screen. With pblnFetchNSaveToZALRORO the
    ''' settings kept on the SQL Server (LocalDb.ScreenSQL) lay it out; the local settings store has
    ''' no such layout, so otherwise the reply stays as it came.
    ''' </summary>
    Public Shared Function ConvertResponseAsPerLocalSetting(ByVal pobjResponse As RecordHelper, ByVal plngUserId As Long, ByVal plngScreenId As Long, ByVal pblnFetchNSaveToZALRORO As Boolean) As String
        If Not pblnFetchNSaveToZALRORO Then Return pobjResponse.GetActualData()
        Dim lobjScreen As New LocalDb.ScreenSQL(plngUserId, CInt(plngScreenId), Nothing, Nothing)
        lobjScreen.ProcessHeaderData(String.Empty, pobjResponse)
        Return lobjScreen.FullData
    End Function

End Class
