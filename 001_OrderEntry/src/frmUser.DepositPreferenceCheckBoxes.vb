' Manages the deposit-preference part of frmUser. A combo box picks which of four value panels is
' visible, and many check boxes build a running bitmask total in ValDepositPreference_Del, which
' is copied into txtValDepositPreference_Del after every change. Changing the combo selection
' zeroes all four totals and then refreshes permission controls through
' SetDepositPrefPermissionsControls. Each check box handler adds 2 raised to the box's Tag when it
' is checked and subtracts the same amount when it is unchecked. The total therefore matches the
' checked boxes only if it starts at zero and every change runs its handler exactly once.
Imports System.Windows.Forms
Imports Constants
Imports KeyMaps
Imports MagicLibrary.MagicTransApp
Imports UserConfiguration
Imports System.ComponentModel
Imports Infrastructure
Imports Utilities.DEComp

Partial Public Class frmUser
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Labels compared against the combo text, by position 0 to 3. Their order decides which value
    ''' panel each label reveals, so reordering the array silently remaps the panels.
    ''' </summary>
    Private astrDepositPreferences() As String

    ''' <summary>
    ''' Switches the visible value panel for the chosen deposit preference. Whatever the match, it
    ''' finishes by re-applying the four product-preference permissions.
    ''' </summary>
    Private Sub cmbDepositPref_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Any exception in here, including one from the call below or an index past the end of
        ' astrDepositPreferences, goes to the Catch and is only logged.
        Try
            퀈퀼()

            ' The trimmed combo text is matched by position against astrDepositPreferences(0) to astrDepositPreferences(3). If it matches
            ' none of them, the panels and values are left as they were, but permissions are still
            ' refreshed below. An astrDepositPreferences shorter than four entries throws here, and the Catch logs it.
            If cmbDepositPref.Text.Trim = astrDepositPreferences(0) Then
                ' The first preference shows only tlpnlValueMargin. The other three branches
                ' follow the same pattern, each showing exactly one of the four panels.
                tlpnlValueMargin.Visible = True
                tlpnlValueMargin_Del.Visible = False
                tlpnlValueMargin_MTF.Visible = False
                tlpnlValueMargin_PTST.Visible = False
                ' All four totals are reset, not just the one for the visible panel, so a new
                ' selection never carries bits over from a previous one.
                ' txtValDepositPreference_Del is not rewritten here.
                ValDepositPreference_Del = 0
                ValDepositPreference = 0
                ValDepositPreference_MTF = 0
                ValDepositPreference_PTST = 0

            ElseIf cmbDepositPref.Text.Trim = astrDepositPreferences(1) Then
                ' The second preference shows only the delivery panel, tlpnlValueMargin_Del.
                tlpnlValueMargin.Visible = False
                tlpnlValueMargin_Del.Visible = True
                tlpnlValueMargin_MTF.Visible = False
                tlpnlValueMargin_PTST.Visible = False
                ValDepositPreference_Del = 0
                ValDepositPreference = 0
                ValDepositPreference_MTF = 0
                ValDepositPreference_PTST = 0

            ElseIf cmbDepositPref.Text.Trim = astrDepositPreferences(2) Then
                ' The third preference shows only tlpnlValueMargin_MTF.
                tlpnlValueMargin.Visible = False
                tlpnlValueMargin_Del.Visible = False
                tlpnlValueMargin_MTF.Visible = True
                tlpnlValueMargin_PTST.Visible = False
                ValDepositPreference_Del = 0
                ValDepositPreference = 0
                ValDepositPreference_MTF = 0
                ValDepositPreference_PTST = 0

            ElseIf cmbDepositPref.Text.Trim = astrDepositPreferences(3) Then
                ' The fourth preference shows only tlpnlValueMargin_PTST.
                tlpnlValueMargin.Visible = False
                tlpnlValueMargin_Del.Visible = False
                tlpnlValueMargin_MTF.Visible = False
                tlpnlValueMargin_PTST.Visible = True
                ValDepositPreference_Del = 0
                ValDepositPreference = 0
                ValDepositPreference_MTF = 0
                ValDepositPreference_PTST = 0

            End If
            ' Runs after any matching branch and also when the text matched none, so permissions
            ' are refreshed on every selection change that gets this far.
            SetDepositPrefPermissionsControls(USMarginProductPref, USDeliveryProductPref, USMTFProductPref, USPTSTProductPref)
        Catch ex As Exception
            ' The exception is logged with Utilities.EoffNumber as a prefix and not rethrown, so
            ' the event returns normally and the form stays in whatever state it reached.
            Logger.WriteLog(Utilities.EoffNumber & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Unchecks every check box placed directly in tlpnlDepositPref. Each uncheck raises that box's
    ''' CheckedChanged event, so any handler attached to it subtracts its bit from the running total
    ''' as a side effect.
    ''' </summary>
    Private Sub ClearDepositPrefCheckBoxes()
        Try
            ' Only the immediate children of tlpnlDepositPref are visited. Check boxes inside a
            ' nested container in that panel are not reached.
            For Each ctrl As Control In tlpnlDepositPref.Controls

                ' Matches on the exact runtime type name string. A control derived from CheckBox
                ' reports a different name and is skipped.
                If ctrl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    ' Only boxes that are currently checked are changed, so change events fire
                    ' only for bits that were actually set.
                    If CType(ctrl, CheckBox).Checked Then
                        CType(ctrl, CheckBox).Checked = False
                    End If
                End If

            Next
        Catch ex As Exception
            ' Failures are logged and swallowed, the same way as in the combo handler.
            Logger.WriteLog(Utilities.EoffNumber & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Template for every handler below: the box's Tag holds a bit position, and the handler keeps
    ''' ValDepositPreference_Del equal to the sum of 2^Tag over the checked boxes. If the Tag cannot
    ''' be converted to Long, CType throws, and with no Try here the exception leaves the event
    ''' handler.
    ''' </summary>
    Private Sub chkValMargin_Del5_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del5_Del.Checked = True Then
            ' Worked example: boxes with Tags 0 and 3 both checked give 1 + 8 = 9, and unchecking
            ' the Tag 3 box gives 9 - 8 = 1. In Visual Basic the ^ operator yields a Double, which
            ' is converted to the field's type on assignment.
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del5_Del.Tag, Long)
            ' The numeric total is implicitly converted to text for display. The box adds no text
            ' of its own.
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ' Subtracting the same power undoes the earlier add only if the Tag has not changed
            ' while the box was checked.
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del5_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkValMargin_Del4_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del4_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del4_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del4_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkValMargin_Del3_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del3_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del3_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del3_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkValMargin_Del2_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del2_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del2_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del2_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkValMargin_Del1_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del1_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del1_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del1_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    ''' <summary>
    ''' Bits are added and removed by arithmetic, not by bitwise Or and And. If two checked boxes
    ''' share a Tag n, the total grows by 2^(n+1), which carries into the next bit instead of
    ''' setting bit n once.
    ''' </summary>
    Private Sub chkValMargin_Del6_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del6_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del6_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del6_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del7_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del7_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del7_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del7_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del8_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del8_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del8_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del8_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del9_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del9_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del9_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del9_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    ''' <summary>
    ''' The handlers differ only in which box they read, so the bit each one sets is decided
    ''' entirely by the Tag value, not by the number in the handler's name.
    ''' </summary>
    Private Sub chkValMargin_Del10_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del10_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del10_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del10_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del11_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del11_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del11_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del11_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del12_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del12_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del12_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del12_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del13_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del13_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del13_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del13_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del14_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del14_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del14_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del14_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    ''' <summary>
    ''' Despite the different naming, this box feeds the same ValDepositPreference_Del total and the
    ''' same text box as the _Del group.
    ''' </summary>
    Private Sub chkValMargin15_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin15_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin15_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin15_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    ''' <summary>
    ''' Same add-or-subtract rule. The box's Tag alone determines which bit it contributes.
    ''' </summary>
    Private Sub chkValMargin_DelP1_Del_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_DelP1_Del.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_DelP1_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_DelP1_Del.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    ''' <summary>
    ''' A second group of boxes, named without the _Del suffix, also adds into
    ''' ValDepositPreference_Del. Both groups therefore share one total, and their Tags must not
    ''' overlap if each bit is to appear once.
    ''' </summary>
    Private Sub chkValMargin_Del5_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del5.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del5.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del5.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del4_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del4.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del4.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del4.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del3_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del3.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del3.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del3.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    ''' <summary>
    ''' Unchecking a box through ClearDepositPrefCheckBoxes runs this same path and subtracts 2^Tag.
    ''' </summary>
    Private Sub chkValMargin_Del2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del2.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del2.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del2.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del1.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del1.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del1.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del6_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del6.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del6.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del6.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    Private Sub chkValMargin_Del7_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del7.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del7.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del7.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    ''' <summary>
    ''' A selection change in the combo zeroes the total but leaves boxes checked. Unchecking such a
    ''' box afterwards subtracts from zero and can make the total negative.
    ''' </summary>
    Private Sub chkValMargin_Del8_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del8.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del8.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del8.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub
    ''' <summary>
    ''' Last handler in the group. It keeps the same rule: the displayed text is refreshed after
    ''' every add or subtract.
    ''' </summary>
    Private Sub chkValMargin_Del9_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkValMargin_Del9.Checked = True Then
            ValDepositPreference_Del += 2 ^ CType(chkValMargin_Del9.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CType(chkValMargin_Del9.Tag, Long)
            txtValDepositPreference_Del.Text = ValDepositPreference_Del
        End If
    End Sub

#End Region

End Class
