' Serialises a market watch held by a MarketWatchController into one delimited text block built
' from local data. In this block "~" ends each record, "|" separates fields, and each of the four
' sections opens with a "0||" header record that carries counts. The sections come in a fixed
' order: the watch's own settings from GetMarketWatchInfo, one line per selected column from
' GetColumnInfo, one quote record per filled token slot from Get61MessageFromLocal, and a token
' summary with one line per row from GetTokenInfo. The MW_INFO and MW_COLUMN_INFO members fix
' field positions inside these records, so reordering them changes the text layout.
Imports System.Text

Imports CommonFrontEnd.View.Touchline
Imports CommonFrontEnd.Common
Imports CommonFrontEnd.View.Vm
Imports CommonFrontEnd.View.ViewModel
Imports ZALRORO.LocalDbHelper
Imports ZALRORO.LocalDb.Screen
Imports ZALRORO.LocalMarketWatch
Imports CommonFrontEnd.View.ViewModel.CommonMWSWValidator
Imports Utilities.MarketWatchConstants.cShowField_Cell
Imports Utilities.Utilities
Imports Utilities.MarketWatchEnums
Imports Utilities.MarketWatchEnums.SCRIPS_ROWSTATE
Imports Utilities.MarketWatchEnums.MARKET_WATCH_ROWSTATE
Imports Utilities.MarketWatchEnums.SHOW_MARKETWATCH_ROWSTATES
Imports Utilities.MarketWatchEnums.SHOW_HEADER_ROWSTATES
Imports Utilities.MarketWatchEnums.DRAW_FIELD_ROWSTATES
Imports Utilities.MarketWatchEnums.MW_COL
Imports Utilities.MarketWatchTimerHandler.TimerControlType
Imports Utilities.MarketWatchEnums.Constants
Imports Utilities.MarketWatchConstants
Imports System.Windows.Forms


Partial Public Class frmNewMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Member Variables"

    ''' <summary>
    ''' Members take the implicit values 0 to 64 in declaration order, while SIZE is set explicitly
    ''' to 77, so SIZE does not follow VolAsk and does not equal the member count.
    ''' </summary>
    Enum BROADCAST_MSG_NEW
        MessageIdentifier
        LogTime
        Source
        Market
        Token
        NseToken
        ZalvitroToken
        VolumeTradedToday
        LastTradePrice
        NetChangeIndicator
        NetChange
        NetChangePercentage
        LastTradeQuantity
        LastTradeTime
        AverageTradePrice
        BuyQuantity
        BuyPrice
        TotalBuyQuantity
        SellQuantity
        SellPrice
        TotalSellQuantity
        ClosePrice
        OpenPrice
        HighPrice
        LowPrice
        YearlyLow
        YearlyHigh
        ValueTradedToday
        NumberOfTradesToday
        UpperCircuit
        LowerCircuit
        BuyExchange
        SellExchange
        AbsoluteLTPDiff
        OpenInterest
        UnderlyingLTP
        LastUpdatedTime
        'Additional fields required from spectrum
        Symbol
        Series
        InstrumentType
        ExpiryDate
        StrikePrice
        OptionType
        ISINNumber
        ZALVITROGroup
        ZALVITROSymbol
        BoardLot
        DaysToExpiry
        ExchangeName
        MarketName
        Multiplier
        PQFactor
        TradingUnit
        ExpiryDateDisplay
        OpenInterest2
        OpenInterestHigh
        OpenInterestLow
        'This will be used to send for MW copy from web
        SecurityKey_MW_EMT_Token
        'For IDF
        SLBYeild
        Coupon
        NoOfDays
        'For IDX
        FutureLTP
        VolLTP
        VolBid
        VolAsk
        SIZE = 77
    End Enum

    ''' <summary>
    ''' Size evaluates to 3, the number of members declared before it.
    ''' </summary>
    Private Enum CompactFile
        Exchange
        Market
        Token
        Size
    End Enum

    ''' <summary>
    ''' Size evaluates to 8, the number of members declared before it; the member spelled Exchanage
    ''' keeps value 0.
    ''' </summary>
    Private Enum ScripFile
        Exchanage
        Market
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        Size
    End Enum

    ''' <summary>
    ''' Slot order of the market watch record: each member's value is the slot index in the joined
    ''' line, so the record follows this declaration rather than the order of the assignments in
    ''' GetMarketWatchInfo. For example, NoOfLegs is assigned early but lands in slot 16.
    ''' </summary>
    Enum MW_INFO
        MWID
        MWUSID
        MWName
        MWSegmentId
        MWFormat
        MWCreatedBy
        MWCreatedAt
        MWLastUpdatedBy
        MWLastUpdatedAt
        MWFIELD1
        MWFIELD2
        MWFIELD3
        MWFIELD4
        MWROWSTATE
        MWType
        MWAdmin
        MWNoOfLegs
        MWSortType
        MWSortFrequency
        SIZE
    End Enum

    ''' <summary>
    ''' Slot order of each column line written by GetColumnInfo. SIZE is 14, and the array
    ''' dimensioned with it has 15 slots, the last one never assigned.
    ''' </summary>
    Enum MW_COLUMN_INFO
        MWFID
        MWFFieldId
        MWFLegId
        MWFPosition
        SFDisplayName
        FormulaText
        MWFFIELD3
        SFTypeAlign
        SFTypeHidden
        SFDataType
        SFPosition
        MWFSortOrder
        MWFSortSequence
        MWFROWSTATE
        SIZE
    End Enum

    ''' <summary>
    ''' SIZE is 6, the per-leg width of the token summary; the summary header multiplies it by the
    ''' leg count, giving 12 for a two-leg watch.
    ''' </summary>
    Enum MW_TOKEN_INFO
        Id
        ExchangeId
        SegmentId
        Token
        RowState
        Precision
        SIZE
    End Enum

    ''' <summary>
    ''' SIZE evaluates to 7, the number of members declared before it.
    ''' </summary>
    Enum MWROW_FIELDS
        Id
        Exchange
        Market
        Token
        Rowstate
        YPos
        PositionOnScreen
        SIZE
    End Enum

    ''' <summary>
    ''' Same names and order as MW_INFO without the MW prefix and without SIZE, so ID through
    ''' SortFrequency share MW_INFO's values 0 to 18.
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

#End Region 'This code part defines Member variables used in the form ' End region

#Region "Start"
    Public Delegate Sub HeaderDisplayEventHandler(ByVal pblnShowHeader As Boolean)
    Public Delegate Sub OnScriptsAddedEventHandler(ByVal pstrKeys As String)

    ''' <summary>
    ''' ARRAY_SIZE evaluates to 12, the number of members declared before it.
    ''' </summary>
    Private Enum Parameters
        MWTMWID
        Segment
        Exchange
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        RowNo ' This parameter added to validate add contract search from MW.
        LegId
        ARRAY_SIZE
    End Enum


#End Region

#Region "Methods"

    ''' <summary>
    ''' Appends the four sections in order into one builder, and every record, including each
    ''' header, is closed by "~". The row-wise token grid comes either from the caller or from the
    ''' controller's MWTokensRowWise.
    ''' </summary>
    Public Shared Function GetDataFromLocalDB(ByRef pobjMarketWatchController As MarketWatchController,
                                                       Optional pobjMWTokensRowWise As MarketWatchToken()() = Nothing) As String

        Dim intNoOfRows As Integer
        Dim intNoOfLegs As Integer
        Dim objStringBuilder As New Text.StringBuilder
        Dim arrMWTokensTemp As MarketWatchToken()()

        Try
            If pobjMWTokensRowWise Is Nothing Then
                arrMWTokensTemp = pobjMarketWatchController.MWTokensRowWise
                ' "/" divides as Double and the result is rounded up so a partial row is kept: 7
                ' tokens over 2 legs gives 4 rows, 5 over 2 gives 3. With NoOfLegs 0 the conversion
                ' throws and the empty builder is returned.
                intNoOfRows = CInt(Math.Ceiling(pobjMarketWatchController.MarketWatchTokens.Count / pobjMarketWatchController.MarketWatch.NoOfLegs))
            Else
                ' With a caller-supplied grid the row count is its length, but the leg count still
                ' comes from the controller. Each row array therefore needs at least NoOfLegs
                ' entries, or the indexing below throws inside the Try and the output stops at
                ' that point.
                arrMWTokensTemp = pobjMWTokensRowWise
                intNoOfRows = pobjMWTokensRowWise.Length
            End If
            intNoOfLegs = pobjMarketWatchController.MarketWatch.NoOfLegs

            objStringBuilder.Append("0||")
            objStringBuilder.Append(MW_INFO.SIZE)
            objStringBuilder.Append("~")
            objStringBuilder.Append(GetMarketWatchInfo(pobjMarketWatchController.MarketWatch))
            objStringBuilder.Append("~")

            ' Header of the column section: the number of entries in MarketWatchSelectedFields,
            ' Nothing entries included, and then the column-line width.
            objStringBuilder.Append("0||")
            objStringBuilder.Append(pobjMarketWatchController.MarketWatchSelectedFields.Count)
            objStringBuilder.Append("|")
            objStringBuilder.Append(MW_COLUMN_INFO.SIZE)
            objStringBuilder.Append("~")

            Dim intCount As Integer
            intCount = 0
            ' Nothing entries are skipped without advancing intCount, so the positions passed to
            ' GetColumnInfo run consecutively over the written columns; fields [A, Nothing, B] get
            ' positions 0 and 1.
            For Each lobjSelectedField As MarketWatchField In pobjMarketWatchController.MarketWatchSelectedFields
                If Not lobjSelectedField Is Nothing Then
                    ' A nonzero FormulaID converts to True here. Every formula column takes its
                    ' screen metadata from the same fixed key in FormulaScreenFieldsHash, while
                    ' other columns look up ScreenFieldsHash by their own FieldId.
                    If lobjSelectedField.FormulaID Then 'is formula
                        objStringBuilder.Append(GetColumnInfo(pobjMarketWatchController,
                                                              lobjSelectedField,
                                                              pobjMarketWatchController.FormulaScreenFieldsHash(CLng("2283")),
                                                              intCount))
                    Else
                        objStringBuilder.Append(GetColumnInfo(pobjMarketWatchController,
                                                              lobjSelectedField,
                                                              pobjMarketWatchController.ScreenFieldsHash(CLng(lobjSelectedField.FieldId)),
                                                              intCount))
                    End If
                    objStringBuilder.Append("~")
                    intCount = intCount + 1
                End If
            Next

            ' Header of the quote section: the number of token slots, which is rows times legs
            ' with empty slots included (3 rows of 2 legs gives 6), followed by the highest screen
            ' field Position.
            objStringBuilder.Append("0||")
            objStringBuilder.Append(intNoOfRows * intNoOfLegs)
            objStringBuilder.Append("|")
            Dim arrPos As Integer()
            ' arrPos is sized from ScreenFieldsHash but filled from ScreenFieldsArray. After the
            ' sort its last element is the largest Position, so positions 4, 1 and 9 give 9.
            ReDim arrPos(pobjMarketWatchController.ScreenFieldsHash.Count - 1)
            For intCnt As Integer = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
                arrPos(intCnt) = CType(pobjMarketWatchController.ScreenFieldsArray.Item(intCnt), ZALRORO.LocalDb.Screen.ScreenField).Position
            Next
            Array.Sort(arrPos)
            objStringBuilder.Append(arrPos(arrPos.Length - 1))
            objStringBuilder.Append("~")
            For intCnt As Integer = 0 To intNoOfRows - 1
                For intLeg As Integer = 0 To intNoOfLegs - 1
                    ' Empty leg slots write no record, so this section can hold fewer records than
                    ' its header count.
                    If Not arrMWTokensTemp(intCnt)(intLeg) Is Nothing Then
                        objStringBuilder.Append(Get61MessageFromLocal(pobjMarketWatchController, arrMWTokensTemp(intCnt)(intLeg), False))
                        objStringBuilder.Append("~")
                    End If
                Next
            Next

            'token summary
            objStringBuilder.Append("0||")
            ' Header of the token summary: the row count, and then the per-row width of token-info
            ' fields across all legs.
            objStringBuilder.Append(intNoOfRows)
            objStringBuilder.Append("|")
            objStringBuilder.Append(MW_TOKEN_INFO.SIZE * intNoOfLegs)  ' id,exchange,segment,token,rowstate,precision
            objStringBuilder.Append("~")
            For intCnt As Integer = 0 To intNoOfRows - 1
                For intLeg As Integer = 0 To intNoOfLegs - 1
                    If Not arrMWTokensTemp(intCnt)(intLeg) Is Nothing Then
                        objStringBuilder.Append(GetTokenInfo(arrMWTokensTemp(intCnt)(intLeg)))
                        ' Every non-null leg except the last leg is followed by "|".
                        If Not intLeg = intNoOfLegs - 1 Then objStringBuilder.Append("|")
                    End If
                Next
                ' "~" is written after every row, so a row whose legs are all Nothing still yields
                ' an empty line, keeping exactly one line per row.
                objStringBuilder.Append("~")
            Next


        Catch ex As Exception

        End Try

        ' After an exception the text appended up to the failing step is still returned, so the
        ' block can end partway through a section.
        Return objStringBuilder.ToString

    End Function

    ''' <summary>
    ''' Produces the single market watch record by placing each property in its MW_INFO slot and
    ''' joining the slots with "|".
    ''' </summary>
    Private Shared Function GetMarketWatchInfo(ByRef pobjMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch) As String
        Try
            ' The array's upper bound is SIZE, which gives 20 slots; the last slot is never
            ' assigned and String.Join writes it as empty, so the record ends with "|".
            Dim arrMarketWatchInfo(MW_INFO.SIZE) As String
            arrMarketWatchInfo(MW_INFO.MWID) = pobjMarketWatch.Id
            arrMarketWatchInfo(MW_INFO.MWUSID) = pobjMarketWatch.UserId
            arrMarketWatchInfo(MW_INFO.MWName) = pobjMarketWatch.Name
            arrMarketWatchInfo(MW_INFO.MWSegmentId) = pobjMarketWatch.SegmentId
            arrMarketWatchInfo(MW_INFO.MWFormat) = pobjMarketWatch.Format
            arrMarketWatchInfo(MW_INFO.MWNoOfLegs) = pobjMarketWatch.NoOfLegs
            arrMarketWatchInfo(MW_INFO.MWSortType) = pobjMarketWatch.SortType
            arrMarketWatchInfo(MW_INFO.MWSortFrequency) = pobjMarketWatch.SortFrequency
            arrMarketWatchInfo(MW_INFO.MWCreatedBy) = pobjMarketWatch.CreatedBy
            arrMarketWatchInfo(MW_INFO.MWCreatedAt) = pobjMarketWatch.CreatedAt
            arrMarketWatchInfo(MW_INFO.MWLastUpdatedBy) = pobjMarketWatch.LastUpdatedBy
            arrMarketWatchInfo(MW_INFO.MWLastUpdatedAt) = pobjMarketWatch.LastUpdatedAt
            arrMarketWatchInfo(MW_INFO.MWFIELD1) = pobjMarketWatch.Field1
            arrMarketWatchInfo(MW_INFO.MWFIELD2) = pobjMarketWatch.Field2
            arrMarketWatchInfo(MW_INFO.MWFIELD3) = pobjMarketWatch.Field3
            arrMarketWatchInfo(MW_INFO.MWFIELD4) = pobjMarketWatch.Field4
            arrMarketWatchInfo(MW_INFO.MWROWSTATE) = pobjMarketWatch.RowState
            arrMarketWatchInfo(MW_INFO.MWType) = pobjMarketWatch.Type
            arrMarketWatchInfo(MW_INFO.MWAdmin) = pobjMarketWatch.Admin
            Return String.Join("|", arrMarketWatchInfo)
        Catch ex As Exception

        End Try
        ' Reached only when a property read, a conversion or the join throws, which yields an
        ' empty record.
        Return ""
    End Function


    ''' <summary>
    ''' pintPosition is the running index among the written columns and goes to MWFPosition, which
    ''' is distinct from the screen field's own Position written to SFPosition.
    ''' </summary>
    Public Shared Function GetColumnInfo(ByRef pobjMarketWatchController As MarketWatchController,
                                          ByRef pobjMWField As ZALRORO.LocalMarketWatch.MarketWatchField,
                                          ByRef pobjScreenField As ZALRORO.LocalDb.Screen.ScreenField,
                                          ByVal pintPosition As Integer) As String
        Try
            Dim arrColInfo(MW_COLUMN_INFO.SIZE) As String
            ' Every slot is prefilled with "", so any slot not assigned below, including the
            ' trailing fifteenth, is written as an empty field.
            For i As Integer = 0 To arrColInfo.Length - 1
                arrColInfo(i) = ""
            Next
            arrColInfo(MW_COLUMN_INFO.MWFID) = pobjMWField.Id
            arrColInfo(MW_COLUMN_INFO.MWFFieldId) = pobjMWField.FieldId
            arrColInfo(MW_COLUMN_INFO.MWFLegId) = pobjMWField.LegId
            arrColInfo(MW_COLUMN_INFO.MWFPosition) = pintPosition
            If pobjMWField.FormulaID > 0 Then
                Dim arrFormulas As ArrayList = pobjMarketWatchController.MarketWatchUserFormulas
                For intFormula As Integer = 0 To arrFormulas.Count - 1
                Next
            Else
                arrColInfo(MW_COLUMN_INFO.SFDisplayName) = pobjMWField.DisplayName
                arrColInfo(MW_COLUMN_INFO.FormulaText) = ""
            End If


            arrColInfo(MW_COLUMN_INFO.MWFFIELD3) = pobjMWField.Field3
            arrColInfo(MW_COLUMN_INFO.SFTypeAlign) = pobjScreenField.Alignment
            ' SFTypeHidden is always written as "0", whatever the screen field holds.
            arrColInfo(MW_COLUMN_INFO.SFTypeHidden) = "0"
            arrColInfo(MW_COLUMN_INFO.SFDataType) = pobjScreenField.DataType
            arrColInfo(MW_COLUMN_INFO.SFPosition) = pobjScreenField.Position
            arrColInfo(MW_COLUMN_INFO.MWFSortOrder) = pobjMWField.SortOrder
            arrColInfo(MW_COLUMN_INFO.MWFSortSequence) = pobjMWField.SortSequence
            arrColInfo(MW_COLUMN_INFO.MWFROWSTATE) = pobjMWField.RowState
            Return String.Join("|", arrColInfo)
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Clicking the form hands focus to the market-watch grid, but only when the grid holds at
    ''' least one item.
    ''' </summary>
    Private Sub frmNewMW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        If mainWindow.objMKtWatchVM.dataGrid.Items.Count > 0 Then
            mainWindow.objMKtWatchVM.dataGrid.Focus()
        End If
    End Sub

#End Region

End Class
