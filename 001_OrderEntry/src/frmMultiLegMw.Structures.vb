' Serializes a local multi-leg market watch into a line-based text record, and also handles two
' form actions: focusing the grid and exporting tokens to a text file. GetDataFromLocalDB writes
' five sections in a fixed order, each opening with an "INSERT_MW_INFO=" header line: market watch
' info, selected columns, cell count, per-token messages and per-row token info.
' GetMarketWatchString and GetColumnInfo each fill a string array indexed by the MW_INFO or
' MW_COLUMN_INFO enums and join it with DELIMITER3, so the enum values define each record's field
' order. WriteExportFile reads only the leg-0 properties of each grid row, which is why the export
' handler refuses market watches with more than one leg.
Imports ZALRORO.LocalDb
Imports ObjectListView
Imports CommonFrontEnd
Imports CommonFrontEnd.View.Touchline
Imports CommonFrontEnd.Model
Imports GUI
Imports CommonDialog
Imports Infrastructure
Imports Constants.General

Partial Public Class frmMultiLegMW
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Maps each broadcast field name to its index. The values run from 0 to 64 without gaps, but
    ''' SIZE is 77 rather than the next value, so an array sized from it has slots beyond VolAsk.
    ''' </summary>
    Public Enum BROADCAST_MSG_NEW
        MessageIdentifier = 0
        LogTime = 1
        Source = 2
        Market = 3
        Token = 4
        NseToken = 5
        ZalvitroToken = 6
        VolumeTradedToday = 7
        LastTradePrice = 8
        NetChangeIndicator = 9
        NetChange = 10
        NetChangePercentage = 11
        LastTradeQuantity = 12
        LastTradeTime = 13
        AverageTradePrice = 14
        BuyQuantity = 15
        BuyPrice = 16
        TotalBuyQuantity = 17
        SellQuantity = 18
        SellPrice = 19
        TotalSellQuantity = 20
        ClosePrice = 21
        OpenPrice = 22
        HighPrice = 23
        LowPrice = 24
        YearlyLow = 25
        YearlyHigh = 26
        ValueTradedToday = 27
        NumberOfTradesToday = 28
        UpperCircuit = 29
        LowerCircuit = 30
        BuyExchange = 31
        SellExchange = 32
        AbsoluteLTPDiff = 33
        OpenInterest = 34
        UnderlyingLTP = 35
        LastUpdatedTime = 36
        Symbol = 37
        Series = 38
        InstrumentType = 39
        ExpiryDate = 40
        StrikePrice = 41
        OptionType = 42
        ISINNumber = 43
        ZALVITROGroup = 44
        ZALVITROSymbol = 45
        BoardLot = 46
        DaysToExpiry = 47
        ExchangeName = 48
        MarketName = 49
        Multiplier = 50
        PQFactor = 51
        TradingUnit = 52
        ExpiryDateDisplay = 53
        OpenInterest2 = 54
        OpenInterestHigh = 55
        OpenInterestLow = 56
        SecurityKey_MW_EMT_Token = 57
        SLBYeild = 58
        Coupon = 59
        NoOfDays = 60
        FutureLTP = 61
        VolLTP = 62
        VolBid = 63
        VolAsk = 64
        SIZE = 77
    End Enum
#Region "Other Methods"
    ''' <summary>
    ''' The result is the header and lines of each section joined with vbCrLf. An optional row-wise
    ''' token grid replaces the controller's own grid and its row count. The column count always
    ''' comes from MarketWatch.NoOfLegs. Any exception inside the Try yields an empty string rather
    ''' than a partial record.
    ''' </summary>
    Public Shared Function GetDataFromLocalDB(ByRef pobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController, Optional ByVal pobjMWTokensRowWise As ZALRORO.LocalMarketWatch.MarketWatchToken()() = Nothing) As String
        Dim mStrBuldr As New System.Text.StringBuilder
        Dim lngRows As Integer, lngColumns As Integer
        Dim mMWTokensRowWise()() As ZALRORO.LocalMarketWatch.MarketWatchToken = Nothing
        Try
            If pobjMWTokensRowWise Is Nothing Then
                mMWTokensRowWise = pobjMarketWatchController.MWTokensRowWise
                ' Rows are the total token count divided by the number of legs, e.g. 6 tokens
                ' across 3 legs gives 2 rows. The Double result is rounded up so a partial row is
                ' kept, e.g. 2.5 becomes 3.
                lngRows = CInt(Math.Ceiling(pobjMarketWatchController.MarketWatchTokens.Count / pobjMarketWatchController.MarketWatch.NoOfLegs))
            Else
                mMWTokensRowWise = pobjMWTokensRowWise
                ' Rows come from the supplied array, but columns still come from NoOfLegs. Each
                ' inner array therefore needs at least NoOfLegs entries; otherwise indexing throws
                ' and the catch returns an empty string.
                lngRows = pobjMWTokensRowWise.Length
            End If

            '''' Market Watch Info Section ''''
            lngColumns = pobjMarketWatchController.MarketWatch.NoOfLegs
            ' The first section is this header carrying MW_INFO.SIZE, then one delimited line
            ' describing the market watch itself.
            mStrBuldr.Append("INSERT_MW_INFO=")
            mStrBuldr.Append(MW_INFO.SIZE)
            mStrBuldr.Append(vbCrLf)
            mStrBuldr.Append(GetMarketWatchString(pobjMarketWatchController.MarketWatch))
            mStrBuldr.Append(vbCrLf)

            '''' Market Watch Fields Section ''''
            mStrBuldr.Append("INSERT_MW_INFO=")
            ' The column header holds the number of selected fields, then after DELIMITER3 the
            ' width of one column record.
            mStrBuldr.Append(pobjMarketWatchController.MarketWatchSelectedFields.Count)
            mStrBuldr.Append(Constants.Constants.DELIMITER3)
            mStrBuldr.Append(MW_COLUMN_INFO.SIZE)
            mStrBuldr.Append(vbCrLf)
            ' Counts only non-null fields that were written, so column positions run 0, 1, 2… with
            ' no gaps even when null entries are skipped.
            Dim mintFieldCount As Integer = 0
            For Each objMWField As ZALRORO.LocalMarketWatch.MarketWatchField In pobjMarketWatchController.MarketWatchSelectedFields
                If objMWField IsNot Nothing Then
                    ' FormulaID is numeric (it is compared with 0 in GetColumnInfo), so comparing
                    ' with Nothing here means "not zero".
                    If objMWField.FormulaID <> Nothing Then
                        ' Every formula column shares the screen field stored under 2283.
                        mStrBuldr.Append(GetColumnInfo(pobjMarketWatchController, objMWField, pobjMarketWatchController.FormulaScreenFieldsHash(CLng("2283")), mintFieldCount))
                    Else
                        ' Ordinary columns look up their screen field by FieldId converted to
                        ' Long.
                        mStrBuldr.Append(GetColumnInfo(pobjMarketWatchController, objMWField, pobjMarketWatchController.ScreenFieldsHash(CLng(objMWField.FieldId)), mintFieldCount))
                    End If
                    mStrBuldr.Append(vbCrLf)
                    mintFieldCount += 1
                End If
            Next
            '''' Market Watch Row Fields Section ''''
            mStrBuldr.Append("INSERT_MW_INFO=")
            ' The cell count is rows times legs; for example, 3 rows across 2 legs gives 6.
            mStrBuldr.Append(lngRows * lngColumns)
            mStrBuldr.Append(Constants.Constants.DELIMITER3)
            ' The array is sized from ScreenFieldsHash but filled from ScreenFieldsArray. After an
            ' ascending sort, the last element is the largest position: positions 4, 1, 9 sort to
            ' 1, 4, 9 and 9 is written. With an empty hash the array has length 0, indexing
            ' throws, and the method returns an empty string.
            Dim arrScreenfields(pobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer
            For arrIndex As Integer = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
                arrScreenfields(arrIndex) = CType(pobjMarketWatchController.ScreenFieldsArray(arrIndex), ZALRORO.LocalDb.Screen.ScreenField).Position
            Next
            Array.Sort(arrScreenfields)
            Dim lngLastScreenFieldPosition As Integer = arrScreenfields(arrScreenfields.Length - 1)
            mStrBuldr.Append(lngLastScreenFieldPosition)
            mStrBuldr.Append(vbCrLf)

            '''' Market Watch Tokens Section ''''
            For lngRowsCount As Integer = 0 To lngRows - 1
                For lngColumnsCount As Integer = 0 To lngColumns - 1
                    If mMWTokensRowWise(lngRowsCount)(lngColumnsCount) IsNot Nothing Then
                        mStrBuldr.Append(Get61MessageFromLocal(pobjMarketWatchController, mMWTokensRowWise(lngRowsCount)(lngColumnsCount), False))
                        mStrBuldr.Append(vbCrLf)
                    End If
                Next
            Next

            '''' Market Watch Tokens Info Section ''''
            mStrBuldr.Append("INSERT_MW_INFO=")
            mStrBuldr.Append(lngRows)
            mStrBuldr.Append(Constants.Constants.DELIMITER3)
            ' Each row line holds one token-info record per leg; for example, 6 × 2 legs gives a
            ' width of 12.
            mStrBuldr.Append(MW_TOKEN_INFO.SIZE * lngColumns)
            mStrBuldr.Append(vbCrLf)
            For lngRowsCount As Integer = 0 To lngRows - 1
                For lngColumnsCount As Integer = 0 To lngColumns - 1
                    If mMWTokensRowWise(lngRowsCount)(lngColumnsCount) IsNot Nothing Then
                        mStrBuldr.Append(GetMarketWatchTokensInfoString(mMWTokensRowWise(lngRowsCount)(lngColumnsCount)))
                        ' The loop index stops at lngColumns - 1, so this test is always true and
                        ' a delimiter follows every present token, including the last one in the
                        ' row.
                        If lngColumnsCount <> lngColumns Then
                            mStrBuldr.Append(Constants.Constants.DELIMITER3)
                        End If
                    End If
                Next
                ' A line break closes every row, even one whose cells were all Nothing, so the
                ' number of lines equals lngRows.
                mStrBuldr.Append(vbCrLf)
            Next

        Catch ex As Exception
            Logger.WriteLog("GetDataFromLocalDB() " + ex.StackTrace + ex.Message)
            mStrBuldr.Length = 0
        End Try
        ' After an exception, an empty string is returned instead of a partial record.
        Return mStrBuldr.ToString
    End Function
    ''' <summary>
    ''' The array has MW_INFO.SIZE + 1 slots because VB's bound is inclusive. The slot at index SIZE
    ''' is never set and String.Join writes it as empty, so the joined line ends with a delimiter.
    ''' </summary>
    Private Shared Function GetMarketWatchString(ByRef pobjMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch) As String
        Try
            Dim mStrBuldr(MW_INFO.SIZE) As String
            mStrBuldr(MW_INFO.MWID) = pobjMarketWatch.Id
            mStrBuldr(MW_INFO.MWUSID) = pobjMarketWatch.UserId
            mStrBuldr(MW_INFO.MWName) = pobjMarketWatch.Name
            mStrBuldr(MW_INFO.MWSegmentId) = pobjMarketWatch.SegmentId
            mStrBuldr(MW_INFO.MWFormat) = pobjMarketWatch.Format
            mStrBuldr(MW_INFO.MWNoOfLegs) = pobjMarketWatch.NoOfLegs
            mStrBuldr(MW_INFO.MWSortType) = pobjMarketWatch.SortType
            mStrBuldr(MW_INFO.MWSortFrequency) = pobjMarketWatch.SortFrequency
            mStrBuldr(MW_INFO.MWCreatedBy) = pobjMarketWatch.CreatedBy
            mStrBuldr(MW_INFO.MWCreatedAt) = pobjMarketWatch.CreatedAt
            mStrBuldr(MW_INFO.MWLastUpdatedBy) = pobjMarketWatch.LastUpdatedBy
            mStrBuldr(MW_INFO.MWLastUpdatedAt) = pobjMarketWatch.LastUpdatedAt
            mStrBuldr(MW_INFO.MWFIELD1) = pobjMarketWatch.Field1
            mStrBuldr(MW_INFO.MWFIELD2) = pobjMarketWatch.Field2
            mStrBuldr(MW_INFO.MWFIELD3) = pobjMarketWatch.Field3
            mStrBuldr(MW_INFO.MWFIELD4) = pobjMarketWatch.Field4
            mStrBuldr(MW_INFO.MWROWSTATE) = pobjMarketWatch.RowState
            mStrBuldr(MW_INFO.MWType) = pobjMarketWatch.Type
            mStrBuldr(MW_INFO.MWAdmin) = pobjMarketWatch.Admin
            Return String.Join(Constants.Constants.DELIMITER3, mStrBuldr)
        Catch

        End Try
        Return Constants.Constants.EmptyString
    End Function
    ''' <summary>
    ''' Builds one column record in MW_COLUMN_INFO order, taking field identity and sort settings
    ''' from the market watch field and alignment, data type and screen position from the screen
    ''' field. Display name and formula text are filled only for non-formula fields; otherwise they
    ''' stay empty. On any exception it logs and returns an empty string.
    ''' </summary>
    Public Shared Function GetColumnInfo(ByRef pobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController, _
                                          ByRef pobjMWField As ZALRORO.LocalMarketWatch.MarketWatchField, _
                                          ByRef pobjScreenField As ZALRORO.LocalDb.Screen.ScreenField, _
                                          ByVal pintPosition As Integer) As String
        Try
            Dim mStrBuldr(MW_COLUMN_INFO.SIZE) As String
            Dim mobjMarketWatchUserFormulas As ArrayList
            ' Pre-fills every slot, including the extra one at index SIZE, so slots that are never
            ' assigned join as empty text rather than Nothing.
            For cntIndex As Integer = 0 To mStrBuldr.Length - 1
                mStrBuldr(cntIndex) = Constants.Constants.EmptyString
            Next
            mStrBuldr(MW_COLUMN_INFO.MWFID) = pobjMWField.Id
            mStrBuldr(MW_COLUMN_INFO.MWFFieldId) = pobjMWField.FieldId
            mStrBuldr(MW_COLUMN_INFO.MWFLegId) = pobjMWField.LegId
            ' The position is the caller's running counter, not a value stored on the field.
            mStrBuldr(MW_COLUMN_INFO.MWFPosition) = pintPosition
            If pobjMWField.FormulaID > 0 Then
                mobjMarketWatchUserFormulas = pobjMarketWatchController.MarketWatchUserFormulas
                For intCnt As Integer = 0 To mobjMarketWatchUserFormulas.Count - 1
                Next
            Else
                mStrBuldr(MW_COLUMN_INFO.SFDisplayName) = pobjMWField.DisplayName
                mStrBuldr(MW_COLUMN_INFO.FormulaText) = Constants.Constants.EmptyString
            End If
            mStrBuldr(MW_COLUMN_INFO.MWFFIELD3) = pobjMWField.Field3
            mStrBuldr(MW_COLUMN_INFO.SFTypeAlign) = pobjScreenField.Alignment
            ' Every column is written as not hidden, whatever the screen field holds.
            mStrBuldr(MW_COLUMN_INFO.SFTypeHidden) = Constants.Constants.ZERO
            mStrBuldr(MW_COLUMN_INFO.SFDataType) = pobjScreenField.DataType
            mStrBuldr(MW_COLUMN_INFO.SFPosition) = pobjScreenField.Position
            mStrBuldr(MW_COLUMN_INFO.MWFSortOrder) = pobjMWField.SortOrder
            mStrBuldr(MW_COLUMN_INFO.MWFSortSequence) = pobjMWField.SortSequence
            mStrBuldr(MW_COLUMN_INFO.MWFROWSTATE) = pobjMWField.RowState
            Return String.Join(Constants.Constants.DELIMITER3, mStrBuldr)
        Catch ex As Exception
            Logger.WriteLog("GetColumnInfo() " + ex.StackTrace + ex.Message)
        End Try
        Return Constants.Constants.EmptyString
    End Function
#End Region
#Region "Enumeration Constants"
    ''' <summary>
    ''' The same 0–18 order as MW_INFO, without the MW prefix.
    ''' </summary>
    Public Enum FIELDS
        ID = 0
        USID = 1
        Name = 2
        SegmentId = 3
        Format = 4
        CreatedBy = 5
        CreatedAt = 6
        LastUpdatedBy = 7
        LastUpdatedAt = 8
        FIELD1 = 9
        FIELD2 = 10
        FIELD3 = 11
        FIELD4 = 12
        ROWSTATE = 13
        Type = 14
        Admin = 15
        NoOfLegs = 16
        SortType = 17
        SortFrequency = 18
    End Enum
    Private Enum CK_MARKETWATCH_CONN_SUBTYPE
        FRAME_FIELDS = 0
        SCRIP = 1
        COLUMN = 2
        [DEFAULT] = 3
    End Enum
    ''' <summary>
    ''' Index positions of the parts of a frame-field record.
    ''' </summary>
    Private Enum MW_FIELD_INFO_POSITIONS
        MW_FRAME_INFO_DISPLAY_NAME = 0
        MW_FRAME_INFO_SCREEN_POSITION = 1
        MW_FRAME_INFO_FORMULA_ID = 2
        MW_FRAME_INFO_FIELD_TYPE = 3
        MW_FRAME_INFO_FORMULA_STRING = 4
        MW_FRAME_INFO_FIELD_ID = 5
        MW_FRAME_INFO_LEG_ID = 6
        MW_FRAME_INFO_ALIGNMENT = 7
        MW_FRAME_INFO_HIDDEN = 8
        MW_FRAME_INFO_DATA_TYPE = 9
        MW_FRAME_INFO_SORT_ORDER = 10
        MW_FRAME_INFO_SORT_SEQUENCE = 11
        MW_FRAME_INFO_ROWSTATE = 12
    End Enum
    ''' <summary>
    ''' Index positions of the parts of a scrip record.
    ''' </summary>
    Private Enum MW_SCRIP_INFO_POSITIONS
        MW_SCRIP_INFO_EXCHANGE = 0
        MW_SCRIP_INFO_MARKET = 1
        MW_SCRIP_INFO_TOKEN = 2
        MW_SCRIP_INFO_YPOS = 3
        MW_SCRIP_INFO_XPOS = 4
        MW_SCRIP_INFO_ROWSTATE = 5
        MW_SCRIP_INFO_LEG_ID = 6
        MW_SCRIP_INFO_PRECISION = 7
        MW_SCRIP_INFO_ID = 8
    End Enum
    Public Enum MWROW_FIELDS
        Id = 0
        Exchange = 1
        Market = 2
        Token = 3
        Rowstate = 4
        YPos = 5
        PositionOnScreen = 6
        SIZE = 7
    End Enum
    ''' <summary>
    ''' SIZE is declared before Precision but is the value one past the highest index. It sets the
    ''' per-leg width in the token-info header.
    ''' </summary>
    Public Enum MW_TOKEN_INFO
        Id = 0
        ExchangeId = 1
        SegmentId = 2
        Token = 3
        RowState = 4
        SIZE = 6
        Precision = 5
    End Enum
    ''' <summary>
    ''' Index of each market watch property in the string built by GetMarketWatchString. SIZE sizes
    ''' that array and is written in the first section header.
    ''' </summary>
    Public Enum MW_INFO
        MWID = 0
        MWUSID = 1
        MWName = 2
        MWSegmentId = 3
        MWFormat = 4
        MWCreatedBy = 5
        MWCreatedAt = 6
        MWLastUpdatedBy = 7
        MWLastUpdatedAt = 8
        MWFIELD1 = 9
        MWFIELD2 = 10
        MWFIELD3 = 11
        MWFIELD4 = 12
        MWROWSTATE = 13
        MWType = 14
        MWAdmin = 15
        MWNoOfLegs = 16
        MWSortType = 17
        MWSortFrequency = 18
        SIZE = 19
    End Enum
    ''' <summary>
    ''' Index of each part of a column record built by GetColumnInfo. SIZE is written as the column
    ''' width in the fields section header.
    ''' </summary>
    Public Enum MW_COLUMN_INFO
        MWFID = 0
        MWFFieldId = 1
        MWFLegId = 2
        MWFPosition = 3
        SFDisplayName = 4
        FormulaText = 5
        MWFFIELD3 = 6
        SFTypeAlign = 7
        SFTypeHidden = 8
        SFDataType = 9
        SFPosition = 10
        MWFSortOrder = 11
        MWFSortSequence = 12
        MWFROWSTATE = 13
        SIZE = 14
    End Enum
#End Region
#Region "Events"
    Public Delegate Sub DataGridMouseHeaderDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
    Public Delegate Sub HeaderDisplayEventHandler(ByVal pblnShowHeader As Boolean)
    Public Delegate Sub OnScriptsAddedEventHandler(ByVal pstrKeys As String)

#End Region
#Region "Form Events"
    ''' <summary>
    ''' Focus moves to the grid only when it has rows.
    ''' </summary>
    Private Sub frmMultiLegMW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        If mainWindow.objMKtWatchVM.dataGrid.Items.Count > 0 Then
            mainWindow.objMKtWatchVM.dataGrid.Focus()
        End If
    End Sub
    Private Sub ExportToExcelToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim exportFileDialog As New SaveFileDialog

            exportFileDialog.Filter = "exe files (*.txt) | *.txt"
            exportFileDialog.FilterIndex = 2
            exportFileDialog.RestoreDirectory = True

            ' The leg check runs before the dialog opens, so a multi-leg user never picks a file.
            ' The export writes only leg-0 tokens.
            If Me.NoOfLegs > 1 Then
                Call MyMessage.Show("Multilegs not allowed in file export. Please download normal marketwatch for exporting", Me.Text, MyMessageButtons.OK, CustomDialogIcons.Warning)
                Exit Sub
            End If

            If exportFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim exportfile As New System.IO.FileInfo(exportFileDialog.FileName)
                Me.WriteExportFile(exportfile)
            End If

        Catch ex As Exception
            Logger.WriteLog("ExportToExcelToolStripMenuItem1_Click " + ex.StackTrace + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes one line per grid row: leg-0 exchange, market and token, separated by
    ''' StringLiterals.DELIMITER. The existing file is deleted in its own Try, so a failed delete is
    ''' logged and writing still proceeds; OpenTextFileWriter with False also overwrites.
    ''' </summary>
    Private Sub WriteExportFile(ByVal p_exportfile As System.IO.FileInfo)
        Dim filePath As String = p_exportfile.FullName
        Dim mCount As Integer = 0
        Try
            If System.IO.File.Exists(filePath) = True Then
                System.IO.File.Delete(filePath)
            End If
        Catch ex As Exception
            Logger.WriteLog("WriteExportFile() trying to delete file " + ex.Message)
        End Try
        Try
            Dim writer As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(filePath, False)
            For mCount = 0 To Me.mainWindow.objMKtWatchVM.dataGrid.Items.Count - 1
                Dim objMarketwatchModel As MarketWatchModel = CType(Me.mainWindow.objMKtWatchVM.dataGrid.Items(mCount), MarketWatchModel)
                ' Rows whose leg-0 exchange is CASH are left out of the file.
                If objMarketwatchModel.MWRFExchange0 <> Constants.General.CASH Then
                    Dim s As New System.Text.StringBuilder
                    s.Append(objMarketwatchModel.MWRFExchange0).Append(StringLiterals.DELIMITER)
                    s.Append(objMarketwatchModel.MWRFMarket0).Append(StringLiterals.DELIMITER)

                    ' ZALVITRO rows write Btoken0. Every other exchange writes Ntoken0.
                    If objMarketwatchModel.MWRFExchange0 = ZALVITRO Then
                        s.Append(objMarketwatchModel.Btoken0)
                    Else
                        s.Append(objMarketwatchModel.Ntoken0)
                    End If

                    writer.WriteLine(s.ToString)
                End If
            Next

            writer.Close()
        Catch ex As Exception
            Logger.WriteLog("WriteExportFile()  " + ex.Message)
        End Try
    End Sub

#End Region
End Class
