' Load splits the start key into marrKey and fills the one point list, first from the history file
' and then from today's file. Only after that does it open the socket and send the open request.
' DataReceived hands each chunk to AddTicks on the window's thread. AddTicks buffers the chunk in
' mstrPending, cuts whole records at "/z", plots those of this scrip and appends them to today's
' file through SaveTick. FormClosing reuses the mstrRequest and marrKey that Load set.
Imports System.Configuration
Imports System.IO
Imports Utilities
Imports ZedGraph

''' <summary>
''' The chart window of the scrip whose key (token^exchange^market; market 0 for an index) the
''' program was started with: a price line of the scrip's history and of today's ticks kept under
''' ChartsData, and the live ticks that the trading program's socket server sends after the
''' chart's CHART~OPENMBP (CHART~OPENINDEX for an index) request. Closing sends CLOSEMBP or
''' CLOSEINDEX. Ticks are touchline records (code|time|exchange|market|token|..|volume|last..., time
''' in seconds since 1970, prices in paise), each ended by "/z".
''' </summary>
Public Class frmChartsExe
    Inherits GUI.cmpForm

    ''' <summary>
    ''' A missing setting falls back to the local machine and port 0.
    ''' </summary>
    Public Shared ServerSocketIP As String = If(ConfigurationManager.AppSettings("ExcelListenIP"), "127.0.0.1")
    Public Shared ServerSocketPort As Integer = CInt(If(ConfigurationManager.AppSettings("ExcelListenPort"), "0"))

    Friend WithEvents IsTop As New ToolStripButton("Always on top") With {.CheckOnClick = True}
    Friend WithEvents btnDownload As New ToolStripButton("Download data")
    Public ReadOnly ctlChart As New ZedGraphControl With {.Dock = DockStyle.Fill}
    Private ReadOnly lblStatus As New ToolStripStatusLabel
    Private ReadOnly mobjPrices As New PointPairList
    Private marrKey() As String
    Private mstrPending As String = String.Empty
    Private mstrRequest As String

    Public Sub New()
        Dim objTools As New ToolStrip
        objTools.Items.AddRange(New ToolStripItem() {IsTop, btnDownload})
        Dim objStatus As New StatusStrip
        objStatus.Items.Add(lblStatus)
        Controls.Add(ctlChart)
        Controls.Add(objTools)
        Controls.Add(objStatus)
        Size = New Size(900, 600)
        gobjChartsColl = New Hashtable
    End Sub

    Private Sub frmChartsExe_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        gfrmMdiMain = Me
        gstrActiveChartKey = mstrKeyValue
        gstrActiveChartChartType = "I"
        ' The two added "^" make the split give at least three parts: "500" becomes {"500", "",
        ' ""}, so marrKey(2) is "" rather than an index error, and the chart then counts as a
        ' non-index scrip.
        marrKey = (mstrKeyValue & "^^").Split("^"c)
        Dim strName As String = mstrKeyValue
        ' Only a non-index key whose three parts are numeric is looked up, passing parts 1, 0 and
        ' 2 in that order; otherwise the raw key names the chart.
        If marrKey(2) <> "0" AndAlso IsNumeric(marrKey(0)) AndAlso IsNumeric(marrKey(1)) AndAlso IsNumeric(marrKey(2)) Then
            Dim objScript As IScript = mobjBusinessLogic.ScriptDetails.GetScript(CInt(marrKey(1)), CLng(marrKey(0)), CInt(marrKey(2)))
            If objScript IsNot Nothing Then strName = objScript.Symbol
        End If
        Text = mstrTitle & " - " & strName
        Dim objPane As GraphPane = ctlChart.GraphPane
        objPane.Title.Text = strName
        objPane.XAxis.Type = AxisType.Date
        objPane.XAxis.Title.Text = "Time"
        objPane.YAxis.Title.Text = "Price"
        objPane.AddCurve(strName, mobjPrices, Color.Blue, SymbolType.None)
        gobjChartsColl(mstrKeyValue) = mobjPrices

        ReadPoints(Application.StartupPath & HISTORICAL_FOLDER & "\" & marrKey(0) & FileExtention, HistTblColums.HistDate, HistTblColums.HistClose)
        ' Today's file has the layout SaveTick writes, with the date in column 2 and the last
        ' price in column 4.
        ReadPoints(IntradayFile, 2, 4)
        ctlChart.AxisChange()

        Dim strOpen As String = If(marrKey(2) = "0", "OPENINDEX", "OPENMBP")
        mstrRequest = "|" & mobjBusinessLogic.LoginDetails.UserId & "|" & mstrTitle & "|" & mstrKeyValue
        Try
            mobjSocketHelper = New SocketHelper(ServerSocketIP, ServerSocketPort)
            AddHandler mobjSocketHelper.DataReceived, AddressOf DataReceived
            ' The handler is attached before the open request goes out, so replies that come
            ' straight back are caught. If connecting or sending throws, only the file data is
            ' shown and FormClosing sends nothing.
            mobjSocketHelper.send("CHART~" & strOpen & mstrRequest, False)
            lblStatus.Text = "Live data from " & ServerSocketIP & ":" & ServerSocketPort
        Catch ex As Exception
            mobjSocketHelper = Nothing
            lblStatus.Text = "No live data: the trading program does not answer at " & ServerSocketIP & ":" & ServerSocketPort
        End Try
    End Sub

    Private ReadOnly Property IntradayFile() As String
        Get
            Return Application.StartupPath & INTRADAY_DATEWISE_FOLDER & "\" & marrKey(0) & FileExtention
        End Get
    End Property

    ''' <summary>Adds the points of a comma-separated data file with a header line: a date and a price column.</summary>
    Private Sub ReadPoints(ByVal pstrFile As String, ByVal pintDateColumn As Integer, ByVal pintPriceColumn As Integer)
        If Not File.Exists(pstrFile) Then Return
        For Each strLine As String In File.ReadAllLines(pstrFile).Skip(1)
            Dim arrFields() As String = strLine.Split(","c)
            Dim dtmDate As Date
            If arrFields.Length > Math.Max(pintDateColumn, pintPriceColumn) AndAlso Date.TryParse(arrFields(pintDateColumn), dtmDate) AndAlso IsNumeric(arrFields(pintPriceColumn)) Then
                mobjPrices.Add(New XDate(dtmDate), CDbl(arrFields(pintPriceColumn)))
            End If
        Next
    End Sub

    Private Sub DataReceived(ByVal pstrData As String)
        ' BeginInvoke moves each chunk to the window's thread, and it throws while the window has
        ' no handle, hence the check; chunks that arrive then are dropped.
        If IsHandleCreated Then BeginInvoke(New Action(Of String)(AddressOf AddTicks), pstrData)
    End Sub

    ''' <summary>Adds each complete tick of the chart's scrip to the line and to today's file.</summary>
    Private Sub AddTicks(ByVal pstrData As String)
        mstrPending &= pstrData
        Dim intEnd As Integer = mstrPending.IndexOf("/z")
        While intEnd >= 0
            Dim arrFields() As String = mstrPending.Substring(0, intEnd).Trim.Split("|"c)
            ' The record is cut from the buffer before it is checked, so a record of another scrip
            ' is discarded for good. With "a|../zb|" pending, one record is taken and "b|" waits.
            mstrPending = mstrPending.Substring(intEnd + 2)
            intEnd = mstrPending.IndexOf("/z")
            ' Fields used: 1 time, 2 exchange, 4 token, 7 volume, 8 last price, so nine fields are
            ' needed.
            If arrFields.Length < 9 OrElse arrFields(4) <> marrKey(0) OrElse arrFields(2) <> marrKey(1) OrElse Not IsNumeric(arrFields(8)) Then Continue While
            Dim dtmTime As Date = New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(CDbl(arrFields(1))).ToLocalTime
            ' Paise to rupees: 123450 gives 1234.5.
            Dim dblPrice As Double = CDbl(arrFields(8)) / 100
            mobjPrices.Add(New XDate(dtmTime), dblPrice)
            SaveTick(dtmTime, arrFields(7), dblPrice)
        End While
        ctlChart.AxisChange()
        ctlChart.Invalidate()
    End Sub

    Private Sub SaveTick(ByVal pdtmTime As Date, ByVal pstrVolume As String, ByVal pdblPrice As Double)
        Try
            Directory.CreateDirectory(Application.StartupPath & INTRADAY_DATEWISE_FOLDER)
            ' This is checked before the writer creates the file, so only a new file gets a header
            ' line.
            Dim blnNew As Boolean = Not File.Exists(IntradayFile)
            UpdateSchema(marrKey(0))
            Using objWriter As New StreamWriter(IntradayFile, True)
                If blnNew Then objWriter.WriteLine(String.Join(",", IntraTblColName.id, "INTRATOKEN", IntraTblColName.IntraDate, IntraTblColName.IntraVolume, IntraTblColName.IntraLtp))
                ' The id is the list's point count, history points included: after 200 history and
                ' 50 intraday points, the next tick is written with id 251.
                objWriter.WriteLine(String.Join(",", mobjPrices.Count, marrKey(0), pdtmTime.ToString("yyyy-MM-dd HH:mm:ss"), pstrVolume, pdblPrice))
            End Using
        Catch ex As Exception
            Trace.WriteLine("Error while saving a tick " & ex.Message)
        End Try
    End Sub

    Private Sub IsTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles IsTop.Click
        TopMost = IsTop.Checked
    End Sub

    Private Sub btnDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDownload.Click
        Call New frmDownLoadData().Show(Me)
    End Sub

    Private Sub frmChartsExe_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If mobjSocketHelper Is Nothing Then Return
        ' Uses the same index rule and the same mstrRequest as the open, so the server gets a
        ' matching close.
        mobjSocketHelper.send("CHART~" & If(marrKey(2) = "0", "CLOSEINDEX", "CLOSEMBP") & mstrRequest, False)
        mobjSocketHelper.Close()
        mobjSocketHelper = Nothing
    End Sub
End Class
