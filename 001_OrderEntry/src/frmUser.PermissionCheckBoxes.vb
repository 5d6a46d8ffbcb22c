' Keeps two Long running totals in step with two groups of check boxes: the Del boxes feed
' ValDepositPreference_Del and the MTF boxes feed ValDepositPreference_MTF. Each CheckedChanged
' handler reads its own box's Tag as a bit position and adds or subtracts that power of two. It
' then writes the new total into txtDeliveredNSEBSE. Both groups write to that same text box, so
' it shows whichever total changed last. The two fields are shared by every handler of their
' group, and they stay correct only while ticks and unticks of each box alternate from a known
' start.
#Region "Imports"

Imports Constants

Imports UserConfiguration
Imports Utilities
#End Region                 'Imports

Partial Public Class frmUser
    Inherits GUI.cmpForm

#Region "Variables"

#End Region                 ' Variables

#Region "   Subroutines"

    ''' <summary>
    ''' Each Del handler follows the same pattern and differs only in which box it reads. The box
    ''' state is read after the change, so Checked True means the bit was just set. The parameter e
    ''' is the sender and m the event data, and neither is used.
    ''' </summary>
    Private Sub VbCheckBox0_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel0.Checked Then
            ' 2 ^ n is computed as a Double, and the Long sum is worked out in Double and
            ' converted back. Tag "3" adds 8.0, which becomes 8. Sums at or above 2 ^ 53 can lose
            ' low bits, and a Tag of 63 or more overflows the Long. A Tag that is not numeric text
            ' makes CLng throw, so every Tag must hold a whole number.
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel0.Tag)
            ' The Long is turned into text by implicit conversion, so the box shows the decimal
            ' sum, for example 37, not the individual bits.
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ' Subtraction undoes the earlier addition only if the box was ticked through this
            ' handler, or the value already held this bit. Unticking a bit that was never added
            ' drives the value down and can make it negative. Setting Checked in code raises the
            ' event as well. So values loaded from elsewhere must be assigned after the boxes are
            ' set, or each bit is counted twice.
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel0.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' None of these handlers has a Handles clause. Each one runs only after it has been attached
    ''' to its box's CheckedChanged event with AddHandler, and a box whose handler is never attached
    ''' adds nothing to the total.
    ''' </summary>
    Private Sub VbCheckBox1_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel1.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel1.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel1.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Suppose two ticked Del boxes carry Tags 0 and 2. The total is 1 + 4 = 5. Unticking the
    ''' second gives 5 - 4 = 1, so a tick followed by an untick of the same box restores the earlier
    ''' value.
    ''' </summary>
    Private Sub VbCheckBox10_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel10.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel10.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel10.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub VbCheckBox11_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel11.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel11.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel11.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Tags must be unique within a group. If two Del boxes both carry Tag 3 and both are ticked,
    ''' the total gains 8 twice and reads 16. That value stands for bit 4 alone, not for bit 3.
    ''' </summary>
    Private Sub VbCheckBox12_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel12.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel12.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel12.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub VbCheckBox13_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel13.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel13.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel13.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' The handler reads CheckBoxDel14 by name rather than through the sender argument. If it were
    ''' attached to another box's event, it would still add or remove this box's bit based on this
    ''' box's state, not on the box that changed.
    ''' </summary>
    Private Sub VbCheckBox14_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel14.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel14.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel14.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub VbCheckBox15_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel15.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel15.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel15.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' A fractional Tag does not throw. CLng rounds half to even, so a Tag holding the Double 2.5
    ''' gives bit 2 and one holding 3.5 gives bit 4. Such a box can then share a bit with a box
    ''' whose Tag is a whole number.
    ''' </summary>
    Private Sub VbCheckBox16_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel16.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel16.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel16.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub VbCheckBox17_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel17.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel17.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel17.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' A negative Tag gives a fraction: Tag -1 adds 0.5. The Double total is then converted back to
    ''' Long with half-to-even rounding, so 4 + 0.5 stays 4 while 5 + 0.5 becomes 6.
    ''' </summary>
    Private Sub VbCheckBox18_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel18.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel18.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel18.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub VbCheckBox19_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel19.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel19.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel19.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' A box whose Tag is Nothing converts to 0 through CLng, so it acts as bit 0. It then adds or
    ''' removes 1 alongside any box really tagged 0.
    ''' </summary>
    Private Sub VbCheckBox2_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel2.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel2.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel2.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Writing the text box does not feed back into the field. Text typed into txtDeliveredNSEBSE
    ''' is replaced by the field's total at the next tick or untick of any box, and the typed text
    ''' never reaches ValDepositPreference_Del.
    ''' </summary>
    Private Sub VbCheckBox21_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel21.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel21.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel21.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub VbCheckBox22_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxDel22.Checked Then
            ValDepositPreference_Del += 2 ^ CLng(CheckBoxDel22.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= 2 ^ CLng(CheckBoxDel22.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' The MTF handlers mirror the Del handlers but add to and subtract from
    ''' ValDepositPreference_MTF.
    ''' </summary>
    Private Sub VbCheckBoxMTF0_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF0.Checked Then
            ' The bit position comes from the box's Tag, not from the digit in its name. Box and
            ' Tag numbering can therefore differ, and gaps in the numbering are allowed.
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF0.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF0.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    ''' <summary>
    ''' The MTF and Del totals are independent. A Del box and an MTF box with the same Tag add the
    ''' same weight to two separate fields, and neither group's handlers touch the other group's
    ''' field.
    ''' </summary>
    Private Sub VbCheckBoxMTF1_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF1.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF1.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF1.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    Private Sub VbCheckBoxMTF10_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF10.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF10.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF10.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    Private Sub VbCheckBoxMTF11_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF11.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF11.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF11.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    Private Sub VbCheckBoxMTF12_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF12.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF12.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF12.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    Private Sub VbCheckBoxMTF13_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF13.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF13.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF13.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    ''' <summary>
    ''' The MTF total equals the sum of the weights of the ticked MTF boxes only if three things
    ''' hold: each MTF Tag is a distinct whole number from 0 to 62, the field started at 0, and
    ''' every tick and untick went through these handlers.
    ''' </summary>
    Private Sub VbCheckBoxMTF15_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF15.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF15.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF15.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    Private Sub VbCheckBoxMTF17_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF17.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF17.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF17.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    Private Sub VbCheckBoxMTF2_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF2.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF2.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF2.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    ''' <summary>
    ''' To reset a group through these handlers, untick every ticked box before zeroing the field.
    ''' If the field is zeroed first, each untick subtracts its bit again. For example, unticking
    ''' the boxes with Tags 0 and 3 after zeroing leaves -1 - 8 = -9.
    ''' </summary>
    Private Sub VbCheckBoxMTF20_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF20.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF20.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF20.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    Private Sub VbCheckBoxMTF21_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF21.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF21.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF21.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    Private Sub VbCheckBoxMTF22_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF22.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF22.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF22.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    ''' <summary>
    ''' One order that rebuilds a saved MTF state correctly is to set the field to 0, then tick the
    ''' wanted boxes and let these handlers sum them. Ticking the boxes with Tags 1 and 4 from 0
    ''' gives 2 + 16 = 18.
    ''' </summary>
    Private Sub VbCheckBoxMTF24_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF24.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF24.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF24.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

    ''' <summary>
    ''' The text box always shows the field's value as one decimal number. To read which boxes are
    ''' ticked, test each Tag's bit: for a total of 18, 18 And 16 is nonzero, so the Tag 4 box is
    ''' ticked, while 18 And 1 is zero, so the Tag 0 box is not.
    ''' </summary>
    Private Sub VbCheckBoxMTF4_CheckedChanged(e As Object, m As EventArgs)
        If CheckBoxMTF4.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CheckBoxMTF4.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CheckBoxMTF4.Tag)
            Me.txtDeliveredNSEBSE.Text = ValDepositPreference_MTF
        End If
    End Sub

#End Region                 '   Subroutines

End Class
