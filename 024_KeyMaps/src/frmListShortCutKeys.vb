' Shows which shortcut key is bound to each action of each form in a list view. On load,
' single-user mode reads the current user's key-mapping database into rows of form, action and
' key, with a blank row between forms. Compare mode reads one database per KeyMaaping value. Each
' later database's key is added as another column on the row with the same form name and action,
' and the row turns orange where that key differs from the first database's key; the user's own
' keys are then added the same way. Every reader opens its database into the shared _db field and
' closes and clears it in its Finally block, so only one connection is open at a time.
Imports Infrastructure
Imports Constants
Imports CommonDialog
Imports Finisar.SQLite

Public Class frmListShortCutKeys

#Region "Init Template"

    Private Const Position As String = "3~"
    Private Const SortH As String = "1|"
    ''' <summary>
    ''' Each template string ends a section with "~" and separates per-column entries with "|",
    ''' giving three columns here. Populate appends one extra entry per compared database to the
    ''' header, column and width strings.
    ''' </summary>
    Private Const Headers As String = "Active Form|Action|ShortCut Key~"
    Private Const Columns As String = "SLAO|SLAO|SLAO~"
    Private Const Width As String = "200|300|100~"
    Private Const TabOrders As String = "1|2|3~"

#End Region

#Region "Fields"

    ''' <summary>
    ''' Shared across every instance and copied into txtTip when a form loads, so it must be set
    ''' before the form is shown.
    ''' </summary>
    Public Shared Tip As String = ""

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        ' Defaults to single-user mode. A caller switches to compare mode by setting IsCompare
        ' before the form loads, since Form_Loaded reads it only once.
        IsCompare = False
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    Private _subFirstLevelMaxValue As Hashtable
    Private _UserId As Long
    Private _db As SQLiteConnection

    Private _isCompare As Boolean
#End Region

#Region "Properties"

    Public Property IsCompare() As Boolean
        Get
            Return _isCompare
        End Get
        Set(ByVal Value As Boolean)
            _isCompare = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The id selects the user database read by PopulateSingleUser and BindUserSpecificKey; the
    ''' parameterless constructor leaves it at zero.
    ''' </summary>
    Public Sub New(ByVal plngUserId As Long)
        Me.New()
        _UserId = plngUserId
    End Sub

    Private Sub Form_Loaded(ByVal CmpForm As Object, ByVal e As System.EventArgs) Handles Me.Load

        txtTip.Text = Tip
        txtTip.BackColor = BackColor

        If IsCompare Then
            Populate()
        Else
            PopulateSingleUser()
        End If
    End Sub

#Region "Populate List"
    Private Sub PopulateSingleUser()

        LocalDbUtility.OpenUserSpecificDatabase(_db, _UserId, DB_KEYMAPPING, False)


        If _db Is Nothing = False Then

            Dim objReader As SQLiteDataReader = Nothing
            Dim objCommand As SQLiteCommand
            Dim strSql As String
            Try


                ctlInheritedList.SetMessage("Loading Data...")

                Dim FormName As String = ""
                Dim formvalaue As Short = 0

                ' The list is cleared only when it holds exactly one item; with more items, the
                ' new rows are appended after them.
                If ctlInheritedList.Items.Count = 1 Then
                    ctlInheritedList.Items(0).Remove()
                End If

                objCommand = _db.CreateCommand
                strSql = "SELECT  distinct fm.formname as FormName,keyMapping.ActionCode," &
                " am.actiondescription as ACTIONDESC," & _
                " keymapping.ShortCutKeyName As KeyChar  FROM  keymapping" &
                " Inner Join ActionMaster as am on am.ActionId=keyMapping.ActionCode" &
                " Inner Join FormMaster as fm on fm.FormID=keyMapping.FormID"

                ' Sorting by form name keeps each form's rows together, which the separator logic
                ' below depends on.
                strSql &= " Order By formName desc,ActionCode asc"
                objCommand.CommandText = strSql
                objReader = objCommand.ExecuteReader()

                If objReader Is Nothing = False Then
                    While objReader.Read()

                        Dim strFormName As String = CStr(objReader.Item("FormName"))
                        ' formvalaue stays 0 until the first form is seen, so no blank row comes
                        ' before the first group. For forms read as B, B, A, the rows are B, B,
                        ' blank, A.
                        If FormName <> strFormName Then
                            FormName = strFormName
                            'Line column for every new form 
                            If formvalaue <> 0 Then
                                ctlInheritedList.Items.Add("")
                            End If
                            formvalaue = 1
                        End If
                        Dim strAction As String = CStr(objReader.Item("ACTIONDESC"))
                        strAction = strAction.Trim()

                        ' A NULL key is shown as an empty cell, and any "Control" in the key name
                        ' is shortened to "Ctrl".
                        Dim strKey As String = CStr(IIf(objReader.Item("KeyChar") Is System.DBNull.Value, "", objReader.Item("KeyChar")))
                        strKey = strKey.Replace("Control", "Ctrl")


                        ' The form name is the item text, and the action and key become the next
                        ' two sub-items, filling the three header columns.
                        ctlInheritedList.Items.Add(strFormName)
                        ctlInheritedList.Items.Item(ctlInheritedList.Items.Count - 1).SubItems.AddRange(New String() {strAction, strKey})

                    End While ' Loop

                End If

            Catch objException As Exception
                MyMessage.Show(objException.Message.ToString, "", enumErrLogLevel.Error, CustomDialogIcons.Warning)
            Finally
                If objReader IsNot Nothing Then
                    While objReader.Read()
                    End While ' Loop
                    objReader.Close()
                End If
                objCommand = Nothing
                objReader = Nothing
                _db.Close()
                _db = Nothing
            End Try
        End If
    End Sub
#End Region

    Private Sub Populate()
        ' One database is compared per KeyMaaping value, in the order Enum.GetValues returns them.
        Dim arr As KeyMaaping() = CType([Enum].GetValues(GetType(KeyMaaping)), KeyMaaping())

        Dim _Heads As String = Headers
        Dim _columns As String = Columns
        ' The loop below runs arr.Length + 1 times. With two enum values, it turns the templates
        ' into "Active Form|Action|ShortCut Key~|||~", "SLAO|SLAO|SLAO~N/A|N/A|N/A~" and
        ' "200|300|100~N/A|N/A|3|4|5|~".
        Dim _Width As String = Width & "N/A|" & "N/A|"
        For i As Integer = 0 To arr.Length

            _Heads += "|"
            If i = arr.Length Then
                _columns += "N/A"
            Else
                _columns += "N/A|"
            End If

            _Width += CStr(i + 3) & "|"

        Next

        _Heads &= "~"
        _columns &= "~"
        _Width &= "~"
        Dim arrCount = arr.Length - 1
        ' The first value (i = 0) builds the rows; every later value only adds a column to
        ' existing rows.
        For i As Integer = 0 To arrCount
            If i = 0 Then
                ' The database name is DB_KEYMAPPING and DB_EXTENSION followed by CStr of the enum
                ' value, so each value names its own file.
                LocalDbUtility.OpenDatabase(_db, DB_KEYMAPPING & DB_EXTENSION & CStr(arr(i)), False)
                If _db Is Nothing = False Then
                    Dim objReader As SQLiteDataReader = Nothing
                    Dim objCommand As SQLiteCommand
                    Dim strSql As String
                    Try
                        Dim CombinedSegments As String = "Combine All Segments of [ " & String.Join("|", arr) & " ] for " & "[ " & [Text] & " ] Active"
                        ' Three base columns plus one per enum value, for example 5 with two
                        ' values. This count and the layout strings are passed to SetMessage
                        ' joined by "~".
                        Dim index = 3 + arr.Length

                        ctlInheritedList.SetMessage("Widths Set According To Col Index : " & CStr(index) & "~" & CombinedSegments & "~" & _Heads & _columns & _Width)

                        Dim FormName As String = ""

                        Dim formvalaue As Short = 0


                        If ctlInheritedList.Items.Count() = 1 Then
                            ctlInheritedList.Items(0).Remove()
                        End If

                        objCommand = _db.CreateCommand
                        strSql = "SELECT  distinct fm.formname as FormName,keyMapping.ActionCode," &
                        " am.actiondescription as ACTIONDESC," & _
                        " keymapping.ShortCutKeyName As KeyChar  FROM  keymapping" &
                        " Inner Join ActionMaster as am on am.ActionId=keyMapping.ActionCode" &
                        " Inner Join FormMaster as fm on fm.FormID=keyMapping.FormID"

                        strSql &= " Order By formName desc,ActionCode asc"
                        objCommand.CommandText = strSql
                        objReader = objCommand.ExecuteReader()

                        If objReader Is Nothing = False Then
                            While objReader.Read()

                                Dim strFormName As String = CStr(objReader.Item("FormName"))
                                If FormName <> strFormName Then
                                    FormName = strFormName
                                    'Line column for every new form 
                                    If formvalaue <> 0 Then
                                        ctlInheritedList.Items.Add("")
                                    End If
                                    formvalaue = 1
                                End If
                                Dim strAction As String = CStr(objReader.Item("ACTIONDESC"))
                                strAction = strAction.Trim()

                                Dim strKey As String = CStr(objReader.Item("KeyChar"))
                                strKey = strKey.Replace("Control", "Ctrl")

                                ctlInheritedList.Items.Add(strFormName)
                                ' Name lets Items.Find locate this row later by form name, and Tag
                                ' keeps the trimmed action so later databases can match the same
                                ' action. Separator rows get neither, so they are never matched.
                                ctlInheritedList.Items.Item(ctlInheritedList.Items.Count - 1).Name = strFormName
                                ctlInheritedList.Items.Item(ctlInheritedList.Items.Count - 1).Tag = strAction
                                ctlInheritedList.Items.Item(ctlInheritedList.Items.Count - 1).SubItems.AddRange(New String() {strAction, strKey})

                            End While ' Loop

                        End If


                    Catch objException As Exception
                        MyMessage.Show(objException.Message.ToString(), "", enumErrLogLevel.Error, CustomDialogIcons.Warning)
                    Finally
                        objCommand = Nothing
                        If objReader IsNot Nothing Then objReader.Close()
                        objReader = Nothing
                        _db.Close()
                        _db = Nothing
                    End Try
                End If


            Else


                LocalDbUtility.OpenDatabase(_db, DB_KEYMAPPING & DB_EXTENSION & CStr(arr(i)), False)

                If _db Is Nothing = False Then
                    Dim objReader As SQLiteDataReader = Nothing
                    Dim objCommand As SQLiteCommand
                    Dim strSql As String
                    Try

                        objCommand = _db.CreateCommand
                        strSql = "SELECT  distinct fm.formname as FormName,keyMapping.ActionCode," &
                        " am.actiondescription as ACTIONDESC," & _
                        " keymapping.ShortCutKeyName As KeyChar  FROM  keymapping" &
                        " Inner Join ActionMaster as am on am.ActionId=keyMapping.ActionCode" &
                        " Inner Join FormMaster as fm on fm.FormID=keyMapping.FormID"

                        strSql &= " Order By formName desc,ActionCode asc"
                        objCommand.CommandText = strSql
                        objReader = objCommand.ExecuteReader()

                        If objReader Is Nothing = False Then
                            While objReader.Read()

                                Dim strCode As String = CStr(objReader.Item("FormName"))
                                Dim strAction As String = CStr(objReader.Item("ACTIONDESC"))
                                strAction = strAction.Trim()
                                Dim strKey As String = CStr(objReader.Item("KeyChar"))
                                strKey = strKey.Replace("Control", "Ctrl")

                                ' Items.Find matches on each item's Name, here the form name, and
                                ' with False it does not search sub-items, so every row of that
                                ' form is returned.
                                Dim lvi() As ListViewItem = ctlInheritedList.Items.Find(strCode, False)
                                For Each row As ListViewItem In lvi
                                    ' Rows whose Tag is the text N/A or LOC_VALUE wrapped in quote
                                    ' characters are not compared; they repeat their own
                                    ' first-database key into the new column.
                                    If Not (row.Tag = ControlChars.Quote & "N/A" & ControlChars.Quote OrElse row.Tag = ControlChars.Quote & "LOC_VALUE" & ControlChars.Quote) Then

                                        ' Only the row with the same action takes this database's
                                        ' key. SubItems(2) holds the first database's key, since
                                        ' sub-item 0 is the form name and 1 is the action. If it
                                        ' was "Ctrl+S" and this database has "F2", the row turns
                                        ' orange.
                                        If row.Tag = strAction Then
                                            row.SubItems.Add(strKey)
                                            If Not row.SubItems(2).Text = strKey Then
                                                row.BackColor = Color.Orange
                                            End If

                                        End If

                                    Else
                                        row.SubItems.Add(row.SubItems(2).Text)
                                    End If
                                Next

                            End While ' Loop
                            ' Pads every row that got no key from this database, so after database
                            ' i each tagged row has at least 3 + i sub-items and later columns
                            ' stay aligned. Blank separator rows have no Tag and are skipped.
                            For Each row As ListViewItem In ctlInheritedList.Items
                                If row.Tag IsNot Nothing AndAlso row.SubItems.Count < 3 + i Then
                                    row.SubItems.Add("")
                                End If
                            Next
                        End If

                    Catch objException As Exception
                        MyMessage.Show(objException.Message.ToString(), "", enumErrLogLevel.Error, CustomDialogIcons.Warning)
                    Finally
                        objCommand = Nothing
                        If objReader IsNot Nothing Then objReader.Close()
                        objReader = Nothing
                        _db.Close()
                        _db = Nothing
                    End Try
                End If

                ' The user's own keys are added once, after the last enum database. This check
                ' sits in the later-value branch, so with a single enum value they are not added.
                If i = arr.Length - 1 Then

                    BindUserSpecificKey()
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Appends the current user's keys as a final column, matching rows by form name and action as
    ''' the compare loop does. Rows with no match in the user's database get no extra cell, since
    ''' there is no padding pass here.
    ''' </summary>
    Private Sub BindUserSpecificKey()
        LocalDbUtility.OpenUserSpecificDatabase(_db, _UserId, DB_KEYMAPPING, False)

        If _db Is Nothing = False Then

            Dim objReader As SQLiteDataReader = Nothing
            Dim objCommand As SQLiteCommand
            Dim strSql As String
            Try
                objCommand = _db.CreateCommand
                strSql = "SELECT  distinct fm.formname as FormName,keyMapping.ActionCode," &
                " am.actiondescription as ACTIONDESC," & _
                " keymapping.ShortCutKeyName As KeyChar  FROM  keymapping" &
                " Inner Join ActionMaster as am on am.ActionId=keyMapping.ActionCode" &
                " Inner Join FormMaster as fm on fm.FormID=keyMapping.FormID"

                strSql &= " Order by keymapping.ActionCode asc"
                objCommand.CommandText = strSql
                objReader = objCommand.ExecuteReader()

                If objReader Is Nothing = False Then
                    While objReader.Read()

                        ' Holds the form name, because Populate gave each row the form name as its
                        ' Name key.
                        Dim strActionCode As String = CStr(objReader.Item("FormName"))
                        Dim strAction As String = CStr(objReader.Item("ACTIONDESC"))
                        strAction = strAction.Trim()

                        ' A NULL key becomes an empty cell here, and "Control" in a key name is
                        ' shown as "Ctrl".
                        Dim strKey As String = CStr(IIf(objReader.Item("KeyChar") Is System.DBNull.Value, "", objReader.Item("KeyChar")))
                        strKey = strKey.Replace("Control", "Ctrl")

                        Dim lvi() As ListViewItem = ctlInheritedList.Items.Find(strActionCode, False)
                        For Each row As ListViewItem In lvi
                            If Not (row.Tag = ControlChars.Quote & "N/A" & ControlChars.Quote OrElse row.Tag = ControlChars.Quote & "LOC_VALUE" & ControlChars.Quote) Then

                                If row.Tag = strAction Then
                                    row.SubItems.Add(strKey)
                                    ' Orange again marks a user key that differs from the first
                                    ' database's key in SubItems(2).
                                    If Not row.SubItems(2).Text = strKey Then
                                        row.BackColor = Color.Orange
                                    End If
                                End If

                            Else
                                row.SubItems.Add(row.SubItems(2).Text)
                            End If
                        Next

                    End While ' Loop

                End If

            Catch objException As Exception
                MyMessage.Show(objException.Message.ToString, "", enumErrLogLevel.Error, CustomDialogIcons.Warning)
            Finally
                objCommand = Nothing
                If objReader IsNot Nothing Then objReader.Close()
                objReader = Nothing
                _db.Close()
                _db = Nothing
            End Try
        End If
    End Sub


End Class
