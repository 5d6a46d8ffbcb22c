Imports System.Data
Imports System.Data.Common
Imports System.Drawing
Imports System.Windows.Forms
Imports Infrastructure

Namespace ZALRORO

    ''' <summary>
    ''' The summary of the local transaction database that the login shows in local-database mode:
    ''' how many orders, trades and positions the user's local tables hold. Its fix step hands the
    ''' local-database flag back to the login and asks the main window to load the user's juniors.
    ''' </summary>
    Public Class frmZALROROSummary
        Inherits Form

        Public Event ZALROROSelfChanged(ByVal pblnZALROROFlag As Boolean)
        Public Event InitializeAdminJuniors()

        Private ReadOnly mobjConnection As DbConnection
        Private ReadOnly mblnZALROROEnabled As Boolean
        Private ReadOnly mstrUserId As String
        Private ReadOnly lstTables As New ListBox() With {.Dock = DockStyle.Fill}
        Private WithEvents btnFix As New Button() With {.Text = "Fix", .Dock = DockStyle.Bottom}

        ''' <summary>The login's call: the user's transaction database and the local-database flag.</summary>
        Public Sub New(ByVal pconTransaction As SqlClient.SqlConnection, ByVal pconSummary As SqlClient.SqlConnection, ByVal pblnZALROROEnabled As Boolean, ByVal pdtServerDate As Date, ByVal pobjUserId As Object, ByVal pstrPath As String, ByVal pstrKey As String)
            Me.New(CType(pconTransaction, DbConnection), pblnZALROROEnabled, pobjUserId)
        End Sub

        ''' <summary>The main window's call: the user database, SQL Server or SQLite as chosen.</summary>
        Public Sub New(ByVal pobjUserDatabase As Object, ByVal pobjOutBoxDatabase As Object, ByVal pblnUseSqlLite As Boolean, ByVal pblnHybridMode As Boolean, ByVal pobjUserId As Object, ByVal pstrPath As String, ByVal pobjSqlLiteDatabase As Object)
            Me.New(TryCast(If(pblnUseSqlLite, pobjSqlLiteDatabase, pobjUserDatabase), DbConnection), True, pobjUserId)
        End Sub

        Private Sub New(ByVal pobjConnection As DbConnection, ByVal pblnZALROROEnabled As Boolean, ByVal pobjUserId As Object)
            mobjConnection = pobjConnection
            mblnZALROROEnabled = pblnZALROROEnabled
            mstrUserId = CStr(pobjUserId)
            Text = "Local database summary"
            ClientSize = New Size(320, 200)
            StartPosition = FormStartPosition.CenterParent
            Controls.Add(lstTables)
            Controls.Add(btnFix)
        End Sub

        ''' <summary>
        ''' Counts the rows of the local tables, hands the flag on and asks for the juniors.
        ''' </summary>
        Public Sub PerformFixClick()
            lstTables.Items.Clear()
            For Each lstrTable As String In {"TBL_ORDER", "TBL_TRADE", "TBL_MARGIN_POSITION"}
                lstTables.Items.Add(lstrTable & ": " & CountRows(lstrTable))
            Next
            RaiseEvent ZALROROSelfChanged(mblnZALROROEnabled)
            RaiseEvent InitializeAdminJuniors()
        End Sub

        Private Function CountRows(ByVal pstrTable As String) As String
            If mobjConnection Is Nothing Then Return "-"
            Try
                If mobjConnection.State <> ConnectionState.Open Then mobjConnection.Open()
                Using lobjCommand As DbCommand = mobjConnection.CreateCommand()
                    lobjCommand.CommandText = "SELECT COUNT(*) FROM " & pstrTable
                    Return CStr(lobjCommand.ExecuteScalar())
                End Using
            Catch ex As Exception
                Logger.WriteLog("frmZALROROSummary " & pstrTable & " : " & ex.Message)
                Return "-"
            End Try
        End Function

        Private Sub btnFix_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFix.Click
            PerformFixClick()
        End Sub

    End Class

End Namespace
