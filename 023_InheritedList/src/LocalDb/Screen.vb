' Builds the text a list screen displays from two local SQLite databases: a shared Screens
' database with each screen's tables, where clause and field definitions, and a per-user database
' with the fields each user shows, their positions and widths. ProcessHeaderData drives the main
' path: it loads the screen row and its fields, seeds default user rows when none exist, loads the
' user's fields, builds a header and a select query, runs the query on a connection supplied
' through GetDatabaseConnection and appends a totals row. The steps share instance state, so each
' needs the earlier ones to have run. GetPreEditUserScreenFields and SetPreEditUserScreenFields
' carry a user's layout out as delimited records and write an edited layout back in one
' transaction.
Option Explicit On

Imports RecordSplitter
Imports Finisar.SQLite
Imports System.IO
Imports System.Text
Imports Infrastructure
Imports Constants
Imports Constants.General

Namespace LocalDb
    ''' <summary>
    ''' One instance serves one user id and one screen id, and every query method reuses the two
    ''' connections opened in the constructor.
    ''' </summary>
    Public Class Screen

        Private Enum msComponent
            IXVIRO_DB = 0
            GUI = 1
            CL = 2
            WS = 3
            BL = 4
            GF = 5
            VO = 6
            DAO = 7
            DAF = 8
            UT = 9
            UTA = 10
            [IF] = 11
            DT = 12
            DK = 13
            CF = 14
        End Enum

        ''' <summary>
        ''' Read-only apart from FunctionType, Value and MarketWatchType. GetScreenFields builds one
        ''' per master field row, and GetUserScreenFields builds a second copy that keeps the master
        ''' definition but carries the user's position and width.
        ''' </summary>
        Public Class ScreenField

            Private msngScreenId As Integer                                                     ' Identity of table Screens
            Private msngSFId As Integer                                                         ' Identity of table ScreenFields
            Private mstrDisplayName As String                                                   ' Display name of the Field in selected GUI
            Private mintPosition As Integer                                                     ' Position of the field in the Screen
            Private mintWidth As Integer                                                        ' Width of the header columnn
            Private mintPrecision As Integer                                                    ' Precision of screenfields
            Private mstrName As String                                                          ' Name of the Field in corresponding database object
            Private mintDataType As Integer                                                     ' Type that the field holds
            ''' <summary>
            ''' Read only as a string of digits, where each flag is one character at a fixed
            ''' ScreensConstants.SFTypePosition index after left-padding with zeros; see
            ''' GetTypeStringForScreenField.
            ''' </summary>
            Private mintSfType As Integer                                                       ' 9 Digit number that represents the properties of the ScreenField
            Private mstrField3 As String                                                        ' Constant used to denote fieldmappings etc
            Private mstrField4 As String                                                        ' Constant used to denote security ids etc
            Private mstrField5 As String                                                        ' Represents symbol for zalvitro filters
            ''' <summary>
            ''' For fields loaded by GetScreenFields this holds the SORT_ORDER column value on
            ''' summary screens and is empty otherwise; GetSummaryData aggregates a column only when
            ''' this names SUM, AVERAGE, COUNT, MAX or MIN.
            ''' </summary>
            Private mstrFunctionType As String                                                  ' Represents function to be done on the values in this column.
            ''' <summary>
            ''' Set once by the constructor as visibility token, alignment token, data-type token
            ''' and exchange character joined in that order.
            ''' </summary>
            Private mstrFormatInfo As String
            ''' <summary>
            ''' GetSummaryData overwrites this with the latest row's numeric value for aggregated
            ''' columns, so it holds the last cell, not a running total.
            ''' </summary>
            Private mdblValue As Double
            Private mintAlignment As Integer                                                    ' 0 => left, 1=>center, 2=> right
            ''' <summary>
            ''' The constructor reassigns this from the hidden flag, so the initial True only shows
            ''' if that step throws.
            ''' </summary>
            Private mblnVisible As Boolean = True

            Public ReadOnly Property SFId() As Integer
                Get
                    Return msngSFId
                End Get
            End Property

            Public ReadOnly Property Name() As String
                Get
                    Return mstrName
                End Get
            End Property

            Public ReadOnly Property DataType() As Integer
                Get
                    Return mintDataType
                End Get
            End Property

            Public ReadOnly Property SFType() As Integer
                Get
                    Return mintSfType
                End Get
            End Property

            Public ReadOnly Property Precision() As Integer
                Get
                    Return mintPrecision
                End Get
            End Property

            Public ReadOnly Property DisplayName() As String
                Get
                    Return mstrDisplayName
                End Get
            End Property

            Public ReadOnly Property Width() As Integer
                Get
                    Return mintWidth
                End Get
            End Property

            Public ReadOnly Property Position() As Integer
                Get
                    Return mintPosition
                End Get
            End Property

            Public ReadOnly Property Field3() As String
                Get
                    Return mstrField3
                End Get
            End Property

            Public ReadOnly Property Field4() As String
                Get
                    Return mstrField4
                End Get
            End Property

            Public ReadOnly Property FormatInfo() As String
                Get
                    Return mstrFormatInfo
                End Get
            End Property
            Public Property FunctionType() As String
                Get
                    Return mstrFunctionType
                End Get
                Set(ByVal Value As String)
                    mstrFunctionType = Value
                End Set
            End Property
            Public Property Value() As Double
                Get
                    Return mdblValue
                End Get
                Set(ByVal Value As Double)
                    mdblValue = Value
                End Set
            End Property

            Public ReadOnly Property Alignment() As Integer
                Get
                    Return mintAlignment
                End Get
            End Property

            Public ReadOnly Property Visible() As Boolean
                Get
                    Return mblnVisible
                End Get
            End Property

            ''' <summary>
            ''' Stores the values as given, then derives FormatInfo, Visible and Alignment from
            ''' pintType and pintDataType. If TYPE_STRING_LENGTH does not reach every SFTypePosition
            ''' index, Substring throws and the exception reaches the caller, who loses the whole
            ''' field.
            ''' </summary>
            Public Sub New(ByVal pintScreenId As Integer, ByVal pintId As Integer, ByVal pstrName As String, ByVal pstrDisplayName As String, _
                        ByVal pintDataType As Integer, ByVal pintType As Integer, _
                        ByVal pintWidth As Integer, ByVal pintPrecision As Integer, ByVal pintPosition As Integer, ByVal pstrField3 As String, _
                        ByVal pstrField4 As String, ByVal pstrFunctionType As String)
                msngScreenId = pintScreenId
                msngSFId = pintId
                mstrDisplayName = pstrDisplayName
                mintPosition = pintPosition
                mintWidth = pintWidth
                mintPrecision = pintPrecision
                mstrName = pstrName
                mintDataType = pintDataType
                mintSfType = pintType
                mstrField3 = pstrField3
                mstrField4 = pstrField4
                mstrFunctionType = pstrFunctionType
                ' Must come after mintSfType and mintDataType are assigned, because the format
                ' string reads both.
                GetFormatInfo()
            End Sub

            Private Sub GetFormatInfo()
                mstrFormatInfo = GetTypeStringForScreenField()
            End Sub

            ''' <summary>
            ''' Maps the data type to an alignment token: strings left, integers and doubles right,
            ''' every date and time kind center, and any other type adds nothing to the format
            ''' string.
            ''' </summary>
            Private Function GetFormatString() As String
                If mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
                    Return ScreensConstants.DisplayColumnNamesConstants.leftAlignment
                ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                    Return ScreensConstants.DisplayColumnNamesConstants.rightAlignment
                ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE _
                    Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME _
                    Or mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME _
                    Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE _
                    Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME _
                    Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME _
                    Or mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
                    Return ScreensConstants.DisplayColumnNamesConstants.centerAlignment
                Else
                    Return Constants.StockConstants.EMPTYSTRING
                End If
            End Function

            ''' <summary>
            ''' Builds FormatInfo from four parts in fixed order: show or hide token, alignment
            ''' token from the alignment flag, the data-type token from GetFormatString, then the
            ''' raw exchange character. For example, a field whose hidden character is
            ''' SCREEN_OPTION_NO and whose alignment character is something else gets hiddenField,
            ''' then leftAlignment, then its type token and exchange digit, and Visible becomes
            ''' False.
            ''' </summary>
            Private Function GetTypeStringForScreenField() As String
                ' Option Strict is off, so the Integer converts implicitly to its decimal digits;
                ' a negative SFType would put a minus sign at index 0.
                Dim lstrTypeString As String = mintSfType
                ' PadLeft only lengthens: a short value gains leading zeros so each flag keeps its
                ' fixed index, while a value with more digits than TYPE_STRING_LENGTH is left
                ' whole and each fixed index then reads a different digit.
                lstrTypeString = lstrTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, CChar("0"))
                Dim lstrFormatString As String

                ' Only SCREEN_OPTION_NO at the hidden index hides the column; any other character
                ' shows it.
                If lstrTypeString.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = Constants.General.SCREEN_OPTION_NO Then
                    lstrFormatString = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                    mblnVisible = False
                Else
                    lstrFormatString = ScreensConstants.DisplayColumnNamesConstants.showField
                    mblnVisible = True
                End If

                If lstrTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = Constants.General.SCREEN_OPTION_NO Then
                    lstrFormatString = lstrFormatString & ScreensConstants.DisplayColumnNamesConstants.rightAlignment
                Else
                    lstrFormatString = lstrFormatString & ScreensConstants.DisplayColumnNamesConstants.leftAlignment
                End If

                ' SCREEN_OPTION_CENTER and SCREEN_OPTION_YES give 0 and SCREEN_OPTION_NO gives 2,
                ' matching the format string. Any other character leaves the value at 0, since
                ' this runs only from the constructor.
                If lstrTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = Constants.General.SCREEN_OPTION_CENTER Then
                    mintAlignment = 0
                ElseIf lstrTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = Constants.General.SCREEN_OPTION_YES Then
                    mintAlignment = 0
                ElseIf lstrTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = Constants.General.SCREEN_OPTION_NO Then
                    mintAlignment = 2
                End If

                ' The exchange character is appended last, so FormatInfo ends with the same digit
                ' that ExchangeId returns.
                lstrFormatString = lstrFormatString & GetFormatString() & lstrTypeString.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
                Return lstrFormatString
            End Function

            ''' <summary>
            ''' Rebuilds the padded type string on every read. The one-character result converts
            ''' implicitly to Integer, so for a non-negative SFType it is a single digit from 0 to
            ''' 9.
            ''' </summary>
            Public ReadOnly Property ExchangeId() As Integer
                Get
                    Dim lstrTypeString As String = mintSfType
                    lstrTypeString = lstrTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, CChar("0"))
                    Return lstrTypeString.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
                End Get
            End Property

            ''' <summary>
            ''' Returns True when the default flag equals SCREEN_OPTION_NO, the opposite comparison
            ''' to IsRemovable. SaveReferencedScreenFields seeds a new user's layout only with
            ''' fields for which this is True, and GetPreEditUserScreenFields reports it for fields
            ''' the user lacks.
            ''' </summary>
            Public Function IsDefault() As Boolean
                Dim lstrTypeString As String = mintSfType
                lstrTypeString = lstrTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, CChar("0"))

                If lstrTypeString.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = Constants.General.SCREEN_OPTION_NO Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' True only when the removable flag equals SCREEN_OPTION_YES;
            ''' GetPreEditUserScreenFields sends the result on as SCREEN_OPTION_YES or
            ''' SCREEN_OPTION_NO.
            ''' </summary>
            Public Function IsRemovable() As Boolean
                Dim lstrTypeString As String = mintSfType
                lstrTypeString = lstrTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, CChar("0"))

                If lstrTypeString.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = Constants.General.SCREEN_OPTION_YES Then
                    Return True
                Else
                    Return False
                End If
            End Function

            Private mstrMarketWatchType As String

            ''' <summary>
            ''' GetScreenFields fills this from the field row's f_Field1 column after construction.
            ''' </summary>
            Public Property MarketWatchType() As String
                Get
                    Return mstrMarketWatchType
                End Get
                Set(ByVal value As String)
                    ' Nothing, empty and all-blank input are all stored as SCREEN_OPTION_NO, so
                    ' once set the getter does not return Nothing.
                    If value Is Nothing OrElse value.Trim.Length = 0 Then
                        mstrMarketWatchType = SCREEN_OPTION_NO
                    Else
                        mstrMarketWatchType = value
                    End If
                End Set
            End Property
        End Class

        ''' <summary>
        ''' Written as the instance column of every row inserted into the user screen fields table;
        ''' nothing in this class changes it from 1.
        ''' </summary>
        Private msngScreenInstanceId As Integer = 1     ' Identity of Screen
        Private mstrTables As String                    ' Tables specified in Screen
        ''' <summary>
        ''' GetSummaryData sets this to the number of data rows plus one for the totals row;
        ''' SetHeaderData reports both this value and this value minus one.
        ''' </summary>
        Private mintDataCount As Integer                ' Number of data rows retrieved for the Screen
        Private msngUsId As Long                        ' Id of the user
        Private msngScreenId As Long                    ' Id of the Screen
        Private mstrHeaderData As String                ' Stores the Screen Header Data
        Private mstrFullData As String                  ' Stores the Screen Data ie Header Data + Screen Data
        ''' <summary>
        ''' Opened in the constructor; getSummaryScreenId and GetScreenFields read screen and field
        ''' definitions through it.
        ''' </summary>
        Private mobjScreensConnection As SQLiteConnection    ' Database Connection Object for Screens
        ''' <summary>
        ''' All reads and writes of user screen field rows go through this connection, including the
        ''' transactions in SaveReferencedScreenFields and SetPreEditUserScreenFields.
        ''' </summary>
        Private mobjUserScreenFieldConn As SQLiteConnection             ' Database Connection Object for User Screen Fields
        ''' <summary>
        ''' True only when the Screens row carries a SORT_ORDER column; only then is mblnSummary
        ''' read from that column.
        ''' </summary>
        Private mblnIsSortingApplied As Boolean         ' Flag to note whether sort order column=0 exists
        Private mblnSummary As Boolean                  ' True if this is summary screen
        ''' <summary>
        ''' Reset on each GetScreenFields call from the field table's columns; when False no field
        ''' gets a function type.
        ''' </summary>
        Private mblnSortOrderColumn As Boolean          ' True if Sort Order Column exists
        Private mstrSelectQuery As String               ' Stores the Select Query to retrieve data for populating the Screen
        Private mstrSummarySelectQuery As String        ' Stores the Select Query for Summary Screen
        ''' <summary>
        ''' The screen's stored clause; GetSelectQuery joins it to any caller clause with
        ''' AND_PHRASE.
        ''' </summary>
        Private mstrWhereClause As String               ' Stores the Where Clause
        ''' <summary>
        ''' Built by SetScreenFields as four lists separated by rowDelimiter: names, formats,
        ''' widths, positions.
        ''' </summary>
        Private mstrHeaderColumnNames As String          ' Stores the names of columns that will be used as headers while populating list
        ''' <summary>
        ''' Keyed by the f_Id value exactly as the reader returned it. Hashtable matches boxed keys
        ''' by type as well as value, so a lookup must pass the same numeric type or it finds
        ''' nothing.
        ''' </summary>
        Private mobjScreenFieldsHash As Hashtable = New Hashtable()        ' Stores all the Columns of the Screen in Order of ScreenField Id
        ''' <summary>
        ''' Master list of every non-deleted field of the screen in position order, rebuilt by
        ''' GetScreenFields.
        ''' </summary>
        Private mobjScreenFieldsList As ScreenFieldsArraylist = New ScreenFieldsArraylist()          ' Stores all the Columns of the Screen in Order of Index
        ''' <summary>
        ''' The user's fields in the user's position order. This order defines the select columns,
        ''' header columns and data cells, which must line up index by index.
        ''' </summary>
        Private mobjScreenFieldsArrayList As ArrayList = New ArrayList()          ' Stores all the Columns selected for the User in Order of Index
        ''' <summary>
        ''' Shared by every Screen instance. GetCalculatedValues needs it for exchange, market and
        ''' segment text, so it has to be assigned before data with those fields is processed; until
        ''' then those cells come out blank.
        ''' </summary>
        Private Shared objUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
        ''' <summary>
        ''' Raised by ProcessHeaderData with a Nothing reference. A handler assigns the connection
        ''' the select query runs on; leaving it Nothing skips the data query.
        ''' </summary>
        Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SQLiteConnection, ByVal pintScreenId As Integer)

        ''' <summary>
        ''' Param Constructor
        ''' </summary>
        ''' <param name="plngUsId">user Id of the user</param>
        ''' <param name="pintScreenId">Screen Id whose data is required</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, _
            ByRef pobjScreensConn As SQLiteConnection, ByRef pobjUserScreenFieldConn As SQLiteConnection)
            msngUsId = plngUsId
            msngScreenId = pintScreenId
            mobjScreensConnection = pobjScreensConn
            mobjUserScreenFieldConn = pobjUserScreenFieldConn
            ' Opens the shared Screens database first, because every method that loads screen or
            ' field definitions depends on it.
            LocalDbUtility.OpenDatabase(mobjScreensConnection, Constants.General.DATABASE_SCREENS, False)

            ' Check for the existence of the column 'User Screen Fields' file for the user, else create one
            If Not Directory.Exists(Application.StartupPath & Constants.StockConstants.PATH_SEPARATOR & CStr(msngUsId)) Then
                Directory.CreateDirectory(Application.StartupPath & Constants.StockConstants.PATH_SEPARATOR & CStr(msngUsId))
            End If
            ' Each user gets a folder named by the user id under the application folder. The
            ' template user database next to the executable is copied there only when no copy
            ' exists, and File.Copy without overwrite keeps an existing copy and the layout saved
            ' in it.
            If Not File.Exists(Application.StartupPath & Constants.StockConstants.PATH_SEPARATOR & CStr(msngUsId) & Constants.StockConstants.PATH_SEPARATOR & Constants.General.DATABASE_USER_SCREEN_FIELDS & Constants.General.SQL_DB_FILE_EXT) Then
                File.Copy(Application.StartupPath & Constants.StockConstants.PATH_SEPARATOR & Constants.General.DATABASE_USER_SCREEN_FIELDS & Constants.General.SQL_DB_FILE_EXT, Application.StartupPath & Constants.StockConstants.PATH_SEPARATOR & CStr(msngUsId) & Constants.StockConstants.PATH_SEPARATOR & Constants.General.DATABASE_USER_SCREEN_FIELDS & Constants.General.SQL_DB_FILE_EXT)
            End If
            ' Must run after the copy so the user-specific file exists when it is opened.
            LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldConn, msngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
        End Sub

        ''' <summary>
        ''' getSummaryScreenId overwrites this whenever the screen row has a SORT_ORDER column, so a
        ''' value set here holds only for screens without that column.
        ''' </summary>
        Public Property SummaryType() As Boolean
            Get
                Return mblnSummary
            End Get
            Set(ByVal value As Boolean)
                mblnSummary = value
            End Set
        End Property

        ''' <summary>
        ''' Loads on first use. getSummaryScreenId runs first because GetScreenFields reads
        ''' mblnSummary to decide whether fields get a function type. This returns the master list,
        ''' not the user's selected fields.
        ''' </summary>
        Public ReadOnly Property ScreenFieldsArray() As ArrayList
            Get
                If mobjScreenFieldsList Is Nothing OrElse mobjScreenFieldsList.Count = 0 Then
                    getSummaryScreenId()
                    GetScreenFields()
                End If
                Return mobjScreenFieldsList
            End Get
        End Property

        ''' <summary>
        ''' Same lazy load as ScreenFieldsArray; lookups must use the key type described on
        ''' mobjScreenFieldsHash.
        ''' </summary>
        Public ReadOnly Property ScreenFieldsHash() As Hashtable
            Get
                If mobjScreenFieldsHash Is Nothing OrElse mobjScreenFieldsHash.Count = 0 Then
                    getSummaryScreenId()
                    GetScreenFields()
                End If
                Return mobjScreenFieldsHash
            End Get
        End Property

        Public Shared Property UtilityEMS() As Utilities.UtilitiesHelper.UtilityEMS
            Set(ByVal value As Utilities.UtilitiesHelper.UtilityEMS)
                objUtilityEMS = value
            End Set
            Get
                Return objUtilityEMS
            End Get
        End Property

        ''' <summary>
        ''' Holds the last successful ProcessHeaderData result; a later failed call leaves it
        ''' unchanged.
        ''' </summary>
        Public ReadOnly Property FullData() As String
            Get
                Return mstrFullData
            End Get
        End Property

        ''' <summary>
        ''' Layout is Records_TAG, total rows, recordDelimiter, user field count, fieldDelimiter,
        ''' total rows minus one, rowDelimiter, then the column lists. With 5 data rows and 3 user
        ''' fields, GetSummaryData leaves mintDataCount at 6, so the header reads Records_TAG 6,
        ''' then 3, then 5. Without a data connection mintDataCount keeps its earlier value, which
        ''' is 0 on a fresh instance and gives -1.
        ''' </summary>
        Private Function SetHeaderData() As Boolean
            mstrHeaderData = ScreensConstants.DisplayColumnNamesConstants.Records_TAG & mintDataCount & ScreensConstants.DisplayColumnNamesConstants.recordDelimiter & _
                GetReferencedScreenFieldCount() & ScreensConstants.DisplayColumnNamesConstants.fieldDelimiter & _
                (mintDataCount - 1) & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & _
                mstrHeaderColumnNames
            Return True
        End Function

        ''' <summary>
        ''' Process all the data and store / retrieve from database
        ''' </summary>
        ''' <remarks>Retrieve from Datbase before calling this method</remarks>
        Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "")
            ' Order matters: the screen row sets mblnSummary and the tables, the field definitions
            ' fill the hash, user fields are looked up in that hash, and the header, query and
            ' data all use the user list. Any exception is logged, and mstrFullData keeps what it
            ' held before.
            Dim lobjDatabaseConn As SQLiteConnection = Nothing
            Try
                ' GetScreenFields runs only when the screen row loaded without error; otherwise
                ' the lists from any earlier load are used.
                If getSummaryScreenId() Then
                    If GetScreenFields() Then
                    End If
                End If
                ' A user with no non-deleted rows for this screen is given the screen's default
                ' fields before the user fields are read.
                If Not ReferencedScreenFieldsPresent() Then
                    SaveReferencedScreenFields()
                End If
                GetUserScreenFields()
                SetScreenFields()
                mstrSelectQuery = StockConstants.EMPTYSTRING
                mstrSelectQuery = GetSelectQuery(pstrWhereClause)
                ' A handler that supplies no connection leaves the data part empty, so the full
                ' data ends after the header and a rowDelimiter.
                RaiseEvent GetDatabaseConnection(lobjDatabaseConn, msngScreenId)
                mstrSummarySelectQuery = StockConstants.EMPTYSTRING
                If lobjDatabaseConn IsNot Nothing Then
                    ' Other code that locks the same connection waits until the read and reader
                    ' cleanup finish. GetSummaryData clears this local through its ByRef
                    ' parameter, but SyncLock releases the object it locked on entry, so the lock
                    ' is still freed.
                    SyncLock lobjDatabaseConn
                        mstrSummarySelectQuery = GetSummaryData(lobjDatabaseConn)
                    End SyncLock
                Else
                    mstrSummarySelectQuery = StockConstants.EMPTYSTRING
                End If
                ' Must follow GetSummaryData because the header carries the row count that call
                ' sets.
                SetHeaderData()
                ' Full data is the header, a rowDelimiter, then the data rows and the totals row;
                ' mstrSummarySelectQuery holds row text here, not a query.
                mstrFullData = mstrHeaderData & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & mstrSummarySelectQuery
            Catch ex As Exception
                Logger.WriteLog(StockMessages.EXCEPTION_IN_PROCESSING_SCREEN_FIELDS & ex.Message)
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' Turns the user field list into four parallel lists so entry i of names, formats, widths
        ''' and positions all describe column i. With fields A (width 80, position 1) and B (width
        ''' 60, position 2) the result is A and B, their two format strings, 80 and 60, then 1 and
        ''' 2, each list joined by recordDelimiter and the lists joined by rowDelimiter.
        ''' </summary>
        Private Sub SetScreenFields()
            Dim lobjScreenField As ScreenField
            Dim lintIndex, lintMaxIndex As Integer
            Dim lstrHeaderColumnNames As StringBuilder = New StringBuilder
            Dim lstrHeaderColumnNamesFormat As StringBuilder = New StringBuilder
            Dim lstrHeaderColumnNamesWidth As StringBuilder = New StringBuilder
            Dim lstrHeaderColumnsPosition As StringBuilder = New StringBuilder

            lstrHeaderColumnNames = New StringBuilder
            lstrHeaderColumnNamesFormat = New StringBuilder
            lstrHeaderColumnNamesWidth = New StringBuilder
            lstrHeaderColumnsPosition = New StringBuilder
            lintMaxIndex = (mobjScreenFieldsArrayList.Count)

            For lintIndex = 0 To lintMaxIndex - 1
                Try
                    lobjScreenField = CType(mobjScreenFieldsArrayList.Item(lintIndex), ScreenField)
                    lstrHeaderColumnNames.Append(lobjScreenField.DisplayName)
                    lstrHeaderColumnNamesFormat.Append(lobjScreenField.FormatInfo)
                    lstrHeaderColumnNamesWidth.Append(lobjScreenField.Width)
                    lstrHeaderColumnsPosition.Append(lobjScreenField.Position)
                    ' Delimiters go only between entries, so n fields give n minus one delimiters
                    ' in each list.
                    If lintMaxIndex - 1 <> lintIndex Then
                        lstrHeaderColumnNames.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lstrHeaderColumnNamesFormat.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lstrHeaderColumnNamesWidth.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lstrHeaderColumnsPosition.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    End If
                Catch ex As Exception
                    Logger.WriteLog(StockMessages.EXCEPTION_IN_SETTING_DATA_FOR_SCREENFIELDS & ex.Message)
                End Try
            Next lintIndex

            mstrHeaderColumnNames = lstrHeaderColumnNames.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & _
                lstrHeaderColumnNamesFormat.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & _
                lstrHeaderColumnNamesWidth.ToString() & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & _
                lstrHeaderColumnsPosition.ToString
        End Sub

        ''' <summary>
        ''' Gets all requested data from the database based on select query
        ''' </summary>
        ''' <param name="pobjDatabaseConnection">Database Connection</param>
        ''' <returns>Retrieved Data</returns>
        ''' <remarks>Select Query Should be set before calling this method</remarks>
        Private Function GetSummaryData(ByRef pobjDatabaseConnection As SQLiteConnection) As String
            ' Reader column i is paired with entry i of the user field list, which holds because
            ' GetSelectQuery emits one select item per user field in the same order. The reader's
            ' column count drives the loop, so a mismatch reads the wrong field or throws.
            Dim lobjCommand As SQLiteCommand
            Dim lobjRecordReader As SQLiteDataReader = Nothing
            Dim lintFieldCount, lintIndex, lintSumScreenFieldCount As Integer
            Dim lstrFullData As StringBuilder = New StringBuilder
            Dim lobjScreenField As ScreenField
            Dim lstrFunctionType As String
            Dim lintRScrFieldCount As Integer
            ' VB sizes these by upper bound, giving one slot per user field plus one. Sum slots
            ' start as Nothing, which CDbl reads as 0, so a SUM column starts from 0.
            Dim larrFieldSumValue(mobjScreenFieldsArrayList.Count) As String
            Dim larrFieldCount(mobjScreenFieldsArrayList.Count) As Integer
            Dim ldblSumFieldValue As Double
            Dim ldblSumPreviousValue As Double
            Try
                lobjCommand = pobjDatabaseConnection.CreateCommand()
                lobjCommand.CommandText = mstrSelectQuery
                lobjRecordReader = lobjCommand.ExecuteReader()
                ' Reset only after the query executes, so a failed query leaves the previous count
                ' in place.
                mintDataCount = 0

                If lobjRecordReader IsNot Nothing Then
                    While lobjRecordReader.Read()
                        lintFieldCount = lobjRecordReader.FieldCount
                        ' Rows are separated by rowDelimiter and cells by recordDelimiter, with no
                        ' delimiter before the first row.
                        If lstrFullData.Length > 0 Then lstrFullData.Append(ScreensConstants.DisplayColumnNamesConstants.rowDelimiter)
                        For lintIndex = 0 To lintFieldCount - 1
                            lobjScreenField = CType(mobjScreenFieldsArrayList.Item(lintIndex), ScreenField)
                            ' Names starting with COLUMN_SPECIFIER hold looked-up or computed
                            ' values and go through GetCalculatedValues; other cells are formatted
                            ' by data type, precision and Field3.
                            If lobjScreenField.Name.StartsWith(COLUMN_SPECIFIER) Then
                                lstrFullData.Append(GetCalculatedValues(lobjScreenField, lobjRecordReader.Item(lintIndex)))
                            Else
                                lstrFullData.Append(LocalDbUtility.GetFormattedValue(lobjRecordReader.Item(lintIndex), lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3))
                            End If

                            Try
                                ' The function type is upper-cased in place on the user field, so
                                ' later rows compare without case. A Nothing FunctionType throws
                                ' here and is logged, and the cell keeps the text already
                                ' appended.
                                lobjScreenField.FunctionType = lobjScreenField.FunctionType.ToString.ToUpper
                                lstrFunctionType = lobjScreenField.FunctionType.ToString.ToUpper
                                If lstrFunctionType IsNot Nothing Then
                                    ' Replace removes every COLUMN_SPECIFIER, not only the leading
                                    ' one, before the name is compared with the function names.
                                    If lstrFunctionType.StartsWith(COLUMN_SPECIFIER) Then
                                        lstrFunctionType = lstrFunctionType.Replace(COLUMN_SPECIFIER, EMPTYSTRING)
                                    End If
                                    If lstrFunctionType.Trim.ToUpper = ScreensConstants.DefaultFunctions.SUM Or lstrFunctionType.Trim.ToUpper = ScreensConstants.DefaultFunctions.AVERAGE Or lstrFunctionType.Trim.ToUpper = ScreensConstants.DefaultFunctions.COUNT Or lstrFunctionType.Trim.ToUpper = ScreensConstants.DefaultFunctions.MAX Or lstrFunctionType.Trim.ToUpper = ScreensConstants.DefaultFunctions.MIN Then
                                        ' Each AVERAGE column keeps its own counter. It rises once
                                        ' per cell in that column and becomes the divisor
                                        ' in the totals row. With one AVERAGE column over rows 10,
                                        ' 20, 30 and 40, the slot sums to 100, the counter reaches
                                        ' 4 and the total shows 25.
                                        If lstrFunctionType = ScreensConstants.DefaultFunctions.AVERAGE Then
                                            larrFieldCount(lintIndex) += 1
                                            lintSumScreenFieldCount += 1
                                        End If
                                        ' The cell is formatted again and converted to Double for
                                        ' the running value; a non-numeric cell throws here, is
                                        ' logged, and that row adds nothing to the column.
                                        ldblSumFieldValue = LocalDbUtility.GetFormattedValue(lobjRecordReader.Item(lintIndex), lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3)
                                        lobjScreenField.Value = ldblSumFieldValue
                                        ' For MIN the running value starts at the first cell above
                                        ' 0: with cells 5, 3 and 8 the slot holds 5, then 3, then
                                        ' stays 3. If the first cell is 0 or below, the slot reads
                                        ' as 0 and the minimum is taken against 0.
                                        If lstrFunctionType = ScreensConstants.DefaultFunctions.MIN Then
                                            If larrFieldSumValue(lintIndex) Is Nothing AndAlso ldblSumFieldValue > 0 Then
                                                larrFieldSumValue(lintIndex) = CStr(ldblSumFieldValue)
                                                ldblSumPreviousValue = CDbl(larrFieldSumValue(lintIndex))
                                            Else
                                                ldblSumPreviousValue = CDbl(larrFieldSumValue(lintIndex))
                                            End If
                                        Else
                                            ldblSumPreviousValue = CDbl(larrFieldSumValue(lintIndex))
                                        End If
                                        ' The result goes back into the slot as text for the next
                                        ' row's CDbl. COUNT adds one per row whatever the cell
                                        ' holds, so 4 rows give 4.
                                        Dim lintprevioussum As Double = GetSumAggregationValue(lstrFunctionType, ldblSumFieldValue, ldblSumPreviousValue)
                                        larrFieldSumValue(lintIndex) = lintprevioussum
                                    End If
                                End If
                            Catch ex2 As Exception
                                Logger.WriteLog(StockMessages.EXCEPTION_IN_GENERATING_SUM_VALUES & ex2.Message)
                                Logger.WriteLog(StockMessages.SELECT_QUERY_TOGET_SUM_VALUE)
                            End Try
                            If lintIndex <> lintFieldCount - 1 Then lstrFullData.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        Next lintIndex
                        ' Counts each completed data row; the totals row adds one more below.
                        mintDataCount += 1
                    End While

                    ' The array is allocated at its declaration and never cleared, so this test
                    ' always passes: a totals row follows the data rows even when the query
                    ' returned none, and mintDataCount counts it.
                    If larrFieldSumValue IsNot Nothing Then
                        lstrFullData.Append(ScreensConstants.DisplayColumnNamesConstants.rowDelimiter)
                        Dim lstrRecordData As String = EMPTYSTRING
                        ' The totals row has one column per user field, like the data rows.
                        For lintRScrFieldCount = 0 To mobjScreenFieldsArrayList.Count - 1
                            If lstrRecordData IsNot Nothing Then
                                lstrRecordData = lstrRecordData & ScreensConstants.DisplayColumnNamesConstants.recordDelimiter
                            Else
                                lstrRecordData = lstrRecordData & NULLSTRING
                            End If

                            ' A column whose running value is 0, or was never filled, prints
                            ' blank. AVERAGE columns print the sum divided by their own counter.
                            ' SUM, COUNT, MIN and MAX print the stored value as is.
                            If CDbl(larrFieldSumValue(lintRScrFieldCount)) = 0 Then
                                lstrRecordData = lstrRecordData & EMPTYSTRING
                            ElseIf larrFieldCount(lintRScrFieldCount) <> 0 Then
                                lstrRecordData = lstrRecordData & CStr(CDbl(larrFieldSumValue(lintRScrFieldCount)) / larrFieldCount(lintRScrFieldCount))
                            Else
                                lstrRecordData = lstrRecordData & larrFieldSumValue(lintRScrFieldCount)
                            End If
                        Next lintRScrFieldCount
                        mintDataCount += 1
                        lstrFullData.Append(lstrRecordData)
                    End If
                End If
                ' On success the built text returns here, and the Finally still drains and closes
                ' the reader first.
                Return lstrFullData.ToString
            Catch ex As Exception
                ' On failure the error and the query text are logged, and the function falls
                ' through to return EMPTYSTRING.
                Logger.WriteLog(StockMessages.EXCEPTION_GENERATING_SUMMARY_DATA & ex.Message)
                If mstrSelectQuery IsNot Nothing AndAlso mstrSelectQuery.Trim.Length > 0 Then Logger.WriteLog(StockMessages.SELECT_QUERY & mstrSelectQuery)
            Finally
                ' Remaining rows are read out before Close. Setting the ByRef parameter to Nothing
                ' also clears the variable the caller passed.
                If lobjRecordReader IsNot Nothing Then
                    While lobjRecordReader.Read()
                    End While
                    lobjRecordReader.Close()
                    lobjRecordReader = Nothing
                End If
                lobjCommand = Nothing
                pobjDatabaseConnection = Nothing
            End Try
            GetSummaryData = EMPTYSTRING
        End Function

        ''' <summary>
        ''' Folds one cell into the running value: SUM and AVERAGE add, MAX and MIN keep the larger
        ''' or smaller, and COUNT adds one and ignores the cell. With previous 10 and current 4 that
        ''' gives 14, 14, 10, 4 and 11 for SUM, AVERAGE, MAX, MIN and COUNT. A name matching no case
        ''' returns 0, the default of the Double result.
        ''' </summary>
        Private Shared Function GetSumAggregationValue(ByVal pstrFunctionType As String, ByVal pdblCurrentValue As Double, ByVal pdblPreviousValue As Double) As Double
            Dim pstrSumValue As String = pstrFunctionType.Trim.ToUpper
            Select Case pstrSumValue
                Case ScreensConstants.DefaultFunctions.SUM
                    GetSumAggregationValue = pdblCurrentValue + pdblPreviousValue
                Case ScreensConstants.DefaultFunctions.MAX
                    GetSumAggregationValue = Math.Max(pdblPreviousValue, pdblCurrentValue)
                Case ScreensConstants.DefaultFunctions.MIN
                    GetSumAggregationValue = Math.Min(pdblPreviousValue, pdblCurrentValue)
                Case ScreensConstants.DefaultFunctions.COUNT
                    Return pdblPreviousValue + 1
                Case ScreensConstants.DefaultFunctions.AVERAGE
                    GetSumAggregationValue = pdblCurrentValue + pdblPreviousValue
            End Select
        End Function

        ''' <summary>
        ''' Turns a raw cell into display text for fields whose names start with COLUMN_SPECIFIER,
        ''' choosing by the upper-cased field name. Any exception, including one from an unassigned
        ''' UtilityEMS, returns EMPTYSTRING, so a failed lookup shows a blank cell instead of
        ''' stopping the row.
        ''' </summary>
        Private Shared Function GetCalculatedValues(ByRef pobjScreenField As ScreenField, ByRef pobjValue As Object) As String
            Dim pstrFieldValue As String = EMPTYSTRING
            Try
                Dim lstrFieldName As String = pobjScreenField.Name.ToUpper
                Select Case lstrFieldName
                    ' These names pass the stored value through unchanged, with Nothing and DBNull
                    ' shown blank.
                    Case Constants.ScreenFieldBean.USER_NAME.ToUpper, Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper
                        If pobjValue Is Nothing Then Return EMPTYSTRING
                        If pobjValue Is System.DBNull.Value Then Return EMPTYSTRING
                        Return pobjValue
                    Case Constants.ScreenFieldBean.IDENTIFIER.ToUpper
                        If pobjValue Is Nothing Then Return EMPTYSTRING
                        If pobjValue Is System.DBNull.Value Then Return EMPTYSTRING
                        Return pobjValue
                    ' Nothing and DBNull give EMPTYFIELD here, not EMPTYSTRING. The value is split
                    ' on fieldDelimiter; a first part equal to MKT_CURRENCY_VALUE formats the
                    ' second part with precision 4, otherwise with the field's precision. A value
                    ' with no delimiter, or a field without Field4, leaves the case and returns
                    ' EMPTYSTRING.
                    Case COLUMN_SPECIFIER & Constants.ScreenFieldBean.IDENTIFIER.ToUpper & COLUMN_SPECIFIER
                        If pobjValue Is Nothing Then Return EMPTYFIELD
                        If pobjValue Is System.DBNull.Value Then Return EMPTYFIELD
                        If pobjScreenField.Field4 IsNot Nothing Then
                            ' pobjValue is an Object, so Split is bound at run time; a value that
                            ' is not a String throws, and the catch returns EMPTYSTRING.
                            Dim marketData As String() = pobjValue.Split(ScreensConstants.DisplayColumnNamesConstants.fieldDelimiter)
                            If marketData.Length > 1 Then
                                If marketData(0) = Constants.General.MKT_CURRENCY_VALUE Then
                                    pstrFieldValue = LocalDbUtility.GetFormattedValue(marketData(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                Else
                                    pstrFieldValue = LocalDbUtility.GetFormattedValue(marketData(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                End If
                                Return pstrFieldValue
                            End If
                        End If

                    ' Other names need an integer code; a non-numeric value gives EMPTYSTRING.
                    Case Else
                        If pobjValue Is Nothing Then pstrFieldValue = EMPTYSTRING : Return EMPTYSTRING
                        If pobjValue Is System.DBNull.Value Then Return EMPTYSTRING

                        Dim pnvalue As Integer
                        ' IsNumeric accepts decimals such as 1.5, which Integer.Parse rejects; the
                        ' exception is caught and the cell shows blank.
                        If IsNumeric(pobjValue) Then
                            pnvalue = Integer.Parse(pobjValue)
                        Else
                            Return EMPTYSTRING
                        End If

                        ' Only the exchange, market and segment names map the code to text through
                        ' UtilityEMS; any other name returns EMPTYSTRING.
                        Select Case lstrFieldName
                            Case Constants.ScreenFieldBean.EXCHANGE.ToUpper
                                pstrFieldValue = objUtilityEMS.GetExchangeString(pnvalue.ToString)
                            Case Constants.ScreenFieldBean.MARKET.ToUpper
                                pstrFieldValue = objUtilityEMS.GetMarketString(pnvalue)
                            Case Constants.ScreenFieldBean.SEGMENT.ToUpper
                                pstrFieldValue = objUtilityEMS.GetSegmentString(pnvalue.ToString)
                        End Select
                End Select
                Return pstrFieldValue
            Catch ex As Exception
                Return EMPTYSTRING
            End Try
        End Function

        ''' <summary>
        ''' Returns the user's layout for editing: Records_TAG and a record count, then one record
        ''' per user row, then one per master field the user lacks. It runs the same loading steps
        ''' as ProcessHeaderData, so a user without rows is seeded with default fields before the
        ''' read. On any error the result is the text of False.
        ''' </summary>
        Public Function GetPreEditUserScreenFields() As String
            Dim lstrSelectQuery As String
            Dim lobjCommand As SQLiteCommand
            Dim lobjRecordReader As SQLiteDataReader = Nothing

            Dim lobjScreeFields As Screen.ScreenField
            Dim lobjScreeFields1 As Screen.ScreenField
            Dim lintFieldCount As Integer
            Dim lintIndex As Integer

            Dim lstrFullData As StringBuilder = New StringBuilder
            Dim larrUserDefinedFieldIds As Hashtable = New Hashtable()

            Dim lintMaxSFId As Integer

            Try
                getSummaryScreenId()
                GetScreenFields()

                If Not ReferencedScreenFieldsPresent() Then
                    SaveReferencedScreenFields()
                End If

                GetUserScreenFields()

                ' Same filter and order as GetUserScreenFields, but every column is read raw so
                ' each record mirrors its table row.
                lstrSelectQuery = LocalDbQueryBuilder.SELECT_ALL_PHRASE & _
                                   Constants.General.TABLE_USER_SCREEN_FIELDS & LocalDbQueryBuilder.WHERE_PHRASE & _
                                   Constants.UserScreenFieldBean.f_UsId & EQUAL & msngUsId & _
                                   LocalDbQueryBuilder.AND_PHRASE & _
                                   Constants.UserScreenFieldBean.f_ScrId & EQUAL & msngScreenId & _
                                   LocalDbQueryBuilder.AND_PHRASE & _
                                   Constants.UserScreenFieldBean.f_RowState & NOT_EQUALTO & ScreensConstants.UserScreenFieldBean.FLAG_DELETE & _
                                   LocalDbQueryBuilder.ORDER_BY_PHRASE & _
                                   Constants.UserScreenFieldBean.f_Position

                lobjCommand = mobjUserScreenFieldConn.CreateCommand()
                lobjCommand.CommandText = lstrSelectQuery
                lobjRecordReader = lobjCommand.ExecuteReader()

                If lobjRecordReader IsNot Nothing Then
                    While lobjRecordReader.Read()

                        lintFieldCount = lobjRecordReader.FieldCount
                        If lstrFullData.Length > 0 Then lstrFullData.Append(Constants.StockConstants.RECORDSEPARATOR)

                        ' Every table column is followed by COLUMNSEPARATOR, so the display name,
                        ' removable flag and SCREEN_OPTION_YES become three extra columns after
                        ' the table's own.
                        For lintIndex = 0 To lintFieldCount - 1
                            lstrFullData.Append(LocalDbUtility.GetStringValue(lobjRecordReader.Item(lintIndex)))
                            lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        Next lintIndex

                        ' set the name
                        lobjScreeFields = CType(mobjScreenFieldsHash.Item(lobjRecordReader.Item(Constants.UserScreenFieldBean.f_SfId)), ScreenField)
                        ' The lookup uses the SfId value as the reader returns it. A row whose
                        ' field is not in the hash gives Nothing, DisplayName throws, and the
                        ' whole call returns False as text.
                        lstrFullData.Append(lobjScreeFields.DisplayName)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        If lobjScreeFields.IsRemovable Then
                            lstrFullData.Append(SCREEN_OPTION_YES)
                        Else
                            lstrFullData.Append(SCREEN_OPTION_NO)
                        End If
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrFullData.Append(SCREEN_OPTION_YES) ' Is Shared

                        ' Counts records written, not ids; the final count follows Records_TAG.
                        lintMaxSFId += 1
                    End While
                End If

                ' adding new fields added in the next version
                For lintIndex = 0 To mobjScreenFieldsArrayList.Count - 1
                    ' Collects the ids the user already has. Hashtable.Add throws on a duplicate
                    ' SFId, which ends the call through the catch.
                    lobjScreeFields = CType(mobjScreenFieldsArrayList(lintIndex), Screen.ScreenField)
                    larrUserDefinedFieldIds.Add(lobjScreeFields.SFId, lobjScreeFields)
                Next lintIndex
                lobjScreeFields = Nothing

                ' Each master field missing from the user's list becomes a record with an empty
                ' first column. Its columns line up with the indexes
                ' getUserScreenFieldsInsertQuery reads: 3 screen id, 4 field id, 5 position and 12
                ' width; 15 to 17 carry name, removable and default.
                For lintIndex = 0 To mobjScreenFieldsList.Count - 1
                    lobjScreeFields1 = CType(mobjScreenFieldsList(lintIndex), Screen.ScreenField)
                    If Not larrUserDefinedFieldIds.Contains(lobjScreeFields1.SFId) Then
                        lintMaxSFId += 1
                        lstrFullData.Append(Constants.StockConstants.RECORDSEPARATOR)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR) ' UsId
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR) ' Id
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR) ' LstUpd
                        lstrFullData.Append(msngScreenId)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR) ' ScrId
                        lstrFullData.Append(lobjScreeFields1.SFId)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR) ' SfId
                        lstrFullData.Append(lobjScreeFields1.Position)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR) ' Position
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrFullData.Append(lobjScreeFields1.Width)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR) ' Width
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrFullData.Append(lobjScreeFields1.DisplayName)
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR) ' Name
                        If lobjScreeFields1.IsRemovable Then
                            lstrFullData.Append(SCREEN_OPTION_YES)
                        Else
                            lstrFullData.Append(SCREEN_OPTION_NO)
                        End If
                        lstrFullData.Append(Constants.StockConstants.COLUMNSEPARATOR) ' Is Removable

                        If lobjScreeFields1.IsDefault Then
                            lstrFullData.Append(SCREEN_OPTION_YES)
                        Else
                            lstrFullData.Append(SCREEN_OPTION_NO)
                        End If
                    End If
                Next

                ' With 4 user rows and 2 missing fields, the text starts with Records_TAG 6 and a
                ' RECORDSEPARATOR.
                GetPreEditUserScreenFields = ScreensConstants.DisplayColumnNamesConstants.Records_TAG & lintMaxSFId & _
                                             Constants.StockConstants.RECORDSEPARATOR & lstrFullData.ToString()
            Catch ex As Exception
                Logger.WriteLog(StockMessages.EXCEPTION_IN_SETTING_DATA_AT_GETPOSTEDITUSERSCREENFIELDS & ex.Message)
                GetPreEditUserScreenFields = CStr(False)
            Finally
                ' The reader may already be closed; only an open reader is drained and closed.
                If lobjRecordReader IsNot Nothing Then
                    If Not lobjRecordReader.IsClosed Then
                        While lobjRecordReader.Read()
                        End While
                        lobjRecordReader.Close()
                    End If
                    lobjRecordReader = Nothing
                End If
                lobjCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Replaces the screen's rows in the user database with edited records in the format from
        ''' GetPreEditUserScreenFields. Every written row gets a fresh id counted from the current
        ''' maximum, whether or not its record had one. Errors roll back and are neither logged nor
        ''' rethrown, so the caller sees no failure.
        ''' </summary>
        Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)
            Dim lstrSql As String
            Dim lintIndex As Integer
            Dim larrScreenFields As String()
            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lintTotalRecords As Integer
            Dim lintMaxSFId As Object
            Try
                Dim parser As RecordHelper = New RecordHelper(pstrUSFRecords)
                ' The record count is field 2 of record 0 as RecordHelper splits it; a blank count
                ' writes no rows, leaving only the delete.
                If parser.getField(0, 2).Trim.Length = 0 Then
                    lintTotalRecords = 0
                Else
                    lintTotalRecords = CInt(parser.getField(0, 2))
                End If

                lobjCommand = mobjUserScreenFieldConn.CreateCommand()
                mobjUserScreenFieldConn.BeginTransaction()

                ' The delete matches on screen id alone and shares one transaction with the
                ' inserts, so a rollback below undoes both.
                lobjCommand.CommandText = LocalDbQueryBuilder.DELETE_PHRASE & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                    LocalDbQueryBuilder.WHERE_PHRASE & Constants.UserScreenFieldBean.f_ScrId & EQUAL & msngScreenId
                lobjCommand.ExecuteNonQuery()

                ' The maximum is taken after the delete, across the whole table and all users. A
                ' failure here is swallowed and leaves lintMaxSFId as Nothing.
                lintMaxSFId = Nothing
                Try
                    lstrSql = LocalDbQueryBuilder.SELECT_PHRASE & "MAX(" & Constants.UserScreenFieldBean.f_Id & ")" & _
                        LocalDbQueryBuilder.FROM_PHRASE & Constants.General.TABLE_USER_SCREEN_FIELDS
                    lobjCommand = mobjUserScreenFieldConn.CreateCommand()
                    lobjCommand.CommandText = lstrSql
                    lintMaxSFId = lobjCommand.ExecuteScalar()
                    If lintMaxSFId Is System.DBNull.Value Then lintMaxSFId = 0

                Catch ex1 As Exception

                End Try

                ' Records are read from 1 to the count. With a maximum of 40 after the delete and
                ' three records, the rows get ids 41, 42 and 43. A blank first column marks a
                ' field the user did not have before.
                For lintIndex = 1 To lintTotalRecords
                    larrScreenFields = parser.getRecord(lintIndex)
                    If larrScreenFields(0).Trim.Length = 0 Then
                        lintMaxSFId += 1
                        larrScreenFields(0) = CType(lintMaxSFId, String)
                        larrScreenFields(1) = CStr(msngUsId)
                        larrScreenFields(14) = CStr(1)
                        larrScreenFields(7) = LocalDbUtility.GetSQLDateValue(CStr(Now)).Replace(APOSTROPHE, NULLSTRING)
                    Else
                        lintMaxSFId += 1
                        larrScreenFields(0) = CType(lintMaxSFId, String)
                    End If
                    ' Each record becomes a full INSERT; only its screen id, field id, position
                    ' and width come from the record.
                    lobjCommand.CommandText = getUserScreenFieldsInsertQuery(larrScreenFields)
                    lobjCommand.ExecuteNonQuery()
                Next lintIndex

                If lobjCommand IsNot Nothing AndAlso lobjCommand.Transaction IsNot Nothing Then
                    lobjCommand.Transaction.Commit()
                End If

            Catch ex As Exception
                If lobjCommand IsNot Nothing AndAlso lobjCommand.Transaction IsNot Nothing Then
                    lobjCommand.Transaction.Rollback()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Writes values in table column order with no column list, so this sequence must match the
        ''' table: id, user id, instance id, screen id, field id, position, user id again, current
        ''' date, four NULLSTRING values, width, one NULLSTRING, then FLAG_INSERT. User id, instance
        ''' and date come from this instance and the clock, not the record.
        ''' </summary>
        Private Function getUserScreenFieldsInsertQuery(ByVal parrScreenFields As String()) As String
            Dim stb As New System.Text.StringBuilder
            stb.Append(LocalDbQueryBuilder.INSERT_PHRASE & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                       LocalDbQueryBuilder.VALUES_PHRASE)
            ' Record values pass through GetNumericValue, so edited text enters the statement only
            ' as a whole number or NULLSTRING.
            stb.Append(GetNumericValue(parrScreenFields(0))) ' Id
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(msngUsId) ' UsId
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(msngScreenInstanceId) ' Instance Id
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(GetNumericValue(parrScreenFields(3))) ' Screen Id
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(GetNumericValue(parrScreenFields(4))) ' Screen Field Id
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(GetNumericValue(parrScreenFields(5))) ' Position
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(msngUsId)
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(LocalDbUtility.GetSQLDateValue(CStr(Now)))
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(StockConstants.UtilString.NULLSTRING)
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(StockConstants.UtilString.NULLSTRING)
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(StockConstants.UtilString.NULLSTRING)
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(StockConstants.UtilString.NULLSTRING)
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(GetNumericValue(parrScreenFields(12))) ' Width
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(StockConstants.UtilString.NULLSTRING)
            stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
            stb.Append(ScreensConstants.UserScreenFieldBean.FLAG_INSERT)
            stb.Append(LocalDbQueryBuilder.VALUES_TERMINATOR)

            Return stb.ToString
        End Function

        ' Keeps only whole numbers in values that are written into the insert statement
        Private Shared Function GetNumericValue(ByVal pstrValue As String) As String
            ' An input of " 42 " gives 42, while "4.5", "abc" or Nothing give NULLSTRING. The
            ' output is rebuilt from the parsed Long, so "007" becomes 7.
            Dim llngValue As Long
            If pstrValue IsNot Nothing AndAlso Long.TryParse(pstrValue.Trim, llngValue) Then
                Return llngValue.ToString
            End If
            Return StockConstants.UtilString.NULLSTRING
        End Function

        ''' <summary>
        ''' Retrieve Tables and Where Clause for the Screen 
        ''' </summary>
        ''' <remarks></remarks>
        Private Function getSummaryScreenId() As Boolean
            ' Loads the screen's tables and where clause, plus the summary flag when the row has a
            ' SORT_ORDER column. No matching row leaves both empty and still returns True. A
            ' DBNull in either column makes CStr throw, which is logged and returns False.
            Dim lstrQuery As String
            Dim lCommand As SQLiteCommand
            Dim lReader As SQLiteDataReader = Nothing

            Try
                lstrQuery = LocalDbQueryBuilder.SELECT_ALL_PHRASE & Constants.General.TABLE_SCREENS & LocalDbQueryBuilder.WHERE_PHRASE & Constants.ScreenBean.f_Id & EQUAL & msngScreenId & LocalDbQueryBuilder.AND_PHRASE & Constants.ScreenBean.f_RowState & NOT_EQUALTO & Constants.ScreenBean.FLAG_DELETE
                lCommand = mobjScreensConnection.CreateCommand()
                lCommand.CommandText = lstrQuery
                lReader = lCommand.ExecuteReader()
                mstrTables = StockConstants.EMPTYSTRING
                mstrWhereClause = StockConstants.EMPTYSTRING

                If lReader IsNot Nothing Then
                    If lReader.Read Then
                        mstrTables = CStr(lReader.Item(Constants.ScreenBean.f_Tables))
                        mstrWhereClause = CStr(lReader.Item(Constants.ScreenBean.f_WhereClause))
                        ' Presence is checked by name first because reading a column the reader
                        ' lacks throws.
                        mblnIsSortingApplied = DoesColumnExists(lReader, ScreensConstants.ScreenBean.SORT_ORDER)
                        If mblnIsSortingApplied = True Then
                            If Not IsDBNull(lReader.Item(ScreensConstants.ScreenBean.SORT_ORDER)) Then
                                ' Convert.ToBoolean maps a nonzero number to True; a value it
                                ' cannot convert throws, is logged, and returns False.
                                mblnSummary = Convert.ToBoolean(lReader.Item(ScreensConstants.ScreenBean.SORT_ORDER))
                            Else
                                mblnSummary = False
                            End If
                        End If
                    End If
                End If
                getSummaryScreenId = True
            Catch ex As Exception
                Logger.WriteLog(StockMessages.EXCEPTION_IN_SETTING_DATA_AT_GETSUMMARYSCREENID & ex.Message)
                getSummaryScreenId = False
            Finally
                If lReader IsNot Nothing Then
                    If Not lReader.IsClosed Then
                        While lReader.Read()
                        End While
                        lReader.Close()
                    End If
                    lReader = Nothing
                End If
            End Try
        End Function

        ' Find the number of ScreenFieldIds for Screen Table Id selected
        Private Function GetReferencedScreenFieldCount() As Integer
            ' The user's selected field count, which is also the number of cells in each data row.
            Try
                GetReferencedScreenFieldCount = mobjScreenFieldsArrayList.Count
            Catch ex As Exception
                GetReferencedScreenFieldCount = 0
            End Try
        End Function

        ''' <summary>
        ''' Checks whether a column exists in data reader
        ''' </summary>
        ''' <param name="pobjReader">Data Reader</param>
        ''' <param name="pstrColName">Name of column to be checked</param>
        ''' <returns>Boolean value</returns>
        ''' <remarks>ExecuteReader Should be called before calling this function</remarks>
        Private Shared Function DoesColumnExists(ByVal pobjReader As SQLiteDataReader, ByVal pstrColName As String) As Boolean
            ' Ignores case and trims only the requested name, comparing it with reader names as
            ' returned. It reads only the schema, so it works before Read is called.
            Dim lintCountIndex As Integer
            For lintCountIndex = 0 To pobjReader.FieldCount - 1
                If pobjReader.GetName(lintCountIndex).ToString.ToUpper = pstrColName.ToUpper.Trim Then
                    Return True
                End If
            Next lintCountIndex
            Return False
        End Function

        ''' <summary>
        ''' Rebuilds the master list and hash from the screen's non-deleted field rows in position
        ''' order. On summary screens SORT_ORDER feeds each field's function type, so
        ''' getSummaryScreenId must run first. A row that fails to convert, such as one with DBNull
        ''' in a numeric column, is logged and left out while the rest load.
        ''' </summary>
        Private Function GetScreenFields() As Boolean
            Dim lstrSql As String
            Dim lCommand As SQLiteCommand
            Dim lReader As SQLiteDataReader = Nothing
            Dim lstrsortorder As String
            Try
                lstrSql = LocalDbQueryBuilder.SELECT_ALL_PHRASE & Constants.General.TABLE_SCREEN_FIELDS & LocalDbQueryBuilder.WHERE_PHRASE & Constants.ScreenFieldBean.f_ScrId & EQUAL & msngScreenId & LocalDbQueryBuilder.AND_PHRASE & Constants.ScreenFieldBean.f_RowState & NOT_EQUALTO & Constants.ScreenBean.FLAG_DELETE & LocalDbQueryBuilder.ORDER_BY_PHRASE & Constants.ScreenFieldBean.f_Position
                lCommand = mobjScreensConnection.CreateCommand()
                lCommand.CommandText = lstrSql
                lReader = lCommand.ExecuteReader()

                If lReader IsNot Nothing Then
                    ' Replaced only after the query succeeds, so a failing query keeps the earlier
                    ' list and hash.
                    mobjScreenFieldsList = New ScreenFieldsArraylist()
                    mobjScreenFieldsHash = New Hashtable()
                    mblnSortOrderColumn = DoesColumnExists(lReader, ScreensConstants.ScreenFieldBean.SORT_ORDER)

                    While lReader.Read()
                        Try
                            If mblnSummary Then
                                If mblnSortOrderColumn Then
                                    If Not IsDBNull(lReader.Item(ScreensConstants.ScreenFieldBean.SORT_ORDER)) Then
                                        lstrsortorder = CStr(lReader.Item(ScreensConstants.ScreenFieldBean.SORT_ORDER))
                                    Else
                                        lstrsortorder = StockConstants.EMPTYSTRING
                                    End If
                                Else
                                    lstrsortorder = StockConstants.EMPTYSTRING
                                End If
                            Else
                                lstrsortorder = StockConstants.EMPTYSTRING
                            End If
                            Dim lobjScreenField As ScreenField = New ScreenField(CInt(lReader(Constants.ScreenFieldBean.f_ScrId)), _
                                CInt(lReader(Constants.ScreenFieldBean.f_Id)), _
                                CStr(lReader(Constants.ScreenFieldBean.f_Name)), _
                                CStr(lReader(Constants.ScreenFieldBean.f_DisplayName)), _
                                CInt(lReader(Constants.ScreenFieldBean.f_DataType)), _
                                CInt(lReader(Constants.ScreenFieldBean.f_Type)), _
                                CInt(lReader(Constants.ScreenFieldBean.f_Width)), _
                                CInt(lReader(Constants.ScreenFieldBean.f_Precision)), _
                                CInt(lReader(Constants.ScreenFieldBean.f_Position)), _
                                LocalDbUtility.GetStringValue(lReader(ScreensConstants.ScreenFieldBean.f_Field3)), _
                                LocalDbUtility.GetStringValue(lReader(Constants.ScreenFieldBean.f_Field4)), _
                                LocalDbUtility.GetStringValue(lstrsortorder))
                            ' Set after construction because the constructor takes no f_Field1
                            ' value.
                            lobjScreenField.MarketWatchType = LocalDbUtility.GetStringValue(lReader(Constants.ScreenFieldBean.f_Field1))
                            mobjScreenFieldsList.Add(lobjScreenField)
                            ' The list gets the field before the hash does, and the hash key is
                            ' the raw reader value of f_Id.
                            mobjScreenFieldsHash.Add(lReader(Constants.ScreenFieldBean.f_Id), lobjScreenField)
                        Catch ex As Exception
                            Logger.WriteLog(StockMessages.EXCEPTION_IN_SETTING_DATA_FOR_COLUMNS & ex.Message)
                        End Try
                    End While
                End If
                GetScreenFields = True
            Catch ex As Exception
                Logger.WriteLog(StockMessages.EXCEPTION_AT_GET_SCREENFIELDS & ex.Message)
                GetScreenFields = False
            Finally
                If lReader IsNot Nothing Then
                    If Not lReader.IsClosed Then
                        While lReader.Read()
                        End While
                        lReader.Close()
                    End If
                    lReader = Nothing
                End If
                lCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds the user's column list from the user table in the user's position order, joined
        ''' to master fields through the hash. Each entry takes name, types, precision, Field3,
        ''' Field4 and function type from the master field, and screen id, position and width from
        ''' the user row. User rows whose field id has no master entry are skipped.
        ''' </summary>
        Private Function GetUserScreenFields() As Boolean
            Dim lstrSelectQuery As String
            Dim lCommand As SQLiteCommand
            Dim lReader As SQLiteDataReader = Nothing
            Try
                lstrSelectQuery = LocalDbQueryBuilder.SELECT_ALL_PHRASE & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                LocalDbQueryBuilder.WHERE_PHRASE & Constants.UserScreenFieldBean.f_UsId & EQUAL & msngUsId & _
                LocalDbQueryBuilder.AND_PHRASE & Constants.UserScreenFieldBean.f_ScrId & EQUAL & msngScreenId & _
                LocalDbQueryBuilder.AND_PHRASE & Constants.UserScreenFieldBean.f_RowState & NOT_EQUALTO & ScreensConstants.UserScreenFieldBean.FLAG_DELETE & _
                LocalDbQueryBuilder.ORDER_BY_PHRASE & Constants.UserScreenFieldBean.f_Position

                lCommand = mobjUserScreenFieldConn.CreateCommand()
                lCommand.CommandText = lstrSelectQuery
                lReader = lCommand.ExecuteReader()

                If lReader IsNot Nothing Then
                    mobjScreenFieldsArrayList = New ArrayList

                    While lReader.Read()
                        Dim lobjSF As ScreenField = CType(mobjScreenFieldsHash.Item(lReader.Item(Constants.UserScreenFieldBean.f_SfId)), ScreenField)
                        Try
                            If lobjSF IsNot Nothing Then
                                ' Width comes from the user row's f_Field3 column; a value CInt
                                ' cannot convert throws and drops only that row.
                                Dim lobjScreenField As New ScreenField(CInt(lReader(Constants.UserScreenFieldBean.f_ScrId)), _
                                    lobjSF.SFId, lobjSF.Name, lobjSF.DisplayName, lobjSF.DataType, _
                                    lobjSF.SFType, _
                                    CInt(LocalDbUtility.GetStringValue(lReader(Constants.UserScreenFieldBean.f_Field3))), lobjSF.Precision, _
                                    CInt(lReader(Constants.UserScreenFieldBean.f_Position)), lobjSF.Field3, lobjSF.Field4, LocalDbUtility.GetStringValue(lobjSF.FunctionType))
                                mobjScreenFieldsArrayList.Add(lobjScreenField)
                            End If
                        Catch ex As Exception
                            Logger.WriteLog(StockMessages.EXCEPTION_AT_GET_USERSCREENFIELDS & ex.Message)
                        End Try
                    End While
                End If
                GetUserScreenFields = True
            Catch ex As Exception
                Logger.WriteLog(StockMessages.EXCEPTION_AT_GET_USERSCREENFIELDS & ex.Message)
                GetUserScreenFields = False
            Finally
                If lReader IsNot Nothing Then
                    If Not lReader.IsClosed Then
                        While lReader.Read()
                        End While
                        lReader.Close()
                    End If
                    lReader = Nothing
                End If
                lCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Seeds the user's rows for this screen from master fields whose IsDefault is True, in one
        ''' transaction. A failed insert is logged and skipped while the rest continue. An empty
        ''' master list starts no transaction and returns False.
        ''' </summary>
        Private Function SaveReferencedScreenFields() As Boolean
            Dim lstrInsertQuery As String
            Dim lobjScreenField As ScreenField
            Dim lCommand As SQLiteCommand = Nothing
            Dim lintTotalScreenFields As Integer
            Dim lintIndex As Integer

            Try
                lintTotalScreenFields = mobjScreenFieldsList.Count
                If lintTotalScreenFields > 0 Then
                    lCommand = mobjUserScreenFieldConn.CreateCommand()
                    mobjUserScreenFieldConn.BeginTransaction()

                    For lintIndex = 0 To lintTotalScreenFields - 1
                        lobjScreenField = CType(mobjScreenFieldsList.Item(lintIndex), ScreenField)
                        If lobjScreenField.IsDefault Then
                            ' Each query reads MAX(Id) on this connection inside the open
                            ' transaction, so it sees the rows just inserted and ids rise by one
                            ' per insert.
                            lstrInsertQuery = getUserScreenFieldInsertQuery(lobjScreenField)
                            Try
                                lCommand.CommandText = lstrInsertQuery
                                lCommand.ExecuteNonQuery()
                            Catch ex As Exception
                                Logger.WriteLog(StockMessages.EXCEPTION_IN_EXECUTING_QUERY & lstrInsertQuery)
                            End Try
                        End If
                    Next lintIndex

                    ' Commits even when some inserts failed, keeping the ones that succeeded.
                    lCommand.Transaction.Commit()
                    lCommand = Nothing
                    SaveReferencedScreenFields = True
                Else
                    SaveReferencedScreenFields = False
                End If
            Catch ex As Exception
                Logger.WriteLog(StockMessages.EXCEPTION_IN_REFERENCED_SCREEN_FIELDS & ex.Message)
                If lCommand IsNot Nothing AndAlso lCommand.Transaction IsNot Nothing Then
                    lCommand.Transaction.Rollback()
                End If
                SaveReferencedScreenFields = False
            Finally
                lCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds one INSERT for a master field using the next id after the table's maximum. Its
        ''' value order matches getUserScreenFieldsInsertQuery, with screen id, field id, position
        ''' and width taken from this instance and the field. Any error returns EMPTYSTRING, which
        ''' the caller executes anyway and then logs.
        ''' </summary>
        Private Function getUserScreenFieldInsertQuery(ByRef pobjScreenField As ScreenField) As String
            Dim stb As New System.Text.StringBuilder

            Dim lstrSql As String
            Dim lobjMaxId As Object
            Dim lobjCommand As SQLiteCommand = Nothing

            Try
                lstrSql = LocalDbQueryBuilder.SELECT_PHRASE & "MAX(" & Constants.UserScreenFieldBean.f_Id & ")" & _
                    LocalDbQueryBuilder.FROM_PHRASE & Constants.General.TABLE_USER_SCREEN_FIELDS
                lobjCommand = mobjUserScreenFieldConn.CreateCommand()
                lobjCommand.CommandText = lstrSql
                lobjMaxId = lobjCommand.ExecuteScalar()
                ' MAX over an empty table returns DBNull, so counting starts from 0 and the first
                ' id is 1.
                If lobjMaxId Is System.DBNull.Value Then lobjMaxId = 0

                lobjMaxId += 1

                stb.Append(LocalDbQueryBuilder.INSERT_PHRASE & ScreensConstants.General.TABLE_USER_SCREEN_FIELDS & _
                   LocalDbQueryBuilder.VALUES_PHRASE)
                stb.Append(lobjMaxId) ' Id
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(msngUsId) ' UsId
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(msngScreenInstanceId) ' Instance Id
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(msngScreenId)
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(pobjScreenField.SFId) ' Screen Field Id
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(pobjScreenField.Position) ' Position
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(msngUsId)
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(LocalDbUtility.GetSQLDateValue(CStr(Now)))
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(StockConstants.UtilString.NULLSTRING)
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(StockConstants.UtilString.NULLSTRING)
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(StockConstants.UtilString.NULLSTRING)
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(StockConstants.UtilString.NULLSTRING)
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(LocalDbUtility.GetSQLStringValue(CStr(pobjScreenField.Width))) ' Width
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(StockConstants.UtilString.NULLSTRING)
                stb.Append(LocalDbQueryBuilder.COLUMN_VALUE_SEPARATOR)
                stb.Append(ScreensConstants.UserScreenFieldBean.FLAG_INSERT)
                stb.Append(LocalDbQueryBuilder.VALUES_TERMINATOR)

                getUserScreenFieldInsertQuery = stb.ToString
            Catch ex As Exception
                getUserScreenFieldInsertQuery = StockConstants.EMPTYSTRING
            Finally
                If lobjCommand IsNot Nothing Then lobjCommand.Dispose()
                lobjCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Creates query based on the value passed in the view
        ''' </summary>
        ''' <param name="pstrWhereClause">strWhereClause</param>
        ''' <returns>Constructed select query</returns>
        ''' <remarks>Value initialized in constructor to be used for constructing the query</remarks>
        Private Function GetSelectQuery(Optional ByVal pstrWhereClause As String = "") As String
            ' Emits one select item per user field in list order, so reader column i lines up with
            ' field i in GetSummaryData and the header. Plain names go in as they are; names
            ' wrapped in COLUMN_SPECIFIER become an expression from the field or its master entry,
            ' or EMPTYFIELD when none is set. An error logs and returns EMPTYSTRING, which
            ' GetSummaryData then tries to run.
            Dim lstrQueryBuilder As New System.Text.StringBuilder
            Dim lintScreenFieldListCount As Integer
            Try
                Dim lobjScreenField As ScreenField
                Dim lintCount As Integer
                lintScreenFieldListCount = mobjScreenFieldsArrayList.Count
                lstrQueryBuilder.Append(SELECT_PHRASE)
                For lintCount = 0 To lintScreenFieldListCount - 1
                    lobjScreenField = CType(mobjScreenFieldsArrayList.Item(lintCount), ScreenField)
                    If lobjScreenField.Name.StartsWith(COLUMN_SPECIFIER) And lobjScreenField.Name.EndsWith(COLUMN_SPECIFIER) Then
                        ' A name equal to IDENTIFIER has its specifier characters removed and the
                        ' rest used as the column.
                        If lobjScreenField.Name.ToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
                            lstrQueryBuilder.Append(lobjScreenField.Name.Replace(COLUMN_SPECIFIER, NULLSTRING))
                        ElseIf lobjScreenField.Name.ToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper Or lobjScreenField.Name.ToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                            Dim lstrStmt As String = lobjScreenField.Field3.Trim.ToUpper

                            ' For the USER_NAME and BACKOFFICE_ID fields, a trimmed, upper-cased
                            ' Field3 ending in COMMA loses its last two characters and gains
                            ' COLUMN_SEPARATOR, and one ending in TILDA gains APOSTROPHE; any
                            ' other Field3 is used untrimmed in its original case.
                            If lstrStmt.EndsWith(COMMA) Then
                                lstrStmt = lstrStmt.Substring(0, lstrStmt.Length - 2) & COLUMN_SEPARATOR
                                lstrQueryBuilder.Append(lstrStmt)
                            ElseIf lstrStmt.EndsWith(TILDA) Then
                                lstrStmt = lstrStmt & APOSTROPHE
                                lstrQueryBuilder.Append(lstrStmt)
                            Else
                                lstrQueryBuilder.Append(lobjScreenField.Field3)
                            End If
                        ElseIf lobjScreenField.Name.ToUpper = COLUMN_SPECIFIER & Constants.ScreenFieldBean.IDENTIFIER.ToUpper & COLUMN_SPECIFIER Then
                            ' The wrapped IDENTIFIER field takes Field4 from the master entry with
                            ' the same id, looked up with a Long key; EMPTYFIELD keeps the column
                            ' count when no entry is found.
                            Dim lobjScreenField1 As ScreenField = CType(mobjScreenFieldsHash.Item(Long.Parse(CStr(lobjScreenField.SFId))), ScreenField)
                            If lobjScreenField1 IsNot Nothing Then
                                lstrQueryBuilder.Append(lobjScreenField1.Field4)
                            Else
                                lstrQueryBuilder.Append(EMPTYFIELD)
                            End If
                        Else
                            ' Other wrapped names use Field3 when it has non-blank text and
                            ' EMPTYFIELD otherwise, so each field still yields one select item.
                            If lobjScreenField.Field3 <> Nothing And lobjScreenField.Field3.Trim <> EMPTYSTRING Then
                                lstrQueryBuilder.Append(lobjScreenField.Field3)
                            Else
                                lstrQueryBuilder.Append(EMPTYFIELD)
                            End If
                        End If
                    Else
                        lstrQueryBuilder.Append(lobjScreenField.Name)
                    End If

                    If lintScreenFieldListCount - 1 <> lintCount Then
                        lstrQueryBuilder.Append(COLUMN_SEPARATOR)
                    End If
                Next lintCount

                lstrQueryBuilder.Append(LocalDbQueryBuilder.FROM_PHRASE)
                ' Tables come straight from the screen row, followed by a space before any
                ' WHERE_PHRASE.
                lstrQueryBuilder.Append(mstrTables & SPACE)

                ' The caller's clause comes first, then the stored clause joined with AND_PHRASE;
                ' if only one is set, it follows WHERE_PHRASE alone. With caller clause a and
                ' stored clause b the tail reads WHERE_PHRASE a AND_PHRASE b.
                If Not pstrWhereClause Is Nothing AndAlso pstrWhereClause.Trim <> EMPTYSTRING Then
                    lstrQueryBuilder.Append(WHERE_PHRASE)
                    lstrQueryBuilder.Append(pstrWhereClause)
                End If
                If Not mstrWhereClause Is Nothing Then
                    If mstrWhereClause <> Constants.StockConstants.EMPTYSTRING Then
                        If pstrWhereClause.Trim = EMPTYSTRING Then
                            lstrQueryBuilder.Append(WHERE_PHRASE)
                        Else
                            lstrQueryBuilder.Append(AND_PHRASE)
                        End If
                        lstrQueryBuilder.Append(mstrWhereClause)
                    End If
                End If
                GetSelectQuery = lstrQueryBuilder.ToString
            Catch ex As Exception
                Logger.WriteLog(StockMessages.EXCEPTION_GET_SELECT_QUERY & ex.Message)
                GetSelectQuery = StockConstants.EMPTYSTRING
            End Try
        End Function

        ''' <summary>
        ''' Counts the user's non-deleted rows for this screen. Zero rows or any error returns
        ''' False, and ProcessHeaderData and GetPreEditUserScreenFields then seed the default
        ''' fields.
        ''' </summary>
        Private Function ReferencedScreenFieldsPresent() As Boolean
            Dim lstrSelectQuery As String
            Dim lCommand As SQLiteCommand = Nothing
            Try
                lstrSelectQuery = LocalDbQueryBuilder.SELECT_COUNT_PHRASE & _
                                  LocalDbQueryBuilder.FROM_PHRASE & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                                   LocalDbQueryBuilder.WHERE_PHRASE & Constants.UserScreenFieldBean.f_UsId & EQUAL & msngUsId & LocalDbQueryBuilder.AND_PHRASE & _
                                   Constants.UserScreenFieldBean.f_ScrId & EQUAL & msngScreenId & LocalDbQueryBuilder.AND_PHRASE & _
                                  Constants.UserScreenFieldBean.f_RowState & NOT_EQUALTO & ScreensConstants.UserScreenFieldBean.FLAG_DELETE & _
                                  LocalDbQueryBuilder.ORDER_BY_PHRASE & Constants.UserScreenFieldBean.f_Position

                lCommand = mobjUserScreenFieldConn.CreateCommand()
                lCommand.CommandText = lstrSelectQuery
                Dim lintResultCount As Integer = CInt(lCommand.ExecuteScalar())
                If lintResultCount <= 0 Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                Return False
            Finally
                If lCommand IsNot Nothing Then lCommand.Dispose()
                lCommand = Nothing
            End Try
        End Function

    End Class
End Namespace
