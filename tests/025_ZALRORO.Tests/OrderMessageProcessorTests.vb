Imports ZALRORO
Imports Xunit

Public Class OrderMessageProcessorTests

    ' An unfilled order carries an empty filled quantity (field 25): it is read as zero, like the
    ' other quantity fields, instead of aborting the message.
    <Fact>
    Public Sub OrderWithEmptyFilledQuantityIsReadAsZero()
        Dim lstrFields(68) As String
        For i As Integer = 0 To 68
            lstrFields(i) = "2"
        Next
        lstrFields(25) = ""
        Call New OrderMessageProcessor().SetOrderMessage(lstrFields)
        Assert.Equal("0", lstrFields(25))
    End Sub
End Class
