' Keeps four numeric boxes mirrored with four sliders, pair by pair, and plots three x/y data sets
' onto named series of a totals chart. Each pair uses two handlers that copy the value in opposite
' directions. Any failure while charting is logged and swallowed.
Partial Class frmOptionAid
    Inherits GUI.cmpForm


#Region "Events"

    Private Sub SyncSlider1FromNumeric(ByVal sender As Object, ByVal e As System.EventArgs)
        ' CInt rounds to the nearest integer, with ties going to the even one, so 2.5 becomes 2
        ' and 3.5 becomes 4 on the slider.
        Slider1.Value = CInt(Numeric1.Value)
    End Sub
    Private Sub SyncNumeric1FromSlider(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The integer slider value widens to Decimal without loss.
        Numeric1.Value = Slider1.Value
    End Sub

    Private Sub SyncSlider2FromNumeric(ByVal sender As Object, ByVal e As System.EventArgs)
        Slider2.Value = CInt(Numeric2.Value)
    End Sub
    Private Sub SyncNumeric2FromSlider(ByVal sender As Object, ByVal e As System.EventArgs)
        Numeric2.Value = Slider2.Value
    End Sub

    Private Sub SyncSlider3FromNumeric(ByVal sender As Object, ByVal e As System.EventArgs)
        Slider3.Value = CInt(Numeric3.Value)
    End Sub
    Private Sub SyncNumeric3FromSlider(ByVal sender As Object, ByVal e As System.EventArgs)
        Numeric3.Value = Slider3.Value
    End Sub

    Private Sub SyncSlider4FromNumeric(ByVal sender As Object, ByVal e As System.EventArgs)
        Slider4.Value = CInt(Numeric4.Value)
    End Sub
    Private Sub SyncNumeric4FromSlider(ByVal sender As Object, ByVal e As System.EventArgs)
        Numeric4.Value = Slider4.Value
    End Sub

#End Region

#Region "Intraday totals"

    ''' <summary>
    ''' Each x array is paired with the y array of the same number and bound to one series.
    ''' </summary>
    Private Sub ShowTotals(ByVal xValues1() As Double, ByVal yValues1() As Double, ByVal xValues2() As Double, ByVal yValues2() As Double, ByVal xValues3() As Double, ByVal yValues3() As Double)
        Try
            ' The y array is wrapped in an outer array because DataBindXY takes its y values as a
            ' list of sequences, one per y value of a point, so each point gets one y.
            If chartTotals.Series(a.fn.큶퀑()) IsNot Nothing Then chartTotals.Series(a.fn.큶퀑()).Points.DataBindXY(xValues1, {yValues1})
            If chartTotals.Series(a.fn.큶큷()) IsNot Nothing Then chartTotals.Series(a.fn.큶큷()).Points.DataBindXY(xValues2, {yValues2})
            If chartTotals.Series(a.fn.큶큑()) IsNot Nothing Then chartTotals.Series(a.fn.큶큑()).Points.DataBindXY(xValues3, {yValues3})
        Catch ex As Exception
            ' The message and stack trace go in as two separate log entries with the same prefix.
            ' The exception is not rethrown, so series bound before the failure keep their new
            ' points.
            Infrastructure.Logger.WriteLog(a.fn.퀹큅() + ex.Message)
            Infrastructure.Logger.WriteLog(a.fn.퀹큅() + ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
