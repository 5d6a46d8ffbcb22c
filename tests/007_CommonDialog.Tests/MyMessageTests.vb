Imports System.Windows.Forms
Imports CommonDialog
Imports Xunit

Public Class MyMessageTests

    ''' <summary>
    ''' Shows the message box while a timer, on the same thread, waits for it to open and then
    ''' hands the open box to the action given (which presses one of its buttons).
    ''' </summary>
    Private Shared Function ShowAndAnswer(ByVal pobjShow As Func(Of CustomDialogResults), ByVal pobjAnswer As Action(Of Form)) As CustomDialogResults
        Dim lobjTimer As New Timer()
        lobjTimer.Interval = 50
        AddHandler lobjTimer.Tick, Sub(sender, e)
                                       For Each lobjForm As Form In Application.OpenForms
                                           If lobjForm.Visible Then
                                               lobjTimer.Stop()
                                               pobjAnswer(lobjForm)
                                               Return
                                           End If
                                       Next
                                   End Sub
        lobjTimer.Start()
        Try
            Return pobjShow()
        Finally
            lobjTimer.Dispose()
        End Try
    End Function

    Private Shared Function VisibleButtons(ByVal pobjControl As Control) As List(Of Button)
        Dim lobjButtons As New List(Of Button)
        For Each lobjChild As Control In pobjControl.Controls
            If TypeOf lobjChild Is Button AndAlso lobjChild.Visible Then lobjButtons.Add(DirectCast(lobjChild, Button))
            lobjButtons.AddRange(VisibleButtons(lobjChild))
        Next
        Return lobjButtons
    End Function

    ' A yes/no question, as the order forms ask before they cancel: the caller gets the button the
    ' user pressed.
    <Fact>
    Public Sub ShowReturnsTheButtonPressed()
        Dim lenmResult As CustomDialogResults = ShowAndAnswer(
            Function() MyMessage.Show("Cancel the order?", "Orders", "Order Book", CustomDialogButtons.YesNo, CustomDialogIcons.Question),
            Sub(pobjBox) VisibleButtons(pobjBox).First(Function(b) b.Text = "&No").PerformClick())
        Assert.Equal(CustomDialogResults.No, lenmResult)
    End Sub

    ' The box shows only the buttons asked for, takes MY_TITLE for an empty caption, and Escape
    ' answers Cancel.
    <Fact>
    Public Sub BoxShowsTheButtonsAskedForAndEscapeCancels()
        MyMessage.MY_TITLE = "Trading"
        Dim lstrCaption As String = Nothing
        Dim lstrButtons As String = Nothing
        Dim lenmResult As CustomDialogResults = ShowAndAnswer(
            Function() MyMessage.Show("Quantity is missing.", "", "", CustomDialogButtons.OKCancel, CustomDialogIcons.Warning),
            Sub(pobjBox)
                lstrCaption = pobjBox.Text
                lstrButtons = String.Join(",", VisibleButtons(pobjBox).Select(Function(b) b.Text).OrderBy(Function(t) t))
                DirectCast(pobjBox.CancelButton, Button).PerformClick()
            End Sub)
        Assert.Equal("Trading", lstrCaption)
        Assert.Equal("&OK,Cancel", lstrButtons)
        Assert.Equal(CustomDialogResults.Cancel, lenmResult)
    End Sub

End Class
