Imports Infrastructure

''' <summary>One client of the signed-in user as the server's user list gives it.</summary>
Public Class ClientMastersInfo
    Public Property USID As String = ""
    Public Property USLoginID As String = ""
    Public Property USBackOfficeID As String = ""
    Public Property FirstName As String = ""
    Public Property LastName As String = ""
    Public Property USstatus As String = ""
    Public Property USType As String = ""
    Public Property USCreatedAt As String = ""

    ''' <summary>The value of the column a UserBean field name stands for.</summary>
    Public Function GetValue(ByVal pstrField As String) As String
        Select Case pstrField
            Case Constants.UserBean.f_Id : Return USID
            Case Constants.UserBean.f_LoginId : Return USLoginID
            Case Constants.UserBean.f_BackOfficeId : Return USBackOfficeID
            Case Constants.UserBean.f_FirstName : Return FirstName
            Case Constants.UserBean.f_LastName : Return LastName
            Case Constants.UserBean.f_Status : Return USstatus
            Case Constants.UserBean.f_Type : Return USType
            Case Constants.UserBean.f_CreatedAt : Return USCreatedAt
        End Select
        Return ""
    End Function
End Class

''' <summary>The client masters of the session, by user id.</summary>
Public Class ClientMastersHash
    Inherits Hashtable
End Class

''' <summary>
''' The client masters of the session: downloaded from the server's user list, kept in memory, and
''' searched and offered as filter choices by the client masters window.
''' </summary>
Public Class ClientMastersController

    Public Shared mobjClientMastersCollection As ClientMastersHash

    Private ReadOnly mlngUserId As Long

    Public Sub New(ByVal plngUserId As Long)
        mlngUserId = plngUserId
    End Sub

    ''' <summary>
    ''' Asks the server for the user list and keeps its rows (the header is record 1, the rows
    ''' start at record 5, as in the program's other lists). Returns the message of a refusal, or
    ''' an empty text.
    ''' </summary>
    Public Function DownloadClientMasters() As String
        Dim lstrReply As String = gobjGetDataForStocks.GetDataFromServer(Constants.UserConstants.URL_LIST_USER, New String() {}, New String() {})
        Dim lobjReply As New RecordSplitter.RecordHelper(lstrReply)
        If lobjReply.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then Return lobjReply.getField(0, 1)
        Dim lobjClients As New ClientMastersHash
        For lintRecord As Integer = 5 To lobjReply.numberOfRecords() - 1
            Dim lobjClient As New ClientMastersInfo With {
                .USID = lobjReply.getFieldByName(lintRecord, Constants.UserBean.f_Id, 1),
                .USLoginID = lobjReply.getFieldByName(lintRecord, Constants.UserBean.f_LoginId, 1),
                .USBackOfficeID = lobjReply.getFieldByName(lintRecord, Constants.UserBean.f_BackOfficeId, 1),
                .FirstName = lobjReply.getFieldByName(lintRecord, Constants.UserBean.f_FirstName, 1),
                .LastName = lobjReply.getFieldByName(lintRecord, Constants.UserBean.f_LastName, 1),
                .USstatus = lobjReply.getFieldByName(lintRecord, Constants.UserBean.f_Status, 1),
                .USType = lobjReply.getFieldByName(lintRecord, Constants.UserBean.f_Type, 1),
                .USCreatedAt = lobjReply.getFieldByName(lintRecord, Constants.UserBean.f_CreatedAt, 1)}
            If String.IsNullOrEmpty(lobjClient.USID) Then Continue For
            lobjClients(lobjClient.USID) = lobjClient
        Next
        mobjClientMastersCollection = lobjClients
        Logger.WriteLog("Client masters of user " & mlngUserId & ": " & lobjClients.Count)
        Return ""
    End Function

    ''' <summary>The clients whose columns contain the texts given; an empty text matches all.</summary>
    Public Shared Function SearchClientMaster(ByVal pstrLoginId As String, ByVal pstrBackOfficeId As String, ByVal pstrFirstName As String, ByVal pstrLastName As String, ByVal pstrStatus As String, ByVal pstrType As String, ByVal pstrCreatedAt As String) As ClientMastersHash
        Dim lobjFound As New ClientMastersHash
        If mobjClientMastersCollection Is Nothing Then Return lobjFound
        For Each lobjClient As ClientMastersInfo In mobjClientMastersCollection.Values
            If Matches(lobjClient.USLoginID, pstrLoginId) AndAlso Matches(lobjClient.USBackOfficeID, pstrBackOfficeId) AndAlso
               Matches(lobjClient.FirstName, pstrFirstName) AndAlso Matches(lobjClient.LastName, pstrLastName) AndAlso
               Matches(lobjClient.USstatus, pstrStatus) AndAlso Matches(lobjClient.USType, pstrType) AndAlso
               Matches(lobjClient.USCreatedAt, pstrCreatedAt) Then lobjFound(lobjClient.USID) = lobjClient
        Next
        Return lobjFound
    End Function

    Private Shared Function Matches(ByVal pstrValue As String, ByVal pstrText As String) As Boolean
        If String.IsNullOrWhiteSpace(pstrText) Then Return True
        Return pstrValue IsNot Nothing AndAlso pstrValue.IndexOf(pstrText.Trim(), StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ''' <summary>The distinct values of one column (a UserBean field name), sorted, as filter choices.</summary>
    Public Shared Function GetColumnDetailsInArray(ByVal pstrField As String) As String()
        Dim lobjValues As New SortedSet(Of String)(StringComparer.OrdinalIgnoreCase)
        If mobjClientMastersCollection IsNot Nothing Then
            For Each lobjClient As ClientMastersInfo In mobjClientMastersCollection.Values
                Dim lstrValue As String = lobjClient.GetValue(pstrField)
                If Not String.IsNullOrEmpty(lstrValue) Then lobjValues.Add(lstrValue)
            Next
        End If
        Return lobjValues.ToArray()
    End Function

End Class

''' <summary>
''' The download of the client masters: a small window that asks the server for the user list
''' when it is shown and tells how many clients came.
''' </summary>
Public Class frmDownloadClientMaster
    Inherits GUI.cmpForm

    Private ReadOnly mlblStatus As New Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Private WithEvents mbtnClose As New Button() With {.Text = "Close", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Download Client Masters"
        Name = "frmDownloadClientMaster"
        ClientSize = New Size(320, 110)
        Controls.Add(mlblStatus)
        Controls.Add(mbtnClose)
    End Sub

    ''' <summary>The session's store of client masters starts empty; the download fills it.</summary>
    Public Shared Sub InitializeSchema()
        ClientMastersController.mobjClientMastersCollection = New ClientMastersHash
    End Sub

    Private Sub frmDownloadClientMaster_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        mlblStatus.Text = "Downloading client masters..."
        Refresh()
        Try
            Dim lstrMessage As String = New ClientMastersController(gobjUtilityLoginDetails.UserId).DownloadClientMasters()
            mlblStatus.Text = If(lstrMessage.Length > 0, lstrMessage, ClientMastersController.mobjClientMastersCollection.Count & " client masters downloaded.")
        Catch ex As Exception
            Logger.WriteLog("frmDownloadClientMaster: " & ex.Message)
            mlblStatus.Text = ex.Message
        End Try
    End Sub

    Private Sub mbtnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtnClose.Click
        Close()
    End Sub

End Class
