' Drives a three-light signal indicator from the download speed of the first network adapter.
' SignalStrengthControl_Loaded starts a NetworkMonitor on that adapter and a five-second
' DispatcherTimer. Each tick reads the speed, picks one light by threshold, lights it and greys
' the other two. ShowLight and CloseLight find the named ellipse through FindChild's recursive
' visual-tree search and rewrite its radial gradient, glow and tooltip. ForceFullCloseSignals pins
' the indicator on red until Reset clears the flag.
Imports System.Windows.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Effects

Public Partial Class SignalStrengthControl

#Region "Private Enums"

    ''' <summary>
    ''' Thresholds compared against the adapter speed in TimerCounter_Tick. At or below Bad shows
    ''' red, at or above Good shows green, and anything between shows yellow.
    ''' </summary>
    Private Enum Speed

        Good = 1500
        Fine = 1200
        Bad = 1000

    End Enum

    ''' <summary>
    ''' These values index the two arrays below, so they must match the arrays' element order.
    ''' </summary>
    Private Enum Lights

        Red = 0
        Yellow = 1
        Green = 2

    End Enum

#End Region

#Region "Private Definitions"

    ''' <summary>
    ''' Each name must belong to an Ellipse in the visual tree whose Fill is a RadialGradientBrush,
    ''' because ShowLight and CloseLight cast to both.
    ''' </summary>
    Private mobjGradientNames() As String = New String() {"Signal_Red", "Signal_Yellow", "Signal_Green"}
    Private mobjGradientColors() As Color = New Color() {Color.FromRgb(255, 0, 0), Color.FromRgb(255, 255, 0), Color.FromRgb(0, 255, 0)}

    ''' <summary>
    ''' While set, every tick shows red whatever the speed, until Reset clears it.
    ''' </summary>
    Private mblnForceFullClose As Boolean

    Private mstrSpeed As String
    Private mlngSpeed As Long

    Private adapters() As NetworkAdapter
    Private monitor As NetworkMonitor

#End Region

#Region "Public Methods"
    Public Sub ForceFullCloseSignals()

        mblnForceFullClose = True

    End Sub

    Public Sub Reset()

        mblnForceFullClose = False

    End Sub
#End Region

#Region "Private Methods"

    Private mobjTimer As DispatcherTimer

    ''' <summary>
    ''' Runs on the UI thread every five seconds. adapters(0) exists here because the timer is
    ''' created only after Loaded finds at least one adapter.
    ''' </summary>
    Private Sub TimerCounter_Tick(sender As Object, e As EventArgs)

        ' Get the only network adapter or the first one if there are multiple
        Dim adapter As NetworkAdapter
        adapter = adapters(0)

        mlngSpeed = adapter.DownloadSpeed
        mstrSpeed = String.Format("{0:n} kbps", mlngSpeed)

        ' Example: a speed of 1300 is above Bad (1000) and below Good (1500), so it reaches the
        ' inner Else and shows yellow. Exactly 1500 shows green, and exactly 1000 shows red.
        If mblnForceFullClose OrElse mlngSpeed <= Speed.Bad Then

            ShowLight(mobjGradientNames(Lights.Red), mstrSpeed, mobjGradientColors(Lights.Red))

            CloseLight(mobjGradientNames(Lights.Green), mstrSpeed)
            CloseLight(mobjGradientNames(Lights.Yellow), mstrSpeed)

        Else

            If mlngSpeed >= Speed.Good Then

                ShowLight(mobjGradientNames(Lights.Green), mstrSpeed, mobjGradientColors(Lights.Green))

                CloseLight(mobjGradientNames(Lights.Red), mstrSpeed)
                CloseLight(mobjGradientNames(Lights.Yellow), mstrSpeed)

            Else

                ShowLight(mobjGradientNames(Lights.Yellow), mstrSpeed, mobjGradientColors(Lights.Yellow))

                CloseLight(mobjGradientNames(Lights.Red), mstrSpeed)
                CloseLight(mobjGradientNames(Lights.Green), mstrSpeed)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Must run once the visual tree exists, since ticks search it for the ellipses. With no
    ''' adapters it returns before the timer is made, so the lights stay as drawn.
    ''' </summary>
    Public Sub SignalStrengthControl_Loaded()

        monitor = New NetworkMonitor()
        adapters = monitor.Adapters

        If adapters.Length = 0 Then

            Trace.WriteLine("No network adapters found on this computer.")

            Return

        End If

        ' Get the only network adapter or the first one if there are multiple
        monitor.StopMonitoring()
        monitor.StartMonitoring(adapters(0))

        mobjTimer = New DispatcherTimer()

        ' TimeSpan(days, hours, minutes, seconds) gives five seconds, and the first tick comes one
        ' interval after Start.
        mobjTimer.Interval = New TimeSpan(0, 0, 0, 5)
        mobjTimer.Start()

        AddHandler mobjTimer.Tick, AddressOf TimerCounter_Tick

    End Sub

    Private Sub ShowLight(ByVal pstrEllipseName As String, ByVal pstrSpeed As String, ByVal pobjColor As Color)

        Dim objEllipse As UIElement = FindChild(Me, pstrEllipseName)
        Dim objBrush As RadialGradientBrush = CType(CType(objEllipse, Shapes.Ellipse).Fill, RadialGradientBrush)
        Dim objStopperCollection As GradientStopCollection = objBrush.GradientStops

        Dim objStopper As IEnumerator = CType(objStopperCollection.GetEnumerator(), IEnumerator)

        Do While objStopper.MoveNext()

            ' Only the stops at offsets 0.65 and 1 take the lamp colour; the brush's other stops
            ' are left unchanged.
            If CType(objStopper.Current, GradientStop).Offset = 0.65 OrElse CType(objStopper.Current, GradientStop).Offset = 1 Then

                CType(objStopper.Current, GradientStop).Color = pobjColor

            End If

        Loop


        'Set a light effect for the ellipse so that it appears to be radiating coloured
        Dim objNewEffect As New DropShadowEffect()
        ' A ShadowDepth of zero centres the shadow on the ellipse, so it shows as an even glow in
        ' the lamp colour.
        objNewEffect.Opacity = 1
        objNewEffect.BlurRadius = 15
        objNewEffect.ShadowDepth = 0
        objNewEffect.Color = pobjColor

        CType(objEllipse, Shapes.Ellipse).Effect = objNewEffect
        CType(objEllipse, Shapes.Ellipse).ToolTip = pstrSpeed

    End Sub

    Private Sub CloseLight(ByVal pstrEllipseName As String, ByVal pstrSpeed As String)

        Dim objEllipse As UIElement = FindChild(Me, pstrEllipseName)
        Dim objBrush As RadialGradientBrush = CType(CType(objEllipse, Shapes.Ellipse).Fill, RadialGradientBrush)
        Dim objStopperCollection As GradientStopCollection = objBrush.GradientStops

        Dim objStopper As IEnumerator = CType(objStopperCollection.GetEnumerator(), IEnumerator)

        Do While objStopper.MoveNext()

            If CType(objStopper.Current, GradientStop).Offset = 0.65 OrElse CType(objStopper.Current, GradientStop).Offset = 1 Then

                CType(objStopper.Current, GradientStop).Color = Nothing
                ' Grey marks an unlit lamp. The tooltip still gets the current speed, so hovering
                ' any of the three lights shows it.
                CType(objStopper.Current, GradientStop).Color = Color.FromRgb(128, 128, 128)

            End If

        Loop

        ' Clearing the effect removes the glow that ShowLight added.
        CType(objEllipse, Shapes.Ellipse).Effect = Nothing
        CType(objEllipse, Shapes.Ellipse).ToolTip = pstrSpeed

    End Sub

    ''' <summary>
    ''' Searches the visual tree depth-first for an Ellipse named childName, or returns the first
    ''' Ellipse of any name when childName is null or empty. It descends only into non-Ellipse
    ''' children, and returns Nothing when parent is Nothing or nothing matches.
    ''' </summary>
    Public Shared Function FindChild(parent As DependencyObject, childName As String) As Shapes.Ellipse

        ' Confirm parent and childName are valid.
        If parent Is Nothing Then Return Nothing

        Dim foundChild As Shapes.Ellipse = Nothing

        Dim childrenCount As Integer = Media.VisualTreeHelper.GetChildrenCount(parent)

        For i As Integer = 0 To childrenCount - 1

            Dim child As DependencyObject = Media.VisualTreeHelper.GetChild(parent, i)

            Dim EllipseChild As Shapes.Ellipse = TryCast(child, Shapes.Ellipse)

            If EllipseChild Is Nothing Then

                foundChild = FindChild(child, childName)

                If foundChild IsNot Nothing Then
                    Exit For
                End If

            Else

                If (Not String.IsNullOrEmpty(childName)) Then

                    Dim frameworkElement As FrameworkElement = TryCast(child, FrameworkElement)

                    If frameworkElement IsNot Nothing AndAlso frameworkElement.Name = childName Then

                        foundChild = CType(child, Shapes.Ellipse)
                        Exit For

                    End If

                Else

                    foundChild = CType(child, Shapes.Ellipse)
                    Exit For
                End If

            End If
        Next

        Return foundChild

    End Function


#End Region

End Class
