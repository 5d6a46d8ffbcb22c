Imports System.IO

''' <summary>
''' The chart's local store of price data: the text files under ChartsData, one per token, that the
''' chart window draws (Historical for the days downloaded from the server, IntraDayData for today's
''' ticks). Each file is comma-separated with a header line of its table's column names.
''' </summary>
Module ZALRORO

    Private Function DataFile(ByVal pstrToken As String, ByVal pblnIntraday As Boolean) As String
        Return Application.StartupPath & If(pblnIntraday, INTRADAY_DATEWISE_FOLDER, HISTORICAL_FOLDER) & "\" & pstrToken & FileExtention
    End Function

    ''' <summary>
    ''' The scrips (token^exchange^market) whose history file lacks a day from pdtmFrom to pdtmTo,
    ''' each followed by "|"; empty when every day is there, Nothing on an error.
    ''' </summary>
    Public Function getMissingDateData(ByVal pdtmFrom As Date, ByVal pdtmTo As Date, ByVal pobjTokens As ArrayList) As String
        Try
            Dim objMissing As New Text.StringBuilder
            For Each strScrip As String In pobjTokens
                Dim objDays As New HashSet(Of Date)
                Dim strFile As String = DataFile(strScrip.Split("^"c)(0), False)
                If File.Exists(strFile) Then
                    For Each strLine As String In File.ReadAllLines(strFile).Skip(1)
                        Dim arrFields() As String = strLine.Split(","c)
                        Dim dtmDay As Date
                        If arrFields.Length > HistTblColums.HistDate AndAlso Date.TryParse(arrFields(HistTblColums.HistDate), dtmDay) Then objDays.Add(dtmDay.Date)
                    Next
                End If
                Dim dtmDate As Date = pdtmFrom.Date
                While dtmDate <= pdtmTo.Date
                    If Not objDays.Contains(dtmDate) Then
                        objMissing.Append(strScrip).Append("|")
                        Exit While
                    End If
                    dtmDate = dtmDate.AddDays(1)
                End While
            Next
            Return objMissing.ToString
        Catch ex As Exception
            Trace.WriteLine("Error in getMissingDateData " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The lines of a data file from the server's reply: after the status and count records, each
    ''' record is time (seconds since 1970)|token|open|high|low|close|volume|last traded price; an
    ''' intraday file keeps the time, volume and last price. pblnAppend leaves out the header line.
    ''' </summary>
    Public Function ConvertDataForFile(ByVal pstrResult As String, ByVal pblnIntraday As Boolean, ByVal pblnAppend As Boolean) As String
        Dim objRecords As New RecordSplitter.RecordHelper(pstrResult)
        Dim objLines As New Text.StringBuilder
        If Not pblnAppend Then
            objLines.AppendLine(String.Join(",", If(pblnIntraday, {IntraTblColName.id, "INTRATOKEN", IntraTblColName.IntraDate, IntraTblColName.IntraVolume, IntraTblColName.IntraLtp}, GetHistColNames())))
        End If
        For intRecord As Integer = 2 To objRecords.getRecords.Length - 1
            Dim arrFields(7) As String
            For intField As Integer = 0 To 7
                arrFields(intField) = objRecords.getField(intRecord, intField)
            Next
            If Not IsNumeric(arrFields(0)) Then Continue For
            Dim strTime As String = New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(CDbl(arrFields(0))).ToLocalTime.ToString("yyyy-MM-dd HH:mm:ss")
            If pblnIntraday Then
                objLines.AppendLine(String.Join(",", intRecord - 1, arrFields(1), strTime, arrFields(6), arrFields(7)))
            Else
                objLines.AppendLine(String.Join(",", intRecord - 1, arrFields(1), strTime, arrFields(2), arrFields(3), arrFields(4), arrFields(5), arrFields(6), arrFields(7)))
            End If
        Next
        Return objLines.ToString
    End Function

    ''' <summary>Writes (or, with pblnAppend, adds) the lines to the token's data file.</summary>
    Public Sub WriteDataToFile(ByVal pstrToken As String, ByVal pstrData As String, ByVal pblnAppend As Boolean, ByVal pblnIntraday As Boolean)
        Dim strFile As String = DataFile(pstrToken, pblnIntraday)
        Directory.CreateDirectory(Application.StartupPath & If(pblnIntraday, INTRADAY_DATEWISE_FOLDER, HISTORICAL_FOLDER))
        If pblnAppend Then File.AppendAllText(strFile, pstrData) Else File.WriteAllText(strFile, pstrData)
    End Sub
End Module
