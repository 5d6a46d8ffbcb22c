Imports Infrastructure

Public Class ExchangeTime
    Private Delegate Sub DisplayDelegate(ByVal pExchange As String, ByVal pStartTime As DateTime)

    ''' <summary>
    ''' Holds the start time of the latest StartTimeDisplay call; DateTime.MinValue until then.
    ''' </summary>
    Public gStartTime As DateTime = DateTime.MinValue
    Private mhtExchangeStartTime As Hashtable = New Hashtable() ' Hashtable that maintains data in <Exchange, Starttime> form.
    Private mblnTimerEnabled As Boolean
    Private mblnActivateTimer As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Public Sub ActivateTimer(ByVal pblnActivate As Boolean)
        ctlTimer.Enabled = pblnActivate
    End Sub

    Private Sub ctlTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ctlTimer.Tick
        Try
            If mblnTimerEnabled Then
                ' The running time lives in lblTime.Tag; each 1000 ms tick adds one second to it
                ' and shows the result.
                lblTime.Tag = DateAdd(DateInterval.Second, 1, CDate(lblTime.Tag))
                lblTime.Text = lblTime.Tag.ToString()
            End If

            'Update TimeDictionary
            mhtExchangeStartTime("Exchange") = lblTime.Tag
        Catch ex As Exception
            Logger.WriteLog("Error in Timer_Tick: " & ex.Message.ToString())
        End Try
    End Sub

    Public Sub StartTimeDisplay(ByVal pExchange As String, ByVal pStartTime As DateTime)
        Dim lobjPanel As Panel
        Control.CheckForIllegalCrossThreadCalls = False

        ' Calls from other threads are queued to the UI thread with BeginInvoke, which does not
        ' wait, so the caller returns before the display changes.
        If Me.InvokeRequired Then
            Dim d As New DisplayDelegate(AddressOf StartTimeDisplay)
            Me.BeginInvoke(d, New Object() {pExchange, pStartTime})
            Exit Sub
        End If
        Dim lintTimeZoneDifference As Integer = 0
        ' Record the start time.
        gStartTime = pStartTime
        lobjPanel = New Panel

        ' Check if time for Exchange is available. If present, consider only the latest time.
        If mhtExchangeStartTime.ContainsKey(pExchange) = False Then
            mhtExchangeStartTime.Add(pExchange, pStartTime) ' Add the exchange information to Dictionary Hashtable
            lblTime.Tag = pStartTime
        Else
            ' Only a later time replaces the stored one and resets the clock: with 09:15:00
            ' stored, 09:15:05 moves the clock forward and 09:14:59 is ignored.
            If CDate(mhtExchangeStartTime(pExchange)) < pStartTime Then ' If new time is later, consider that time
                mhtExchangeStartTime(pExchange) = pStartTime
                lblTime.Tag = mhtExchangeStartTime(pExchange)
            End If
        End If

        'Activate the timer.
        mblnTimerEnabled = True
        ActivateTimer(True)
    End Sub

    ''' <summary>
    ''' Splits a second count into hours, minutes and seconds: 3725 gives 1, 2 and 5.
    ''' </summary>
    Public Function TimeString(ByVal Seconds As Long, Optional ByVal Verbose As Boolean = False) As String

        Dim lngTotalSeconds, lngHours, lngMinutes As Long

        'Set the total seconds to the input parameter
        '
        lngTotalSeconds = Seconds

        'Calculate the number of hours
        '
        lngHours = Int(lngTotalSeconds / 3600)

        'Calculate the number of minutes left
        '
        lngMinutes = Int(lngTotalSeconds / 60) - lngHours * 60

        lngTotalSeconds = Int(lngTotalSeconds Mod 60)

        If lngTotalSeconds = 60 Then
            lngMinutes = lngMinutes + 1
            lngTotalSeconds = 0
        End If

        If lngMinutes = 60 Then
            lngMinutes = 0
            lngHours = lngHours + 1
        End If

        'Generate the final string in HH:MM:SS format
        '
        Dim formatStr As String
        formatStr = FormatNumber(CStr(lngHours), ZERO, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & COLON & FormatNumber(CStr(lngMinutes), ZERO, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & COLON & FormatNumber(CStr(lngTotalSeconds), ZERO, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        Return formatStr

    End Function

    Private Sub PnlTime_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        PnlTime.Width = Me.Width - 10
        PnlTime.Height = Me.Height - 20
    End Sub
End Class
