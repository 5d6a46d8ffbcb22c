' Downloads touchline content for the market watch chosen in cmbMarketWatch and writes it to a
' single local file. Load fills the combo with market watch names from the shared collection. The
' click handler maps the chosen name back to its Id before sending the request, and it reports
' errors through MyMessage.
Option Strict Off
Option Explicit On
Imports RecordSplitter.RecordHelper
Imports Utilities.Constants
Imports GUI
Imports CommonDialog
Imports MiteVia

Public Class frmDownloadTouchLineScripts

    Public Sub New()
        MyBase.New()

        '*  Needed for Windows Form Designer support
        InitializeComponent()

        '*  Add any initialization after the InitializeComponent() call

    End Sub

#Region "Constants"
    Private arrRelevantData() As String = New String(3) {}
    Private arrRelevantDataTag() As String = New String(3) {}
#End Region

    Private Sub btnDownloadTouchLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadTouchLine.Click

        Dim str As String = mEmpty
        Dim records As RecordSplitter.RecordHelper
        Dim strBaseContent As String
        Dim OutPutTouchLine As System.IO.StreamWriter = Nothing
        Try

            arrRelevantData(0) = Constants.MarketwatchConstants.PARAMMARKETWATCHID
            arrRelevantDataTag(0) = mEmpty

            ' Names match case-insensitively. If none matches, the Id stays empty and the request
            ' is still sent.
            For Each marketwatch As ZALRORO.LocalMarketWatch.MarketWatch In BOLTPlusAutoTraderObjectCollection.colMarketWatch
                If marketwatch.Name.ToUpper = cmbMarketWatch.Text.ToUpper Then
                    arrRelevantDataTag(0) = marketwatch.Id
                    Exit For
                End If
            Next
            Me.Cursor = Cursors.WaitCursor

            'Send Download Touchline Request and parse the results
            str = SendStatusRequest(URLTOUCHLINE, arrRelevantData, arrRelevantDataTag, False, Nothing, False, mEmpty)
            records = New RecordSplitter.RecordHelper(str)

            ' A status greater than zero in row 0 field 0 is an error, and its message is in field
            ' 1. A non-numeric status throws and is reported by the catch. Finally still runs on
            ' Exit Sub, with the writer still Nothing.
            If Convert.ToInt16(records.getField(0, 0)) > 0 Then

                Me.Cursor = Cursors.Default

                MyMessage.Show(records.getField(0, 1), ApplicationName, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            End If

            ' Keeps everything after the first EOF marker. If the marker is absent, IndexOf gives
            ' -1, the start becomes 0, and the whole reply is written.
            strBaseContent = str.Substring(str.IndexOf(EOF) + 1)
            ' The target file is opened, and overwritten, only once the download has succeeded, so
            ' a failed one leaves it as it was. Finally always closes it.
            OutPutTouchLine = New System.IO.StreamWriter(TOUCHLINEFILENAME)
            OutPutTouchLine.WriteLine(strBaseContent)
            MyMessage.Show(CTouchLineCompleted, ApplicationName, Me.Text, CommonDialog.CustomDialogIcons.Information)
        Catch ex As Exception
            Me.Cursor = Cursors.Default

            ' Request, parse and file errors all arrive here alike, and ETOUCHLINEFILE is appended
            ' to every such message.
            MyMessage.Show(CErrorGetTouchLine & ex.Message & ETOUCHLINEFILE, ApplicationName, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        Finally
            If Not OutPutTouchLine Is Nothing Then
                OutPutTouchLine.Close()
            End If
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadTouchLineScripts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        For Each marketwatch As ZALRORO.LocalMarketWatch.MarketWatch In BOLTPlusAutoTraderObjectCollection.colMarketWatch
            Me.cmbMarketWatch.Items.Add(marketwatch.Name)
        Next

    End Sub
End Class
