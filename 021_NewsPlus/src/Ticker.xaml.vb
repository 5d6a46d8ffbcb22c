' Scrolls the titles of the newest stored items across a canvas as one line of text. On load, the
' text is filled and an endless 30-second animation is started. A 20-second timer then refills the
' text on the UI thread.
Imports System.Data
Imports System.Text
Imports System.Timers
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation

Public Class Ticker
    ''' <summary>
    ''' This timer raises Elapsed on a worker thread, so its handler must marshal back to the UI
    ''' thread.
    ''' </summary>
    Private timer As New Timer(20000)
    Private lobjdoubleAnimatio As New DoubleAnimation()
    Private Delegate Sub DeleTicker()

    Private Sub Window_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Me.Width = 1500

        GetNews()

        ' The scroll range is taken once at load. Later refreshes change the text but not these
        ' bounds.
        lobjdoubleAnimatio.From = -txtDisclaimer.ActualWidth
        lobjdoubleAnimatio.To = canMain.ActualWidth
        lobjdoubleAnimatio.RepeatBehavior = RepeatBehavior.Forever

        lobjdoubleAnimatio.Duration = New Duration(TimeSpan.FromSeconds(30))

        txtDisclaimer.BeginAnimation(Canvas.RightProperty, lobjdoubleAnimatio)
        ' Removing the handler first keeps a single subscription if Loaded is raised more than
        ' once.
        RemoveHandler timer.Elapsed, AddressOf CheckForUpdateOnTick
        AddHandler timer.Elapsed, AddressOf CheckForUpdateOnTick
        timer.Start()

    End Sub

    Private Sub CheckForUpdateOnTick(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        ' GetNews sets a control's text, so it is queued on the window's dispatcher. The timer
        ' thread does not wait for it.
        Dispatcher.BeginInvoke(CType(AddressOf GetNews, DeleTicker))
    End Sub

    Private Sub GetNews()
        Dim dtNews As DataTable = RSSDataAccessLayer.SelectLimitedRecordFromTable("ItemMaster", 20, Nothing, Nothing, Nothing, "LastUpdateTime Desc", False)

        ' An empty or missing result keeps the previous titles on screen.
        If dtNews Is Nothing OrElse dtNews.Rows.Count = 0 Then Return

        Dim lstrDisclaimer As New StringBuilder()

        ' Titles "A" and "B" give "A ~ B ~ ", with a trailing separator.
        For lintLoop As Integer = 0 To dtNews.Rows.Count - 1
            lstrDisclaimer.Append(dtNews.Rows(lintLoop).Item("TITLE"))
            lstrDisclaimer.Append(" ~ ")
        Next

        txtDisclaimer.Text = lstrDisclaimer.ToString()
    End Sub

End Class
