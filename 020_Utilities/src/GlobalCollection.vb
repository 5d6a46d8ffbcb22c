' Caches IScript objects by string key with a last-touched timestamp and removes idle entries on a
' repeating timer. InitializeCollection must run first; until then AddScript ignores its input and
' GetScript returns Nothing. Each timer tick starts HandleGCInCollection on a task, which removes
' entries idle for at least ClearCollectionTimeInMinute minutes.
Imports System.Threading.Tasks
Imports System.Timers

Public Class GlobalCollection
    Private m_GlobalInstrumentCollection As Dictionary(Of String, Script)
    Private m_timer As Timers.Timer

    Private m_ClearCollectionTimeInMinute As Int32 = 5
    Private m_TimerTickInMinuts As Int32 = 5

    Public Sub New()
    End Sub

    Public Property ClearCollectionTimeInMinute() As Int32
        Get
            Return m_ClearCollectionTimeInMinute
        End Get
        Set(ByVal value As Int32)
            m_ClearCollectionTimeInMinute = value
        End Set
    End Property

    ''' <summary>
    ''' Read only when InitializeCollection builds the timer, so later changes do not alter the
    ''' sweep interval.
    ''' </summary>
    Public Property TimerTickInMinuts() As Int32
        Get
            Return m_TimerTickInMinuts
        End Get
        Set(ByVal value As Int32)
            m_TimerTickInMinuts = value
        End Set
    End Property

    Public Sub InitializeCollection()
        If m_GlobalInstrumentCollection Is Nothing Then
            m_GlobalInstrumentCollection = New Dictionary(Of String, Script)
        End If
        If m_timer Is Nothing Then
            ' The interval is in milliseconds, so the default 5 gives 300000 ms, and the timer
            ' repeats until stopped.
            m_timer = New Timers.Timer(60000 * m_TimerTickInMinuts)
            RemoveHandler m_timer.Elapsed, AddressOf OnTimedEvent
            AddHandler m_timer.Elapsed, AddressOf OnTimedEvent
            m_timer.Start()
        End If
    End Sub

    Public Sub AddScript(pstrKey As String, pobjScript As IScript)
        If m_GlobalInstrumentCollection IsNot Nothing Then
            ' A duplicate key is ignored: the first script stays and its timestamp is not
            ' refreshed.
            If m_GlobalInstrumentCollection.ContainsKey(pstrKey) = False Then
                Dim l_Scr As New Script
                l_Scr.Script = pobjScript
                l_Scr.Time = Date.Now
                m_GlobalInstrumentCollection.Add(pstrKey, l_Scr)
            End If
        End If
    End Sub

    Public Function GetScript(pstrKey As String) As IScript
        If m_GlobalInstrumentCollection IsNot Nothing Then
            If m_GlobalInstrumentCollection.ContainsKey(pstrKey) Then
                Dim l_Scr As New Script
                l_Scr = m_GlobalInstrumentCollection(pstrKey)
                ' Refreshing Time on each read makes expiry count from the last use rather than
                ' from insertion.
                m_GlobalInstrumentCollection(pstrKey).Time = Date.Now
                Return l_Scr.Script
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    Public Sub HandleGCInCollection()
        If m_GlobalInstrumentCollection IsNot Nothing Then
            ' ToList takes a snapshot, so Remove can run inside the loop. With both defaults at 5,
            ' an entry touched at 10:01 survives the 10:05 sweep (4 minutes) and is removed at
            ' 10:10 (9 minutes).
            For Each de As KeyValuePair(Of String, Script) In m_GlobalInstrumentCollection.ToList()
                If Date.Now.Subtract(de.Value.Time).TotalMinutes >= ClearCollectionTimeInMinute Then
                    m_GlobalInstrumentCollection.Remove(de.Key)
                End If
            Next
        End If
    End Sub

    Private Sub OnTimedEvent(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        ' Running the sweep on a task lets the Elapsed handler return at once.
        Task.Factory.StartNew(
            Sub()
                Me.HandleGCInCollection()
            End Sub)
    End Sub

End Class

Public Class Script

    Private objScript As IScript
    Private objTime As DateTime

    Public Property Script() As IScript
        Get
            Return objScript
        End Get
        Set(ByVal value As IScript)
            objScript = value
        End Set
    End Property

    Public Property Time() As DateTime
        Get
            Return objTime
        End Get
        Set(ByVal value As DateTime)
            objTime = value
        End Set
    End Property


End Class
