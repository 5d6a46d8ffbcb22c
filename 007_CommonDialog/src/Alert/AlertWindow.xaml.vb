' Shows a toast-style WPF alert window that fades in at the bottom-right of the work area, shows
' hit details, and reports open, delete and go-to-script actions to its owner through instance
' events. A shared list, AlertForms, tracks every loaded alert with the newest first and drives
' the stacking layout. A shared event lets any one window, or an outside caller through
' CloseAllForms, fade out all of them. Each window joins that list and event in OnLoad and leaves
' both in ONCloseWindow, after its fade-out finishes.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports Infrastructure
Imports Infrastructure.Interface

Namespace Alert
    Partial Public Class AlertWindow

        Public Delegate Sub AllFormCoseHandler()
        Public Delegate Sub DeletAlertHandler(pstrAlertId As String, pstrPriceType As String)
        Public Delegate Sub OpenDetailsHandler(pstrAlertId As String, pstrPriceType As String)
        Public Delegate Sub OpenScriptDetailsHandler(pstrScriptKey As String, pblnSelectRecord As Boolean)

        ''' <summary>
        ''' Holds loaded alert windows with the newest at index 0. A window is added in OnLoad and
        ''' removed only after its fade-out completes, so it stays listed while it fades.
        ''' </summary>
        Public Shared AlertForms As New List(Of Window)
        ''' <summary>
        ''' Every loaded window subscribes to this shared event, so raising it starts the fade-out
        ''' of all open alerts at once.
        ''' </summary>
        Public Shared Event AllFormClose As AllFormCoseHandler

        Public Event OnOpenDetails As OpenDetailsHandler
        Public Event OnDeleteAlert As DeletAlertHandler
        Public Event OnOpenScriptdetails As OpenScriptDetailsHandler
        ''' <summary>
        ''' The default value is a shared field initializer, so DateTime.Now is read once, when the
        ''' class is first initialised, not per window.
        ''' </summary>
        Public Shared ReadOnly HitTimeProperty As DependencyProperty =
            DependencyProperty.Register(CustomProtocol.HitTimeKey,
                                       GetType(String),
                                        GetType(AlertWindow),
                                        New FrameworkPropertyMetadata(DateTime.Now.ToLongTimeString())
                                       )
        Public Shared ReadOnly ClickHitProperty As DependencyProperty =
            DependencyProperty.Register(CustomProtocol.clickHitPerDayKey,
                                        GetType(String),
                                        GetType(AlertWindow),
                                        New FrameworkPropertyMetadata(CustomProtocol.clickHitPerDay)
                                       )
        Private mstrHitTime As String
        Private mstrHitCount As String
        Private mstrHeader As String
        Private mstrDescription As String
        Private mstrAlertCondition As String

        ''' <summary>
        ''' Only stores values here. The labels and text blocks are filled in OnLoad, so setting
        ''' these fields later has no effect on a window that is already loaded.
        ''' </summary>
        Public Sub New(pHitTime As String,
                       pHitCount As String,
                       pstrTotalCount As String,
                       pHeader As String,
                       pDescription As String,
                       pAlertId As String,
                       pstrPriceType As String,
                       pstrScriptKey As String,
                       pstrCondition As String)

            InitializeComponent()
            imagebox.Source = New System.Windows.Media.Imaging.BitmapImage(New Uri(CustomProtocol.alertSound))
            mstrHitTime = pHitTime
            ' The hit count and the total are shown as one string, joined by the CustomProtocol
            ' separator.
            mstrHitCount = pHitCount & CustomProtocol.VbSpace & pstrTotalCount
            mstrHeader = pHeader
            mstrAlertCondition = pstrCondition
            mstrDescription = pDescription
            Me.PriceType = pstrPriceType
            Me.AlertId = pAlertId
            Me.ScriptKey = pstrScriptKey
        End Sub

        Public Property HitTime() As String
            Get
                Return CStr(GetValue(HitTimeProperty))
            End Get
            Set(ByVal value As String)
                SetValue(HitTimeProperty, value)
            End Set
        End Property
        Public Property HitCount() As String
            Get
                Return CStr(GetValue(ClickHitProperty))
            End Get
            Set(ByVal value As String)
                SetValue(ClickHitProperty, value)
            End Set
        End Property

        Public Property AlertId As String
        Public Property ScriptKey As String
        Public Property PriceType As String

        ''' <summary>
        ''' Reads and writes the text block directly, so it only works once InitializeComponent has
        ''' created the control.
        ''' </summary>
        Public Property Description() As String
            Get
                Return tbDescription.Text
            End Get

            Set(ByVal value As String)
                tbDescription.Text = value
            End Set
        End Property
        Public Property Header() As String
            Get
                Return tbHeader.Text
            End Get

            Set(ByVal value As String)
                tbHeader.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Fades the window in from opacity 0 to 1 over 1000 ms, fills the UI, joins the shared
        ''' close event and list, then positions the windows. Any exception is logged and swallowed,
        ''' so a failed load leaves the window shown but perhaps unlisted.
        ''' </summary>
        Private Sub OnLoad(sender As Object, e As RoutedEventArgs)
            Try


                ' Opacity is set to zero before the storyboard starts, so the window does not
                ' flash at full opacity first.
                Me.Opacity = 0.0
                Dim myStoryboard As New Storyboard()
                Dim mTimeSpan As New TimeSpan(0, 0, 0, 0, 1000)
                Dim myDoubleAnimation As New DoubleAnimation()
                myDoubleAnimation.From = 0.0
                myDoubleAnimation.To = 1.0
                myDoubleAnimation.Duration = New Duration(mTimeSpan)
                Storyboard.SetTargetName(myDoubleAnimation, Me.Name)
                Storyboard.SetTargetProperty(myDoubleAnimation, New PropertyPath(CustomProtocol.Opacity, New Object() {0}))
                myStoryboard.Children.Add(myDoubleAnimation)
                myStoryboard.Begin(Me)


                lblTime.Content = mstrHitTime
                lblNoOfHits.Content = mstrHitCount
                Me.Header = mstrHeader
                tbAlertCondition.Text = mstrAlertCondition

                Me.Description = mstrDescription

                AddHandler AlertWindow.AllFormClose, New AllFormCoseHandler(AddressOf OnAllFormClose)

                System.Media.SystemSounds.Asterisk.Play()

                ' Inserting at index 0 makes this the newest entry, which the layout below relies
                ' on.
                AlertForms.Insert(0, Me)

                ' With a work area 1040 high and windows 150 high, a lone alert gets Top 890. When
                ' a second arrives it takes Top 740, one window above the corner, and the older
                ' one is moved to the corner slot at 890.
                If AlertForms.Count = 1 Then
                    Me.Top = SystemParameters.WorkArea.Height - Me.Height
                    Me.Left = SystemParameters.WorkArea.Width - Me.Width
                ElseIf AlertForms.Count > 1 Then
                    Me.Top = SystemParameters.WorkArea.Height - Me.Height * 2
                    Me.Left = SystemParameters.WorkArea.Width - Me.Width

                    AlertForms(1).Top = SystemParameters.WorkArea.Height - AlertForms(1).Height
                    AlertForms(1).Left = SystemParameters.WorkArea.Width - AlertForms(1).Width


                    ' The older window is activated first and this one last, so the newest alert
                    ' ends up with focus.
                    AlertForms(1).Activate()

                    ' A third-newest window is placed 10 units up and left of the corner slot,
                    ' using the second window's size. Any older windows are not moved.
                    If AlertForms.Count >= 3 Then
                        AlertForms(2).Top = SystemParameters.WorkArea.Height - AlertForms(1).Height - 10
                        AlertForms(2).Left = SystemParameters.WorkArea.Width - AlertForms(1).Width - 10
                    End If

                    Me.Activate()
                End If
            Catch ex As Exception
                Logger.WriteLog(CustomProtocol.ONLoaderror & ex.Message)
            End Try
        End Sub

        Private Sub OnOpen(sender As Object, e As RoutedEventArgs)
            RaiseEvent OnOpenDetails(AlertId, PriceType)
        End Sub

        ''' <summary>
        ''' The delete event is raised before the fade-out, so handlers still see this window open
        ''' with its AlertId and PriceType.
        ''' </summary>
        Private Sub OnDeletAlert(sender As Object, e As RoutedEventArgs)
            RaiseEvent OnDeleteAlert(AlertId, PriceType)
            CloseForm()
        End Sub
        ''' <summary>
        ''' This window is also subscribed to the shared event, so it closes along with the others.
        ''' </summary>
        Private Sub onCloseAll(sender As Object, e As RoutedEventArgs)
            RaiseEvent AllFormClose()
        End Sub

        Private Sub OnAllFormClose()
            CloseForm()
        End Sub

        ''' <summary>
        ''' Lets code without a window reference dismiss every open alert.
        ''' </summary>
        Public Shared Sub CloseAllForms()
            RaiseEvent AllFormClose()
        End Sub

        ''' <summary>
        ''' Mirrors the fade-in, from 1 to 0 over 1000 ms. The window is only removed and closed
        ''' when the storyboard's Completed event calls ONCloseWindow.
        ''' </summary>
        Private Sub CloseForm()
            Dim myStoryboard As New Storyboard()
            Dim mTimeSpan As New TimeSpan(0, 0, 0, 0, 1000)
            Dim myDoubleAnimation As New DoubleAnimation()
            myDoubleAnimation.From = 1.0
            myDoubleAnimation.To = 0.0
            myDoubleAnimation.Duration = New Duration(mTimeSpan)
            Storyboard.SetTargetName(myDoubleAnimation, Me.Name)
            Storyboard.SetTargetProperty(myDoubleAnimation, New PropertyPath(CustomProtocol.Opacity, New Object() {0}))
            AddHandler myStoryboard.Completed, AddressOf ONCloseWindow
            myStoryboard.Children.Add(myDoubleAnimation)
            myStoryboard.Begin(Me)

        End Sub

        Private Sub OnMouseDoubleClickClose(sender As Object, e As MouseButtonEventArgs)
            CloseForm()
        End Sub


        Private Sub OnClose(sender As Object, e As RoutedEventArgs)
            CloseForm()
        End Sub

        Private Sub OnGoToDetails(sender As Object, e As RoutedEventArgs)
            RaiseEvent OnOpenScriptdetails(ScriptKey, True)
        End Sub

        ''' <summary>
        ''' The go-to-script menu item is hidden when the trimmed price type equals the tagAll or
        ''' TagCrossover tag, and shown otherwise.
        ''' </summary>
        Private Sub OnAlertPlanContexMinuOpening(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
            If Me.PriceType.Trim = CustomProtocol.tagAll OrElse Me.PriceType.Trim = CustomProtocol.TagCrossover Then
                MntGoToScript.Visibility = Visibility.Hidden
            Else
                MntGoToScript.Visibility = Visibility.Visible
            End If
        End Sub

        ''' <summary>
        ''' Runs after the fade-out ends. It removes the window from the shared list and from the
        ''' shared event, then closes it.
        ''' </summary>
        Private Sub ONCloseWindow(sender As Object, e As EventArgs)
            AlertForms.Remove(Me)
            ' A new delegate for the same method and instance counts as equal, so this removes the
            ' handler added in OnLoad.
            RemoveHandler AlertWindow.AllFormClose, New AllFormCoseHandler(AddressOf OnAllFormClose)
            Me.Close()
        End Sub

        ''' <summary>
        ''' The border background is fully opaque while the window has focus and dims to 0.6 when it
        ''' loses focus. Keyboard focus changes do the same.
        ''' </summary>
        Private Sub OnGotFocus(sender As Object, e As RoutedEventArgs) Handles Me.GotFocus
            myBorder.Background.Opacity = 1.0
        End Sub

        Private Sub OnGotKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs) Handles Me.GotKeyboardFocus
            myBorder.Background.Opacity = 1.0
        End Sub

        Private Sub OnLostFocus(sender As Object, e As RoutedEventArgs) Handles Me.LostFocus
            myBorder.Background.Opacity = 0.6
        End Sub

        Private Sub OnLostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs) Handles Me.LostKeyboardFocus
            myBorder.Background.Opacity = 0.6
        End Sub

    End Class
End Namespace
