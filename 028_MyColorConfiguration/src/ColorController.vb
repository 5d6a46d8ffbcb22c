' Routes color-setting reads and writes to either a SQLite or a SQL Server connection, picked per
' instance by the IsZALRORO flag given to the constructor. The connections and the database
' directory are Shared, so every instance reuses whichever connection was opened first. The
' constructor opens or reopens that connection, then loads the color and form collections. GetInfo
' and GetFormID_FromFormName look entries up in those collections by form name. The edit, delete,
' add and save methods pass the cached collection or a single item to ColorInfo on the active
' connection.
Imports Finisar.SQLite
Public Class ColorController
    Private mlngUserId As Long
    ''' <summary>
    ''' Shared by all instances and opened only once, by the first SQLite-mode constructor with a
    ''' positive user id.
    ''' </summary>
    Private Shared mcnLogin As SQLiteConnection
    Private Shared mObjLocalDB As System.Data.SqlClient.SqlConnection
    Private mobjColorInfoColl As ColorInfoCollection
    Private mobjFormCollection As FormMasterCollection
    Private mIsZALRORO As Boolean
    ''' <summary>
    ''' Shared, so a non-empty path given to any constructor changes the directory that later SQL
    ''' Server openings in the constructor use.
    ''' </summary>
    Private Shared mstrDBDir As String = Constants.General.DatabaseDirectory
    ''' <summary>
    ''' Uses SQL Server when IsZALRORO is True, otherwise SQLite, and loads both collections before
    ''' returning.
    ''' </summary>
    Sub New(ByVal plngUserId As Long, Optional ByVal pstrAppPath As String = "", Optional ByVal IsZALRORO As Boolean = False)
        mlngUserId = plngUserId
        If pstrAppPath.Length > 0 Then
            mstrDBDir = pstrAppPath
        End If
        mIsZALRORO = IsZALRORO
        'Login to the local database
        If Not mIsZALRORO Then
            ' A user id of zero or less opens nothing, so Load then runs on whatever the shared
            ' connection already holds.
            If mcnLogin Is Nothing AndAlso mlngUserId > 0 Then
                Call LocalDbUtility.OpenUserSpecificDatabase(mcnLogin, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            End If
        Else
            If mObjLocalDB Is Nothing AndAlso mlngUserId > 0 Then
                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mObjLocalDB, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False, mstrDBDir)
            ElseIf mObjLocalDB IsNot Nothing Then
                If mObjLocalDB.State <> ConnectionState.Open Then
                    mObjLocalDB.Open()
                End If
            End If
            If mObjLocalDB IsNot Nothing Then
                RemoveHandler mObjLocalDB.StateChange, AddressOf StatusChange
                ' Each instance attaches its own handler to the shared connection, so the
                ' connection is reopened whenever it closes.
                AddHandler mObjLocalDB.StateChange, AddressOf StatusChange
            End If
        End If
        ' Loading runs last so that both collections come from the connection chosen above.
        Call Load()
    End Sub

    ''' <summary>
    ''' Only the Closed state calls Open, and the Open transition this raises does nothing, so the
    ''' handler cannot loop. A missing connection is opened from
    ''' Constants.General.DatabaseDirectory, not from mstrDBDir.
    ''' </summary>
    Private Sub StatusChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        If mObjLocalDB Is Nothing Then

            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mObjLocalDB, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False, Constants.General.DatabaseDirectory)
        Else
            If mObjLocalDB.State = ConnectionState.Closed Then
                mObjLocalDB.Open()
            End If
        End If
    End Sub
    Public Property ColorInfoCollection() As ColorInfoCollection
        Get
            Return mobjColorInfoColl
        End Get
        Set(value As ColorInfoCollection)
            mobjColorInfoColl = value
        End Set
    End Property
    Public Property FormMasterCollection() As FormMasterCollection
        Get
            Return mobjFormCollection
        End Get
        Set(value As FormMasterCollection)
            mobjFormCollection = value
        End Set
    End Property
    ''' <summary>
    ''' Writes the whole cached collection and reloads it from the database on success. On failure
    ''' it falls through to the function's default of False and keeps the cache unchanged.
    ''' </summary>
    Public Function EditInfo() As Boolean
        If Not mIsZALRORO Then
            If ColorInfo.EditInfo(mcnLogin, mobjColorInfoColl) Then
                mobjColorInfoColl = ColorInfo.GetColorInfo(mcnLogin)
                Return True
            End If
        Else
            If ColorInfo.EditInfo(mObjLocalDB, mobjColorInfoColl) Then
                mobjColorInfoColl = ColorInfo.GetColorInfo(mObjLocalDB)
                Return True
            End If
        End If
    End Function
    Public Function EditInfo(ByVal pobjColorInfo As ColorInfo) As Boolean
        If Not mIsZALRORO Then
            Return ColorInfo.EditInfo(mcnLogin, pobjColorInfo)
        Else
            Return ColorInfo.EditInfo(mObjLocalDB, pobjColorInfo)
        End If
    End Function
    Public Function DeleteInfo(ByVal pobjColorInfo As ColorInfo) As Boolean
        If Not mIsZALRORO Then
            Return ColorInfo.DeleteInfo(mcnLogin, pobjColorInfo)
        Else
            Return ColorInfo.DeleteInfo(mObjLocalDB, pobjColorInfo)
        End If
    End Function
    ''' <summary>
    ''' The new item is handed to ColorInfo.AddInfo together with the cached collection held in
    ''' mobjColorInfoColl.
    ''' </summary>
    Public Function AddInfo(ByVal pobjColorInfo As ColorInfo, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If Not mIsZALRORO Then
            Return ColorInfo.AddInfo(mcnLogin, pobjColorInfo, mobjColorInfoColl)
        Else
            Return ColorInfo.AddInfo(mObjLocalDB, pobjColorInfo, mobjColorInfoColl)
        End If
    End Function
    ''' <summary>
    ''' Maps the form name to its id through the form collection, then filters the colors by that
    ''' id. A name missing from the forms gives id 0 and returns Nothing, as does either collection
    ''' being unloaded.
    ''' </summary>
    Public Function GetInfo(ByVal pstrFormName As String) As ColorInfoCollection
        Dim lngFormID As Integer
        If mobjColorInfoColl IsNot Nothing AndAlso mobjFormCollection IsNot Nothing Then
            If mobjFormCollection.ContainsKey(pstrFormName) Then
                lngFormID = mobjFormCollection.Item(pstrFormName).Id
            Else
                lngFormID = 0
            End If
            If lngFormID > 0 Then
                Return (mobjColorInfoColl.GetInfo(lngFormID))
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns 0 when either collection is unloaded or the name is unknown, because lngFormID keeps
    ''' its default value.
    ''' </summary>
    Public Function GetFormID_FromFormName(ByVal pstrFormName As String) As Integer
        Dim lngFormID As Integer
        If mobjColorInfoColl IsNot Nothing AndAlso mobjFormCollection IsNot Nothing Then
            If mobjFormCollection.ContainsKey(pstrFormName) Then
                lngFormID = mobjFormCollection.Item(pstrFormName).Id
            Else
                lngFormID = 0
            End If

        End If
        Return lngFormID
    End Function
    ''' <summary>
    ''' GetInfo needs both collections, so both are refreshed here from the same connection.
    ''' </summary>
    Private Sub Load()
        If Not mIsZALRORO Then
            mobjColorInfoColl = ColorInfo.GetColorInfo(mcnLogin)
            mobjFormCollection = FormMaster.GetForms(mcnLogin)
        Else
            mobjColorInfoColl = ColorInfo.GetColorInfo(mObjLocalDB)
            mobjFormCollection = FormMaster.GetForms(mObjLocalDB)
        End If
    End Sub
    ''' <summary>
    ''' Unlike the parameterless EditInfo, this writes the cached collection without reloading it
    ''' afterwards.
    ''' </summary>
    Public Function SaveInfo() As Boolean
        If Not mIsZALRORO Then
            Return ColorInfo.EditInfo(mcnLogin, mobjColorInfoColl)
        Else
            Return ColorInfo.EditInfo(mObjLocalDB, mobjColorInfoColl)
        End If
    End Function

End Class
