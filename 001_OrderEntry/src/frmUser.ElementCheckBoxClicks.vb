' Keeps two bitmask totals in step with a set of check boxes, one bit per box, and echoes the
' current total in txtDRVESDDepositVal after every click. Ten handlers change
' ValDepositPreference_PTST: the eight chkDRVESD boxes plus chkElement16 and chkElement17. The
' other nineteen change ValDepositPreference. Both masks carry over from click to click, so each
' must start out matching the boxes' initial ticks. The subs have no Handles clause, so each one
' runs only after AddHandler attaches it to its box's event. Every handler writes the same text
' box, so it shows whichever mask changed last.
Option Strict Off
Option Explicit On
Imports GUI

Imports Utilities
Imports UserConfiguration
Imports Infrastructure
Imports Constants
Imports ElreLio
Imports MyColorConfiguration
Imports System.Net.Mail
Imports WPFMyMenuUserControl

Imports System.Web

Imports System.Security
Imports System.Security.Cryptography

Partial Public Class frmUser

    Inherits GUI.cmpForm

    ''' <summary>
    ''' Every handler below follows one pattern. Ticking adds 2 ^ Tag to its mask, clearing
    ''' subtracts it, and the new total goes to txtDRVESDDepositVal. Because the bits are added
    ''' rather than OR-ed, two boxes on one mask with the same Tag would carry into the next bit
    ''' instead of sharing one.
    ''' </summary>
    Private Sub chkDRVESDPUBuy_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The branch follows Checked as it reads when the handler runs, so the handler must fire
        ' after the box has toggled. If it saw the old state, a tick would subtract and a clear
        ' would add.
        If chkDRVESDPUBuy.Checked Then
            ' ^ yields a Double, and with Option Strict Off the sum is converted back to Long
            ' implicitly. For example, a Tag of "3" gives 2 ^ 3 = 8, so ticking adds 8. The Tag
            ' must convert with CLng, or an InvalidCastException is raised. It must also lie
            ' between 0 and 62, because 2 ^ 63 no longer fits in a Long.
            ValDepositPreference_PTST += (2 ^ CLng(chkDRVESDPUBuy.Tag))
            ' The Long is converted to text implicitly. With bits 1 and 3 set, the box shows 10.
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        Else
            ' Clearing subtracts the same power of two that ticking added. The mask stays correct
            ' only if this box's bit was counted when it was ticked. A clear without a matching
            ' earlier tick pulls the value below the true mask, even negative.
            ValDepositPreference_PTST -= (2 ^ CLng(chkDRVESDPUBuy.Tag))
            ' Both branches end with this same assignment, so the display follows the click at
            ' once. Continuing the example, clearing the box with Tag 3 from a total of 10 leaves
            ' 2.
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        End If
    End Sub

    ''' <summary>
    ''' The sum is worked out as a Double before it goes back to the mask, and a Double holds whole
    ''' numbers exactly only up to 2 ^ 53. Totals stay exact while every Tag is 52 or less. With
    ''' bits 60 and 0 set, 2 ^ 60 + 1 rounds to 2 ^ 60 and the low bit is lost.
    ''' </summary>
    Private Sub chkDRVESDPUSell_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkDRVESDPUSell.Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(chkDRVESDPUSell.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(chkDRVESDPUSell.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' A Tag of Nothing converts with CLng to 0, so the box uses bit 0 and adds 1. A box left
    ''' untagged therefore shares bit 0 with any box tagged 0.
    ''' </summary>
    Private Sub chkDRVESDPDRBuy_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkDRVESDPDRBuy.Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(chkDRVESDPDRBuy.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(chkDRVESDPDRBuy.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        End If
    End Sub

    ''' <summary>
    ''' CLng rounds a fractional Tag to the nearest even integer on a tie, so a Tag of "2.5" maps to
    ''' bit 2 and "3.5" to bit 4. Whole-number Tags keep the bit choice plain.
    ''' </summary>
    Private Sub chkDRVESDPDRSell_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkDRVESDPDRSell.Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(chkDRVESDPDRSell.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(chkDRVESDPDRSell.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        End If
    End Sub

    ''' <summary>
    ''' Tag is read afresh on every click, so it must not change while the box is ticked. Say the
    ''' box is ticked with Tag 2, adding 4, and the Tag then becomes 3. Clearing subtracts 8,
    ''' leaving the mask 4 lower than before the tick.
    ''' </summary>
    Private Sub chkDRVESDNUBuy_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkDRVESDNUBuy.Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(chkDRVESDNUBuy.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(chkDRVESDNUBuy.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        End If
    End Sub

    ''' <summary>
    ''' The ten Tags feeding ValDepositPreference_PTST must all differ from one another. The two
    ''' masks are separate numbers, so a bit used here may also be used by a box that feeds
    ''' ValDepositPreference.
    ''' </summary>
    Private Sub chkDRVESDNUSell_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkDRVESDNUSell.Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(chkDRVESDNUSell.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(chkDRVESDNUSell.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' Ticking and then clearing this box restores the mask exactly, because the add and the
    ''' subtract use the same power of two. For Tag 5 the total rises by 32 and falls by 32.
    ''' </summary>
    Private Sub chkDRVESDNDRBuy_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkDRVESDNDRBuy.Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(chkDRVESDNDRBuy.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(chkDRVESDNDRBuy.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        End If
    End Sub

    ''' <summary>
    ''' When several boxes are ticked, the order does not matter. Ticking Tags 0, 2 and 4 in any
    ''' order gives 1 + 4 + 16 = 21.
    ''' </summary>
    Private Sub chkDRVESDNDRSell_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkDRVESDNDRSell.Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(chkDRVESDNDRSell.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(chkDRVESDNDRSell.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        End If
    End Sub

    ''' <summary>
    ''' Although the name matches the chkElement18 to chkElement30 series, this box updates
    ''' ValDepositPreference_PTST. Its Tag must therefore not clash with the chkDRVESD boxes.
    ''' </summary>
    Private Sub chkElement16_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement16.Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(chkElement16.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(chkElement16.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        End If
    End Sub

    ''' <summary>
    ''' chkElement17 feeds ValDepositPreference_PTST alongside chkElement16 and the chkDRVESD boxes,
    ''' so its Tag joins the same ten-bit set that must stay distinct.
    ''' </summary>
    Private Sub chkElement17_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement17.Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(chkElement17.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(chkElement17.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference_PTST
        End If
    End Sub

    ''' <summary>
    ''' From here on, the handlers update ValDepositPreference instead of ValDepositPreference_PTST.
    ''' </summary>
    Private Sub chkPDC_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' From this handler on, the text box receives ValDepositPreference, so it now shows the
        ' other mask. Suppose the _PTST total is 10 and this mask is 0. Ticking a box tagged 1
        ' here changes the display from 10 to 2.
        If chkPDC.Checked Then
            ValDepositPreference += (2 ^ CLng(chkPDC.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkPDC.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub

    ''' <summary>
    ''' chkCommon follows the same add-or-subtract rule. Its bit stays apart from chkPDC's only if
    ''' their Tags differ.
    ''' </summary>
    Private Sub chkCommon_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkCommon.Checked Then
            ValDepositPreference += (2 ^ CLng(chkCommon.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkCommon.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub

    ''' <summary>
    ''' If CLng cannot convert the Tag, such as a Tag of "x", it raises before the assignment
    ''' happens. The mask and the display therefore keep their earlier values.
    ''' </summary>
    Private Sub chkDebtCommVer_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkDebtCommVer.Checked Then
            ValDepositPreference += (2 ^ CLng(chkDebtCommVer.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkDebtCommVer.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub


    ''' <summary>
    ''' Like the handlers above, this one moves the total only by its own bit and never reads the
    ''' other boxes. The mask is a running sum, not a value rebuilt from every Checked state.
    ''' </summary>
    Private Sub chkChez_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkChez.Checked Then
            ValDepositPreference += (2 ^ CLng(chkChez.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkChez.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If

    End Sub
    ''' <summary>
    ''' Suppose the mask holds 6 (bits 1 and 2) and chkIssuer, tagged 1, is cleared. The total drops
    ''' to 4 and the display shows 4.
    ''' </summary>
    Private Sub chkIssuer_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkIssuer.Checked Then
            ValDepositPreference += (2 ^ CLng(chkIssuer.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkIssuer.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If

    End Sub
    Private Sub chkTriparty_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkTriparty.Checked Then
            ValDepositPreference += (2 ^ CLng(chkTriparty.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkTriparty.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' chkElement18 to chkElement30 each need their own Tag, distinct from the named boxes above.
    ''' With the six named boxes that makes nineteen bits, all of which must stay within 0 to 62.
    ''' </summary>
    Private Sub chkElement18_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The largest total comes when all nineteen boxes are ticked. With Tags 0 to 18, that
        ' total is 2 ^ 19 - 1 = 524287, well within exact Double range.
        If chkElement18.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement18.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement18.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    Private Sub chkElement19_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement19.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement19.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement19.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    Private Sub chkElement20_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement20.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement20.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement20.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    Private Sub chkElement21_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement21.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement21.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement21.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    ''' <summary>
    ''' Tags need not run in order of the box names. Only distinctness and the 0 to 62 range matter
    ''' to the sum.
    ''' </summary>
    Private Sub chkElement22_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement22.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement22.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement22.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    Private Sub chkElement23_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement23.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement23.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement23.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    Private Sub chkElement24_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement24.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement24.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement24.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    Private Sub chkElement25_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement25.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement25.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement25.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    Private Sub chkElement26_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement26.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement26.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement26.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    ''' <summary>
    ''' Each handler reads and writes only the shared mask and the text box, so the thirteen
    ''' chkElement handlers differ only in which box's Checked and Tag they use.
    ''' </summary>
    Private Sub chkElement27_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement27.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement27.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement27.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    Private Sub chkElement28_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement28.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement28.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement28.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    Private Sub chkElement29_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement29.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement29.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement29.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub
    ''' <summary>
    ''' After this runs, the text box holds ValDepositPreference's total until a box feeding
    ''' ValDepositPreference_PTST is clicked and overwrites it.
    ''' </summary>
    Private Sub chkElement30_click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chkElement30.Checked Then
            ValDepositPreference += (2 ^ CLng(chkElement30.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkElement30.Tag))
            Me.txtDRVESDDepositVal.Text = ValDepositPreference
        End If
    End Sub

End Class
