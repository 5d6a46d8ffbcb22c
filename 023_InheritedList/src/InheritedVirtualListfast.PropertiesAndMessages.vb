#Region "Imports"

Imports Constants
Imports DataForStocks
Imports Infrastructure

#End Region

Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

#Region "Declarations"

	Dim parentForm As Form
	Dim _screenID As String

    Private _UserId As Long
    Private _fetchFromSQLServer As Boolean
    Dim _GetConectionFromZALRORO As DataForStocks.GetDataForStocks
    Private _iToIndex As Integer
    Private _iMxRecordsInListBox As Integer
    ' Column Width - as stored in the DB.
    Private _columnsItems() As ColumnDetail
    Private _autoAdjustSize As Boolean
    Private _iFromIndex As Integer

    Private _allowTextFileSaveOption As Boolean
    Private _disableRightClick As Boolean
    Private _title As String
    Private _controlIndex As Short

    Private _connSQ As System.Data.SqlClient.SqlConnection
    Dim _sQLServerConnectionD As System.Data.SqlClient.SqlConnection

    Private _showSaveSettings As Boolean
    Private _showSelectColumns As Boolean
    Private _showGetColumnsWidth As Boolean
    Private _showSaveToTextFile As Boolean
    Private _saveCheckBoxColumn As Boolean
    Private _totalsAreIncluded As Boolean
    Private _rowIndexOfTotals As Int32

    Private Shared _Font As Font

    Private _actualColumnHeaders(4) As String

    Private lock As Object

    Private _preventFlickering As Boolean
    Private _itemTo As System.Windows.Forms.ListViewItem
    Private _itemFrom As System.Windows.Forms.ListViewItem

    Private _isfreezedFromColumnChooser As Boolean

    Dim _screenFieldsArray As LocalDb.Screen
    Dim _screenFieldsArraySS As LocalDb.ScreenSQL

    Private _conOleDb As Finisar.SQLite.SQLiteConnection

    ''' <summary>
    ''' This is the Data base connection used to Write any values into the databse.
    ''' </summary>
    ''' <remarks></remarks>
    Private _conOleDbD As Finisar.SQLite.SQLiteConnection

    ''' <summary>
    ''' This is the screen fields array collection for the given screen id
    ''' the array list contains the screen field object which in turn contains the header name
    ''' in turn used to get the columnname vs column header name.
    ''' </summary>
    ''' <remarks></remarks>
    Private _screensArray As ArrayList

    Private _columnHeaderToColumnNameDictionary As Hashtable

#End Region

    Private Property IsColumnSettingChanged As Boolean

#Region "Font and Colors"
    Property MaxID As Long
    Property MaxIdColumnIndex As Integer
    Property MaxIdColumnName As String

    Private Sub Init()
        Me._GetConectionFromZALRORO = DataForStocks.GetDataForStocks.GetInstance
        Me._UserId = Me._GetConectionFromZALRORO.UserId
        lock = New Object
		' Removing first keeps a single subscription if Init runs more than once.
		RemoveHandler FontSettingsChanged, AddressOf _Font_Settings_Changed
		AddHandler FontSettingsChanged, AddressOf _Font_Settings_Changed

    End Sub

	Public Sub OwnerForm(ByRef pobjOwnerForm As Form)
		parentForm = pobjOwnerForm

    End Sub

#End Region

    Property stopFlicker() As Boolean
        Get
            Return _preventFlickering
        End Get
        Set(ByVal Value As Boolean)
            _preventFlickering = Value
        End Set
    End Property

    Public WriteOnly Property ItemToFreeze() As System.Windows.Forms.ListViewItem
        Set(ByVal Value As System.Windows.Forms.ListViewItem)
            _itemTo = Value
        End Set
    End Property

    Public WriteOnly Property LastItemToFreeze() As System.Windows.Forms.ListViewItem
        Set(ByVal Value As System.Windows.Forms.ListViewItem)
            _itemFrom = Value
        End Set
    End Property

	Public Property ShowContextMenu As Boolean

    Private Sub _Font_Settings_Changed()
        MyBase.Font = _Font
    End Sub

    ''' <summary>
    ''' The font is shared by all lists. Setting it to Nothing is ignored; otherwise every list
    ''' whose Init ran picks up the new font through FontSettingsChanged.
    ''' </summary>
    Public Shared Property ListViewFont() As Font
        Get
            Return _Font
        End Get
        Set(ByVal Value As Font)

			If value Is Nothing Then Return
			_Font = Value

			RaiseEvent FontSettingsChanged()
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores Value, so every list always shows the shared font. The first assignment
    ''' creates an 11-pixel default from MyColorConfig.FontName. It raises no event, so other lists
    ''' keep their font until their own Font is set or ListViewFont changes.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            If _Font Is Nothing Then
                _Font = New Font(MyColorConfig.FontName, CType(11, Single), FontStyle.Regular, GraphicsUnit.Pixel, CType(0, Byte))
            End If

            MyBase.Font = _Font
        End Set
    End Property

    ''' <summary>
    ''' These setters ignore Value: HideSelection and HoverSelection stay False and FullRowSelect
    ''' stays True.
    ''' </summary>
    Public Shadows Property HideSelection As Boolean
        Get
            Return MyBase.HideSelection
        End Get
        Set(ByVal Value As Boolean)
            MyBase.HideSelection = False
        End Set
    End Property

	Public Property SaveCheckBoxColumn As Boolean
		Get
			Return _saveCheckBoxColumn
		End Get
		Set(ByVal Value As Boolean)
			_saveCheckBoxColumn = Value
		End Set
	End Property

    Public Shadows Property HoverSelection As Boolean
        Get
            Return MyBase.HoverSelection
        End Get
        Set(ByVal Value As Boolean)
            MyBase.HoverSelection = False
        End Set
    End Property

    Public Shadows Property FullRowSelect As Boolean
        Get
            Return MyBase.FullRowSelect
        End Get
        Set(ByVal Value As Boolean)
            MyBase.FullRowSelect = True
        End Set
    End Property

    Public Sub DecrementRecordCount()
        _iMxRecordsInListBox -= 1

    End Sub

    ''' <summary>
    ''' New ListViewItems are built from the model objects, so changes to the returned items do not
    ''' reach the list.
    ''' </summary>
    Public Shadows ReadOnly Property CheckedItems() As ArrayList
        Get
            Dim objToReturn As New ArrayList
            Dim obj As Object

            For Each obj In Me.CheckedObjects
                objToReturn.Add(GetLstViewItemFromObject(obj))
            Next
            Return objToReturn
        End Get
    End Property

    Public Shadows ReadOnly Property SelectedItems() As ArrayList
        Get
            Dim temp As ArrayList = New ArrayList
            Dim obj As Object
            For Each obj In Me.SelectedObjects
                temp.Add(GetLstViewItemFromObject(obj))
            Next
            Return temp

        End Get
    End Property

    ''' <summary>
    ''' This reads public fields named MyColorConfig.Fieldmessage plus 0, 1, 2 and so on, up to the
    ''' field count minus one. A model with three public fields needs suffixes 0 to 2. A missing
    ''' name makes GetField return Nothing and the read fail.
    ''' </summary>
    Private Function GetLstViewItemFromObject(ByVal poj As Object) As ListViewItem
        Dim lstvw As ListViewItem
        Dim valueArr(poj.getType().GetFields().Length - 1) As String
        Dim intICnt As Integer

        For intICnt = 0 To poj.getType().GetFields().Length - 1
            valueArr(intICnt) = CType(poj.getType().GetField(MyColorConfig.Fieldmessage + CStr(intICnt)).GetValue(poj), String)
        Next
        lstvw = New ListViewItem(valueArr, 0) 'on first item

        Return lstvw
    End Function

    Public Property ScreenId() As String
        Get
            Return _screenID
        End Get
        Set(ByVal Value As String)
            _screenID = Value
        End Set
    End Property

    Property FetchNSaveToZALRORO() As Boolean
        Get
            Return _fetchFromSQLServer
        End Get
        Set(ByVal Value As Boolean)
            _fetchFromSQLServer = Value
        End Set
    End Property
    Public Property AutoAdjustSize() As Boolean
        Get
            Return _autoAdjustSize
        End Get
        Set(ByVal Value As Boolean)
            _autoAdjustSize = Value
        End Set
    End Property

	Property AllowTextFileSaveOption() As Boolean
		Get
			Return _allowTextFileSaveOption
		End Get
		Set(ByVal Value As Boolean)
			_allowTextFileSaveOption = Value

			' This also shows or hides the save-to-text menu item.
			mntSaveToTextFile.Visible = Value
		End Set
	End Property

    Public Property DisableRightClick() As Boolean
        Get
            Return _disableRightClick
        End Get
        Set(ByVal Value As Boolean)
            _disableRightClick = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal Value As String)
            _title = Value
        End Set
    End Property

    Property ControlIndex() As Short
        Get
            Return _controlIndex
        End Get
        Set(ByVal Value As Short)
            _controlIndex = Value
        End Set
    End Property

	Property ShowSaveSettings As Boolean
		Get
			Return _showSaveSettings
		End Get
		Set(ByVal Value As Boolean)
			_showSaveSettings = Value
		End Set
	End Property

	Property ShowSelectColumns As Boolean
		Get
			Return _showSelectColumns
		End Get
		Set(ByVal Value As Boolean)
			_showSelectColumns = Value
		End Set
	End Property

	Property ShowGetColumnsWidth As Boolean
		Get
			Return _showGetColumnsWidth
		End Get
		Set(ByVal Value As Boolean)
			_showGetColumnsWidth = Value
		End Set
	End Property

	Property ShowSaveToTextFile As Boolean
		Get
			Return _showSaveToTextFile
		End Get
		Set(ByVal Value As Boolean)
			_showSaveToTextFile = Value
		End Set
	End Property

	Public Property TotalIncluded() As Boolean
		Get
			Return _totalsAreIncluded
		End Get
		Set(ByVal Value As Boolean)
			_totalsAreIncluded = Value
			' This is kept in step with the base flag, so the base class and this class agree on
			' whether the last row is a total.
			MyBase.IsTotalIncluded = Value
		End Set
	End Property

	Property RowIndexOfTotals As Int32
		Get
			Return _rowIndexOfTotals
		End Get
		Set(ByVal Value As Int32)
			_rowIndexOfTotals = Value
		End Set
	End Property

#Region "Message"

	Sub SetMessage(pData As String)
		Dim recordHelper As New RecordSplitter.RecordHelper(pData)
		SetMessage(recordHelper)
	End Sub

    Sub SetMessage(pData As RecordSplitter.RecordHelper)
        ' Init must have run first, because it creates lock and SyncLock on Nothing throws. Every
        ' message update on this instance is serialized on that lock.
        SyncLock (lock)
            Dim stopWatch As New Stopwatch()
            stopWatch.Start()
            Try
                ' The Finally always ends the update and resumes layout, so an exception that is
                ' caught and logged never leaves drawing suspended.
                SuspendLayout()
                BeginUpdate()

                ' Array.Copy needs both arrays to hold at least five elements. If it throws, the
                ' catch below logs it and the previous rows stay, because ClearObjects has not run
                ' yet.
                Array.Copy(pData.getColumnHeader(), _actualColumnHeaders, 5)
                SaveColumnHeaders(pData)

                MaxID = 0
                ResetColumnHeaders()
                Me.ClearObjects()

                ' Rows start at index 5, and record 1 is passed to EvaluateExpression with every
                ' row. With five or fewer records, or a first row shorter than record 1, nothing
                ' is added and the list stays empty after ClearObjects.
                If (pData.records.Length > 5 AndAlso pData.records(5).Length >= pData.records(1).Length) Then
                    Dim objectList As New ArrayList() 'initialize it here to avoid bad state access when SetObjects happens

                    ' here it is a calculation based column
                    MyBase.InitializeCache()
					' The volume profile loop stops at the second-to-last record, so the last
					' record is never shown. With 10 records, rows 5 to 8 are evaluated and record
					' 9 is left out.
					If (Me.Name = CommonConstants.VOLPROFILE) Then

                        ' there is a problem when totals are happened and the last record is removed randomly.
                        For intColCounter As Integer = 5 To pData.records.Length - 2
                            Dim cellValue As Object = Nothing
                            If _totalsAreIncluded AndAlso intColCounter = pData.records.Length - 1 Then
                                ' the last record will be the total record(for total you cannot use sum,because the sum of sums is necessary).
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 2, True, True)
                            Else
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 1)
                            End If

                            ' A row for which EvaluateExpression returns Nothing is skipped, so
                            ' the list can hold fewer objects than there are rows.
                            If Not cellValue Is Nothing Then
                                objectList.Add(cellValue)
                            End If
                        Next
                    ElseIf (Me.Name = CommonConstants.OHLC) Then
                        Dim len As Integer = pData.records.Length

                        ' A trailing OHLC_TOTAL record is left out by ending the loop one row
                        ' earlier. With 10 records, rows 5 to 8 are shown when record 9 is the
                        ' total row, and rows 5 to 9 otherwise.
                        If pData.getRecord(pData.records.Length - 1)(0).ToString = CommonConstants.OHLC_TOTAL Then
                            len = len - 2
                        Else
                            len = len - 1
                        End If

                        For intColCounter As Integer = 5 To len
                            Dim cellValue As Object = Nothing
                            If _totalsAreIncluded AndAlso intColCounter = pData.records.Length - 1 Then
                                ' the last record will be the total record(for total you cannot use sum,because the sum of sums is necessary).
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 2, True, True)
                            Else
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 1)
                            End If

                            If Not cellValue Is Nothing Then
                                objectList.Add(cellValue)
                            End If
                        Next

                    ElseIf (Me.Name = CommonConstants.VOLPROFILEALL) Then

                        ' there is a problem when totals are happened and the last record is removed randomly.
                        For intColCounter As Integer = 5 To pData.records.Length - 2
                            ' This loop has the same bounds as the volume profile case, so the
                            ' last record is never evaluated.
                            Dim cellValue As Object = Nothing
                            If _totalsAreIncluded AndAlso intColCounter = pData.records.Length - 1 Then
                                ' the last record will be the total record(for total you cannot use sum,because the sum of sums is necessary).
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 2, True, True)
                            Else
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 1)
                            End If

                            If Not cellValue Is Nothing Then
                                objectList.Add(cellValue)
                            End If
                        Next
                    ElseIf (Me.Name = CommonConstants.SECTORLIST) Then

                        ' there is a problem when totals are happened and the last record is removed randomly.
                        For intColCounter As Integer = 5 To pData.records.Length - 3
                            ' This loop stops three short of the end, so the last two records are
                            ' never shown. With 10 records, only rows 5 to 7 are evaluated.
                            Dim cellValue As Object = Nothing
                            If _totalsAreIncluded AndAlso intColCounter = pData.records.Length - 1 Then
                                ' the last record will be the total record(for total you cannot use sum,because the sum of sums is necessary).
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 2, True, True)
                            Else
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 1)
                            End If

                            If Not cellValue Is Nothing Then
                                objectList.Add(cellValue)
                            End If
                        Next

                    Else

                        ' This branch covers every row from 5 to the last. With totals on, the
                        ' last row goes through the totals evaluation instead of the per-row one.
                        For intColCounter As Integer = 5 To pData.records.Length - 1
                            Dim cellValue As Object = Nothing
                            If _totalsAreIncluded AndAlso intColCounter = pData.records.Length - 1 Then
                                ' the last record will be the total record(for total you cannot use sum,because the sum of sums is necessary).
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 2, True, True)
                            Else
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 1)
                            End If

                            If Not cellValue Is Nothing Then
                                objectList.Add(cellValue)
                            End If
                        Next
                    End If

                    Me.SetObjects(objectList) 'pass the copy of the of the objects to the listview 
                    objectList.Clear() 'clear the original list to make sure that it is not referenced downstream(in ListView)
                    objectList = Nothing 'make sure orignal list should not be used.
                    ClearCache()
                    ' With groups shown, the list is rebuilt and repainted so the groups match the
                    ' new objects.
                    If ShowGroups Then
                        BuildList(False)
                        Invalidate(True)
                    End If

                Else
                End If

			Catch ex As Exception
				Logger.WriteLog(CommonConstants.EXCEPTION & ex.Message.ToString())
				Logger.WriteLog(CommonConstants.EXCEPTION & ex.StackTrace.ToString())

				If (ex.InnerException IsNot Nothing) Then
					Logger.WriteLog(CommonConstants.EXCEPTION & ex.InnerException.Message.ToString())
					Logger.WriteLog(CommonConstants.EXCEPTION & ex.InnerException.StackTrace.ToString())
				End If
			Finally
				EndUpdate()
				ResumeLayout(True)
			End Try

			stopWatch.Stop()
            ' This runs while the lock is held, so other callers of SetMessage also wait for the
            ' forced collection.
            GC.Collect()
            GC.WaitForPendingFinalizers()

            Try
				If (Not CType(TopLevelControl, Form) Is Nothing AndAlso Not CType(TopLevelControl, Form).IsDisposed) Then
					' Removing before adding keeps exactly one FormClosing handler and one Move
					' handler, even though this runs on every message. If the top-level control is
					' not a Form, the cast throws and the catch only logs it.
					RemoveHandler CType(TopLevelControl, Form).FormClosing, AddressOf Me.ParentFormClosing
					AddHandler CType(TopLevelControl, Form).FormClosing, AddressOf Me.ParentFormClosing
					RemoveHandler CType(TopLevelControl, Form).Move, AddressOf Me.ControlMoved
					AddHandler CType(TopLevelControl, Form).Move, AddressOf Me.ControlMoved
				End If
			Catch exp As Exception
                Logger.WriteLog(CommonConstants.THETOPIC_LSTVIEWRET + exp.Message)
            End Try
        End SyncLock
    End Sub


    Sub SetMessageForOrderBook(pData As String, ByRef plstRemarksCollection As List(Of String), pstrNameOfColum As String)
		Dim recordHelper As New RecordSplitter.RecordHelper(pData)
		SetMessageForOrderBook(recordHelper, plstRemarksCollection, pstrNameOfColum)
	End Sub

    Sub SetMessageForOrderBook(pData As RecordSplitter.RecordHelper, ByRef plstRemarksCollection As List(Of String), pstrNameOfColum As String)
        SyncLock (lock)
            Dim stopWatch As New Stopwatch()
            stopWatch.Start()

            Try
                SuspendLayout()
                ' The headers copied next are the first five '~'-separated fields of the raw
                ' message, not getColumnHeader as in SetMessage.
                BeginUpdate()
                'this for loop saves all columns name to an array with actual column heading e.g, COLUMN1 COLUMN2 column ...
                Array.Copy(pData.GetActualData.Split("~"c), _actualColumnHeaders, 5)

                SaveColumnHeaders(pData)

                MaxID = 0

                ResetColumnHeaders()
                'this functions actually writes column name to each column header. e.g COLUMN1 COLUMN2 etc are replaced by their respective headers
                'at this statement we are not making litstview invisible to avoid flickering every time we refresh the screen.

                Me.ClearObjects()

                Dim lngRemarkIndex As Integer
                ' If GetColumnIndex throws, the index stays 0 and remarks are read from the first
                ' column.
                Try
                    lngRemarkIndex = Me.GetColumnIndex(pstrNameOfColum)
                Catch ex As Exception

                End Try

                If ((pData.records.Length > 5) AndAlso (pData.records(5).Length >= pData.records(1).Length)) Then
                    Dim objectList As New ArrayList()
                    MyBase.InitializeCache()
                    ' Every row from 5 to the last is evaluated whatever the Name, unlike the
                    ' per-name bounds in SetMessage.
                    For intColCounter As Integer = 5 To pData.records.Length - 1
                        Dim cellValue As Object = Nothing

                        Dim strRemark As String = CommonConstants.DOUBLEHYPHEN

                        ' A row too short for the remark index keeps DOUBLEHYPHEN as its remark.
                        Try
                            strRemark = pData.records(intColCounter)(lngRemarkIndex)
                        Catch ex As Exception
                        End Try

                        ' Rows whose remark is already in plstRemarksCollection are dropped and
                        ' logged. A Nothing collection lets every row through.
                        If plstRemarksCollection Is Nothing OrElse Not plstRemarksCollection.Contains(strRemark) Then
                            If _totalsAreIncluded AndAlso intColCounter = pData.records.Length - 1 Then
                                ' the last record will be the total record(for total you cannot use sum,because the sum of sums is necessary).
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 2, True, True)
                            Else
                                cellValue = EvaluateExpression(pData.records(intColCounter), pData.getRecord(1), 1)
                            End If
                        Else
                            'drop a log
                            If Not String.IsNullOrEmpty(strRemark) Then
                                ' This keeps the newest 200 remarks at the end of the caller's
                                ' list. With 250 entries, the first 50 are removed. Trimming only
                                ' happens when a row is dropped with a non-empty remark.
                                If (plstRemarksCollection.Count > 200) Then
                                    plstRemarksCollection.RemoveRange(0, plstRemarksCollection.Count - 200)
                                    Logger.WriteLog(CommonConstants.MAXMSG_LITSBKDEL & strRemark)
                                End If
                            End If
                            Logger.WriteLog(CommonConstants.MSGREMBK_LISTBKDEL & strRemark)
                        End If

                        If Not cellValue Is Nothing Then
                            objectList.Add(cellValue)
                        End If
                    Next
                    Me.SetObjects(objectList) 'pass the copy of the of the objects to the listview 
                    '-- this copy of the objects is used as the actual objects in listview to avoid the race condition 
                    '-- where the async sort/group/filter is happening by some other thread and the setmessage is one of the thread
                    Me.ClearCache()
                    If ShowGroups Then
                        BuildList(False)
                        Invalidate(True)
                    End If
                End If

			Catch ex As Exception
				Logger.WriteLog(CommonConstants.EXCEPTION & ex.Message.ToString())
				Logger.WriteLog(CommonConstants.EXCEPTION & ex.StackTrace.ToString())

				If (ex.InnerException IsNot Nothing) Then
					Logger.WriteLog(CommonConstants.EXCEPTION & ex.InnerException.Message.ToString())
					Logger.WriteLog(CommonConstants.EXCEPTION & ex.InnerException.StackTrace.ToString())
				End If
			Finally
				EndUpdate()
				ResumeLayout(True)
			End Try

			stopWatch.Stop()
			Try
				' This uses the same single-subscription pattern. Without a top-level control, the
				' IsDisposed access throws and the catch only logs it.
				If (Not CType(TopLevelControl, Form).IsDisposed) Then
					RemoveHandler CType(TopLevelControl, Form).FormClosing, AddressOf Me.ParentFormClosing
					AddHandler CType(TopLevelControl, Form).FormClosing, AddressOf Me.ParentFormClosing
					RemoveHandler CType(TopLevelControl, Form).Move, AddressOf Me.ControlMoved
					AddHandler CType(TopLevelControl, Form).Move, AddressOf Me.ControlMoved
				End If
			Catch exp As Exception
				Logger.WriteLog(CommonConstants.THETOPIC_LSTVIEWRET + exp.Message)
			End Try
		End SyncLock
    End Sub

#End Region

    Property ColumnsChanged() As Boolean
        Get
            Return Not _isfreezedFromColumnChooser

        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored inverted: True means not frozen from the column chooser.
            _isfreezedFromColumnChooser = Not Value

        End Set
    End Property

#Region "If column header is changed at run time then it is not updated"

    ''' <summary>
    ''' this function returns the column name based on the column header from the screen field hashtable.
    ''' 
    ''' </summary>
    ''' <param name="colname">this is actually the column header </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function _getColumnName(ByVal colname As String) As String
        'get the screen field collection
        If _screensArray Is Nothing Then _screensArray = getScreenFieldsArray()
        'if hash table has not been initialized then check if the screen fields are set

        If _columnHeaderToColumnNameDictionary Is Nothing Then
            ' The map is built once on the first lookup, with upper-cased headers. On a duplicate
            ' header the first screen field wins.
            _columnHeaderToColumnNameDictionary = New Hashtable
            Dim sf
            For i As Integer = 0 To _screensArray.Count - 1
                ' The cast follows FetchNSaveToZALRORO, the same flag that chose the array in
                ' getScreenFieldsArray. Changing the flag after the array is cached makes the cast
                ' fail.
                If FetchNSaveToZALRORO Then
                    sf = CType(_screensArray.Item(i), LocalDb.ScreenSQL.ScreenField)
                    If Not _columnHeaderToColumnNameDictionary.Contains(sf.Header.ColumnName.ToUpper) Then
                        _columnHeaderToColumnNameDictionary.Add(sf.Header.ColumnName.ToUpper, getColumnName(CInt(sf.DataType)))
                    End If
                Else
                    sf = CType(_screensArray.Item(i), LocalDb.Screen.ScreenField)

                    If Not _columnHeaderToColumnNameDictionary.Contains(sf.Header.ColumnName.ToUpper) Then

                        _columnHeaderToColumnNameDictionary.Add(sf.Header.ColumnName.ToUpper, getColumnName(CInt(sf.DataType)))
                    End If
                End If
            Next
        End If

        ' For a missing header, Hashtable gives Nothing, CStr turns it into an empty string, and
        ' STRING is returned.
        Dim colName_ As String = CStr(_columnHeaderToColumnNameDictionary(colname.Trim.ToUpper))
        'incase it is nothing return the string type so that the string is formatted accordingly
        If Not String.IsNullOrWhiteSpace(colName_) Then
            Return colName_
        Else
            Return CommonConstants.STRING
        End If
    End Function


    ''' <summary>
    ''' Time-only types map to STRING rather than DATE, and any type not listed also falls back to
    ''' STRING.
    ''' </summary>
    Private Function getColumnName(ByVal colType As Integer) As String

        Select Case colType
            Case ScreensConstants.DataType.DATA_TYPE_DATE_TIME, ScreensConstants.DataType.DATA_TYPE_DATE,
                        ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME, ScreensConstants.DataType.DATA_TYPE_PURE_DATE
                Return CommonConstants.DATE
            Case ScreensConstants.DataType.DATA_TYPE_TIME, ScreensConstants.DataType.DATA_TYPE_PURE_TIME
                Return CommonConstants.STRING
            Case ScreensConstants.DataType.DATA_TYPE_INTEGER
                Return CommonConstants.LONG
            Case ScreensConstants.DataType.DATA_TYPE_DOUBLE
                Return CommonConstants.DOUBLE
            Case Else
                Return CommonConstants.STRING

        End Select
    End Function

    ''' <summary>
    ''' gets the screen field collection ..
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getScreenFieldsArray() As ArrayList
        ' Each source's screen is built once, with the user and ScreenId of the first call. Later
        ' ScreenId changes are not picked up.
        If Not _fetchFromSQLServer Then
            If _screenFieldsArray Is Nothing Then _screenFieldsArray = New LocalDb.Screen(_UserId, ScreenId, _conOleDb, _conOleDbD)
            Return _screenFieldsArray.ScreenFieldsArray
        Else

            If _screenFieldsArraySS Is Nothing Then _screenFieldsArraySS = New LocalDb.ScreenSQL(_UserId, ScreenId, _connSQ, _sQLServerConnectionD)
            Return _screenFieldsArraySS.ScreenFieldsArray
        End If

    End Function

#End Region

End Class
