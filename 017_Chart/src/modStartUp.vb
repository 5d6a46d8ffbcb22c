' Serves as the chart program's entry point and holds its shared state. Main first sets up
' optional debug tracing, then rebuilds the BusinessLogic object from a binary-serialized file
' beside the executable, keeps the first command-line argument, makes sure the ChartsData folder
' exists and only then runs the main form. The public fields here (socket helper, business logic,
' open chart collection, active chart key, open token list) are read and written across the
' program. GetValuesArray reads mobjBusinessLogic, so it depends on Main having loaded it. The
' other helpers turn dates into Julian day numbers, format prices by market and keep a Schema.ini
' for the intraday text files.
Imports System
Imports System.IO
Imports System.Configuration
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Windows.Forms
Imports Utilities.UtilitiesHelper
Imports Constants.General
Imports Utilities
Module modStartUp
    Public mobjSocketHelper As SocketHelper
    Public mobjBusinessLogic As BusinessLogic
    Public Const CHARTBASEDBFILE As String = "\ChartBaseDB.db"
    Public Const INTRADAYBASEDBFILE As String = "\IntraDayData.db"
    Public Const CHARTCOLORS_FILE = "\ChartColors.txt"
    Public Const CHARTDBFILE As String = "\ChartsData"
    Public Const INTRADBFILE As String = "\ChartsData\IntraDayData"
    Public Const HISTORICALTBLNM As String = "tblhistoricalData"
    Public Const INTRADAYTBLNM As String = "tblIntraday"
    Public Const DISPLACEMENT_UPDATE As Integer = 6
    Public Const FileExtention As String = ".TXT"
    Public Const INTRADAY_FOLDER As String = "\ChartsData\IntraDayData"
    Public Const HISTORICAL_FOLDER As String = "\ChartsData\Historical"
    Public gobjChartsColl As Hashtable
    Public gfrmMdiMain As frmChartsExe
    Public mstrDataFile As String = "\BusinessLogic.data"
    Public gstrActiveChartKey As String = ""
    Public gstrActiveChartChartType As String = ""
    Public gobjOpenTokenColl As New ArrayList
    ''' <summary>
    ''' Both date-wise folder paths are built once, when the module first initializes, so they keep
    ''' the date the process started even if it runs past midnight. The folder name follows the
    ''' current culture's long date format.
    ''' </summary>
    Public INTRADAY_DATEWISE_FOLDER As String = "\ChartsData\IntraDayData\" & Now.ToLongDateString().ToString
    Public HISTORICAL_DATEWISE_FOLDER As String = "\ChartsData\Historical\" & Now.ToLongDateString().ToString
    Public gintHighlightedDecInMBPMW As Integer = 2
    Public mstrTitle As String = "Chart"
    Public mstrKeyValue As String = ""
    Public gstrLocationNSizeFileName As String = "ChartsLocationNPosition.txt"

#Region "Debug File Name constants"
    Private DEBUG_NAME As String = "StartDebug"
    Private DEBUG_FILE_NAME As String = "ChartsDebugLogFile.txt"
    Private DEBUG_FILE_SIZE As Long = 5000000
#End Region


    ''' <summary>
    ''' Adds the elapsed days since 1 January of year 1, fraction of the day included, to that
    ''' date's Julian day. Example: 2000-01-01 00:00 is 730119 days after it, which gives about
    ''' 2451544.5. Dates before year 1 cannot be represented.
    ''' </summary>
    Public Function GetJulianDate(ByVal pdtmDate As DateTime) As Double
        Dim dblJDate As Double
        Dim JulianDiffBwRefDate As TimeSpan

        ' Limitation is : year cant be before 1AD
        Dim gregorian As New DateTime(1, 1, 1)
        'compute the Julian Day from the Gregorian Day
        JulianDiffBwRefDate = New TimeSpan(pdtmDate.Ticks - gregorian.Ticks)
        dblJDate = JulianDiffBwRefDate.TotalDays + 1721425.50000001

        Return dblJDate

    End Function

    ''' <summary>
    ''' When the main form is TopMost, its IsTop control is clicked before the box is shown. Nothing
    ''' here restores the earlier TopMost state afterwards.
    ''' </summary>
    Public Function ShowMessageBox(ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As DialogResult
        If gfrmMdiMain IsNot Nothing AndAlso gfrmMdiMain.TopMost Then
            gfrmMdiMain.IsTop.PerformClick()
        End If
        Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon)
    End Function

    ''' <summary>
    ''' Deletes the old log first, so each run starts a new file. A missing or non-boolean
    ''' StartDebug setting throws inside the Try, and the exception is swallowed, which leaves
    ''' tracing off.
    ''' </summary>
    Public Sub StartDebuging()
        Dim objTextWriter As TextWriterTraceListener
        Dim appReader As AppSettingsReader

        DeleteDebugFile()

        appReader = New AppSettingsReader

        Try
            If CBool(appReader.GetValue(DEBUG_NAME, GetType(System.Boolean))) = True Then
                objTextWriter = New TextWriterTraceListener(Application.StartupPath & "\" & DEBUG_FILE_NAME)
                objTextWriter.Name = DEBUG_NAME
                Debug.Listeners.Add(objTextWriter)
                Debug.AutoFlush = True
                ' Sends Console output into the same log file, and AutoFlush writes each line as
                ' soon as it is logged.
                Console.SetOut(objTextWriter.Writer)
            End If
        Catch ex As Exception

        End Try


        appReader = Nothing
    End Sub

    ''' <summary>
    ''' Points Console back at standard output before the listener closes, so later Console writes
    ''' do not go to a closed writer. Clear then removes every Debug listener, not only the named
    ''' one.
    ''' </summary>
    Public Sub StopDebuging()
        Dim objStrmWriter As StreamWriter

        Try
            If Not Debug.Listeners.Item(DEBUG_NAME) Is Nothing Then
                objStrmWriter = New System.IO.StreamWriter(Console.OpenStandardOutput)
                objStrmWriter.AutoFlush = True
                Console.SetOut(objStrmWriter)
                Debug.Listeners.Item(DEBUG_NAME).Close()
                Debug.Listeners.Clear()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the log file exists and is larger than DEBUG_FILE_SIZE bytes. A
    ''' missing file or any I/O error returns False.
    ''' </summary>
    Public Function IsDebugFileLarge() As Boolean
        Dim objFileRead As FileStream
        Try
            If File.Exists(Application.StartupPath & "\" & DEBUG_FILE_NAME) Then
                objFileRead = File.OpenRead(Application.StartupPath & "\" & DEBUG_FILE_NAME)
                If objFileRead.Length > DEBUG_FILE_SIZE Then
                    objFileRead.Close()
                    Return True
                Else
                    objFileRead.Close()
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resets the attributes to Normal so a read-only log can still be deleted. A failure, such as
    ''' a locked file, is ignored.
    ''' </summary>
    Private Sub DeleteDebugFile()
        Try

            If File.Exists(Application.StartupPath & "\" & DEBUG_FILE_NAME) Then
                File.SetAttributes(Application.StartupPath & "\" & DEBUG_FILE_NAME, FileAttributes.Normal)
                File.Delete(Application.StartupPath & "\" & DEBUG_FILE_NAME)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Equity values get 2 decimals and every other market gets 4. Grouping commas are then
    ''' removed, so "1234.5" on equity becomes "1,234.50" and then "1234.50". Text that is not
    ''' numeric makes CDbl throw.
    ''' </summary>
    Public Function getFormattedValue(ByVal pstrValue As String, ByVal pstrMkt As String) As String
        If (pstrMkt = Constants.General.MKT_EQUITY_VALUE) Then
            Return CDbl(pstrValue).ToString("N2").Replace(",", "")
        Else
            Return CDbl(pstrValue).ToString("N4").Replace(",", "")
        End If
    End Function

    ''' <summary>
    ''' The Insert calls match the Parameters indexes only because they run in ascending order 0 to
    ''' 3 on a list that grows by one each time. The two empty entries pad the list to six, the
    ''' length of the array from GetValuesArray.
    ''' </summary>
    Public Function GetNamesArray() As ArrayList
        Dim larrNames As New ArrayList

        larrNames.Insert(Parameters.Token, "Token")
        larrNames.Insert(Parameters.ChartType, "ChartType")
        larrNames.Insert(Parameters.MaxID, "MaxID")
        larrNames.Insert(Parameters.Symbol, "Symbol")
        larrNames.Add("")
        larrNames.Add("")
        Return larrNames
    End Function

    ''' <summary>
    ''' pstrTokenList holds entries separated by "|", each made of "^"-separated fields, and only
    ''' the first entry is read. Field 2 equal to "0" marks an index; any other value is looked up
    ''' as a script with GetScript(field1, field0, field2). For example "123^1^2" calls GetScript(1,
    ''' 123, 2). An entry with fewer than three fields throws.
    ''' </summary>
    Public Function GetValuesArray(ByVal pstrTokenList As String, ByVal pstrChartType As String, ByVal pstrMaxID As String) As String()
        Dim larrDetail(5) As String
        Dim lstrSymbolVal As String = ""
        Dim objScriptDetails As IScript
        Dim objIndices As Indices

        Dim larrTokenList As String() = pstrTokenList.Split("|")
        Dim larrToken As String() = larrTokenList(0).Split("^")
        If larrToken(2) = "0" Then  'index
            lstrSymbolVal = "INDEX"
            objIndices = mobjBusinessLogic.ScriptDetails.gobjIndicesById(larrToken(0))
            If Not objIndices Is Nothing Then
                ' Swaps the index id for its name in every occurrence of the first entry's text
                ' within the whole list. When the id is not found, slot 0 stays Nothing while the
                ' symbol is still "INDEX".
                larrDetail(0) = pstrTokenList.Replace(larrTokenList(0), objIndices.Name & "^" & larrToken(1) & "^" & larrToken(2))
            End If
        Else
            objScriptDetails = mobjBusinessLogic.ScriptDetails.GetScript(CInt(larrToken(1)), CLng(larrToken(0)), CInt(larrToken(2)))
            If Not objScriptDetails Is Nothing Then
                lstrSymbolVal = objScriptDetails.Symbol
                ' Keeps only the first character of the script symbol. If the script is not found,
                ' the symbol stays empty.
                lstrSymbolVal = lstrSymbolVal.Substring(0, 1)
            End If
            larrDetail(0) = pstrTokenList
        End If

        larrDetail(Parameters.ChartType) = pstrChartType
        larrDetail(Parameters.MaxID) = pstrMaxID
        larrDetail(Parameters.Symbol) = lstrSymbolVal
        larrDetail(4) = ""
        larrDetail(5) = ""

        Return larrDetail
    End Function
    Public Enum Parameters
        Token = 0
        ChartType = 1
        MaxID = 2
        Symbol = 3
        ARRAY_SIZE = 4
    End Enum

    Public Enum HistTblColums
        Id = 0
        HistToken = 1
        HistDate = 2
        HistOpen = 3
        HistHigh = 4
        HistLow = 5
        HistClose = 6
        HistVolume = 7
        HistLtp = 8
        NoOFColumns = 9
    End Enum

    ''' <summary>
    ''' Places each column name at its HistTblColums position. The array is sized from NoOFColumns,
    ''' which gives nine slots, 0 to 8.
    ''' </summary>
    Public Function GetHistColNames() As String()
        Dim larrColNames(HistTblColums.NoOFColumns - 1) As String


        larrColNames(HistTblColums.Id) = HistTblColName.id
        larrColNames(HistTblColums.HistToken) = HistTblColName.Histtoken
        larrColNames(HistTblColums.HistDate) = HistTblColName.HistDate
        larrColNames(HistTblColums.HistOpen) = HistTblColName.HistOpen
        larrColNames(HistTblColums.HistHigh) = HistTblColName.HistHigh
        larrColNames(HistTblColums.HistLow) = HistTblColName.HistLow
        larrColNames(HistTblColums.HistClose) = HistTblColName.HistClose
        larrColNames(HistTblColums.HistVolume) = HistTblColName.HistVolume
        larrColNames(HistTblColums.HistLtp) = HistTblColName.HistLtp
        Return larrColNames
    End Function
    ''' <summary>
    ''' A news entry whose GetJTime puts NewsTime on the same Julian day scale that GetJulianDate
    ''' produces.
    ''' </summary>
    Friend Class NewsItem
        Property ScripCode() As String
        Property NewsHeadline() As String
        Property NewsData() As String
        Property NewsTime() As DateTime

        Public ReadOnly Property GetJTime() As Double
            Get
                Return Chart.modStartUp.GetJulianDate(NewsTime)
            End Get
        End Property
    End Class

    Friend Structure BarData
        Dim jDateVal As DateTime
        Dim OpenPrice As Double
        Dim HighPrice As Double
        Dim LowPrice As Double
        Dim ClosePrice As Double
        Dim Volume As Double
        Dim Ltp As Double
    End Structure

    Public Class IntraTblColName
        Public Shared id As String = "ID"
        Public Shared IntraDate As String = "INTRADATE"
        Public Shared IntraVolume As String = "INTRAVOLUME"
        Public Shared IntraLtp As String = "INTRALTP"

    End Class
    Public Class HistTblColName
        Public Shared id As String = "id"
        Public Shared Histtoken As String = "HISTTOKEN"
        Public Shared HistDate As String = "HISTDATE"
        Public Shared HistOpen As String = "HISTOPEN"
        Public Shared HistHigh As String = "HISTHIGH"
        Public Shared HistLow As String = "HISTLOW"
        Public Shared HistClose As String = "HISTCLOSE"
        Public Shared HistVolume As String = "HISTVOLUME"
        Public Shared HistLtp As String = "HISTLTP"
    End Class
    ''' <summary>
    ''' Writes the section header or headers passed in, then one block declaring a comma-delimited
    ''' file with a header row and five typed columns.
    ''' </summary>
    Private Function GetSchema(ByVal pstrFileNames As String) As String
        Dim lstrSchema As New System.Text.StringBuilder
        lstrSchema.Append(pstrFileNames)
        lstrSchema.Append(ControlChars.CrLf)
        lstrSchema.Append("ColNameHeader=True")
        lstrSchema.Append(ControlChars.CrLf)
        lstrSchema.Append("Format=CSVDelimited")
        lstrSchema.Append(ControlChars.CrLf)
        lstrSchema.Append("Col1=ID Long")
        lstrSchema.Append(ControlChars.CrLf)
        lstrSchema.Append("Col2=INTRATOKEN Text Width 62")
        lstrSchema.Append(ControlChars.CrLf)
        lstrSchema.Append("Col3=INTRADATE Text Width 62")
        lstrSchema.Append(ControlChars.CrLf)
        lstrSchema.Append("Col4=INTRAVOLUME Text Width 30")
        lstrSchema.Append(ControlChars.CrLf)
        lstrSchema.Append("Col5=INTRALTP Text Width 30")
        Return lstrSchema.ToString
    End Function
    ''' <summary>
    ''' Rewrites Schema.ini only the first time a token is seen. The new token's section comes
    ''' first, followed by the tokens opened earlier, and the whole file is overwritten each time.
    ''' </summary>
    Public Sub UpdateSchema(ByVal pstrToken As String)
        Dim lobjTextWriter As StreamWriter = Nothing
        Dim lstrFile As New System.Text.StringBuilder
        Dim lintCntr As Int32

        Try
            If gobjOpenTokenColl.Contains(pstrToken) = False Then
                lstrFile.Append("[" & pstrToken & ".TXT" & "]")
                For lintCntr = 0 To gobjOpenTokenColl.Count - 1
                    lstrFile.Append(ControlChars.CrLf)
                    lstrFile.Append("[" & gobjOpenTokenColl(lintCntr) & FileExtention & "]")
                Next
                ' The token is recorded before the file is written, so if the write fails, for
                ' example because the date-wise folder is missing, later calls skip that token.
                gobjOpenTokenColl.Add(pstrToken)
                lobjTextWriter = New StreamWriter(Application.StartupPath & "\" & INTRADAY_DATEWISE_FOLDER & "\Schema.ini")
                lobjTextWriter.WriteLine(GetSchema(lstrFile.ToString))
                lobjTextWriter.Close()
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in UpdateSchema " & ex.Message)
        Finally
            If Not lobjTextWriter Is Nothing Then
                lobjTextWriter.Close()
                lobjTextWriter = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread()> _
    Public Sub Main(ByVal args() As String)
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim stream As FileStream

        Try
            StartDebuging()
            If File.Exists(Application.StartupPath & mstrDataFile) Then
                ' The stream is closed in the inner Finally even when Deserialize throws. The
                ' outer Catch then logs the error and reports it to the user.
                stream = New FileStream(Application.StartupPath & mstrDataFile, FileMode.Open)
                formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                Try
                    mobjBusinessLogic = CType(formatter.Deserialize(stream), BusinessLogic)
                Finally
                    If Not stream Is Nothing Then
                        stream.Flush()

                        stream.Close()
                        stream = Nothing
                    End If
                End Try

            End If

            If args.Length > 0 Then
                mstrKeyValue = args(0)
            End If

            ' Only the ChartsData folder is created here. The date-wise subfolders are not.
            If Not Directory.Exists(Application.StartupPath & CHARTDBFILE) Then
                Directory.CreateDirectory(Application.StartupPath & CHARTDBFILE)
            End If

            ' Startup stops here when the data file is missing or deserialization produced
            ' nothing, so no form opens without business logic.
            If mobjBusinessLogic Is Nothing Then
                MessageBox.Show("Business Logic cant be null, please reopen the chart.", "Error while chart initialization", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Background colours are loaded before the first form is created.
            GUI.cmpForm.LoadBackColor()
            Application.Run(New frmChartsExe)

        Catch ex As Exception
            Trace.WriteLine("Error in Main Function." & ex.Message)
            Trace.WriteLine("Stack Trace " & ex.StackTrace)
            ShowMessageBox("Unable to start chart " & vbCrLf & ex.Message, "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Module
