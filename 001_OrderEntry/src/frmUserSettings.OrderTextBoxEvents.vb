' Keeps a string array of order-entry settings in step with the form's text boxes and check boxes.
' Each method with the (sender, e) signature reads one control, may validate it, and writes its
' trimmed text or a flag into a fixed slot of mstrOrderSettings. Almost every writer first
' rewrites slot 1 through 큕 when slot 1 holds fn.퀈() or fn.퀈퀉(), and then, while 큠큮 is True, sets
' slot 0 to fn.큈(). When validation fails, the validating methods pass a message to 퀭.큕, refocus
' and reset the control, and exit before the target slot or slot 0 is written. 퀘퀽 separately
' rebuilds the 퀫퀺 item list from the session's market names.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports a
Imports 큕
Imports GUI
Imports Constants
Imports OrderEntry
Imports Utilities

Partial Public Class frmUserSettings
    Inherits cmpForm

#Region " Declarations "

#End Region

    ''' <summary>
    ''' Read by every slot writer. When True, a successful write also sets slot 0 to fn.큈(), so slot
    ''' 0 changes only after validation has passed.
    ''' </summary>
    Private 큠큮 As Boolean
    ''' <summary>
    ''' Indexed by fixed slot. The highest index written is 30, so the array must hold at least 31
    ''' elements. It must be assigned before any method that reads slot 1 runs, because only 큠
    ''' checks it for Nothing.
    ''' </summary>
    Private mstrOrderSettings() As String

#Region "Event Handlers"



#Region "Quantity TextBox Event"

    ''' <summary>
    ''' Validates 큲 and stores it in slot 2. Blank or whitespace-only text skips every check and
    ''' stores an empty string. Any other text must be numeric, above zero after CLng, and accepted
    ''' by ValidateVolume.
    ''' </summary>
    Private Sub 퀌(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Normalizes slot 1 first: if it equals fn.퀈() or fn.퀈퀉(), it is replaced by 큕(fn.퀈(),
        ' fn.퀈(), fn.퀈()). This runs even when the input is later rejected, so slot 1 can change
        ' while the target slot keeps its old value.
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If
        Dim strResult As String
        ' Default identifier for ValidateVolume. It is replaced by 퀫큃's trimmed text whenever that
        ' box holds a number, so the third argument then comes from 퀫큃.
        Dim Id As String = fn.큓큸()
        If 큲.Text.Trim.Length > 0 Then
            If 큲.Text.Length > 0 Then
                ' OrElse short-circuits, so CLng only sees numeric text. CLng rounds: "0.4"
                ' becomes 0 and is rejected, while "12.6" becomes 13 and passes on to
                ' ValidateVolume, which still gets the raw text.
                If Not IsNumeric(큲.Text) OrElse CLng(큲.Text) <= 0 Then
                    퀭.큕(Me, fn.큳큒(), 퀭.gstrApplicationName, MessageBoxIcon.None)
                    큲.Focus()
                    큲.Text = fn.퀈()
                    Exit Sub
                End If

                If IsNumeric(퀫큃.Text) AndAlso 퀫큃.Text.Trim.Length > 0 Then
                    Id = 퀫큃.Text.Trim
                End If
                ' Any result other than fn.큣큣() counts as a failure, and that result is passed
                ' unchanged as the message text.
                strResult = Utilities.UtilityValidateChar.ValidateVolume(큲.Text, fn.큳퀇(), Id, 0, False)
                If strResult <> fn.큣큣() Then
                    퀭.큕(Me, strResult, 퀭.gstrApplicationName, MessageBoxIcon.None)
                    큲.Focus()
                    큲.Text = fn.퀈()
                    Exit Sub
                End If
            End If
        End If

        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If
        ' Stores the trimmed text rather than the CLng value, so " 12 " is kept as "12".
        mstrOrderSettings(2) = 큲.Text.Trim
    End Sub

    ''' <summary>
    ''' Validates 퀫큃 and stores it in slot 3. A numeric value must be above zero, any non-empty
    ''' value must pass ValidateVolume, and the value must not exceed 큲.
    ''' </summary>
    Private Sub 퀍(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If
        ' Non-numeric text skips this check and is judged by ValidateVolume below, which here
        ' always receives fn.큓큸() as the identifier.
        If IsNumeric(퀫큃.Text) Then

            If CLng(퀫큃.Text) <= 0 Then
                퀭.큕(Me, fn.큳퀋(), 퀭.gstrApplicationName, MessageBoxIcon.None)
                퀫큃.Focus()
                퀫큃.Text = fn.퀈()
                Exit Sub
            End If
        End If

        If 퀫큃.Text.Length > 0 Then
            Dim strResult As String
            strResult = Utilities.UtilityValidateChar.ValidateVolume(퀫큃.Text, fn.큳퀇(), fn.큓큸(), 0, False)
            If strResult <> fn.큣큣() Then
                퀭.큕(Me, fn.큳큗() & strResult, 퀭.gstrApplicationName, MessageBoxIcon.None)
                퀫큃.Focus()
                퀫큃.Text = fn.퀈()
                Exit Sub
            End If
        End If

        ' Cross-check with 큲. With 큲 = "100" and 퀫큃 = "150", 100 < 150, so 퀫큃 is cleared and slot
        ' 3 keeps its old value. Equal values such as 100 and 100 pass, and the check is skipped
        ' if either box is non-numeric.
        If IsNumeric(퀫큃.Text) AndAlso IsNumeric(큲.Text) Then
            If CLng(큲.Text) < CLng(퀫큃.Text) Then
                퀭.큕(Me, fn.큳큅(), 퀭.gstrApplicationName, Me.Text, MessageBoxIcon.Information)
                퀫큃.Focus()
                퀫큃.Text = fn.퀈()
                Exit Sub
            End If
        End If
        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If
        mstrOrderSettings(3) = 퀫큃.Text.Trim
    End Sub

#End Region

#Region "Price TextBox Event"

    ''' <summary>
    ''' Validates 퀵 with ValidatePrice and stores it in slot 4. Empty text skips validation. The
    ''' fourth argument is 2 here, where the volume checks pass 0.
    ''' </summary>
    Private Sub 퀦(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If
        Dim strResult As String

        If 퀵.Text.Length > 0 Then

            strResult = Utilities.UtilityValidateChar.ValidatePrice(퀵.Text, fn.큳퀞(), fn.큓큸, 2, False)

            ' Failure messages are prefixed with fn.큳쿿(), as 퀍 does with its own prefix.
            If strResult <> fn.큣큣() Then
                퀭.큕(Me, fn.큳쿿() & strResult, 퀭.gstrApplicationName, MessageBoxIcon.None)
                퀵.Focus()
                퀵.Text = fn.퀈()
                Exit Sub
            End If
        End If

        ' Repeats the 큲-versus-퀫큃 comparison from 퀍, so storing the price also depends on the two
        ' quantity boxes. When it fails, 퀵 is the control that gets refocused and reset.
        If IsNumeric(큲.Text) AndAlso IsNumeric(퀫큃.Text) Then
            If CLng(큲.Text) < CLng(퀫큃.Text) Then
                퀭.큕(Me, fn.큳큅(), 퀭.gstrApplicationName, Me.Text, MessageBoxIcon.Information)
                퀵.Focus()
                퀵.Text = fn.퀈()
                Exit Sub
            End If
        End If

        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If
        mstrOrderSettings(4) = 퀵.Text.Trim
    End Sub

#End Region

#Region "Stop loss TextBox Event"

    ''' <summary>
    ''' Stores 퀫큏's trimmed text in slot 5 with no validation, so any text, including non-numeric
    ''' text, is accepted.
    ''' </summary>
    Private Sub 큎(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If


        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If
        mstrOrderSettings(5) = 퀫큏.Text.Trim
    End Sub

#End Region

#Region "Target TextBox Event"

    ''' <summary>
    ''' Same pattern as 큎, for 퀫큩 and slot 6, also without validation.
    ''' </summary>
    Private Sub 퀓(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If

        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If
        mstrOrderSettings(6) = 퀫큩.Text.Trim
    End Sub

#End Region


    ''' <summary>
    ''' Maps 퀫클.Checked to slot 7: fn.큈() when checked, fn.퀒() when not. The other check-box writers
    ''' use the same pair of values for their slots.
    ''' </summary>
    Private Sub 퀆(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If

        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If

        If 퀫클.Checked Then
            mstrOrderSettings(7) = fn.큈()
        Else
            mstrOrderSettings(7) = fn.퀒()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors 큊 into slot 8 and enables or disables 퀫큸, 퀫퀰 and 퀫큰 together.
    ''' </summary>
    Private Sub 큠(ByVal sender As Object, ByVal e As System.EventArgs)

        ' This guard skips everything until mstrOrderSettings is assigned.
        If mstrOrderSettings IsNot Nothing Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If

            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If

            If 큊.Checked Then
                퀫큸.Enabled = False
                퀫퀰.Enabled = False
                퀫큰.Enabled = False
                mstrOrderSettings(8) = fn.큈()
                ' Slot 10 is forced to fn.퀒() only when 큊 is checked. Unchecking re-enables the
                ' controls but leaves slot 10 with whatever it then holds.
                mstrOrderSettings(10) = fn.퀒()
            Else
                퀫큸.Enabled = True
                퀫퀰.Enabled = True
                퀫큰.Enabled = True
                mstrOrderSettings(8) = fn.퀒()
            End If
        End If

    End Sub


#End Region

#Region " check box event "
    ''' <summary>
    ''' Stores 퀫큡's state in slot 9 as fn.큈() or fn.퀒().
    ''' </summary>
    Private Sub 쿾(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If

        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If

        If 퀫큡.Checked Then
            mstrOrderSettings(9) = fn.큈()
        Else
            mstrOrderSettings(9) = fn.퀒()
        End If
    End Sub

    ''' <summary>
    ''' Slot 11 takes 퀫퀰's text only while 퀫큸 is checked. Otherwise it is set to fn.퀈(), whatever 퀫퀰
    ''' shows.
    ''' </summary>
    Private Sub 퀔(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If

        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If

        If 퀫큸.Checked Then
            mstrOrderSettings(11) = 퀫퀰.Text.Trim
        Else
            mstrOrderSettings(11) = fn.퀈()
        End If
    End Sub


    ''' <summary>
    ''' Same gating as 퀔: slot 12 takes 퀫큰's text only while 퀫큸 is checked.
    ''' </summary>
    Private Sub 퀚(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If

        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If

        If 퀫큸.Checked Then
            mstrOrderSettings(12) = 퀫큰.Text.Trim
        Else
            mstrOrderSettings(12) = fn.퀈()
        End If
    End Sub
#End Region

#Region " Disclosed Qty Event"
    Private Sub 퀎(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If
        Dim strResult As String
        Dim Id As String = fn.큓큸()

        ' Unlike 퀌, there is no zero or negative check here, so 0 goes straight to ValidateVolume,
        ' which also rejects non-numeric text.
        If 퀫퀏.Text.Trim.Length > 0 Then
            strResult = Utilities.UtilityValidateChar.ValidateVolume(퀫퀏.Text, fn.큳퀇(), Id, 0, False)
            If strResult <> fn.큣큣() Then
                퀭.큕(Me, strResult, 퀭.gstrApplicationName, MessageBoxIcon.None)
                퀫퀏.Focus()
                퀫퀏.Text = fn.퀈()
                Exit Sub
            End If
        End If

        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If
        ' Whitespace-only input skips validation and stores an empty string in slot 18.
        mstrOrderSettings(18) = 퀫퀏.Text.Trim
    End Sub

#End Region

#Region " Time in force event"
    ''' <summary>
    ''' Stores 퀫퀪's trimmed text in slot 27 without validation.
    ''' </summary>
    Private Sub 퀿(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If


        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If
        mstrOrderSettings(27) = 퀫퀪.Text.Trim
    End Sub
#End Region

#Region " controllability event"
    ''' <summary>
    ''' Stores 퀫퀢's trimmed text in slot 26 without validation.
    ''' </summary>
    Private Sub 큆(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMode As String = mstrOrderSettings(1)
        If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
            strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
            mstrOrderSettings(1) = strMode
        End If


        If 큠큮 = True Then
            mstrOrderSettings(0) = fn.큈()
        End If
        mstrOrderSettings(26) = 퀫퀢.Text.Trim
    End Sub
#End Region

#Region " AccountType event"
    Private Sub 큤(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The Length test stops only a zero-length array. The array must still be assigned, since
        ' reading Length on Nothing throws, and it must reach index 28.
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If


            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If
            mstrOrderSettings(28) = 퀫큫.Text.Trim
        End If
    End Sub
#End Region

#Region " order category event"
    ''' <summary>
    ''' Stores 퀯's trimmed text in slot 29, under the same Length guard as 큤.
    ''' </summary>
    Private Sub 퀙(ByVal sender As Object, ByVal e As System.EventArgs)
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If


            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If
            mstrOrderSettings(29) = 퀯.Text.Trim
        End If
    End Sub
#End Region

#Region " Order Type event"
    ''' <summary>
    ''' Stores 퀫큣's trimmed text in slot 30, the highest slot any method here writes.
    ''' </summary>
    Private Sub 큙(ByVal sender As Object, ByVal e As System.EventArgs)
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If


            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If
            mstrOrderSettings(30) = 퀫큣.Text.Trim
        End If
    End Sub
#End Region

#Region " default ex buysell screen"


    ''' <summary>
    ''' Sets ALWAYS_USE_DEFAULT_EXCHANGE through the type name, so the change applies to
    ''' BuySellControl as a whole rather than to one instance. Unlike the other methods, it writes
    ''' no slot of mstrOrderSettings, not even 0 or 1.
    ''' </summary>
    Private Sub 큡(ByVal sender As Object, ByVal e As System.EventArgs)
        BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = False
    End Sub

    ''' <summary>
    ''' Takes no arguments, so it is called directly rather than with event arguments. Slot 25 gets
    ''' 퀫퀉.SubUserBackOfficeId as returned, without the trimming the text-based slots get.
    ''' </summary>
    Private Sub 퀘큪()
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If

            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If
            mstrOrderSettings(25) = 퀫퀉.SubUserBackOfficeId
        End If
    End Sub

    ''' <summary>
    ''' Stores 퀫큱's trimmed text in slot 22. 퀡 and 퀴 decide whether 퀫큱 is enabled, and 퀡 clears it
    ''' when 퀘퀫 is unchecked.
    ''' </summary>
    Private Sub 큳(ByVal sender As Object, ByVal e As System.EventArgs)
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If

            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If
            mstrOrderSettings(22) = 퀫큱.Text.Trim
        End If
    End Sub

#End Region

#Region " interactive dir event"

    ''' <summary>
    ''' Key filter for the 0–4 range that 큪 checks: only the top-row keys D0 to D4 and Backspace get
    ''' through. KeyData includes modifiers, so Shift+D1 differs from Keys.D1 and is suppressed.
    ''' NumPad0 to NumPad4 are separate key codes and are suppressed too.
    ''' </summary>
    Private Sub 큓(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyData <> Keys.D0 And e.KeyData <> Keys.D1 And e.KeyData <> Keys.D2 And e.KeyData <> Keys.D3 And e.KeyData <> Keys.D4 And e.KeyData <> Keys.Back Then
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' Validates 퀫큷 as a number from 0 to 4 and stores it in slot 20. Text that reaches the box
    ''' other than through the keys filtered in 큓 is caught by the range checks here. Empty text
    ''' stores an empty string.
    ''' </summary>
    Private Sub 큪(ByVal sender As Object, ByVal e As System.EventArgs)
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If

            If String.IsNullOrEmpty(퀫큷.Text.Trim) = False Then


                ' Non-numeric text is rejected here, so only numbers reach the CInt checks.
                If Not IsNumeric(퀫큷.Text.Trim) OrElse CInt(퀫큷.Text.Trim) < 0 Then
                    퀭.큕(Me, fn.큳퀺(), 퀭.gstrApplicationName, Me.Text, MessageBoxIcon.Warning)
                    퀫큷.Text = fn.퀈()
                    퀫큷.Focus()
                    Exit Sub
                End If

                ' CInt rounds before comparing: "3.6" becomes 4 and passes, "4.6" becomes 5 and is
                ' rejected, and "4.5" rounds to even 4 and passes. The stored value is still the
                ' original text.
                If CInt(퀫큷.Text.Trim) > 4 Then
                    퀭.큕(Me, fn.큳큮(), 퀭.gstrApplicationName, Me.Text, MessageBoxIcon.Warning)
                    퀫큷.Text = fn.퀈()
                    퀫큷.Focus()
                    Exit Sub
                End If
            End If

            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If
            mstrOrderSettings(20) = 퀫큷.Text.Trim
        End If
    End Sub
#End Region

#Region " allow traling event"
    ''' <summary>
    ''' Stores 퀫큥's state in slot 14 as fn.큈() or fn.퀒().
    ''' </summary>
    Private Sub 퀽(ByVal sender As Object, ByVal e As System.EventArgs)
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If

            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If

            If 퀫큥.Checked Then
                mstrOrderSettings(14) = fn.큈()
            Else
                mstrOrderSettings(14) = fn.퀒()
            End If
        End If
    End Sub
#End Region

#Region " show trail stoploss event"
    ''' <summary>
    ''' Stores 퀫큔's state in slot 13 as fn.큈() or fn.퀒().
    ''' </summary>
    Private Sub 큈(ByVal sender As Object, ByVal e As System.EventArgs)
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If

            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If

            If 퀫큔.Checked Then
                mstrOrderSettings(13) = fn.큈()
            Else
                mstrOrderSettings(13) = fn.퀒()
            End If
        End If
    End Sub
#End Region

#Region " trailing totarget event"
    ''' <summary>
    ''' Stores 퀫퀾's state in slot 15 as fn.큈() or fn.퀒().
    ''' </summary>
    Private Sub 큘(ByVal sender As Object, ByVal e As System.EventArgs)
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If

            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If

            If 퀫퀾.Checked Then
                mstrOrderSettings(15) = fn.큈()
            Else
                mstrOrderSettings(15) = fn.퀒()
            End If
        End If
    End Sub
#End Region

#Region " show ser to default"
    ''' <summary>
    ''' Stores 퀫퀨's state in slot 16. The Me. prefix on the array makes no difference here.
    ''' </summary>
    Private Sub 퀕(ByVal sender As Object, ByVal e As System.EventArgs)
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If

            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If
            If 퀫퀨.Checked Then
                Me.mstrOrderSettings(16) = fn.큈()
            Else
                Me.mstrOrderSettings(16) = fn.퀒()
            End If
        End If
    End Sub
#End Region


    ''' <summary>
    ''' This rebuilds 퀫퀺 from EMS.MARKETS, filtered by the exchange in 퀫큮. When gobjSessionBusinessLogic or EMS is
    ''' Nothing, nothing is cleared and the old items stay.
    ''' </summary>
    Private Sub 퀘퀽()
        If 퀭.gobjSessionBusinessLogic IsNot Nothing AndAlso 퀭.gobjSessionBusinessLogic.EMS IsNot Nothing Then
            Dim MarketsForSegmentArray() As String = 퀭.gobjSessionBusinessLogic.EMS.MARKETS
            ' Clearing happens only after both Nothing checks pass. Items are added in EMS.MARKETS
            ' order, and a name that appears twice in that array is added twice.
            Me.퀫퀺.Items.Clear()
            Dim i As Integer
            Dim str As String
            For i = 0 To MarketsForSegmentArray.Length - 1
                str = MarketsForSegmentArray(i)
                ' The four values tested here go to the Else branch below, and every other name
                ' goes through the exchange-based chain.
                If str <> fn.퀈쿿() AndAlso str <> fn.큳퀉() AndAlso str <> fn.큳큦() AndAlso str <> fn.큳큁() Then
                    ' Branch order matters. NSE adds all but four more markets, ZALVITRO adds every
                    ' market, any other exchange adds only fn.큵큘(), and the ALL_STR branch
                    ' receives what the third branch passes over.
                    If 퀫큮.Text = General.EX_NSE AndAlso str <> fn.큳퀬() AndAlso str <> fn.큳퀅() AndAlso str <> fn.큳큌() AndAlso str.ToUpper() <> fn.큳큉() Then
                        퀫퀺.Items.Add(str)
                    ElseIf 퀫큮.Text = General.EX_ZALVITRO Then
                        퀫퀺.Items.Add(str)
                    ElseIf 퀫큮.Text <> General.EX_NSE AndAlso 퀫큮.Text <> General.EX_ZALVITRO AndAlso str = fn.큵큘() Then
                        퀫퀺.Items.Add(str)
                    ElseIf 퀫큮.Text = ALL_STR AndAlso str <> ALL_STR Then
                        퀫퀺.Items.Add(str)
                    End If
                Else
                    ' This condition again excludes fn.큳퀉(), fn.큳큦() and fn.큳큁(), so of the four
                    ' values that reach this branch only fn.퀈쿿() can be added. That happens only
                    ' when 퀫큮 holds ALL_STR and fn.퀈쿿() differs from ALL_STR, fn.큳퀬(), fn.큳퀅() and
                    ' fn.큳큌().
                    If 퀫큮.Text = ALL_STR AndAlso str <> ALL_STR AndAlso str <> fn.큳퀉() AndAlso str <> fn.큳큦() AndAlso str <> fn.큳큁() AndAlso str <> fn.큳퀬() AndAlso str <> fn.큳퀅() AndAlso str <> fn.큳큌() Then
                        퀫퀺.Items.Add(str)
                    End If
                End If
            Next i
        End If
    End Sub

#Region " show group market"
    ''' <summary>
    ''' When 퀘퀫 is checked, 퀫큱 is enabled and 퀫퀉 disabled. When it is unchecked, 퀫큱 is cleared and
    ''' disabled and 퀫퀉 enabled. No slot other than 0 and 1 is written here.
    ''' </summary>
    Private Sub 퀡(ByVal sender As Object, ByVal e As System.EventArgs)
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If

            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If
            If 퀘퀫.Checked Then
                퀫큱.Enabled = True
                퀫퀉.Enabled = False
            Else
                Me.퀫큱.Text = fn.퀈()
                퀫큱.Enabled = False
                퀫퀉.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The reverse toggle, driven by 퀘큕: checked enables 퀫퀉 and disables 퀫큱. Unlike 퀡, it never
    ''' clears 퀫큱's text.
    ''' </summary>
    Private Sub 퀴(ByVal sender As Object, ByVal e As System.EventArgs)
        If mstrOrderSettings.Length > 0 Then
            Dim strMode As String = mstrOrderSettings(1)
            If strMode.Equals(fn.퀈()) OrElse strMode.Equals(fn.퀈퀉()) Then
                strMode = 큕(fn.퀈(), fn.퀈(), fn.퀈())
                mstrOrderSettings(1) = strMode
            End If

            If 큠큮 = True Then
                mstrOrderSettings(0) = fn.큈()
            End If
            If 퀘큕.Checked Then
                퀫큱.Enabled = False
                퀫퀉.Enabled = True
            Else
                퀫큱.Enabled = True
                퀫퀉.Enabled = False
            End If
        End If
    End Sub
#End Region



End Class
