' Module helpers that give a ComboBox type-ahead completion and exact-match selection, and that
' compare the running process name with an expected value.
Option Explicit On
Option Infer Off
Option Strict On

Namespace My
    Friend Module MyExtensions

        Public Sub AutoCompleteOnKeyUp(combo As ComboBox, e As KeyEventArgs)
            Dim typedText As String, index As Integer
            Dim item As Object, itemText As String, remainder As String

            ' Navigation and deletion keys return early, so backspacing does not at once
            ' re-complete the text just removed.
            Select Case e.KeyCode
                Case Keys.Back, Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Delete
                    Exit Sub
            End Select

            typedText = combo.Text
            index = combo.FindString(typedText)
            If index >= 0 Then
                item = combo.Items(index)
                itemText = combo.GetItemText(item)
                ' The typed casing is kept: typing "ap" against item "Apple" gives "ap" plus
                ' "ple", and "ple" is selected from position 2 so the next keystroke replaces it.
                remainder = itemText.Substring(typedText.Length)

                combo.Text = typedText + remainder
                combo.SelectionStart = typedText.Length
                combo.SelectionLength = remainder.Length
            End If

        End Sub

        Public Sub SelectExactMatch(combo As ComboBox)
            Dim index As Integer

            index = combo.FindStringExact(combo.Text)
            ' FindStringExact returns -1 when no item matches, which clears the selection.
            combo.SelectedIndex = index
        End Sub

        Public ReadOnly Property IsExpectedProcess As Boolean
            Get
                ' The trimmed, upper-cased process name must equal the value returned by
                ' Global.a.d.먼().
                Return Process.GetCurrentProcess().ProcessName.Trim().ToUpper() = Global.a.d.먼()
            End Get
        End Property

    End Module

End Namespace
