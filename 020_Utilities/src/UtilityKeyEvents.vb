Imports System.Windows.Forms
<Serializable()> _
Public Class UtilityKeyEvents

    ''' <summary>
    ''' This procedure is used by the low level modules.
    ''' It provides an unique TextBox_SpecialCustom_KeyPress event handler for the UI
    ''' Every Form should call this one.
    ''' </summary>
    Public Shared Function MapSpecialKeyPressEvent(ByRef pobjControls As Control.ControlCollection) As Boolean
        ' Walks the controls recursively. The return value is always True.
        For Each objControl As Control In pobjControls
            ' The runtime type name must equal the constant exactly, so classes derived from
            ' TextBox are not matched.
            If objControl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then
                ' Handlers are added on every call, so mapping the same controls twice makes
                ' each handler run twice.
                AddHandler objControl.KeyPress, AddressOf TextBox_SpecialCustom_KeyPress
                If objControl.Tag Is Nothing = False Then

                    ' The Tag comparison ignores case. This handler is attached after the '~|'
                    ' filter, and KeyPress handlers run in the order they were added. The
                    ' numeric handler leaves a key alone if it is already marked Handled, so
                    ' blocked separators stay blocked.
                    If objControl.Tag.ToUpper() = Constants.General.AMOUNT_TAG.ToUpper() _
                    Or objControl.Tag.ToUpper() = Constants.General.PERCENTAGE_TAG.ToUpper() _
                    Or objControl.Tag.ToUpper() = Constants.General.NUMERIC_TAG.ToUpper() Then
                        AddHandler objControl.KeyPress, AddressOf TextBox_Numeric_KeyPress
                    End If
                End If
            End If

            ' Only these exact container types are searched. Text boxes inside any other
            ' container receive no handlers.
            If objControl.GetType().ToString() = Constants.General.TYPE_PANEL Then
                MapSpecialKeyPressEvent(objControl.Controls)
            End If

            If objControl.GetType().ToString() = Constants.General.TYPE_GROUP_BOX Then
                MapSpecialKeyPressEvent(objControl.Controls)
            End If

            If objControl.GetType().ToString() = Constants.General.TYPE_TAB_CONTROL Then
                ' Tab pages are reached through TabPages so that controls on pages that are
                ' not selected are covered as well.
                Dim tcGeneric As TabControl = objControl
                For Each tpGeneric As TabPage In tcGeneric.TabPages
                    MapSpecialKeyPressEvent(tpGeneric.Controls)
                Next
            End If

            If objControl.GetType().ToString() = Constants.General.TYPE_TAB_PAGE Then
                MapSpecialKeyPressEvent(objControl.Controls)
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' This will avoid the constant '~' value being used in the UI ,definitively its' presence in DB can 
    ''' break the Application.(Since the '~' is a field Separator in a Scribble File)
    ''' </summary>
    Public Shared Sub TextBox_SpecialCustom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Setting Handled drops the typed character. KeyPress covers typed characters only, so
        ' text assigned in code or pasted is not filtered here.
        If e.KeyChar = "~"c Or e.KeyChar = "|"c Then
            e.Handled = True
        End If
    End Sub

    ''' <summary> 
    ''' This will avoid the constant '~' and '|' and '^' and (space) value being used in the UI ,definitively 
    ''' its' presence in DB can break the Application.(Since the '~' and '|' is a field Separator in a Scribble File)
    ''' </summary>
    Public Shared Sub TextBox_SpecialCharCustom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = "~"c Or e.KeyChar = "|"c Or e.KeyChar = "^"c Or e.KeyChar = " "c Then
            e.Handled = True
        End If
    End Sub

    ''' <summary> 
    ''' This will support ration related auditlogs entry and allow a possible pattern like 1:1, 2:1, 2:2
    ''' </summary>
    Public Shared Sub TextBox_SpecialCharCustomAudit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Char.IsLetterOrDigit also accepts letters and digits from non-Latin scripts. The
        ' characters ':', '/' and '-' are allowed so that ratios and dates such as 2:1 can be
        ' entered.
        If Char.IsLetterOrDigit(e.KeyChar) OrElse e.KeyChar = ChrW(Keys.Back) OrElse e.KeyChar = ChrW(Keys.Space) OrElse e.KeyChar = ":" OrElse e.KeyChar = "/" OrElse e.KeyChar = "-" Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary> 
    ''' This handles the numeric value textbox in screens of type Decimal
    ''' </summary>
    Public Shared Sub TextBox_Decimal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' If an earlier handler has already rejected the key, it stays rejected. Otherwise the
        ' key is rejected unless it appears in the allowed list below.
        If e.Handled Then
        Else
            e.Handled = True
            Select Case e.KeyChar
                Case "1"c, "2"c, "3"c, "4"c, ChrW(Keys.Back)
                    e.Handled = False
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' This handles the numeric value textbox in screens of type Numeric
    ''' </summary>
    Public Shared Sub TextBox_Numeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.Handled Then
        Else
            e.Handled = True
            ' IsNumeric on a single character accepts digits. Tab and Backspace are let
            ' through so that navigation and deletion still work.
            If IsNumeric(e.KeyChar) OrElse e.KeyChar = ChrW(Keys.Back) OrElse e.KeyChar = "."c OrElse e.KeyChar = ChrW(Keys.Tab) OrElse e.KeyChar = "/"c Then
                e.Handled = False
                If e.KeyChar = "."c AndAlso InStr(DirectCast(sender, TextBox).Text, ".") > 0 Then
                    e.Handled = True
                Else
                End If
            End If
        End If
    End Sub

    'Quantity will be allowed in Decimals as per input given in - Master Setting>Group Setting
    Public Shared Sub TextBox_Numeric_KeyPress_ForQty(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.Handled Then
        Else
            e.Handled = True
            ' No '.' is allowed, so only whole-number quantities can be typed.
            If IsNumeric(e.KeyChar) OrElse e.KeyChar = ChrW(Keys.Back) OrElse e.KeyChar = ChrW(Keys.Tab) OrElse e.KeyChar = "/"c Then
                e.Handled = False
            Else
            End If
        End If
    End Sub

    'Whenever Negative value is as input - Used for PnL related columns
    Public Shared Sub TextBox_Numeric_KeyPress_withMinusPlusSign(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.Handled Then
        Else
            e.Handled = True
            If IsNumeric(e.KeyChar) OrElse e.KeyChar = ChrW(Keys.Back) OrElse e.KeyChar = "."c OrElse e.KeyChar = "-"c OrElse e.KeyChar = ChrW(Keys.Tab) OrElse e.KeyChar = "/"c Then
                e.Handled = False
                ' Each of '.' and '-' may appear at most once in the whole text. The position
                ' of '-' is not enforced, so a value such as "12-" can be typed.
                If e.KeyChar = "."c AndAlso InStr(DirectCast(sender, TextBox).Text, ".") > 0 Then
                    e.Handled = True
                ElseIf e.KeyChar = "-"c AndAlso InStr(DirectCast(sender, TextBox).Text, "-") > 0 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub


    ''' <summary> 
    ''' This avoids special characters to be used in UI 
    ''' </summary>
    Public Shared Sub TextBox_AvoidSpecialChars_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Letters, digits, space and Backspace pass. All other characters are dropped.
        If Char.IsLetterOrDigit(e.KeyChar) OrElse e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = False
        ElseIf e.KeyChar = " "c Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub


    ''' <summary> 
    ''' This allows only few special characters(for example(#)can be passed programmatically to be used in UI
    ''' </summary>
    Public Shared Sub TextBox_AllowSpecialChars_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsLetterOrDigit(e.KeyChar) OrElse e.KeyChar = ChrW(Keys.Back) OrElse e.KeyChar = " "c Then
            e.Handled = False
        ElseIf e.KeyChar = "#"c Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

End Class
