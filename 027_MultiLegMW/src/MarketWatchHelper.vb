' Builds and keeps up to date a multi-leg market watch grid from a delimited server response and
' loads it into a MultiLegMW control. A RecordHelper over the response is read in a fixed order: a
' status record, a header record, the column records, instrument records and row records. Each
' instrument becomes an MWRef in a key-to-MWRef hash, and rows are linked to those MWRefs before
' the control's 2D cell array and formula evaluator are built. AddRow and DeleteRow grow or shrink
' the same structures under a lock on the parent form and raise a shared event with open or close
' messages.
Imports System.Text
Imports Infrastructure
Imports Constant
Imports MultiLegMW.MarketWatchHelper.FIELDS
Imports Constant.GridConstants
''' <summary>
''' Keeps one market watch's header attributes, its columns split by leg and formula, and the
''' instrument hash behind every grid row.
''' </summary>
Public Class MarketWatchHelper

#Region "Member Variables/Properties"
    ''' <summary>
    ''' Number of screen rows. FillOneRow sets it to the length of the rows array, and it drops by
    ''' one for each DeleteRow that reaches the hash cleanup. MaxRowPos exposes it as a string.
    ''' </summary>
    Private mintRowCount As Int16
    ''' <summary>
    ''' One ArrayList of MWColumn per leg, indexed by the column's LegID. Only columns without
    ''' formula text are placed here. The array gets NoOfLegs slots again each time
    ''' FILL_HeaderColumns_SearchColumns_FormulaColumns runs.
    ''' </summary>
    Private marrLegWiseColumns() As ArrayList ' Header Columns Collection
    ''' <summary>
    ''' Columns that carry formula text, in header order. InitializeEvaluator passes the formulas in
    ''' this same order, so evaluator result i belongs to item i of this list.
    ''' </summary>
    Private marrFormulaColumns As New ArrayList
    ''' <summary>
    ''' Maps an instrument key to its MWRef. Each MWRef lists the grid rows showing it in Rows, and
    ''' in LegIDs, at the same index, which leg of that row it fills.
    ''' </summary>
    Private mobjMWHash As New Hashtable ' collection of MWRefs
    ''' <summary>
    ''' Parser over the latest response. AddRow replaces it, so EditColumns re-reads whichever
    ''' response arrived last.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mctlMWControl As MultiLegMW ' MarketWatchDepth control on which all information is displayed
    ''' <summary>
    ''' Built by InitializeEvaluator from the formula columns and used by evaluateRowFormulas for
    ''' each row's FormulaContext.
    ''' </summary>
    Public mobjEvaluator As Evaluator
    Private mobjGetData As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Position of the last header column whose SortDirection is above zero, or -1 when no column
    ''' has one. SortOnColumn hands it to the control.
    ''' </summary>
    Public mintSortableColumn As Int16 = -1
    Public Shared mblnBroadCastOverHTTP As Boolean
    Public Shared mobjHTTPBroadCastDelegate As System.Delegate
    Public mSheet As Object
    Public mExcel As Object
    ''' <summary>
    ''' File read by LoadUserSelectedColors, where only the first line is used.
    ''' </summary>
    Public Shared mstrMWColorFilePath As String
    Public Shared mintDividentRate As Integer
    Public Shared mintIntrestRate As Integer
    ''' <summary>
    ''' Each member's value equals the field index it is read from in the header record, from ID at
    ''' 0 to SortFrequency at 18, in FILL_MarketWatchHeaderAttributes.
    ''' </summary>
    Enum FIELDS
        ID
        USID
        Name
        SegmentId
        Format
        CreatedBy
        CreatedAt
        LastUpdatedBy
        LastUpdatedAt
        FIELD1
        FIELD2
        FIELD3
        FIELD4
        ROWSTATE
        Type
        Admin
        NoOfLegs
        SortType
        SortFrequency
    End Enum
    ''' <summary>
    ''' The event is shared, so every instance raises it to the same handlers. AddRow raises it with
    ''' the subscribe message and DeleteRow with the close message, and ByRef lets a handler rewrite
    ''' the string.
    ''' </summary>
    Public Shared Event SendOpenCloseMessageToServer(ByRef pstrMessage As String)
    Private mstrID As String
    Public Property ID() As String
        Get
            Return mstrID
        End Get
        Set(ByVal pstrID As String)
            mstrID = pstrID
        End Set
    End Property

    Private mstrUSID As String
    Public Property USID() As String
        Get
            Return mstrUSID
        End Get
        Set(ByVal pstrUSID As String)
            mstrUSID = pstrUSID
        End Set
    End Property

    Private mstrName As String
    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal pstrName As String)
            mstrName = pstrName
        End Set
    End Property

    Private mstrSegmentId As String
    Public Property SegmentId() As String
        Get
            Return mstrSegmentId
        End Get
        Set(ByVal pstrSegmentId As String)
            mstrSegmentId = pstrSegmentId
        End Set
    End Property

    Private mstrFormat As String
    Public Property Format() As String
        Get
            Return mstrFormat
        End Get
        Set(ByVal pstrFormat As String)
            mstrFormat = pstrFormat
        End Set
    End Property

    Private mstrCreatedBy As String
    Public Property CreatedBy() As String
        Get
            Return mstrCreatedBy
        End Get
        Set(ByVal pstrCreatedBy As String)
            mstrCreatedBy = pstrCreatedBy
        End Set
    End Property

    Private mstrCreatedAt As String
    Public Property CreatedAt() As String
        Get
            Return mstrCreatedAt
        End Get
        Set(ByVal pstrCreatedAt As String)
            mstrCreatedAt = pstrCreatedAt
        End Set
    End Property

    Private mstrLastUpdatedBy As String
    Public Property LastUpdatedBy() As String
        Get
            Return mstrLastUpdatedBy
        End Get
        Set(ByVal pstrLastUpdatedBy As String)
            mstrLastUpdatedBy = pstrLastUpdatedBy
        End Set
    End Property

    Private mstrLastUpdatedAt As String
    Public Property LastUpdatedAt() As String
        Get
            Return mstrLastUpdatedAt
        End Get
        Set(ByVal pstrLastUpdatedAt As String)
            mstrLastUpdatedAt = pstrLastUpdatedAt
        End Set
    End Property

    ''' <summary>
    ''' Header field 9, stored as read and not interpreted in this class.
    ''' </summary>
    Private mstrFIELD1 As String
    Public Property FIELD1() As String
        Get
            Return mstrFIELD1
        End Get
        Set(ByVal pstrFIELD1 As String)
            mstrFIELD1 = pstrFIELD1
        End Set
    End Property

    Private mstrFIELD2 As String
    Public Property FIELD2() As String
        Get
            Return mstrFIELD2
        End Get
        Set(ByVal pstrFIELD2 As String)
            mstrFIELD2 = pstrFIELD2
        End Set
    End Property

    Private mstrFIELD3 As String
    Public Property FIELD3() As String
        Get
            Return mstrFIELD3
        End Get
        Set(ByVal pstrFIELD3 As String)
            mstrFIELD3 = pstrFIELD3
        End Set
    End Property

    ''' <summary>
    ''' Comma-separated leg descriptors of the form name^exchange^market, which
    ''' FILL_MarketWatchHeaderAttributes splits into LegNames, Exchanges and Markets.
    ''' </summary>
    Private mstrFIELD4 As String
    Public Property FIELD4() As String
        Get
            Return mstrFIELD4
        End Get
        Set(ByVal pstrFIELD4 As String)
            mstrFIELD4 = pstrFIELD4
        End Set
    End Property

    Private mstrROWSTATE As String
    Public Property ROWSTATE() As String
        Get
            Return mstrROWSTATE
        End Get
        Set(ByVal pstrROWSTATE As String)
            mstrROWSTATE = pstrROWSTATE
        End Set
    End Property

    Private mstrType As String
    Public Property Type() As String
        Get
            Return mstrType
        End Get
        Set(ByVal pstrType As String)
            mstrType = pstrType
        End Set
    End Property

    Private mstrAdmin As String
    Public Property Admin() As String
        Get
            Return mstrAdmin
        End Get
        Set(ByVal pstrAdmin As String)
            mstrAdmin = pstrAdmin
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string but used as a number. It sets the size of the per-leg column array and is
    ''' compared with each row's key count in FillOneCellData, so it must hold a whole number.
    ''' </summary>
    Private mstrNoOfLegs As String
    Public Property NoOfLegs() As String
        Get
            Return mstrNoOfLegs
        End Get
        Set(ByVal pstrNoOfLegs As String)
            mstrNoOfLegs = pstrNoOfLegs
        End Set
    End Property

    ''' <summary>
    ''' Markets, Exchanges and LegNames are parallel lists: entry i of each comes from the same
    ''' FIELD4 descriptor. They are appended to, never cleared, in this class.
    ''' </summary>
    Private mcolMarkets As New ArrayList
    Public Property Markets() As ArrayList
        Get
            Return mcolMarkets
        End Get
        Set(ByVal pcolMarkets As ArrayList)
            mcolMarkets = pcolMarkets
        End Set
    End Property

    Private mcolExchanges As New ArrayList
    Public Property Exchanges() As ArrayList
        Get
            Return mcolExchanges
        End Get
        Set(ByVal pcolExchanges As ArrayList)
            mcolExchanges = pcolExchanges
        End Set
    End Property

    Private mcolLegNames As New ArrayList
    Public Property LegNames() As ArrayList
        Get
            Return mcolLegNames
        End Get
        Set(ByVal pcolLegNames As ArrayList)
            mcolLegNames = pcolLegNames
        End Set
    End Property


    Public Property GetDataFromServer() As DataForStocks.GetDataForStocks
        Get
            Return mobjGetData
        End Get
        Set(ByVal value As DataForStocks.GetDataForStocks)
            mobjGetData = value
        End Set
    End Property

    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            Return mobjRecordHelper
        End Get
        Set(ByVal value As RecordSplitter.RecordHelper)
            mobjRecordHelper = value
        End Set
    End Property

    Public Shared Property BroadCastOverHTTP() As Boolean
        Get
            Return mblnBroadCastOverHTTP
        End Get
        Set(ByVal value As Boolean)
            mblnBroadCastOverHTTP = value
        End Set
    End Property

    Public Shared Property HTTPBroadCastDelegate() As System.Delegate
        Get
            Return mobjHTTPBroadCastDelegate
        End Get
        Set(ByVal value As System.Delegate)
            mobjHTTPBroadCastDelegate = value
        End Set
    End Property
    Public ReadOnly Property getMarketWatchControl() As MultiLegMW
        Get
            Return mctlMWControl
        End Get
    End Property

    ''' <summary>
    ''' Row count as a string, taken from mintRowCount.
    ''' </summary>
    Public ReadOnly Property MaxRowPos() As String
        Get
            Return CStr(mintRowCount)
        End Get
    End Property

    ''' <summary>
    ''' Same value as NoOfLegs, read as a number by FillOneCellData.
    ''' </summary>
    Public ReadOnly Property MaxLegs() As String
        Get
            Return Me.mstrNoOfLegs
        End Get
    End Property

    Public Property MW_Datahash() As Hashtable
        Get
            Return mobjMWHash
        End Get
        Set(ByVal value As Hashtable)
            mobjMWHash = value
        End Set
    End Property

    ''' <summary>
    ''' Set from header field 17 through CInt. It selects the branch taken in SortOnColumn and
    ''' whether FillCellData calls AutoShort.
    ''' </summary>
    Private mSortType As GridConstants.SortType
    Public Property SortType() As GridConstants.SortType
        Get
            Return mSortType
        End Get
        Set(ByVal lintSortType As GridConstants.SortType)
            mSortType = lintSortType
        End Set
    End Property

    ''' <summary>
    ''' Seconds for CUSTOM_SORT, where "-1" leaves the timer unstarted. It is assigned straight to
    ''' the timer interval for NO_SORT_UPDATE_ON_INTERVAL.
    ''' </summary>
    Private mSortFrequency As String
    Public Property SortFrequency() As String
        Get
            Return mSortFrequency
        End Get
        Set(ByVal lstrDuration As String)
            mSortFrequency = lstrDuration
        End Set
    End Property


    Public Property MW_Leg_Wise_Columns() As ArrayList()
        Get
            Return marrLegWiseColumns
        End Get
        Set(ByVal value As ArrayList())
            marrLegWiseColumns = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as the dictionary value for KEY_TOKEN, and paint passes it to the control as its
    ''' search column.
    ''' </summary>
    Private mstrSearchColumn As String = GetDictionaryValueByKey(Keys.KEY_TOKEN)
    Public Property MW_SearchColumn() As String
        Get
            Return mstrSearchColumn
        End Get
        Set(ByVal value As String)
            mstrSearchColumn = value
        End Set
    End Property

    Public Property MW_Evaluator() As Evaluator
        Get
            Return mobjEvaluator
        End Get
        Set(ByVal value As Evaluator)
            mobjEvaluator = value
        End Set
    End Property

    Public Property MW_Formula_Columns() As ArrayList
        Get
            Return marrFormulaColumns
        End Get
        Set(value As ArrayList)
            marrFormulaColumns = value
        End Set
    End Property

#End Region
#Region "Constructors"
    ''' <summary>
    ''' pctlMarketWatchControl is stored before anything else because every later step writes its
    ''' columns, rows and cells into that control.
    ''' </summary>
    Public Sub New(ByVal lstrResponse As String, ByRef pctlMarketWatchControl As MultiLegMW, Optional ByVal lblnDoPaint As Boolean = True)
        Me.mctlMWControl = pctlMarketWatchControl
        ' With no response, only the control reference is kept and every collection stays empty
        ' until AddRow supplies data.
        If lstrResponse IsNot Nothing Then
            'Create a record set
            mobjRecordHelper = Nothing
            ' The RecordHelper must exist before isServerError, which reads record 0 from it.
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)

            'Step 1: Check if response is error or not
            If isServerError() = True Then
                'Step 2: Fill MarketWatch Data ( Fill MWRefs )
                FillMarketWatchData()

                ' With lblnDoPaint False the data and cell array are built, but colors, drawing
                ' and the sort timer are left untouched.
                If lblnDoPaint Then
                    'Step 3: Paint MW
                    paint()

                    'Step 4: Apply Sort Configuration
                    SortOnColumn()
                End If
            End If
        End If
    End Sub
#End Region

#Region "Other Functions"
    ''' <summary>
    ''' Re-parses the stored response from its first record. It then applies sort settings, rebuilds
    ''' the evaluator and cells, and redraws, in that order, so the cell array exists before ShowMW.
    ''' </summary>
    Public Sub EditColumns()
        FillMarketWatchData()

        SortOnColumn()

        InitializeEvaluator()

        FillCellData()

        mctlMWControl.ShowMW()
    End Sub
    ''' <summary>
    ''' Formula order follows marrFormulaColumns, which evaluateRowFormulas relies on when indexing
    ''' results. An empty list gives a zero-length array, since the upper bound is -1.
    ''' </summary>
    Public Sub InitializeEvaluator()
        Dim lstrFormulas(marrFormulaColumns.Count - 1) As String
        Dim lobjMWColumn As MWColumn
        Dim lintCount As Short = 0
        For lintCount = 0 To marrFormulaColumns.Count - 1
            lobjMWColumn = marrFormulaColumns.Item(lintCount)
            lstrFormulas(lintCount) = lobjMWColumn.FormulaText
        Next
        mobjEvaluator = New Evaluator(lstrFormulas)
    End Sub

    ''' <summary>
    ''' Record 0 carries the status: a non-zero field 0 means failure, and field 1 holds the server
    ''' text appended to the dictionary error prefix. Returns True only when no error is found.
    ''' </summary>
    Public Function isServerError() As Boolean
        Dim lstrErrorMessage As String

        'Check if the record set indicate and error
        If CInt(mobjRecordHelper.getField(0, 0)) <> 0 Then
            lstrErrorMessage = mobjRecordHelper.getField(0, 1)
            Throw New Exception(GetDictionaryValueByKey(keys.key_ServerError) + lstrErrorMessage)
        End If

        Return True
    End Function

    ''' Purpose	:	Fills the Data on MarketWatch
    Public Function FillMarketWatchData() As Boolean
        Try

            ' Passed ByRef through every reader, so each one starts where the previous one
            ' stopped.
            Dim lintRecordPointer As Int16 = 0

            'Fill MarketWatch header attributes
            Call FILL_MarketWatchHeaderAttributes(lintRecordPointer)
            Call FILL_HeaderColumns(lintRecordPointer)

            'Read Detail Data
            If Me.mobjRecordHelper.numberOfRecords > lintRecordPointer Then
                Dim lstrKeys As String = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING)
                FillDatahash_BC_And_Attribute(lintRecordPointer, lstrKeys)
            End If

            If Me.mobjRecordHelper.numberOfRecords > lintRecordPointer Then

                ' Clearing the rows array makes FillOneRow create a new array instead of appending
                ' to the previous grid.
                mctlMWControl.MW_Rows_Array = Nothing
                FillOneRow(lintRecordPointer)

                FillRows()

                FILL_HeaderColumns_SearchColumns_FormulaColumns()

                ' Create 2D array of data columns
                InitializeEvaluator()
                InitializeCellData()
            End If

            Return True
        Catch ex As Exception
            ' The original exception stays as InnerException, and its message is kept at the
            ' front.
            Throw New Exception(ex.Message + GetDictionaryValueByKey(Keys.KEY_AN_ERROR_OCCURED_WHILE_FILLING_MARKETWATCHDEPTH_DATA), ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads record 1, the header. It expects record 0 to be the status, and leaves the pointer at
    ''' 2, where the column block begins.
    ''' </summary>
    Private Function FILL_MarketWatchHeaderAttributes(ByRef pintRecordPointer As Short) As Boolean
        Try
            pintRecordPointer += 1

            Me.ID = Me.mobjRecordHelper.getField(pintRecordPointer, 0)
            Me.USID = Me.mobjRecordHelper.getField(pintRecordPointer, 1)
            Me.Name = Me.mobjRecordHelper.getField(pintRecordPointer, 2)
            Me.SegmentId = Me.mobjRecordHelper.getField(pintRecordPointer, 3)
            Me.Format = Me.mobjRecordHelper.getField(pintRecordPointer, 4)
            Me.CreatedBy = Me.mobjRecordHelper.getField(pintRecordPointer, 5)
            Me.CreatedAt = Me.mobjRecordHelper.getField(pintRecordPointer, 6)
            Me.LastUpdatedBy = Me.mobjRecordHelper.getField(pintRecordPointer, 7)
            Me.LastUpdatedAt = Me.mobjRecordHelper.getField(pintRecordPointer, 8)
            Me.FIELD1 = Me.mobjRecordHelper.getField(pintRecordPointer, 9)
            Me.FIELD2 = Me.mobjRecordHelper.getField(pintRecordPointer, 10)
            Me.FIELD3 = Me.mobjRecordHelper.getField(pintRecordPointer, 11)
            Me.FIELD4 = Me.mobjRecordHelper.getField(pintRecordPointer, 12)
            Me.ROWSTATE = Me.mobjRecordHelper.getField(pintRecordPointer, 13)
            Me.Type = Me.mobjRecordHelper.getField(pintRecordPointer, 14)
            Me.Admin = Me.mobjRecordHelper.getField(pintRecordPointer, 15)
            Me.NoOfLegs = Me.mobjRecordHelper.getField(pintRecordPointer, 16)
            ' CInt fails on a blank or non-numeric field 17, and the whole fill is then aborted
            ' through the rethrow below.
            Me.SortType = CInt(Me.mobjRecordHelper.getField(pintRecordPointer, 17))
            Me.SortFrequency = Me.mobjRecordHelper.getField(pintRecordPointer, 18)


            ' Example: FIELD4 "A^1^2,B^3^4" adds legs A and B, exchanges 1 and 3, and markets 2
            ' and 4. A descriptor with fewer than three parts is skipped.
            Dim Tokens() As String = Me.FIELD4.Split(",")
            For i As Int16 = 0 To Tokens.Length - 1
                Dim data() As String = Tokens(i).Split("^")
                If data.Length >= 3 Then
                    mcolLegNames.Add(data(0))
                    mcolExchanges.Add(data(1))
                    mcolMarkets.Add(data(2))
                End If
            Next


            ' Moves from the header record to the column-count record.
            pintRecordPointer += 1

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message + GetDictionaryValueByKey(Keys.KEY_AN_ERROR_OCCURED_WHILE_FILLING_HEADERS), ex)
        End Try
    End Function

    ''' Purpose	:	Sets up each column 
    ''' Input	:	a) the current position
    '''             b) position going to be filled.
    ''' Ouput	:	a) position from which will be filled next
    '''             b) Column Structure having required columns
    Private Function FILL_HeaderColumns(ByRef pintRecordPointer As Short) As Boolean

        Try
            ' Field 2 of the current record gives the column count n. The n column records follow
            ' it, and the pointer ends just past them.
            Dim lintNumOfCols As Short = Me.mobjRecordHelper.getField(pintRecordPointer, 2)
            Dim larrColumns(lintNumOfCols - 1) As MWColumn
            pintRecordPointer += 1

            For i As Int16 = 0 To lintNumOfCols - 1
                Dim larrData() As String = Me.mobjRecordHelper.getRecord(pintRecordPointer)
                ' The column's position field is forced to match its order in the response. For
                ' example, the third record carrying "5" is renumbered to "2", while a blank
                ' position is left blank.
                If larrData(3).Trim.Length > 0 Then
                    If CDbl(larrData(3)) <> i Then
                        larrData(3) = CStr(i)
                    End If
                End If
                larrColumns(i) = New MWColumn(larrData, mcolLegNames)
                ' When several columns have a sort direction, the last one read wins.
                If larrColumns(i).SortDirection > 0 Then
                    Me.mintSortableColumn = larrColumns(i).Position
                End If
                pintRecordPointer += 1
            Next
            ' Columns go to the control before rows, because MWColumn positions are later used as
            ' cell indexes.
            mctlMWControl.MW_Columns_Array = larrColumns

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message + GetDictionaryValueByKey(Keys.KEY_AN_ERROR_OCCURED_WHILE_FILLING_HEADERS), ex)
        End Try
    End Function

    ''' Purpose	:	Sets up a row in datarefHash	
    ''' Input	:	a) the record pointer to read from
    '''             b) row position 
    ''' Ouput	:	a) position from which will be filled next
    '''             b) MWRef object is filled
    Private Function FillOneRow(ByRef pintRecordpointer As Short) As String
        ' Reads the row block: field 2 of the current record is the row count, and the rows follow
        ' it. Rows are appended to the control's existing array if one is set.
        Dim mobjMWRows() As MWRow = mctlMWControl.MW_Rows_Array
        Try

            Dim intNumberOfColumns As Int16 = Me.mobjRecordHelper.getField(pintRecordpointer, 2)
            Dim intLegs As Short = 0

            Dim strResponse As String = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING)
            Dim strComma As String = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING)

            pintRecordpointer += 1
            ' The count is clamped to the records left. For example, 20 records, pointer 15 and a
            ' count of 8 give 5 rows.
            If (Me.mobjRecordHelper.numberOfRecords - pintRecordpointer - intNumberOfColumns) < 0 Then
                intNumberOfColumns = (Me.mobjRecordHelper.numberOfRecords - pintRecordpointer)
            End If
            If mobjMWRows Is Nothing Then
                ' First fill: the array gets exactly the row count.
                ReDim mobjMWRows(intNumberOfColumns - 1)
            Else
                intLegs = mobjMWRows.Length

                ' Appending: 3 existing rows plus 2 new gives an array of 5. The loop then runs
                ' from index 3 to 4, so existing rows are not touched.
                ReDim Preserve mobjMWRows(mobjMWRows.Length - 1 + intNumberOfColumns)


                intNumberOfColumns = mobjMWRows.Length
            End If

            For intRowCounter As Int16 = intLegs To intNumberOfColumns - 1
                If Me.mobjRecordHelper.numberOfRecords > pintRecordpointer Then
                    Dim larrData() As String = Me.mobjRecordHelper.getRecord(pintRecordpointer)
                    Dim lobjRowData As New MWRow(larrData)
                    ' A row sent with position 0 takes its array index as its screen position, so
                    ' rows without an explicit position stack in order.
                    If lobjRowData.PositionOnScreen = 0 Then
                        lobjRowData.PositionOnScreen = intRowCounter
                    End If
                    ' Vertical offset in pixels. For example, index 3 sits at 3 times
                    ' MWRow.HEIGHT.
                    lobjRowData.YPosition = (intRowCounter * MWRow.HEIGHT)
                    mobjMWRows(intRowCounter) = lobjRowData

                    pintRecordpointer += 1
                    ' Builds a KEY_COMMA-joined list of every leg key of the new rows, which is
                    ' the function's return value.
                    strResponse = strResponse + strComma + Join(lobjRowData.KeysTEM, GetDictionaryValueByKey(Keys.KEY_COMMA))
                    strComma = GetDictionaryValueByKey(Keys.KEY_COMMA)
                Else
                    ' A short response logs the raw data and stops. The remaining slots stay
                    ' Nothing, and FillRows stops at the first Nothing slot.
                    logger.WriteLog(GetDictionaryValueByKey(Keys.KEY_RECORD_COUNT_LESS_THAN_EXPECTED) + Me.mobjRecordHelper.GetActualData)
                    Exit For
                End If
            Next

            ' Counts the whole array, including slots left Nothing by a short response.
            mintRowCount = mobjMWRows.Length
            mctlMWControl.MW_Rows_Array = mobjMWRows

            Return strResponse
        Catch ex As Exception
            Throw New Exception(ex.Message + GetDictionaryValueByKey(Keys.KEY_AN_ERROR_OCCURED_WHILE_ADDING_ROWS), ex)
        End Try
    End Function
    ''' <summary>
    ''' Registers instruments in the hash and returns their MWRefs in record order. With pointer -1
    ''' it reads a single broadcast record from the string argument. Otherwise it reads the
    ''' instrument block of the current response and returns the keys through that same ByRef
    ''' string.
    ''' </summary>
    Public Function FillDatahash_BC_And_Attribute(ByRef pintReocrdPointer As Short, ByRef pstrBCMessageArrived_OR_ReturnKeys As String) As ArrayList
        Dim lintNumberOfRecords As Short = 0
        Dim larrCurrentRecord() As String
        Dim larrMWDataRecords As New ArrayList

        Dim lobjCurrentMWData As MWRef
        Dim lintTick As Short

        Dim lblnMessageArrived As Boolean = False

        Dim lstrMessageKey As String
        Dim lobjRecord As RecordSplitter.RecordHelper
        Dim lblnMarketWatchHeaderTrailer As Boolean
        Dim lstrSeperator As String = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING)

        Try

            ' Broadcast mode parses the message on its own and reads only its first record. It
            ' never adds to the hash, and the key string is not rewritten.
            If pintReocrdPointer = -1 Then
                pintReocrdPointer = 0
                lobjRecord = New RecordSplitter.RecordHelper(pstrBCMessageArrived_OR_ReturnKeys)
                lintNumberOfRecords = pintReocrdPointer + 1
                lblnMarketWatchHeaderTrailer = True
            Else
                ' The column count sits in field 2 of record 2, and the instrument count comes
                ' right after the n column records. For example, 10 columns put the instrument
                ' count in record 13, with instruments from record 14 on.
                pintReocrdPointer = CInt(Me.mobjRecordHelper.getField(2, 2)) + 4
                lintNumberOfRecords = Me.mobjRecordHelper.getField(pintReocrdPointer - 1, 2)
                lobjRecord = mobjRecordHelper
                lblnMessageArrived = True
            End If


            'Fill row attributres in hash
            For lintTick = 0 To lintNumberOfRecords - 1
                'Get record from PointerField
                larrCurrentRecord = lobjRecord.getRecord(pintReocrdPointer)

                'Calculate key for the row
                lstrMessageKey = GetDictionaryValueByKey(keys.key_EMPTYSTRING)

                ' A record with fields 4, 2 and 3 all zero takes its key from field 57, which
                ' needs at least 58 fields. Otherwise the key is "field4^field2^field3", for
                ' example fields 4=1, 2=2, 3=345 give "1^2^345".
                If (larrCurrentRecord(4) = 0 AndAlso larrCurrentRecord(2) = 0 AndAlso larrCurrentRecord(3) = 0) Then ''SM Msg Case
                    '' Each combination instrument is sent in 1 Leg Meaning to 1 row of MW
                    logger.WriteLog(GetDictionaryValueByKey(keys.key_SM_Message_Found_IN_MW))
                    If Not larrCurrentRecord.Length < 58 Then
                        lstrMessageKey = larrCurrentRecord(57).Trim()
                    Else
                        logger.WriteLog(GetDictionaryValueByKey(keys.key_SM_Message_Key_Format_Incorrect))
                    End If
                Else
                    lstrMessageKey = larrCurrentRecord(4) + GetDictionaryValueByKey(keys.KEY_SLASH) + larrCurrentRecord(2) + GetDictionaryValueByKey(keys.KEY_SLASH) + larrCurrentRecord(3)
                End If

                ' Records whose key is blank are not registered and do not appear in the returned
                ' list.
                If Not String.IsNullOrWhiteSpace(lstrMessageKey) Then

                    lobjCurrentMWData = CType(Me.mobjMWHash(lstrMessageKey), MWRef)

                    ''for arbitrage market watch initial response would be fail back response only, so no need to check if any row exist in hash
                    If lblnMarketWatchHeaderTrailer = True AndAlso lobjCurrentMWData Is Nothing Then
                        Return Nothing
                    End If


                    ' A key seen for the first time gets a new MWRef built from its record. A
                    ' repeated key reuses the existing MWRef, so several rows can share one
                    ' instrument.
                    If lobjCurrentMWData Is Nothing Then
                        'create new mwdata
                        lobjCurrentMWData = New MWRef(larrCurrentRecord)
                        Me.mobjMWHash.Add(lstrMessageKey, lobjCurrentMWData)
                    End If

                    'move the pointer
                    pintReocrdPointer += 1
                    larrMWDataRecords.Add(lobjCurrentMWData)

                    ' Only in response mode: keys are appended KEY_COMMA-separated to the ByRef
                    ' string, which AddRow sends in its subscribe message.
                    If lblnMessageArrived Then
                        pstrBCMessageArrived_OR_ReturnKeys = pstrBCMessageArrived_OR_ReturnKeys + lstrSeperator + lstrMessageKey
                        lstrSeperator = GetDictionaryValueByKey(keys.KEY_COMMA)
                    End If
                    lstrMessageKey = Nothing
                End If
            Next lintTick
            larrCurrentRecord = Nothing
            lobjRecord = Nothing
            Return larrMWDataRecords
        Catch ex As Exception
            logger.WriteLog(GetDictionaryValueByKey(keys.key_AN_ERROR_OCCURED_while_filling_data_in_Hash_Large_Screen) + ex.StackTrace)
            ' Errors are logged with the stack trace and give Nothing, which AddRow treats as
            ' having no MWRefs to evaluate.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Links each row to the MWRef of every leg key it carries, and lets the row copy its data from
    ''' that MWRef. Without an argument it starts at row 0, otherwise at pintStartKey.
    ''' </summary>
    Private Function FillRows(Optional ByVal pintStartKey As Int16 = -1) As Boolean
        Dim lintCount As Short = 0

        Dim lobjMWRow As MWRow
        Dim lobjMWRef As MWRef

        Dim mobjMWRows() As MWRow = mctlMWControl.MW_Rows_Array
        If mobjMWRows Is Nothing Then
            Throw New Exception(GetDictionaryValueByKey(Keys.KEY_THERE_ARE_NO_ROWS_TO_READ_FROM))
        End If

        If pintStartKey <> -1 Then
            lintCount = pintStartKey
        End If
        Try
            ' Runs until the end of the array or the first empty slot.
            While (lintCount <= mobjMWRows.Length - 1)
                'Create a new MWData 
                lobjMWRow = mobjMWRows(lintCount)
                If lobjMWRow IsNot Nothing Then
                    Dim lintMaxKeyIndex As Int16 = lobjMWRow.KeysTEM.Length - 1
                    For lintKeyCount As Int16 = 0 To lintMaxKeyIndex
                        Dim lstrKey As String = lobjMWRow.KeysTEM(lintKeyCount)
                        ' Every key must already be in the hash, which is why
                        ' FillDatahash_BC_And_Attribute runs first.
                        lobjMWRef = CType(mobjMWHash.Item(lstrKey), MWRef)

                        Dim lrwKeys As ArrayList = lobjMWRef.Rows
                        Dim larlLegIDs As ArrayList = lobjMWRef.LegIDs

                        If Not lobjMWRef Is Nothing Then
                            ' A multi-leg row is always added to the MWRef, with its leg index at
                            ' the same position in LegIDs. A single-key row is added only if the
                            ' MWRef has no rows yet, so only the first such row is linked.
                            If lintMaxKeyIndex > 0 Then
                                lrwKeys.Add(lobjMWRow)
                                larlLegIDs.Add(lintKeyCount)
                            Else
                                If lrwKeys.Count = 0 AndAlso larlLegIDs.Count = 0 Then
                                    lrwKeys.Add(lobjMWRow)
                                    larlLegIDs.Add(lintKeyCount)
                                End If
                            End If
                        Else
                            Throw New Exception("While Filling RowNo " + CStr(lintCount) + " for leg position " + CStr(lintKeyCount) + ": key for symbol " + lobjMWRow.KeysTEM(lintKeyCount) + " not found")
                        End If
                        ' The row takes its leg data from the MWRef, for leg index lintKeyCount.
                        lobjMWRow.FillRowData(lintKeyCount, lobjMWRef)
                    Next
                Else
                    Exit While
                End If
                lintCount += 1
            End While
            Return True
        Catch ex As Exception
            ' The original message leads, and the dictionary suffix names the stage.
            Throw New Exception(ex.Message + GetDictionaryValueByKey(Keys.KEY_AN_ERROR_OCCURED_WHILE_FILLING_ROWS), ex)
        End Try
    End Function

    ''' Purpose	:	Details are filled for each cell. 
    Public Function evaluateRowFormulas(ByRef pobjMWRef As MWRef) As Boolean

        ' Evaluates every formula column for each row that shows this MWRef. It writes rounded
        ' values and up, down or no-change states into the control's cells, and returns True if
        ' any cell ended up or down. Errors are only logged, so the result can cover part of the
        ' rows.
        Dim lblnIsChange As Boolean
        Dim lobjMwRow As MWRow
        Dim lintLegId As Short
        Dim lintColCtr As Short
        Dim larrElements() As Element
        Dim lobjMWData As MWData
        Dim lobjColumn As MWColumn

        Dim larrRows As ArrayList = pobjMWRef.Rows

        Try
            For lintRowCtr As Short = 0 To larrRows.Count - 1
                lobjMwRow = CType(larrRows.Item(lintRowCtr), MWRow)
                ' The row's screen position is used as the first index into the 2D cell array.
                lintLegId = lobjMwRow.PositionOnScreen

                ' One Element per formula, in marrFormulaColumns order, which is why index
                ' lintTick below matches column lintTick.
                larrElements = mobjEvaluator.Evaluate(lobjMwRow.FormulaContext)

                For lintTick As Integer = 0 To marrFormulaColumns.Count - 1
                    lobjColumn = marrFormulaColumns.Item(lintTick)
                    lintColCtr = lobjColumn.Position

                    lobjMWData = mctlMWControl.MWData_2D_Array(lintLegId)(lintColCtr)

                    'Round the value according to the decimal points
                    Dim lstrValue As String = larrElements(lintTick).DoubleValue.ToString(GetDictionaryValueByKey(keys.KEY_DECIMAL_FORMAT))

                    ' For these three percentage columns, when the base price variable in the
                    ' row's context is 0, the computed figure is replaced by the
                    ' KEY_DECIMAL_FORMAT dictionary value itself.
                    If lobjColumn.Name = GetDictionaryValueByKey(Keys.BEST_BUY_PERC_CHG) Then 'Best Buy %Chg
                        Dim cloneBestBuyPerChange As MWData = CType(lobjMwRow.FormulaContext.GetVarValue(StocksMarketWatchConstants.BEST_BUY_PRICE), MWData)
                        If cloneBestBuyPerChange IsNot Nothing Then
                            If cloneBestBuyPerChange.Value = 0 Then
                                lstrValue = GetDictionaryValueByKey(keys.KEY_DECIMAL_FORMAT)
                            End If
                        End If
                    ElseIf lobjColumn.Name = GetDictionaryValueByKey(Keys.BEST_SELL_PERC_CHG) Then 'Best Sell %Chg
                        Dim cloneBestSellPerChange As MWData = CType(lobjMwRow.FormulaContext.GetVarValue(StocksMarketWatchConstants.BEST_SELL_PRICE), MWData)
                        If cloneBestSellPerChange IsNot Nothing Then
                            If cloneBestSellPerChange.Value = 0 Then
                                lstrValue = GetDictionaryValueByKey(keys.KEY_DECIMAL_FORMAT)
                            End If
                        End If
                    ElseIf lobjColumn.Name = GetDictionaryValueByKey(Keys.THEO_PRICE_PERC_CHANGE) Then 'Theo Price % Change
                        Dim cloneTheoPricePercentChange As MWData = CType(lobjMwRow.FormulaContext.GetVarValue(StocksMarketWatchConstants.THEO_PRICE), MWData)
                        If cloneTheoPricePercentChange IsNot Nothing Then
                            If cloneTheoPricePercentChange.Value = 0 Then
                                lstrValue = GetDictionaryValueByKey(keys.KEY_DECIMAL_FORMAT)
                            End If
                        End If
                    End If

                    'Get the old value to circumvent fields coming as blank which should be overwritten
                    Dim old_dbl As Double
                    ' The old value is rounded with the same format as the new one, so a
                    ' difference beyond the shown decimals does not count as a tick. A blank or
                    ' non-numeric cell counts as 0.
                    If lobjMWData.Value.Trim = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING) OrElse Not IsNumeric(lobjMWData.Value) Then
                        old_dbl = 0
                    Else
                        old_dbl = CDbl(CDbl(lobjMWData.Value).ToString(GetDictionaryValueByKey(keys.KEY_DECIMAL_FORMAT)))
                    End If

                    ' A row of contracts (keys token^exchange^market) gets the formula's value and
                    ' its state up, down or no change. A combination contract's row, whose key is
                    ' not of that form, shows the formula cell blank and read-only.
                    If mctlMWControl.GetKeys(lintLegId, -1).IndexOf(GetDictionaryValueByKey(keys.KEY_SLASH)) <> -1 Then
                        ' Example: old "10.50" and new "10.75" marks the cell UP and stores
                        ' "10.75". With old and new equal, the state becomes NOCHANGE and the text
                        ' is kept, unless it was blank.
                        If CDbl(lstrValue) > old_dbl Then
                            lobjMWData.State = GridConstants.CellState.CELL_STATE_UP
                            lobjMWData.Value = lstrValue
                        ElseIf CDbl(lstrValue) < old_dbl Then
                            lobjMWData.State = GridConstants.CellState.CELL_STATE_DOWN
                            lobjMWData.Value = lstrValue
                        Else
                            lobjMWData.State = GridConstants.CellState.CELL_STATE_NOCHANGE
                            If lobjMWData.Value.Trim = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING) Then
                                lobjMWData.Value = lstrValue
                            End If
                        End If
                    Else
                        lobjMWData.State = CellState.CELL_STATE_NOCHANGE
                        lobjMWData.Type = GridConstants.DataType.DataType_Readonly
                        lobjMWData.Value = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING)
                    End If

                    ' Only cells left UP or DOWN make the return value True. A later NOCHANGE does
                    ' not reset it.
                    If lobjMWData.State = CellState.CELL_STATE_UP OrElse lobjMWData.State = CellState.CELL_STATE_DOWN Then
                        lblnIsChange = True
                    End If
                Next
            Next
        Catch ex As Exception
            ' The message and the stack are logged as two entries, and the result computed so far
            ' is still returned.
            logger.WriteLog(GetDictionaryValueByKey(Keys.KEY_ERROR_WHILE_EVALUATING) + ex.Message)
            logger.WriteLog(GetDictionaryValueByKey(Keys.KEY_ERROR_WHILE_EVALUATING) + ex.StackTrace)
        End Try
        Return lblnIsChange
    End Function

    ''' <summary>
    ''' Sorts the control's header columns into per-leg lists for plain columns and the formula list
    ''' for formula columns. It must run after FILL_HeaderColumns has set MW_Columns_Array.
    ''' </summary>
    Private Function FILL_HeaderColumns_SearchColumns_FormulaColumns() As Boolean
        Try

            Dim larrHeaderColumns() As MWColumn = mctlMWControl.MW_Columns_Array

            Dim larrColumns As ArrayList
            If larrHeaderColumns Is Nothing Then
                Throw New Exception(GetDictionaryValueByKey(Keys.KEY_COLUMN_HEADERS_ARENT_INITIALIZED))
            End If

            ' NoOfLegs is converted from its string. For example, "2" gives slots 0 and 1, and a
            ' column whose LegID is outside that range fails the call.
            ReDim marrLegWiseColumns(mstrNoOfLegs - 1)
            ' Cleared so that calling again, as AddRow does, rebuilds the list without duplicates.
            marrFormulaColumns.Clear()

            For lintTick As Int16 = 0 To larrHeaderColumns.Length - 1
                Dim lobjColumn As MWColumn = larrHeaderColumns(lintTick)
                Dim lstrFormula As String = Trim(lobjColumn.FormulaText)
                ' Trim gives Nothing for Nothing, so a missing formula counts as blank and the
                ' column goes to its leg.
                If lstrFormula Is Nothing Then
                    lstrFormula = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING)
                End If

                If lstrFormula = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING) Then
                    Dim lintLegId As Int16 = lobjColumn.LegID
                    larrColumns = marrLegWiseColumns(lintLegId)
                    If larrColumns Is Nothing Then
                        larrColumns = New ArrayList
                        marrLegWiseColumns(lintLegId) = larrColumns
                    End If
                    larrColumns.Add(lobjColumn)

                Else
                    If marrFormulaColumns Is Nothing Then
                        marrFormulaColumns = New ArrayList
                    End If
                    marrFormulaColumns.Add(lobjColumn)
                End If
            Next

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message + GetDictionaryValueByKey(Keys.KEY_AN_ERROR_OCCURED_WhILE_FILLING_COLUMNS), ex)
        End Try
    End Function


    ''' Purpose:	Resets the cell states of the MWRef for the given key and repaints its ticks
    Public Function PaintRowState(ByVal lstrKey As String) As Boolean
        ' Returns False only for an unknown key. A blank key and any exception give True. Every
        ' non-null cell of the MWRef is set to NOCHANGE, and it is repainted only when the control
        ' is active.
        Try
            If Not String.IsNullOrWhiteSpace(lstrKey) Then
                Dim lobjMwRef As MWRef = CType(Me.mobjMWHash(lstrKey), MWRef)

                If lobjMwRef Is Nothing Then
                    Return False
                Else
                    If Not lobjMwRef Is Nothing Then
                        For lintState As Int16 = 0 To lobjMwRef.MWDataArray.Length - 1
                            If Not lobjMwRef.MWDataArray(lintState) Is Nothing Then
                                lobjMwRef.MWDataArray(lintState).State = GridConstants.CellState.CELL_STATE_NOCHANGE
                            End If
                        Next
                        If mctlMWControl.IsActive Then
                            PaintTick(lobjMwRef)
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Removes a grid row's instruments and notifies the server. Unless pblnForLocal is set, a
    ''' delete request is posted on a background task. A close message always goes through the
    ''' shared event. The hash is cleaned only while the parent form is visible, and the function
    ''' returns True only in that case.
    ''' </summary>
    Public Function DeleteRow(ByVal pintRowIndex As Integer, ByVal pobjMWRow As MWRow, Optional ByVal pblnForLocal As Boolean = False) As Boolean
        Dim larlKeys As New ArrayList
        Dim larlValues As New ArrayList
        Dim lstrKey As String = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING)
        If mctlMWControl.MW_Rows_Array.Length >= 0 Then

            Dim lintNumberOfTokens As Short = pobjMWRow.KeysTEM.Length

            ' The request runs on a separate task, so DeleteRow does not wait for it and does not
            ' see its result. The key and value lists are filled only inside the task.
            If Not pblnForLocal Then
                'Call the Delete Token API
                Call System.Threading.Tasks.Task.Factory.StartNew(Sub()
                                                                      Dim lintTokens() As Integer = pobjMWRow.IDs
                                                                      larlKeys.Add(STOCKS_JSON_KEYS.KEY_TOKEN_ID_TO_DELETE)
                                                                      ' The first pair carries the number of legs. Each
                                                                      ' leg then adds a service-row pair from IDs and a
                                                                      ' mode pair from RowStates, all numbered by leg
                                                                      ' index.
                                                                      larlValues.Add((lintNumberOfTokens).ToString)
                                                                      For lintCount As Short = 0 To lintNumberOfTokens - 1
                                                                          larlKeys.Add(STOCKS_JSON_KEYS.KEY_SERVICE_ROW_ID + CStr(lintCount))
                                                                          larlValues.Add(lintTokens(lintCount).ToString)
                                                                          larlKeys.Add(STOCKS_JSON_KEYS.KEY_MODE_ROW_ID + CStr(lintCount))
                                                                          larlValues.Add(pobjMWRow.RowStates(lintCount).ToString)
                                                                      Next
                                                                      ' Two blank key and value pairs close the list.
                                                                      larlKeys.Add(GetDictionaryValueByKey(keys.KEY_EMPTYSTRING))
                                                                      larlValues.Add(GetDictionaryValueByKey(keys.KEY_EMPTYSTRING))
                                                                      larlKeys.Add(GetDictionaryValueByKey(keys.KEY_EMPTYSTRING))
                                                                      larlValues.Add(GetDictionaryValueByKey(keys.KEY_EMPTYSTRING))

                                                                      Dim strURl As String = Global.Constants.MarketwatchConstants.URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS

                                                                      Dim strKeysForSocketThroughHttp() As String = CType(larlKeys.ToArray(GetType(String)), String())
                                                                      Dim strValuesForSocketThroughHttp() As String = CType(larlValues.ToArray(GetType(String)), String())

                                                                      mobjGetData.GetDataFromServer(strURl, strKeysForSocketThroughHttp, strValuesForSocketThroughHttp, False, Nothing)
                                                                  End Sub)
            Else
                lstrKey = GetDictionaryValueByKey(Keys.FINISH)
            End If

            ' The close message is KEY_MARKET_WATCH_CLOSE_ID with user id, login key and this
            ' market watch's ID, joined by KEY_TILDA and followed by the row's leg keys joined by
            ' KEY_COMMA.
            Dim lstrMessage As String = STOCKS_JSON_KEYS.KEY_MARKET_WATCH_CLOSE_ID + CStr(GetDataFromServer.UserId) + STOCKS_JSON_KEYS.KEY_TILDA + GetDataFromServer.ConnectionParameters.LoginKeyValue + STOCKS_JSON_KEYS.KEY_TILDA + Me.mstrID + STOCKS_JSON_KEYS.KEY_TILDA
            Dim lstrMessage1 As String = GetDictionaryValueByKey(keys.KEY_EMPTYSTRING)
            For index As Int16 = 0 To lintNumberOfTokens - 1
                lstrMessage = lstrMessage + lstrMessage1 + pobjMWRow.KeysTEM(index)
                lstrMessage1 = GetDictionaryValueByKey(Keys.KEY_COMMA)
            Next
            RaiseEvent SendOpenCloseMessageToServer(lstrMessage)

            'For Token Delete
            If mctlMWControl IsNot Nothing AndAlso mctlMWControl.ParentForm IsNot Nothing AndAlso mctlMWControl.ParentForm.Visible Then
                ' Locks on the same parent form object as AddRow, so adding and deleting do not
                ' change the hash at the same time.
                SyncLock mctlMWControl.ParentForm
                    Try
                        'from hash
                        Dim lobjDataRef As MWRef
                        Dim lobjRow As MWRow
                        Dim llegRows As ArrayList
                        Dim llegIDs As ArrayList
                        For lintTickTopass As Int16 = 0 To lintNumberOfTokens - 1
                            lstrKey = pobjMWRow.KeysTEM(lintTickTopass)

                            lobjDataRef = CType(Me.mobjMWHash(lstrKey), MWRef)
                            If lobjDataRef IsNot Nothing Then
                                llegRows = lobjDataRef.Rows
                                llegIDs = lobjDataRef.LegIDs

                                If Not lobjDataRef Is Nothing Then
                                    ' Walks back from the end and removes Rows and LegIDs entries
                                    ' at the same index, which keeps the two lists aligned. Every
                                    ' entry is removed, so the MWRef ends up empty.
                                    For tick1 As Int16 = llegRows.Count - 1 To 0 Step -1
                                        lobjRow = CType(llegRows.Item(tick1), MWRow)
                                        llegRows.Remove(lobjRow)
                                        llegIDs.RemoveAt(tick1)
                                    Next

                                    ' An MWRef with no rows left is dropped from the hash and its
                                    ' data array released, so later broadcasts for that key find
                                    ' nothing.
                                    If llegRows.Count = 0 Then
                                        mobjMWHash.Remove(lstrKey)
                                        lobjDataRef.MWDataArray = Nothing
                                        lobjDataRef = Nothing
                                    End If
                                End If
                            End If

                        Next
                    Catch ex As Exception
                        ' Errors during cleanup are logged, and the row count is still reduced
                        ' below.
                        logger.WriteLog("Error in DeleteRow while deleting refdata from hash key = " + ex.Message)
                    End Try
                End SyncLock
                mintRowCount -= 1
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Appends rows from a new response. It registers instruments, links and rebuilds columns,
    ''' evaluator and cells, evaluates the new MWRefs, then subscribes their keys and moves the
    ''' selection. All of this runs under the parent-form lock, and any failure is logged and
    ''' returns False.
    ''' </summary>
    Public Function AddRow(ByVal pstrResponse As String) As Boolean
        Dim lintRecordPointer As Short = 0
        Dim lblnReturn As Boolean = True
        Dim larrMWDataRecords As ArrayList
        Dim lblnIsLastPosition As Boolean

        SyncLock mctlMWControl.ParentForm
            Try
                mobjRecordHelper = Nothing
                ' Replaces the constructor's parser. From here on, EditColumns re-reads this
                ' response.
                mobjRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)

                'Step 1: Check if response is error or not
                If isServerError() Then

                    ' When field 2 of record 0 is above 1, the grid is refilled and the last row
                    ' selected. Otherwise rows are shifted and the row after the current one is
                    ' selected.
                    If CDbl(mobjRecordHelper.getField(0, 2)) > 1 Then
                        lblnIsLastPosition = True
                    End If

                    'Read Detail Data
                    Dim lstrKeys As String = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING)
                    ' The pointer is overwritten inside this call from the column count in record
                    ' 2, so the response is read with the same layout as the initial one.
                    larrMWDataRecords = FillDatahash_BC_And_Attribute(lintRecordPointer, lstrKeys)

                    ' MW_Rows_Array is not cleared here, so the new rows are appended after the
                    ' existing ones.
                    FillOneRow(lintRecordPointer)

                    FillRows()

                    FILL_HeaderColumns_SearchColumns_FormulaColumns()

                    ' Create 2D array of data columns
                    InitializeEvaluator()
                    ' The cell array is enlarged with Preserve, so cells of existing rows survive.
                    InitializeCellData()

                    Dim larrMWData As MWRef

                    'Evaluate the formula columns
                    If (larrMWDataRecords IsNot Nothing) Then
                        For i As Int16 = 0 To larrMWDataRecords.Count - 1
                            larrMWData = CType(larrMWDataRecords.Item(i), MWRef)
                            ' The empty key together with an MWRef makes FillOneCellData map every
                            ' row and leg of that MWRef.
                            FillOneCellData(GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING), larrMWData)
                            evaluateRowFormulas(larrMWData)
                        Next
                    End If

                    If lblnIsLastPosition Then
                        mctlMWControl.FillData(False)
                    Else
                        mctlMWControl.OnRowShifted(mctlMWControl.MWData_2D_Array.Length - 1, mctlMWControl.CurRow + 1)
                    End If

                    ' The subscribe message is KEY_MARKET_WATCH_ID with user id, login key, this
                    ' market watch's ID and the KEY_COMMA-joined keys returned by the hash fill,
                    ' joined by KEY_TILDA.
                    Dim lstrMarketTokensKey As String = STOCKS_JSON_KEYS.KEY_MARKET_WATCH_ID + CStr(GetDataFromServer.UserId) + STOCKS_JSON_KEYS.KEY_TILDA + GetDataFromServer.ConnectionParameters.LoginKeyValue + STOCKS_JSON_KEYS.KEY_TILDA + Me.mstrID + STOCKS_JSON_KEYS.KEY_TILDA + lstrKeys
                    RaiseEvent SendOpenCloseMessageToServer(lstrMarketTokensKey)

                    If lblnIsLastPosition Then
                        mctlMWControl.RePaintRow(mctlMWControl.MaxRow - 1)
                        mctlMWControl.OnItemClicked(mctlMWControl.MaxRow - 1, mctlMWControl.CurCol)

                    Else
                        ' When the row after the current one exists, it is repainted and selected.
                        ' Otherwise the current row is repainted again.
                        If (mctlMWControl.MWData_2D_Array.Length - 1) >= mctlMWControl.CurRow + 1 Then
                            mctlMWControl.RePaintRow(mctlMWControl.CurRow + 1)
                            mctlMWControl.OnItemClicked(mctlMWControl.CurRow + 1, mctlMWControl.CurCol)

                        Else
                            mctlMWControl.RePaintRow(mctlMWControl.CurRow)
                        End If
                    End If


                End If
            Catch ex As Exception
                lblnReturn = False
                logger.WriteLog(GetDictionaryValueByKey(keys.key_AN_ERROR_OCCURED_WHILE_ADDING_DATA_ON_MW) + ex.Message)
            End Try
        End SyncLock
        Return lblnReturn
    End Function
    ''' <summary>
    ''' Sets the control's sortable column and the update timer according to SortType. Other
    ''' SortType values leave the control unchanged.
    ''' </summary>
    Public Sub SortOnColumn()

        If SortType = GridConstants.SortType.CUSTOM_SORT Then

            mctlMWControl.mintSortableColumn = mintSortableColumn

            If Not SortFrequency = -1 Then

                ' SortFrequency is in seconds. For example, "5" gives a 5000 ms interval.
                mctlMWControl.MwUpdateTimer.Interval = (CDbl(SortFrequency) * 1000)
                mctlMWControl.MwUpdateTimer.Start()
            End If
        ElseIf SortType = GridConstants.SortType.NO_SORT_UPDATE_ON_INTERVAL Then

            ' This branch assigns SortFrequency to the interval without converting seconds.
            mctlMWControl.MwUpdateTimer.Interval = SortFrequency
            mctlMWControl.mintSortableColumn = mintSortableColumn
            ' The net value is -1, so no column is sorted, and the timer is stopped.
            mctlMWControl.mintSortableColumn = -1
            mctlMWControl.MwUpdateTimer.Stop()
        ElseIf SortType = GridConstants.SortType.NONE Then
            mctlMWControl.mintSortableColumn = -1
            mctlMWControl.MwUpdateTimer.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Colors load first so that FillCellData and ShowMW draw with the user's colors. Failures are
    ''' rethrown, with the original message first.
    ''' </summary>
    Public Function paint() As Boolean
        Try
            LoadUserSelectedColors()
            FillCellData()

            mctlMWControl.SearchColumn = mstrSearchColumn

            mctlMWControl.ShowMW()

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message + GetDictionaryValueByKey(Keys.KEY_AN_ERROR_OCCURED_WHILE_PAINTING_MARKETWATCHDEPTH), ex)
        End Try
    End Function

    ''' Purpose	:	Details are filled for each cell. 
    Public Function FillCellData() As Boolean
        ' Maps every hashed key's data into the cell array, then evaluates formulas for each
        ' MWRef. Under NO_SORT_UPDATE_ON_INTERVAL it calls AutoShort once per MWRef. Returns False
        ' when it completes.
        Try
            Dim lstrKey As String
            ' Each FillOneCellData call resets the formula cells of all rows, so formulas are
            ' evaluated only after this loop ends.
            Dim enum_key As IEnumerator = mobjMWHash.Keys.GetEnumerator
            While (enum_key.MoveNext)
                lstrKey = enum_key.Current
                FillOneCellData(lstrKey)
            End While

            If mobjMWHash IsNot Nothing Then
                If mobjMWHash.Count > 0 Then
                    For Each lrefMWDataRef As MWRef In mobjMWHash.Values
                        evaluateRowFormulas(lrefMWDataRef)
                        If lrefMWDataRef IsNot Nothing Then
                            If SortType = GridConstants.SortType.NO_SORT_UPDATE_ON_INTERVAL Then
                                mctlMWControl.AutoShort()
                            End If
                        End If
                    Next
                End If
            End If

            Return False
        Catch ex As Exception
            Throw New Exception(ex.Message + GetDictionaryValueByKey(keys.KEY_AN_ERROR_OCCURED_WHILE_FILLING_CELL_DATA), ex)
        End Try
    End Function
    ''' Purpose	:	a) finds the Legid to which the imageid sent from the server belongs 
    ''' Input	:	a) the symbol for the security.
    '''             b) the object of MWRef in which the attribute was changed.
    ''' Output	:	a) All columns are filled with keyvalues.
    Private Function FillOneCellData(ByVal pstrKey As String, Optional ByVal pobjMwRef As MWRef = Nothing) As Boolean
        ' Maps one instrument's data into the control's cell array. With pobjMwRef given, every
        ' leg that the MWRef fills is mapped for each of its rows. Otherwise only the leg whose
        ' key equals pstrKey is mapped. Formula cells of the affected rows are then set to zero.
        Try
            Dim larrData()() As MWData = mctlMWControl.MWData_2D_Array
            Dim lobjMwref As MWRef
            If pobjMwRef IsNot Nothing Then
                lobjMwref = pobjMwRef
            Else
                lobjMwref = DirectCast(Me.mobjMWHash(pstrKey), MWRef)
            End If

            Dim larrRows As ArrayList = lobjMwref.Rows
            Dim larrIDs As ArrayList = lobjMwref.LegIDs


            Dim larrMwrows() As MWRow = CType(larrRows.ToArray(GetType(MWRow)), MWRow())
            Dim lstrRowKeys() As String
            Dim lintRowKeyCount As Int16
            Dim lstrRowKey As String

            For lintRowctr As Int16 = 0 To larrMwrows.Length - 1

                Dim lobjMwRowRef As MWRow = larrMwrows(lintRowctr)
                lstrRowKeys = lobjMwRowRef.KeysTEM
                ' A row whose key count differs from MaxLegs shows a message box and is skipped.
                ' For example, a row with 3 keys when NoOfLegs is "2" keeps its previous cells.
                If CDbl(MaxLegs) <> lstrRowKeys.Length Then
                    CommonDialog.MyMessage.Show(GetDictionaryValueByKey(Keys.KEY_ROWNO) + CStr(lobjMwRowRef.PositionOnScreen) + GetDictionaryValueByKey(Keys.KEY_IS_NOT_EQUAL_TO) + MaxLegs + GetDictionaryValueByKey(Keys.KEY_BUT_MSG_VALUES_PASSED_FOR) + CStr(lstrRowKeys.Length), GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING), GetDictionaryValueByKey(Keys.KEY_MARKET_WATCH), CommonDialog.CustomDialogIcons.INFORMATION_ICON)
                Else
                    For lintRowKeyCount = 0 To lstrRowKeys.Length - 1

                        lstrRowKey = lstrRowKeys(lintRowKeyCount)

                        If Not pobjMwRef Is Nothing Then

                            For lintLegLoopCounter As Int16 = 0 To larrIDs.Count - 1
                                ' Leg index lintRowKeyCount is mapped when it appears anywhere in
                                ' the MWRef's LegIDs.
                                If larrIDs.Item(lintLegLoopCounter) = lintRowKeyCount Then
                                    Dim lobjMwColumns() As MWColumn = CType(marrLegWiseColumns(larrIDs.Item(lintLegLoopCounter)).ToArray(GetType(MWColumn)), MWColumn())
                                    Dim larrObjMwData() As MWData = lobjMwref.MWDataArray
                                    For lintColumnCount As Int16 = 0 To lobjMwColumns.Length - 1
                                        Dim lobjColumn As MWColumn = lobjMwColumns(lintColumnCount)
                                        Dim lintColCtr As String = lobjColumn.Position
                                        Dim lstrpositioninMsg As String = lobjColumn.PositionInMessage

                                        Dim lstrValue As String = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING)
                                        ' Return if value is empty 
                                        If CDbl(lstrpositioninMsg) <> -1 Then
                                            ' A column with a message position has its cell point
                                            ' at that entry of the MWRef's MWDataArray. MWData is
                                            ' a class, so the grid cell and the MWRef share the
                                            ' object, and later updates to the entry show in the
                                            ' grid. A position past the array's end leaves an
                                            ' empty new MWData.
                                            If larrData(lobjMwRowRef.PositionOnScreen)(lintColCtr) Is Nothing Then larrData(lobjMwRowRef.PositionOnScreen)(lintColCtr) = New MWData
                                            If larrObjMwData.Length > Integer.Parse(lstrpositioninMsg) Then
                                                If larrObjMwData(CInt(lstrpositioninMsg)) Is Nothing Then larrObjMwData(CInt(lstrpositioninMsg)) = New MWData
                                                larrData(lobjMwRowRef.PositionOnScreen)(lintColCtr) = larrObjMwData(CInt(lstrpositioninMsg))
                                            End If

                                        Else
                                            ' Position -1 means the column shows fixed text: its
                                            ' own name, as a read-only cell.
                                            lstrValue = lobjColumn.Name
                                            larrData(lobjMwRowRef.PositionOnScreen)(lintColCtr) = New MWData(lstrValue, GridConstants.DataType.DataType_Readonly)
                                        End If
                                    Next
                                End If
                            Next
                        Else
                            ' In key mode only the leg carrying this key is mapped, using that
                            ' leg's column list.
                            If lstrRowKey = pstrKey Then
                                Dim lobjMwColumns() As MWColumn = CType(marrLegWiseColumns(lintRowKeyCount).ToArray(GetType(MWColumn)), MWColumn())
                                Dim larrObjMwData() As MWData = lobjMwref.MWDataArray
                                For lintColumnCount As Int16 = 0 To lobjMwColumns.Length - 1
                                    Dim lobjColumn As MWColumn = lobjMwColumns(lintColumnCount)
                                    Dim lintColCtr As String = lobjColumn.Position
                                    Dim lstrpositioninMsg As String = lobjColumn.PositionInMessage

                                    Dim lstrValue As String = String.Empty
                                    ' Return if value is empty 
                                    If CDbl(lstrpositioninMsg) <> -1 Then
                                        If larrData(lobjMwRowRef.PositionOnScreen)(lintColCtr) Is Nothing Then larrData(lobjMwRowRef.PositionOnScreen)(lintColCtr) = New MWData
                                        If larrObjMwData.Length > Integer.Parse(lstrpositioninMsg) Then
                                            If larrObjMwData(CInt(lstrpositioninMsg)) Is Nothing Then larrObjMwData(CInt(lstrpositioninMsg)) = New MWData
                                            larrData(lobjMwRowRef.PositionOnScreen)(lintColCtr) = larrObjMwData(CInt(lstrpositioninMsg))
                                        End If

                                    Else
                                        lstrValue = lobjColumn.Name
                                        larrData(lobjMwRowRef.PositionOnScreen)(lintColCtr) = New MWData(lstrValue, GridConstants.DataType.DataType_Readonly)
                                    End If
                                Next

                            End If
                        End If

                    Next
                End If
            Next
            ' In key mode every formula cell of every row is reset. In MWRef mode only that
            ' MWRef's rows are reset.
            If pobjMwRef Is Nothing Then
                larrMwrows = mctlMWControl.MW_Rows_Array
            Else
                larrRows = pobjMwRef.Rows
                larrMwrows = CType(larrRows.ToArray(GetType(MWRow)), MWRow())
            End If
            For lintRowctr As Int16 = 0 To larrMwrows.Length - 1
                For lintCtr As Int16 = 0 To marrFormulaColumns.Count - 1
                    Dim lobjMWcolumn As MWColumn = marrFormulaColumns.Item(lintCtr)
                    ' Formula cells restart at the KEY_ZERO value with the formula type, so
                    ' evaluateRowFormulas compares new results against zero.
                    larrData(larrMwrows(lintRowctr).PositionOnScreen)(lobjMWcolumn.Position) = New MWData(GetDictionaryValueByKey(Keys.KEY_ZERO), GridConstants.DataType.DataType_FormulaColumn)
                Next
            Next

            mctlMWControl.MWData_2D_Array = larrData

        Catch ex As Exception
            ' Only the dictionary text is used as the message here, and the cause is kept as
            ' InnerException.
            Throw New Exception(GetDictionaryValueByKey(keys.KEY_AN_ERROR_OCCURED_FILLING_CELL_DATA), ex)
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Repaints the changed cells of every row that shows this MWRef, for the leg each row holds,
    ''' then its formula cells. Returns the result of the last RePaintCell call, or False if none
    ''' ran.
    ''' </summary>
    Public Function PaintTick(ByRef pobjMWRef As MWRef) As Boolean
        Dim lblnReturn As Boolean = False
        Dim lobjMWRow As MWRow
        Dim lintLegId As Short
        Dim lobjColumns() As MWColumn
        Dim larrRows As ArrayList
        Dim larrLegIDs As ArrayList
        Dim lintRowctr As Short = 0
        Dim lintLegCtr As Short = 0
        Dim lobjMwData As MWData

        larrRows = pobjMWRef.Rows
        larrLegIDs = pobjMWRef.LegIDs

        For lintRefRowCtr As Short = 0 To larrRows.Count - 1
            lobjMWRow = larrRows.Item(lintRefRowCtr)
            lintLegId = CShort(larrLegIDs.Item(lintRefRowCtr))
            lintRowctr = lobjMWRow.PositionOnScreen

            lobjColumns = CType(marrLegWiseColumns(lintLegId).ToArray(GetType(MWColumn)), MWColumn())

            For lintTick1 As Int16 = 0 To lobjColumns.Length - 1
                ' Columns whose names contain the best-sell, best-buy or last-trade dictionary
                ' text are never repainted here.
                If lobjColumns(lintTick1).Name.Contains(GetDictionaryValueByKey(Keys.KEY_BESTSELL)) OrElse lobjColumns(lintTick1).Name.Contains(GetDictionaryValueByKey(Keys.KEY_BESTBUY)) Then
                    Continue For
                ElseIf lobjColumns(lintTick1).Name.Contains(GetDictionaryValueByKey(Keys.KEY_LASTTRADE)) Then
                    Continue For
                End If
                lintLegCtr = lobjColumns(lintTick1).Position
                lobjMwData = mctlMWControl.MWData_2D_Array(lintRowctr)(lintLegCtr)

                If lobjMwData IsNot Nothing Then

                    ' Data cells are repainted unless both the current and the previous state are
                    ' no-change, counting the empty-LTP variant. This skips cells that stayed
                    ' unchanged across two updates.
                    If Not (lobjMwData.Type = GridConstants.DataType.DataType_Readonly OrElse lobjMwData.Type = GridConstants.DataType.DataType_IsTradable OrElse lobjMwData.Type = GridConstants.DataType.DataType_BookType) Then

                        If lobjMwData.State = GridConstants.CellState.CELL_STATE_NOCHANGE OrElse lobjMwData.State = GridConstants.CellState.CELL_STATE_NOCHANGE_DUETO_EMPTY_LTP Then
                            If lobjMwData.PreviousState = GridConstants.CellState.CELL_STATE_NOCHANGE OrElse lobjMwData.PreviousState = GridConstants.CellState.CELL_STATE_NOCHANGE_DUETO_EMPTY_LTP Then
                                Continue For
                            End If
                        End If

                        lblnReturn = mctlMWControl.RePaintCell(lintRowctr, lintLegCtr)

                    Else
                        ' Read-only and tradable cells are repainted only when their state is not
                        ' NOCHANGE. BookType cells are never repainted here.
                        If lobjMwData.Type = GridConstants.DataType.DataType_Readonly OrElse lobjMwData.Type = GridConstants.DataType.DataType_IsTradable Then
                            If lobjMwData.State <> GridConstants.CellState.CELL_STATE_NOCHANGE Then
                                lblnReturn = mctlMWControl.RePaintCell(lintRowctr, lintLegCtr)
                            End If
                        End If
                    End If
                End If
            Next
            ' Formula cells follow the same no-change rule as data cells, whatever their type.
            For lintTick As Int16 = 0 To marrFormulaColumns.Count - 1
                Dim lobjMWcolumn As MWColumn = marrFormulaColumns.Item(lintTick)
                lintLegCtr = lobjMWcolumn.Position
                lobjMwData = mctlMWControl.MWData_2D_Array(lintRowctr)(lintLegCtr)
                If lobjMwData.State = CellState.CELL_STATE_NOCHANGE OrElse lobjMwData.State = CellState.CELL_STATE_NOCHANGE_DUETO_EMPTY_LTP Then
                    If lobjMwData.PreviousState = CellState.CELL_STATE_NOCHANGE OrElse lobjMwData.PreviousState = CellState.CELL_STATE_NOCHANGE_DUETO_EMPTY_LTP Then
                        Continue For
                    End If
                End If
                lblnReturn = mctlMWControl.RePaintCell(lintRowctr, lintLegCtr)
            Next
        Next
        Return lblnReturn
    End Function
    ''' <summary>
    ''' Builds one string for Excel with the values and states of every row showing this MWRef. Rows
    ''' are joined by KEY_COMMA, and each starts with KEY_RT, the watch name and a row number.
    ''' Errors are logged and the text built so far is returned.
    ''' </summary>
    Public Function GetPaintExcelMessage(ByVal pstrMWName As String, ByRef pobjMWRef As MWRef) As String
        Dim lobjMWRow As MWRow
        Dim lintLegId As Short
        Dim lobjColumns() As MWColumn
        Dim larrRows As ArrayList
        Dim larrLegIDs As ArrayList
        Dim lintRowctr As Short = 0
        Dim lintLegCtr As Short = 0
        Dim GetPaintMessageForExcel As New StringBuilder()

        Try
            larrRows = pobjMWRef.Rows
            larrLegIDs = pobjMWRef.LegIDs

            For lintRefRowCtr As Short = 0 To larrRows.Count - 1
                lobjMWRow = larrRows.Item(lintRefRowCtr)
                lintLegId = CShort(larrLegIDs.Item(lintRefRowCtr))
                lintRowctr = lobjMWRow.PositionOnScreen

                lobjColumns = CType(marrLegWiseColumns(lintLegId).ToArray(GetType(MWColumn)), MWColumn())
                If lintRefRowCtr > 0 Then GetPaintMessageForExcel.Append(GetDictionaryValueByKey(Keys.KEY_COMMA))
                GetPaintMessageForExcel.Append(GetDictionaryValueByKey(Keys.KEY_RT))
                GetPaintMessageForExcel.Append(STOCKS_JSON_KEYS.KEY_TILDA)
                GetPaintMessageForExcel.Append(pstrMWName)
                GetPaintMessageForExcel.Append(STOCKS_JSON_KEYS.KEY_TILDA)
                ' The row number is the screen position plus 2. For example, screen row 0 is
                ' written as 2.
                GetPaintMessageForExcel.Append(lintRowctr + 2)
                For lintTick1 As Int16 = 0 To lobjColumns.Length - 1
                    lintLegCtr = lobjColumns(lintTick1).Position
                    GetPaintMessageForExcel.Append(STOCKS_JSON_KEYS.KEY_TILDA)
                    ' Leg columns are written as Position plus 1. For example, Position 3 is
                    ' written as 4, followed by the value and a state code: 4 for up, 3 for down,
                    ' 1 for no change, and nothing for other states.
                    GetPaintMessageForExcel.Append(lintLegCtr + 1)
                    GetPaintMessageForExcel.Append(GetDictionaryValueByKey(Keys.KEY_COLON))
                    GetPaintMessageForExcel.Append(getMarketWatchControl.MWData_2D_Array(lintRowctr)(lintLegCtr).Value)
                    GetPaintMessageForExcel.Append(GetDictionaryValueByKey(Keys.KEY_COLON))
                    If getMarketWatchControl.MWData_2D_Array(lintRowctr)(lintLegCtr).State = CellState.CELL_STATE_UP Then
                        GetPaintMessageForExcel.Append(4)
                    ElseIf getMarketWatchControl.MWData_2D_Array(lintRowctr)(lintLegCtr).State = CellState.CELL_STATE_DOWN Then
                        GetPaintMessageForExcel.Append(3)
                    ElseIf getMarketWatchControl.MWData_2D_Array(lintRowctr)(lintLegCtr).State = CellState.CELL_STATE_NOCHANGE Then
                        GetPaintMessageForExcel.Append(1)
                    End If
                Next
                For lintTick As Int16 = 0 To marrFormulaColumns.Count - 1
                    Dim lobjMWcolumn As MWColumn = marrFormulaColumns.Item(lintTick)
                    lintLegCtr = lobjMWcolumn.Position
                    GetPaintMessageForExcel.Append(STOCKS_JSON_KEYS.KEY_TILDA)
                    ' Formula columns are written with Position as it is, no plus 1. Their codes
                    ' are 17 for up, 3 for down, and the OLE value of black for no change.
                    GetPaintMessageForExcel.Append((lintLegCtr))
                    GetPaintMessageForExcel.Append(GetDictionaryValueByKey(keys.KEY_COLON))
                    GetPaintMessageForExcel.Append(getMarketWatchControl.MWData_2D_Array(lintRowctr)(lintLegCtr).Value)
                    GetPaintMessageForExcel.Append(GetDictionaryValueByKey(keys.KEY_COLON))
                    If getMarketWatchControl.MWData_2D_Array(lintRowctr)(lintLegCtr).State = CellState.CELL_STATE_UP Then
                        GetPaintMessageForExcel.Append(17)
                    ElseIf getMarketWatchControl.MWData_2D_Array(lintRowctr)(lintLegCtr).State = CellState.CELL_STATE_DOWN Then
                        GetPaintMessageForExcel.Append(3)
                    ElseIf getMarketWatchControl.MWData_2D_Array(lintRowctr)(lintLegCtr).State = CellState.CELL_STATE_NOCHANGE Then
                        GetPaintMessageForExcel.Append(ColorTranslator.ToOle(Color.Black))
                    End If
                Next
            Next
        Catch ex As Exception
            logger.WriteLog("Error in paintTickMethodForMgRfQuotes EXCEL TO String = " + ex.Message)
        End Try
        Return GetPaintMessageForExcel.ToString
    End Function
#End Region

#Region "Excel Implementation"
    ''' <summary>
    ''' Writes one integer into the control's current worksheet through late-bound calls, so it does
    ''' nothing when no sheet is set.
    ''' </summary>
    Public Sub SetExcelData(pRow As Integer, pCol As Integer, pVal As Integer)

        Try
            mSheet = mctlMWControl.getExcelWorkSheet()
            If mSheet IsNot Nothing Then
                mSheet.Range(pRow, pCol).PatternColorIndex = False
                mSheet.Range(pRow, pCol).Color = -4142
                mSheet.Range(pRow, pCol).Value = pVal
                mSheet.Range(pRow, pCol).PatternColorIndex = True
            End If

        Catch ex As Exception

            ' When the exception text contains the null-reference dictionary message, the sheet
            ' reference is cleared both here and on the control, so later calls skip the write.
            If ex.Message.ToString.Contains(GetDictionaryValueByKey(Keys.KEY_NULL_REFERENCE_EXCEPTION_WAS_UNHANDLED)) Then
                mSheet = Nothing
                mctlMWControl.setExcelWorkSheet(mSheet)
            End If

        End Try
    End Sub
#End Region

#Region "PublicFunctions"
    ''' <summary>
    ''' Resizes the control's jagged cell array to MaxRow rows of MaxCol cells while keeping
    ''' existing cells. For example, going from 3 to 4 rows adds row 3 as MaxCol empty slots. ReDim
    ''' Preserve also creates the outer array or a row array when it is Nothing.
    ''' </summary>
    Public Sub InitializeCellData()

        Dim lintRow As Short = mctlMWControl.MaxRow
        Dim lintColumn As Short = mctlMWControl.MaxCol

        Dim larrData()() As MWData = mctlMWControl.MWData_2D_Array


        ReDim Preserve larrData(lintRow - 1)

        Dim lintRowCtr As Short
        For lintRowCtr = 0 To lintRow - 1
            ReDim Preserve larrData(lintRowCtr)(lintColumn - 1)
        Next

        mctlMWControl.MWData_2D_Array = larrData
    End Sub
    ''' <summary>
    ''' Applies colors from the first line of the color file to the control. Returns True only when
    ''' that line parses. A missing file, a blank line or a parse failure gives False, and a parse
    ''' failure is also logged.
    ''' </summary>
    Public Function LoadUserSelectedColors() As Boolean
        Dim ObjReader As System.IO.StreamReader = Nothing
        Dim Records As String
        Try
            If System.IO.File.Exists(mstrMWColorFilePath) = False Then
                Return False
            End If
            ObjReader = New System.IO.StreamReader(mstrMWColorFilePath)

            Records = ObjReader.ReadLine()

            If Not Records Is Nothing AndAlso Not Records.Trim = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING) Then
                Dim colDependencies As clsReadColors
                Try
                    colDependencies = New clsReadColors(Records)

                    mctlMWControl.RowSelectBGColor = colDependencies.RowSelectBGColor
                    mctlMWControl.CellSelectBGColor = colDependencies.CellSelectColor

                    'ASSIGN markwatch control foreground and background color (added for NEAT Requirement)
                    mctlMWControl.BackColor = colDependencies.GridBGColor
                    mctlMWControl.GridBGColor = colDependencies.GridBGColor
                    mctlMWControl.GridFGColor = colDependencies.GridFGColor

                    mctlMWControl.CellUpFillBGColor = colDependencies.CellUpFillBGColor
                    mctlMWControl.CellUpBorderBGColor = colDependencies.CellUpBorderBGColor

                    mctlMWControl.CellUpFillFGColor = colDependencies.CellUpFillFGColor
                    mctlMWControl.CellUpBorderFGColor = colDependencies.CellUpBorderFGColor

                    mctlMWControl.CellUpFontColor = colDependencies.CellUpFontColor

                    mctlMWControl.CellDownFillFGColor = colDependencies.CellDownFillFGColor
                    mctlMWControl.CellDownBorderFGColor = colDependencies.CellDownBorderFGColor

                    mctlMWControl.CellDownFillBGColor = colDependencies.CellDownFillBGColor
                    mctlMWControl.CellDownBorderBGColor = colDependencies.CellDownBorderBGColor

                    mctlMWControl.CellDownFontColor = colDependencies.CellDownFontColor

                    mctlMWControl.CellNochangeFillBGColor = colDependencies.CellNochangeFillBGColor
                    mctlMWControl.CellNochangeBorderBGColor = colDependencies.CellNochangeBorderBGColor

                    mctlMWControl.CellNochangeFillFGColor = colDependencies.CellNochangeFillFGColor
                    mctlMWControl.CellNochangeBorderFGColor = colDependencies.CellNochangeBorderFGColor

                    mctlMWControl.CellNoChangeFontColor = colDependencies.CellNoChangeFontColor


                    mctlMWControl.GridFont = colDependencies.GridFont
                    mctlMWControl.GridLinesColor = colDependencies.GridLinesColor

                    ' The header text color depends only on the theme name after AdjustMyThemes,
                    ' not on the file.
                    Call Classes.Utility.AdjustMyThemes()
                    If Classes.Utility.ThemeName = GetDictionaryValueByKey(Keys.KEY_WHITE_THEME) Then
                        mctlMWControl.ColumnHeaderFGColor = Color.Black
                    Else
                        mctlMWControl.ColumnHeaderFGColor = Color.White
                    End If
                    Return True
                Catch ex As Exception
                    ' The rethrow is caught by the outer handler, so the caller sees only a False
                    ' result and a log entry.
                    Throw New Exception(GetDictionaryValueByKey(Keys.KEY_COULD_NOT_LOAD_USERDEFINED_COLORS) + ex.Message)
                End Try
            End If
        Catch ex As Exception
            logger.WriteLog(GetDictionaryValueByKey(Keys.KEY_ERROR_OCCOURED_WHILE_READING_USERDEFINED_COLORS) + ex.Message.ToString)
        Finally
            ' The reader is closed on every path after it is opened, including the early False
            ' returns.
            If ObjReader IsNot Nothing Then ObjReader.Close()
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Shared, so the error dialog can be shown without an instance.
    ''' </summary>
    Public Shared Sub AddRowErrorOccured(ByVal pStrError As String)
        CommonDialog.MyMessage.Show(pStrError, GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING), GetDictionaryValueByKey(Keys.KEY_ERROR), CommonDialog.CustomDialogIcons.ERROR_ICON)
    End Sub
    ''' <summary>
    ''' Returns 0 when the key is not in the hash.
    ''' </summary>
    Public Function getPrice(ByVal PintExchange As Integer, ByVal PintMarket As Integer, ByVal PintToken As Integer, ByVal pblnIsBuy As Boolean) As Double
        Dim lstrScripKey As String
        ' Key is "exchange^market^token", for example 1, 2, 345 give "1^2^345".
        lstrScripKey = PintExchange & GetDictionaryValueByKey(keys.KEY_SLASH) & PintMarket & GetDictionaryValueByKey(keys.KEY_SLASH) & PintToken
        Return getPrice(lstrScripKey, pblnIsBuy)
    End Function
    ''' <summary>
    ''' Given a key this function returns the price 
    ''' </summary>
    ''' <param name="pstrKeyEMT">Key for which Premium is required</param>
    ''' <param name="pblnIsBuy">IsBuy</param>
    ''' 
    Public Function getPrice(ByVal pstrKeyEMT As String, ByVal pblnIsBuy As Boolean) As Double
        ' A Double defaults to 0, so an unknown key returns 0 without an error.
        Dim ldblPremium As Double
        Dim lobjMwRef As MWRef
        Try
            If Me.mobjMWHash.Count > 0 Then
                lobjMwRef = CType(Me.mobjMWHash.Item(pstrKeyEMT), MWRef)
                If Not IsNothing(lobjMwRef) Then
                    ldblPremium = lobjMwRef.getPrice(pblnIsBuy)
                End If
            Else
                ' An empty hash returns the KEY_ZERO dictionary value converted with CDbl.
                ldblPremium = CDbl(GetDictionaryValueByKey(keys.KEY_ZERO))
            End If

            Return ldblPremium
        Catch ex As Exception
            Throw New Exception(GetDictionaryValueByKey(keys.KEY_ERROR_WHILE_GETTING_PRICE_FOR_GIVEN_EXCHANGE_MARKET_TOKEN), ex)
        End Try
    End Function
    ''' <summary>
    ''' This function returns Price of the Order at current row
    ''' </summary>
    ''' <param name="pintExchange">Exchange</param>
    ''' <param name="pintMarket">Market</param>
    ''' <param name="pblnIsBuy">IsBuy</param>
    ''' <remarks></remarks>
    Public Function getPriceOfCurrentRow(ByVal pintExchange As Integer, ByVal pintMarket As Integer, ByVal pblnIsBuy As Boolean) As Double

        ' The key comes from the selected row's legs. When none matches, getPrice receives
        ' Nothing.
        Return getPrice(getCurrentKey(pintExchange, pintMarket), pblnIsBuy)

    End Function

    ''' <summary>
    ''' This function returns the volume of the Order for the given tokenid
    ''' </summary>
    ''' <param name="PintExchange">Exchange</param>
    ''' <param name="PintMarket">Market</param>
    ''' <param name="PintToken">Token</param>
    ''' <param name="pblnIsBuy">IsBuy</param>
    ''' <remarks></remarks>
    Public Function getQuantity(ByVal PintExchange As Integer, ByVal PintMarket As Integer, ByVal PintToken As Integer, ByVal pblnIsBuy As Boolean) As Integer
        ' Builds the same exchange^market^token key as getPrice.
        Dim lstrScripKey As String
        lstrScripKey = PintExchange & GetDictionaryValueByKey(keys.KEY_SLASH) & PintMarket & GetDictionaryValueByKey(keys.KEY_SLASH) & PintToken
        Return getQuantity(lstrScripKey, pblnIsBuy)
    End Function

    ''' <summary>
    ''' This function returns the volume of the Order as per the given Key
    ''' </summary>
    ''' <param name="pstrKeyEMT">Key for which volume is required</param>
    ''' <param name="pblnIsBuy">IsBuy</param>
    ''' <remarks></remarks>
    Public Function getQuantity(ByVal pstrKeyEMT As String, ByVal pblnIsBuy As Boolean) As Integer
        ' Returns 0 for an empty hash or an unknown key. Lookup errors are rethrown with the
        ' dictionary message.
        Dim lintQuantity As Integer = 0
        Dim lobjMwRef As MWRef
        Try
            If Me.mobjMWHash.Count > 0 Then
                lobjMwRef = CType(Me.mobjMWHash.Item(pstrKeyEMT), MWRef)
                If Not IsNothing(lobjMwRef) Then

                    lintQuantity = lobjMwRef.getQuantity(pblnIsBuy)
                Else
                    Return lintQuantity
                End If
            Else
                Return lintQuantity
            End If
        Catch ex As Exception
            Throw New Exception(GetDictionaryValueByKey(keys.KEY_ERROR_WHILE_GETTING_QUANTITY_FOR_GIVEN_EXCHANGE_MARKET_TOKEN), ex)
        End Try
        Return lintQuantity
    End Function
    ''' <summary>
    ''' This function returns Volume of the Order for the current Row
    ''' </summary>
    ''' <param name="pintExchange">Exchange</param>
    ''' <param name="pintMarket">Market</param>
    ''' <param name="pblnIsBuy">IsBuy</param>
    ''' <remarks></remarks>

    Public Function getQuantityOfCurrentRow(ByVal pintExchange As Integer, ByVal pintMarket As Integer, ByVal pblnIsBuy As Boolean) As Integer

        Return getQuantity(getCurrentKey(pintExchange, pintMarket), pblnIsBuy)

    End Function
    ''' <summary>
    ''' Returns the first leg key of the selected row whose second and third parts, split on
    ''' KEY_SLASH, equal the exchange and market. Returns Nothing when there is no selection or no
    ''' match.
    ''' </summary>
    Public Function getCurrentKey(ByVal pintExchange As Integer, ByVal pintMarket As Integer) As String

        Dim larrKeys() As String
        larrKeys = getCurrentKeys()

        If IsNothing(larrKeys) Then
            Return Nothing
        End If

        Dim larr1() As String
        For i As Int16 = 0 To larrKeys.Length - 1
            larr1 = Split(larrKeys(i), GetDictionaryValueByKey(Keys.KEY_SLASH))

            ' And is not short-circuit, so both comparisons run, and a key with fewer than three
            ' parts throws.
            If CDbl(larr1(1)) = pintExchange And CDbl(larr1(2)) = pintMarket Then
                Return larrKeys(i)
            End If
        Next
        Return Nothing
    End Function
    Public Function getCurrentKeys() As String()
        'Returns array of keys of all the legs of the currently selected row
        Dim lintSelectedRow As Integer

        If mctlMWControl IsNot Nothing Then
            ' CurRow is used directly as an index into MW_Rows_Array.
            lintSelectedRow = mctlMWControl.CurRow
        Else
            Return Nothing
        End If

        If lintSelectedRow < 0 Then
            Return Nothing
        Else
            ' An empty grid returns Nothing before indexing, and so does a selected slot that was
            ' never filled.
            If mctlMWControl.MW_Rows_Array Is Nothing OrElse mctlMWControl.MW_Rows_Array.Length = 0 Then
                Return Nothing
            End If

            Dim lobjMWrow As MWRow = mctlMWControl.MW_Rows_Array(lintSelectedRow)

            If (lobjMWrow Is Nothing) Then
                Return Nothing
            End If

            Dim larrootton() As String = lobjMWrow.KeysTEM

            Return larrootton
        End If

    End Function
    Public Function getCurrentlySelectedLegsKey() As String

        Dim lstrCurrentKey As String

        If mctlMWControl Is Nothing Then Return Nothing

        ' An empty grid gives "-1" rather than Nothing, so callers can tell a missing control from
        ' an empty grid.
        If mctlMWControl.MaxRow = 0 Then Return CStr(-1)

        lstrCurrentKey = GetDictionaryValueByKey(Keys.KEY_EMPTYSTRING)

        lstrCurrentKey = mctlMWControl.GetCurrentKey()
        Return lstrCurrentKey
    End Function

    Public Function getCurrentTokens() As String()

        Dim larrKeys() As String
        larrKeys = getCurrentKeys()
        Dim larr1() As String = Nothing
        Dim larrTokens() As Integer = Nothing

        ' No selected row gives Nothing.
        If IsNothing(larrKeys) Then
            Return Nothing
        End If

        ReDim larrTokens(larrKeys.Length - 1)
        For i As Int16 = 0 To larrKeys.Length - 1
            larr1 = Split(larrKeys(i), GetDictionaryValueByKey(Keys.KEY_SLASH))
            larrTokens(i) = CInt(larr1(0))
        Next
        Return larr1
    End Function
    Public Function getCurrentToken(ByVal pintExchange As Integer, ByVal pintMarket As Integer) As Integer

        Dim larrKeys() As String

        larrKeys = getCurrentKeys()

        If IsNothing(larrKeys) Then
            ' In an Integer function, Nothing returns 0, the same value as no match below.
            Return Nothing
        End If

        Dim larr1() As String = Nothing

        For i As Int16 = 0 To larrKeys.Length - 1
            larr1 = Split(larrKeys(i), GetDictionaryValueByKey(Keys.KEY_SLASH))

            ' The token is taken from the first part of the matching key.
            If CDbl(larr1(1)) = pintExchange And CDbl(larr1(2)) = pintMarket Then
                Return CInt(larr1(0))
            End If
        Next
        Return 0
    End Function

    Public Sub setExcelWorkSheet(ByRef pSheet As Object)
        ' The sheet is stored on the control and then read back, so both ends hold the control's
        ' reference.
        mctlMWControl.setExcelWorkSheet(pSheet)
        mSheet = mctlMWControl.getExcelWorkSheet
    End Sub
    Public Function getExcelWorkSheet() As Object
        Return mSheet
    End Function
    Public Sub setExcelApplication(ByRef pExcel As Object)
        ' Same round trip as setExcelWorkSheet, for the Excel application object.
        mctlMWControl.setExcelApplication(pExcel)
        mExcel = mctlMWControl.getExcelApplication
    End Sub
    Public Function getExcelApplication() As Object
        Return mExcel
    End Function
#End Region

End Class
