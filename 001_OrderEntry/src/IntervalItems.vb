''' <summary>
''' Holds an interval length in seconds and converts it to and from display text. ToString renders
''' seconds only, whole minutes, or minutes and seconds, and the shared GetTime parses those forms
''' back into seconds, so both must use the same unit strings.
''' </summary>
Public Class IntervalItems
    ''' <summary>
    ''' The units of an interval's text: "10 Secs", "2 Mins", "1:30 Mins" (Colan splits minutes from
    ''' seconds, as GetTime reads it back).
    ''' </summary>
    Private NotInheritable Class LanguageConstants
        Public Const Seconds As String = " Secs"
        Public Const Sec As String = "Sec"
        Public Const Mins As String = " Mins"
        Public Const Colan As String = ":"
        Public Const Blank As String = ""
    End Class

    Private mintSeconds As Integer
    Public Sub New(ByVal pintSeconds As Integer)
        mintSeconds = pintSeconds
    End Sub
    'Charting Tab shows the intervals as 2 Mins, 3 Mins, 5 Mins instead of 2m, 3m, 5m
    Public Overrides Function ToString() As String
        ' Example: 90 seconds gives 1 minute and 30 seconds, so "1:30 Mins"; 45 gives "45 Secs".
        Dim lintMinutes As Integer = Math.Floor(mintSeconds / 60)
        Dim lintSeconds As Integer = mintSeconds Mod 60
        If lintMinutes = 0 Then
            Return lintSeconds & LanguageConstants.Seconds
        Else
            If lintSeconds = 0 Then
                Return lintMinutes & LanguageConstants.Mins
            Else
                ' Seconds are not zero-padded, so 65 gives "1:5 Mins", which GetTime still reads
                ' back as 65.
                Return lintMinutes & LanguageConstants.Colan & lintSeconds & LanguageConstants.Mins
            End If
        End If
    End Function
    Public Shared Function GetTime(ByVal pstrTime As String) As Integer
        ' Only the seconds form contains "Sec". The remaining text is converted implicitly to
        ' Integer, so "2 Mins" yields 120.
        If pstrTime.Contains(LanguageConstants.Sec) Then
            Return pstrTime.Replace(LanguageConstants.Seconds, LanguageConstants.Blank).Trim
        Else
            If pstrTime.Contains(LanguageConstants.Colan) Then
                Dim arrTime() As String = pstrTime.Split(":"c)
                Dim lintMinutes As Integer = arrTime(0)
                Dim lintSeconds As Integer = arrTime(1).Replace(LanguageConstants.Mins, LanguageConstants.Blank).Trim
                Return lintMinutes * 60 + lintSeconds
            Else
                Return pstrTime.Replace(LanguageConstants.Mins, LanguageConstants.Blank).Trim * 60
            End If
        End If
    End Function
End Class
