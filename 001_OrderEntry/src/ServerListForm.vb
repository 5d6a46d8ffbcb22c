Imports Infrastructure

''' <summary>
''' A window of the main window's list commands that shows one server list: it asks the servlet it
''' names for its rows and shows them in its list.
''' </summary>
Public Class ServerListForm
    Inherits GUI.cmpForm

    Friend WithEvents ctlList As InheritedList.InheritedList
    Private ReadOnly mstrServlet As String

    Public Sub New(ByVal pstrServlet As String, ByVal pstrTitle As String)
        mstrServlet = pstrServlet
        ctlList = New InheritedList.InheritedList() With {.Dock = DockStyle.Fill}
        Text = pstrTitle
        Name = Me.GetType().Name
        ClientSize = New Size(720, 360)
        Controls.Add(ctlList)
    End Sub

    ''' <summary>
    ''' Asks for the list again, with the names and values of the filter given and the two last
    ''' slots that the request routine fills with the session's key.
    ''' </summary>
    Public Overridable Sub OpenReport(Optional ByVal pstrNames As String() = Nothing, Optional ByVal pstrValues As String() = Nothing)
        Try
            Dim lstrReply As String = GetDataFromServer(mstrServlet, If(pstrNames, New String() {}).Concat({"", ""}).ToArray(), If(pstrValues, New String() {}).Concat({"", ""}).ToArray())
            ctlList.Items.Clear()
            ctlList.SetMessage(lstrReply)
        Catch ex As Exception
            Logger.WriteLog(Name & " : " & ex.Message)
        End Try
    End Sub

    Private Sub ServerListForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        OpenReport()
    End Sub
End Class
