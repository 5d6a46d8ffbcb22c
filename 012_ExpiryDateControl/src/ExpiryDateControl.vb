' A drop-down of date strings is wrapped in a user control; the list is filled either from a
' caller's string array or from three consecutive monthly cycle dates, each the last Thursday of
' its month, counted from a reference date. The two sources share one combo box, so whichever of
' ExpiryDates or CurrentDate is set last decides the list. Format and SelectFirstExpiryDate must
' be set before CurrentDate, and IsBlankExpiryAllow before ExpiryDates, since each is read only
' when the list is rebuilt. Selection changes and focus loss are passed on as the control's own
' events, and typing + or - is blocked.
Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Microsoft.VisualBasic

Partial Public Class ExpiryDateControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Both delegates have the EventHandler shape; the handlers below pass the inner combo box as
    ''' sender, not this control.
    ''' </summary>
    Public Delegate Sub ExpDateLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ExpDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event ExpiryDateValueChanged As ExpDateValueChanged
    Public Event ExpiryDateLostFocus As ExpDateLostFocus


    ''' <summary>
    ''' Reference date that cycles are counted from; until CurrentDate is set it keeps Date's
    ''' default value.
    ''' </summary>
    Dim ldatImaginaryCurrentDate As Date
    Dim lstrFormat As String
    ''' <summary>
    ''' The array last given to ExpiryDates, returned by its getter as the same reference.
    ''' </summary>
    Dim larrstrExpDate() As String
    ''' <summary>
    ''' Month numbers per entry, sized in the ExpiryDates setter and filled by GetExpiryMonths.
    ''' </summary>
    Dim larrintExpMonth() As Integer

    Private blnSelectFirstExpiryDate As Boolean

    ''' <summary>
    ''' Read only while the ExpiryDates setter runs, so changing it later does not add or remove the
    ''' leading blank entry.
    ''' </summary>
    Property IsBlankExpiryAllow() As Boolean

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property CurrentDate() As Date
        Get
            Return ldatImaginaryCurrentDate
        End Get
        Set(ByVal Value As Date)
            ldatImaginaryCurrentDate = Value
            ' Rebuilding the list here discards any entries that came from ExpiryDates or AddItem.
            SetValues()
            Me.cmbExpiryDate.Refresh()
        End Set
    End Property


    ''' <summary>
    ''' Read only while ExpiryDates or SetValues fills the list, so it affects the next rebuild, not
    ''' the current selection.
    ''' </summary>
    Property SelectFirstExpiryDate() As Boolean

        Get
            Return blnSelectFirstExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            blnSelectFirstExpiryDate = Value
        End Set
    End Property

    Public Property ExpiryDates() As String()
        Get
            Return larrstrExpDate
        End Get
        Set(ByVal Value As String())
            larrstrExpDate = Value
            ' Items are cleared even when Value is Nothing, which leaves the combo box empty.
            Me.cmbExpiryDate.Items.Clear()
            Dim lintIndex As Integer
            Dim lintCount As Integer

            lintCount = 0
            If larrstrExpDate Is Nothing = False Then
                If IsBlankExpiryAllow = True Then
                    ' This resource entry goes first, so with the flag on, index 0 is this entry
                    ' rather than the first date.
                    cmbExpiryDate.Items.Add(My.Resources.item03841)
                End If

                For lintIndex = 0 To larrstrExpDate.Length - 1
                    ' Nothing entries are skipped, so combo positions can differ from array
                    ' positions.
                    If larrstrExpDate(lintIndex) Is Nothing = False Then
                        Me.cmbExpiryDate.Items.Add(larrstrExpDate(lintIndex))
                        lintCount = lintCount + 1
                    End If
                Next
                ' An upper bound of lintCount gives lintCount + 1 slots, e.g. 3 non-null dates
                ' give 4.
                larrintExpMonth = New Integer(lintCount) {}

                If blnSelectFirstExpiryDate = True AndAlso Me.cmbExpiryDate.Items.Count > 0 Then
                    Me.cmbExpiryDate.SelectedIndex = 0
                End If

            End If

        End Set
    End Property

    ''' <summary>
    ''' Setting this does not reformat items already listed; it is used at the next SetValues call.
    ''' </summary>
    Public Property Format() As String
        Get
            Return lstrFormat
        End Get
        Set(ByVal Value As String)
            lstrFormat = Value
        End Set
    End Property

    Public Sub AdjustSize()
        Me.cmbExpiryDate.Width = Me.Width
        Me.cmbExpiryDate.Height = Me.Height
    End Sub

    ''' <summary>
    ''' Adds three items: the first cycle on or after the reference date, then the next two monthly
    ''' cycles.
    ''' </summary>
    Public Sub SetValues()
        Dim ldatFirstCycle As Date
        Me.cmbExpiryDate.Items.Clear()
        ldatFirstCycle = GetCurrentCycle(ldatImaginaryCurrentDate)
        Me.cmbExpiryDate.Items.Add(ldatFirstCycle.ToString(lstrFormat))
        ldatFirstCycle = GetNextCycle(ldatFirstCycle)
        Me.cmbExpiryDate.Items.Add(ldatFirstCycle.ToString(lstrFormat))
        ldatFirstCycle = GetNextCycle(ldatFirstCycle)
        Me.cmbExpiryDate.Items.Add(ldatFirstCycle.ToString(lstrFormat))

        If blnSelectFirstExpiryDate = True Then
            Me.cmbExpiryDate.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Yields the month's last Thursday if the input is not past it, else the next month's, e.g. an
    ''' input one day after the last Thursday gives the following month's last Thursday.
    ''' </summary>
    Private Function GetCurrentCycle(ByVal pdatInputDate As Date) As Date
        Dim lintCurrentMonth As Integer
        Dim lintCurrentYear As Integer

        lintCurrentMonth = DateAndTime.DatePart(DateInterval.Month, pdatInputDate)
        lintCurrentYear = DateAndTime.DatePart(DateInterval.Year, pdatInputDate)
        GetCurrentCycle = GetCycleDate(lintCurrentMonth, lintCurrentYear)

        ' A difference of 0 means the input is itself the cycle day, which counts as current.
        If DateAndTime.DateDiff(DateInterval.Day, pdatInputDate, GetCurrentCycle) >= 0 Then
            Exit Function
        Else
            If lintCurrentMonth < 12 Then
                lintCurrentMonth = lintCurrentMonth + 1
            Else
                lintCurrentYear = lintCurrentYear + 1
                lintCurrentMonth = 1
            End If
            ' Restarting from the 1st of the next month ends the recursion after one step, because
            ' a last Thursday never falls before the 1st.
            pdatInputDate = New Date(lintCurrentYear, lintCurrentMonth, 1)
            Return GetCurrentCycle(pdatInputDate)
        End If

    End Function

    ''' <summary>
    ''' Unlike GetCurrentCycle, a cycle on the input day itself is rejected, so passing a cycle date
    ''' returns the following month's.
    ''' </summary>
    Private Function GetNextCycle(ByVal pdatInputDate As Date) As Date
        Dim lintCurrentMonth As Integer
        Dim lintCurrentYear As Integer

        lintCurrentMonth = DateAndTime.DatePart(DateInterval.Month, pdatInputDate)
        lintCurrentYear = DateAndTime.DatePart(DateInterval.Year, pdatInputDate)
        GetNextCycle = GetCycleDate(lintCurrentMonth, lintCurrentYear)

        If DateAndTime.DateDiff(DateInterval.Day, pdatInputDate, GetNextCycle) <= 0 Then
            If lintCurrentMonth < 12 Then
                lintCurrentMonth = lintCurrentMonth + 1
            Else
                lintCurrentYear = lintCurrentYear + 1
                lintCurrentMonth = 1
            End If
            pdatInputDate = New Date(lintCurrentYear, lintCurrentMonth, 1)
            Return GetNextCycle(pdatInputDate)
        Else
            Exit Function
        End If

    End Function

    Private Shared Function GetCycleDate(ByVal pintMonth As Integer, _
                                       ByVal pintYear As Integer) As Date
        Dim lintDayOfMonth As Integer
        Dim ldatCycleDate As Date

        lintDayOfMonth = GetLastDayOfMonth(pintMonth, pintYear)
        ldatCycleDate = New Date(pintYear, pintMonth, lintDayOfMonth)

        ' Weekday counted from Thursday returns 1 only for a Thursday, so the loop steps back at
        ' most six days, e.g. from a Sunday 30th through 29 and 28 to Thursday 27.
        While DateAndTime.Weekday(ldatCycleDate, Microsoft.VisualBasic.FirstDayOfWeek.Thursday) <> 1

            ldatCycleDate = DateAndTime.DateAdd(DateInterval.Day, -1, ldatCycleDate)

        End While

        Return ldatCycleDate

    End Function

    Private Shared Function GetLastDayOfMonth(ByVal pintMonth As Integer, _
                                       ByVal pintYear As Integer) As Integer
        Dim lintDayOfMonth As Integer

        Select Case pintMonth
            Case 1, 3, 5, 7, 8, 10, 12
                lintDayOfMonth = 31
            Case 2
                lintDayOfMonth = 28

                ' Gregorian leap rule: 1900 gives 28 and 2000 gives 29; a year not divisible by
                ' 100 is a leap year when divisible by 4.
                If pintYear Mod 100 = 0 Then

                    If pintYear Mod 400 = 0 Then
                        lintDayOfMonth = 29
                    End If

                ElseIf pintYear Mod 4 = 0 Then

                    lintDayOfMonth = 29

                End If

            Case 4, 6, 9, 11
                lintDayOfMonth = 30
            Case Else
                ' Callers here pass only months 1 to 12, taken from DatePart or wrapped from 12 to
                ' 1.
                lintDayOfMonth = 0
        End Select

        Return lintDayOfMonth
    End Function

    ''' <summary>
    ''' ClearExpiry and AddItem change only the combo's items, not the array that ExpiryDates
    ''' returns.
    ''' </summary>
    Public Sub ClearExpiry()
        Me.cmbExpiryDate.Items.Clear()
    End Sub

    Public Sub AddItem(ByVal lstrDate As String)
        Me.cmbExpiryDate.Items.Add(lstrDate)
    End Sub

    Public Property ExpiryDate() As String
        Get
            ' Text rather than the selected item, so a value typed by the user or set without a
            ' match is returned too.
            Return cmbExpiryDate.Text
        End Get

        Set(ByVal Value As String)
            Dim lintIndex As Integer
            ' Clearing the selection first means a value with no matching item leaves nothing
            ' selected before the text is set.
            cmbExpiryDate.SelectedIndex = -1
            For lintIndex = 0 To cmbExpiryDate.Items.Count - 1
                ' The first equal item wins, so with duplicates the earlier position is selected.
                If cmbExpiryDate.Items(lintIndex) = Value Then
                    cmbExpiryDate.SelectedIndex = lintIndex
                    Exit Property
                End If
            Next
            If cmbExpiryDate.SelectedIndex = -1 Then
                cmbExpiryDate.Text = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps a string to a month from 1 to 12 by matching it against resource entries; an unmatched
    ''' string is retried with shorter prefixes: a string of 4 or more characters tries its first 3,
    ''' then 2, then 1. The result is -1 if no prefix matches.
    ''' </summary>
    Private Function GetMonthIndex(ByVal pstrDateString As String) As Integer
        Dim lintMonth As Integer = -1
        Select Case pstrDateString
            Case My.Resources.item01365, My.Resources.item01124, My.Resources.item02942
                lintMonth = 1

            Case My.Resources.item01177, My.Resources.item00958, My.Resources.item09121, My.Resources.item09259
                lintMonth = 2

            Case My.Resources.item01767, My.Resources.item01179
                lintMonth = 3

            Case My.Resources.item05307, My.Resources.item02347, My.Resources.item02144
                lintMonth = 4

            Case My.Resources.item05853
                lintMonth = 5

            Case My.Resources.item05849, My.Resources.item05280
                lintMonth = 6

            Case My.Resources.item02598, My.Resources.item00485
                lintMonth = 7

            Case My.Resources.item09896, My.Resources.item03406, My.Resources.item00397
                lintMonth = 8

            Case My.Resources.item06454, My.Resources.item06297, My.Resources.item03408, My.Resources.item06810
                lintMonth = 9

            Case My.Resources.item02561, My.Resources.item02531, My.Resources.item05699, My.Resources.item02389
                lintMonth = 10

            Case My.Resources.item05042, My.Resources.item00818, My.Resources.item03656, My.Resources.item02907
                lintMonth = 11

            Case My.Resources.item02210, My.Resources.item01847, My.Resources.item06240
                lintMonth = 12

        End Select

        If lintMonth <= 0 Then
            If Len(pstrDateString) > 3 Then
                lintMonth = GetMonthIndex(pstrDateString.Substring(0, 3))
            ElseIf Len(pstrDateString) = 3 Then
                lintMonth = GetMonthIndex(pstrDateString.Substring(0, 2))
            ElseIf Len(pstrDateString) = 2 Then
                lintMonth = GetMonthIndex(pstrDateString.Substring(0, 1))
            End If
        End If

        Return lintMonth
    End Function

    Private Sub GetExpiryMonths()
        Dim lintIndex As Integer
        Dim larrstrMonthDate() As String

        For lintIndex = 0 To larrstrExpDate.Length - 1

            If larrstrExpDate(lintIndex) Is Nothing = False Then
                If larrstrExpDate(lintIndex).Trim().Length > 0 Then
                    ' Splits on spaces into at most 10 parts and reads the second word, so each
                    ' non-blank entry needs at least two words.
                    larrstrMonthDate = larrstrExpDate(lintIndex).Split(New Char() {" "c}, 10)
                    larrintExpMonth(lintIndex) = GetMonthIndex(UCase(larrstrMonthDate(1)))
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Raised on SelectedValueChanged, which also fires when code sets SelectedIndex in
    ''' ExpiryDates, SetValues or ExpiryDate.
    ''' </summary>
    Private Sub CmbCustomComboBoxExpiryDateSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExpiryDate.SelectedValueChanged
        RaiseEvent ExpiryDateValueChanged(sender, e)
    End Sub

    Private Sub CmbCustomComboBoxExpiryDateLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExpiryDate.LostFocus
        RaiseEvent ExpiryDateLostFocus(sender, e)
    End Sub

    ''' <summary>
    ''' Same resizing as AdjustSize, done on every size change so the combo box always fills the
    ''' control.
    ''' </summary>
    Private Sub ExpiryDateControl_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        Me.cmbExpiryDate.Width = Me.Width
        Me.cmbExpiryDate.Height = Me.Height

    End Sub


    Private Sub cmbExpiryDate_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbExpiryDate.KeyPress
        'Do not allow entering - or +
        If e.Handled = False Then
            If e.KeyChar = Convert.ToChar(43) OrElse e.KeyChar = Convert.ToChar(45) Then
                ' Marking the key handled keeps the character out of the combo's text; the list is
                ' also closed.
                e.Handled = True
                cmbExpiryDate.DroppedDown = False
            End If
        End If
    End Sub

End Class
