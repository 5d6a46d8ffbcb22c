' Opens a user's SQLite key-mapping database, first copying a default one into the user's numbered
' folder when none exists there. It then loads forms, actions, key mappings and column maps into
' collections and builds two lookup tables from them. The constructor keeps this order because the
' file must exist before it is opened and the tables are built from the filled collections. The
' connection stays open for the object's life, is handed out by GetConnection, and is released by
' CloseAllDatabases.
Imports System
Imports System.IO
Imports System.Collections
Imports Constants
Imports Infrastructure
Imports Finisar.SQLite

Public Class KeyMapController
    Private _plngUserID As Long
    Private _db As SQLiteConnection
    Private _fomrMasterCollection As FormMasterCollection
    Private _actionMasterCollection As ActionMasterCollection
    Private _formKeyMapCollection As FormKeyMappingCollection
    Private _formColumnMapCollection As FormColumnMapCollection

    Private _htForm As Hashtable
    Private _htFormColumn As Hashtable

    Public Sub New(ByVal plngUserID As Long, ByVal pstrApplicationName As String)
        _plngUserID = plngUserID
        CopyKeyMapToNumericalFolder(plngUserID, pstrApplicationName)
        LocalDbUtility.OpenUserSpecificDatabase(_db, _plngUserID, DB_KEYMAPPING, False)
        Init()
    End Sub

    ''' <summary>
    ''' Nothing is copied when the user's database already exists, so earlier edits survive.
    ''' Otherwise the source is folder 1 when the upper-cased application name contains "BO"
    ''' anywhere, such as "MyBoApp" or "ROBOT", and folder 2 for any other name.
    ''' </summary>
    Public Shared Sub CopyKeyMapToNumericalFolder(ByVal plngUserID As Long, ByVal pstrApplicationName As String)

        ' The user id follows DEFAULT_MASTERS_FOLDER directly, so user 7 gets the startup path
        ' plus DEFAULT_MASTERS_FOLDER plus "7".
        If Not Directory.Exists(Application.StartupPath & DEFAULT_MASTERS_FOLDER & plngUserID) Then
            Directory.CreateDirectory(Application.StartupPath & DEFAULT_MASTERS_FOLDER & plngUserID)
        End If

        'Default file will be copied to Numbered Folder based on User
        If Not File.Exists(Application.StartupPath & DEFAULT_MASTERS_FOLDER & plngUserID & "\" & DB_KEYMAPPING & DB_EXTENSION) Then
            If pstrApplicationName.ToUpper.Contains("BO") Then
                File.Copy(Application.StartupPath & DEFAULT_MASTERS_FOLDER & 1 & "\" & DB_DEFAULT_KEY & DB_EXTENSION, Application.StartupPath & DEFAULT_MASTERS_FOLDER & plngUserID & "\" & DB_KEYMAPPING & DB_EXTENSION)
            Else
                File.Copy(Application.StartupPath & DEFAULT_MASTERS_FOLDER & 2 & "\" & DB_DEFAULT_KEY & DB_EXTENSION, Application.StartupPath & DEFAULT_MASTERS_FOLDER & plngUserID & "\" & DB_KEYMAPPING & DB_EXTENSION)
            End If
        End If
    End Sub

    Private Sub Init()
        _fomrMasterCollection = FormMaster.GetForms(_db)
        _actionMasterCollection = ActionMaster.GetActions(_db)
        _formKeyMapCollection = FormKeyMapping.GetFormKeyMapping(_db, 0, False)
        _formColumnMapCollection = FormColumnMap.GetFormColumnMap(_db, 0)

        ' Both builders walk the collections filled above, so they must run after them.
        _htForm = GetFormKeyMappings()
        _htFormColumn = GetFormColumnMappings()
    End Sub

#Region "Properties"

    Public ReadOnly Property FormMasterCollection() As FormMasterCollection
        Get
            Return _fomrMasterCollection
        End Get
    End Property

    Public ReadOnly Property ActionMasterCollection() As ActionMasterCollection
        Get
            Return _actionMasterCollection
        End Get
    End Property

    Public ReadOnly Property FormKeyMappingCollection() As FormKeyMappingCollection
        Get
            Return _formKeyMapCollection
        End Get
    End Property

    Public ReadOnly Property FormColumnMapCollection() As FormColumnMapCollection
        Get
            Return _formColumnMapCollection
        End Get
    End Property

#Region "FormColumnMapping"
    ''' <summary>
    ''' this hash will have form as key and hash having list of formcolumnmap objects
    ''' </summary>
    ''' <returns>hashtable</returns>
    Public ReadOnly Property FormColumnHash() As Hashtable
        Get
            Return _htFormColumn
        End Get
    End Property

#End Region

#Region "Form Keymapping"
    ''' <summary>
    ''' this hash have form name as key and hash having list of Action and ActionMaster as hash
    ''' </summary>
    Public ReadOnly Property FormHash() As Hashtable
        Get
            Return _htForm
        End Get
    End Property

#End Region

#End Region

#Region "Save Methods"

    Public Sub SaveFormKeyMapping(ByVal pobjFormKeyMapping As FormKeyMapping)
        ' Mappings with a FormID of zero or less are ignored without error. Only an edit is ever
        ' issued, and the loaded collections and hashtables are not refreshed.
        If pobjFormKeyMapping.FormID > 0 Then
            FormKeyMapping.EditFormKeyMapping(_db, pobjFormKeyMapping)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Compares form names case-insensitively, trimming only the argument. Returns the first
    ''' mapping of a matching form that has this key data, or Nothing.
    ''' </summary>
    Public Function GetFormKeyCombination(ByVal pstrFormName As String, ByVal pintKeyData As Integer) As FormKeyMapping
        For Each myForm As FormMaster In _fomrMasterCollection.Values
            If myForm.Name.ToString().ToUpper() = pstrFormName.Trim().ToUpper() Then
                For Each myFormKeys As FormKeyMapping In Me.FormKeyMappingCollection
                    If myFormKeys.FormID = myForm.ID Then
                        If myFormKeys.KeyData = pintKeyData Then
                            Return myFormKeys
                        End If
                    End If
                Next
            End If
        Next
        Return Nothing
    End Function

    Public Sub CloseAllDatabases()

        Try
            _db.Close()
        Catch ex As Exception
            Logger.WriteLog("Unable to close keymapping db")
        End Try

    End Sub

    Public Function [GetConnection]() As SQLiteConnection
        Return _db
    End Function

#Region "Helper Methods"

    ''' <summary>
    ''' Builds a table from form name to a table from key data to ActionMaster. Actions are the
    ''' outer loop, so when two mappings of one form share key data, the action earlier in the
    ''' action collection wins. Every form gets an entry, possibly empty, keyed by its name as
    ''' stored.
    ''' </summary>
    Private Function GetFormKeyMappings() As Hashtable
        Dim objFormsActionMapping As New Hashtable
        For Each objForm As FormMaster In _fomrMasterCollection.Values
            Dim objActionMapping As New Hashtable
            For Each objAction As ActionMaster In _actionMasterCollection
                For Each objFormKeyMapping As FormKeyMapping In _formKeyMapCollection
                    If objFormKeyMapping.FormID = objForm.ID AndAlso objFormKeyMapping.ActionCode = objAction.ActionID Then
                        If Not objActionMapping.Contains(objFormKeyMapping.KeyData) Then
                            objActionMapping.Add(objFormKeyMapping.KeyData, objAction)
                        End If
                    End If
                Next
            Next
            objFormsActionMapping.Add(objForm.Name, objActionMapping)
        Next
        Return objFormsActionMapping
    End Function

    ''' <summary>
    ''' Builds a table from upper-cased form name to a table from upper-cased common column name to
    ''' FormColumnMap. For example, form "Orders" with column "Symbol" is stored under "ORDERS" and
    ''' then "SYMBOL". A second column with the same upper-cased name on one form makes Add throw.
    ''' </summary>
    Private Function GetFormColumnMappings() As Hashtable
        Dim objColumnMapping As New Hashtable
        Dim objAlreadyMappedKeys As Hashtable
        For Each objColumn As FormColumnMap In _formColumnMapCollection
            Dim objForm As FormMaster = _fomrMasterCollection(Integer.Parse(objColumn.FormId.ToString))
            ' Hashtable returns Nothing for a missing key, so the first column seen for each form
            ' creates and registers that form's inner table.
            objAlreadyMappedKeys = CType(objColumnMapping.Item(objForm.Name.ToUpper()), Hashtable)
            If objAlreadyMappedKeys Is Nothing Then
                objAlreadyMappedKeys = New Hashtable
                objColumnMapping.Add(objForm.Name.ToUpper(), objAlreadyMappedKeys)
            End If
            objAlreadyMappedKeys.Add(objColumn.CommonColumnName.ToUpper(), objColumn)
        Next
        Return objColumnMapping
    End Function

#End Region

End Class
