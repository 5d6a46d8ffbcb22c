Namespace RecordSplitter

    ''' <summary>
    ''' The delimiters of a server reply: records are separated by "~", the fields of a record by "|".
    ''' </summary>
    Public Module Delimiters
        Public Const RecordDelimiter As String = "~"
        Public Const FieldDelimiter As String = "|"
    End Module

    ''' <summary>
    ''' Splits a server reply into records and fields. Record 0 is the status record
    ''' (status | message | row count ...); list replies carry the column names in record 1 and
    ''' their rows from record 5 on. A record or field that is not there reads as Nothing.
    ''' </summary>
    Public Class RecordHelper
        Private Const DEFAULT_HEADER_ROW As Integer = 1
        ' Records 0 to 4 of a list reply: status, column names, types, lengths and positions.
        Private Const HEADER_RECORD_COUNT As Integer = 5

        ''' <summary>The records as received, one string per record.</summary>
        Public lRecords() As String
        ''' <summary>The fields of each record.</summary>
        Public records()() As String

        Public Sub New(ByVal pstrData As String)
            lRecords = If(pstrData, String.Empty).Split(RecordDelimiter.Chars(0))
            ReDim records(lRecords.Length - 1)
            For lintIndex As Integer = 0 To lRecords.Length - 1
                records(lintIndex) = lRecords(lintIndex).Split(FieldDelimiter.Chars(0))
            Next
        End Sub

        Public Function numberOfRecords() As Integer
            Return records.Length
        End Function

        Public Function numberOfFields(ByVal pintRecord As Integer) As Integer
            If pintRecord < 0 OrElse pintRecord >= records.Length Then Return 0
            Return records(pintRecord).Length
        End Function

        Public Function getRecords() As String()()
            Return records
        End Function

        Public Function getRecord(ByVal pintRecord As Integer) As String()
            If pintRecord < 0 OrElse pintRecord >= records.Length Then Return Nothing
            Return records(pintRecord)
        End Function

        Public Function getField(ByVal pintRecord As Integer, ByVal pintField As Integer) As String
            If pintRecord < 0 OrElse pintRecord >= records.Length Then Return Nothing
            If pintField < 0 OrElse pintField >= records(pintRecord).Length Then Return Nothing
            Return records(pintRecord)(pintField)
        End Function

        ''' <summary>Writes a field; a record shorter than the field index is lengthened.</summary>
        Public Sub setField(ByVal pintRecord As Integer, ByVal pintField As Integer, ByVal pstrValue As String)
            If records(pintRecord).Length <= pintField Then ReDim Preserve records(pintRecord)(pintField)
            records(pintRecord)(pintField) = pstrValue
            lRecords(pintRecord) = String.Join(FieldDelimiter, records(pintRecord))
        End Sub

        ''' <summary>The index of a column name in the header record, or -1.</summary>
        Public Function GetColumnIndex(ByVal pstrName As String, Optional ByVal pintHeaderRow As Integer = DEFAULT_HEADER_ROW) As Integer
            If pintHeaderRow < 0 OrElse pintHeaderRow >= records.Length Then Return -1
            Return Array.IndexOf(records(pintHeaderRow), pstrName)
        End Function

        Public Function getFieldByName(ByVal pintRecord As Integer, ByVal pstrName As String, Optional ByVal pintHeaderRow As Integer = DEFAULT_HEADER_ROW) As String
            Return getField(pintRecord, GetColumnIndex(pstrName, pintHeaderRow))
        End Function

        Public Sub setFieldByName(ByVal pintRecord As Integer, ByVal pstrName As String, ByVal pstrValue As String, Optional ByVal pintHeaderRow As Integer = DEFAULT_HEADER_ROW)
            Dim lintField As Integer = GetColumnIndex(pstrName, pintHeaderRow)
            If lintField >= 0 Then setField(pintRecord, lintField, pstrValue)
        End Sub

        ''' <summary>The header records of a list reply (records 0 to 4) as received.</summary>
        Public Function getColumnHeader() As String()
            Dim lstrHeader(Math.Min(HEADER_RECORD_COUNT, lRecords.Length) - 1) As String
            Array.Copy(lRecords, lstrHeader, lstrHeader.Length)
            Return lstrHeader
        End Function

        ''' <summary>The reply text as it stands now, fields written by setField included.</summary>
        Public Function GetActualData() As String
            Dim lstrRecords(records.Length - 1) As String
            For lintIndex As Integer = 0 To records.Length - 1
                lstrRecords(lintIndex) = String.Join(FieldDelimiter, records(lintIndex))
            Next
            Return String.Join(RecordDelimiter, lstrRecords)
        End Function
    End Class

End Namespace
