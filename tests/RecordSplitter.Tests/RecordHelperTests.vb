Imports RecordSplitter
Imports Xunit

Public Class RecordHelperTests

    ' A list reply as the list windows read it: status record, column names in record 1, types,
    ' lengths and positions in records 2 to 4, rows from record 5 on.
    <Fact>
    Public Sub ListReplySplitsIntoTheRecordsAndFieldsItsCallersRead()
        Dim reply As String = "0|OK|2|3~EXCH|OEID|PRICE~S|S|N~4|8|8~0|1|2~NSE|101|12.50~BSE|102|7.25"
        Dim helper As New RecordHelper(reply)

        Assert.Equal(7, helper.numberOfRecords())
        Assert.Equal("0", helper.getField(0, 0))
        Assert.Equal("2", helper.getField(0, 2))
        Assert.Equal(3, helper.numberOfFields(5))
        Assert.Equal("BSE", helper.records(6)(0))
        Assert.Equal("NSE|101|12.50", helper.lRecords(5))
        Assert.Equal("102", helper.getFieldByName(6, "OEID"))
        Assert.Equal("12.50", helper.getFieldByName(5, "PRICE", 1))
        Assert.Equal(2, helper.GetColumnIndex("PRICE"))
        Assert.Equal(5, helper.getColumnHeader().Length)

        helper.setFieldByName(5, "PRICE", "13.00")
        Assert.Equal("NSE|101|13.00", helper.lRecords(5))
        Assert.Equal(reply.Replace("12.50", "13.00"), helper.GetActualData())
    End Sub

    ' A failed request comes back as "1|<message>|0"; callers test field (0,0) and show field
    ' (0,1), and read absent records and fields as Nothing.
    <Fact>
    Public Sub ErrorReplyGivesStatusAndMessageAndAbsentFieldsReadAsNothing()
        Dim helper As New RecordHelper("1|Connection with Server broken|0")

        Assert.Equal("1", helper.getField(0, 0))
        Assert.Equal("Connection with Server broken", helper.getField(0, 1))
        Assert.Equal(1, helper.numberOfRecords())
        Assert.Null(helper.getField(0, 5))
        Assert.Null(helper.getField(5, 0))
        Assert.Null(helper.getFieldByName(5, "EXCH"))
        Assert.Equal(-1, helper.GetColumnIndex("EXCH"))
    End Sub

End Class
