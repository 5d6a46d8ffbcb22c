' Keeps one running total in ValDepositPreference_PTST as a sum of powers of two, one for each
' check box, and shows that total in txtEventDisplay. When a box's Checked state changes, its
' handler turns that box's Tag into an exponent. It adds 2 raised to that exponent on a tick, or
' subtracts it on an untick, and then writes the new total to the text box. Every handler here
' shares the field, so the total depends on its starting value and on all changes to any box since
' then. Correct totals need distinct Tags and a starting value that does not already hold the bits
' of boxes that are ticked.
Partial Public Class frmUser
    Inherits GUI.cmpForm


#Region "Separated Quantity Events"

    ''' <summary>
    ''' Every handler in this region follows the same pattern. Each reads its own named box, not
    ''' sender, so it must be attached only to that box's CheckedChanged; attached to another box it
    ''' would still change this box's bit.
    ''' </summary>
    Private Sub DJRelativeStrengthUP_CheckedChanged(sender As System.Object, e As System.EventArgs)
        ' CheckedChanged is raised only when Checked actually changes, so ticks and unticks of one
        ' box alternate and each addition is later matched by one subtraction.
        If DirectCast(CheckBoxDJRelativeStrengthUP, System.Windows.Forms.CheckBox).Checked Then
            ' Tag holds the bit position as a whole number. A Tag of "3" gives 2 ^ 3 = 8, so a
            ' value of 5 becomes 13. Adding assumes the bit is clear: if it is already set, the 8
            ' carries into the next bit (13 + 8 = 21) instead of leaving 13. Tags must be distinct
            ' across all boxes for the same reason.
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(CheckBoxDJRelativeStrengthUP, System.Windows.Forms.Control).Tag))
            ' The Long is turned into decimal text by implicit conversion, so the field shows the
            ' whole number, for example 13, not the separate bits.
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ' Subtracting assumes the bit is set. From 13, removing bit 3 gives 5, but from 5 it
            ' would give -3, which sets every high bit.
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(CheckBoxDJRelativeStrengthUP, System.Windows.Forms.Control).Tag))
            ' After an untick the display shows the reduced total, so unticking every box brings
            ' the text back to whatever the field held before the first tick, which is 0 only if
            ' the field started at 0.
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' This is a separate box with its own Tag and bit, and nothing here stops it being ticked
    ''' together with the UP box. With Tags 1 and 2 and both boxes ticked, the field gains 2 + 4 =
    ''' 6.
    ''' </summary>
    Private Sub DJRelativeStrengthDOWN_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(CheckBoxDJRelativeStrengthDOWN, System.Windows.Forms.CheckBox).Checked Then
            ' The ^ operator in Visual Basic returns a Double, so a Tag of 4 adds 16.0, and the
            ' result is converted back to the field's type when it is stored.
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(CheckBoxDJRelativeStrengthDOWN, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(CheckBoxDJRelativeStrengthDOWN, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' If this box's Tag is Nothing, CLng gives 0 and the box uses bit 0, adding and removing 1.
    ''' Any two boxes left without a Tag therefore share that bit.
    ''' </summary>
    Private Sub DJPriceMovingAverage_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(CheckBoxDJPriceMovingAverage, System.Windows.Forms.CheckBox).Checked Then
            ' Text such as "5" is converted by CLng to 5 and adds 32. Text that is not a number
            ' makes CLng throw InvalidCastException before the assignment, so the field and the
            ' display keep their old values.
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(CheckBoxDJPriceMovingAverage, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(CheckBoxDJPriceMovingAverage, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' With no Handles clause, this runs only when it is attached with AddHandler. Attaching it
    ''' twice to the same box makes each change add or remove the bit twice.
    ''' </summary>
    Private Sub IndexRS_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(CheckBoxIndexRS, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(CheckBoxIndexRS, System.Windows.Forms.Control).Tag))
            ' Setting Text raises the text box's TextChanged event, so any code handling that
            ' event runs on every tick and untick of any box in this region.
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(CheckBoxIndexRS, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' The handler name lacks the chk prefix, but the box it reads is chkDJExternalIndicesUP.
    ''' </summary>
    Private Sub DJExternalIndicesUP_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkDJExternalIndicesUP, System.Windows.Forms.CheckBox).Checked Then
            ' CLng rounds a fractional Tag to the nearest whole number, with ties going to the
            ' even one, so "2.5" selects bit 2 and "3.5" selects bit 4.
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkDJExternalIndicesUP, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkDJExternalIndicesUP, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' Setting Checked from code also raises CheckedChanged, so restoring a saved state by ticking
    ''' boxes adds their bits on top of the field's current value. The field must not already
    ''' contain those bits; for example, it must be 0 when all boxes are ticked starting from
    ''' nothing.
    ''' </summary>
    Private Sub DJExternalIndicesDOWN_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkDJExternalIndicesDOWN, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkDJExternalIndicesDOWN, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkDJExternalIndicesDOWN, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' The handler name and the box name differ. The box read here is chkCloseAlertBox, and its Tag
    ''' decides the bit.
    ''' </summary>
    Private Sub chkAlertBoxClose_CheckedChanged(sender As System.Object, e As System.EventArgs)
        ' With a Tag of 6, ticking chkCloseAlertBox raises the total by 64 and unticking it lowers
        ' the total by 64, so the displayed number moves by exactly that amount.
        If DirectCast(chkCloseAlertBox, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkCloseAlertBox, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkCloseAlertBox, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' The field is updated before the text is written, so the display shows the total after this
    ''' change. Swapping the two lines would show the total from before it.
    ''' </summary>
    Private Sub chkOpenGainSharp_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkOpenGainSharp, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkOpenGainSharp, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkOpenGainSharp, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' A CheckBox stores its new Checked value before raising CheckedChanged, so reading Checked
    ''' here gives the new state: True after a tick and False after an untick.
    ''' </summary>
    Private Sub chkCloseSharpVolume_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkCloseSharpVolume, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkCloseSharpVolume, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkCloseSharpVolume, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' If the field is a Long, Tags up to 62 work, since 2 ^ 62 fits. A Tag of 63 gives 2 ^ 63, one
    ''' more than the largest Long, so converting the sum back throws OverflowException.
    ''' </summary>
    Private Sub chkBothContractGain_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkBothContractGain, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkBothContractGain, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkBothContractGain, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' Each tick adds and each untick removes the same power of two, so the field always equals its
    ''' starting value plus 2 ^ Tag for each ticked box. Starting from 0, boxes with Tags 0 and 4
    ''' ticked give 1 + 16 = 17.
    ''' </summary>
    Private Sub chkBothContractContinueChange_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkBothContractContinueChange, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkBothContractContinueChange, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkBothContractContinueChange, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' The handler name differs from the box it reads, chkPriceEqualTraded, whose Tag decides the
    ''' bit.
    ''' </summary>
    Private Sub chkpriceequaltrade_CheckedChanged(sender As System.Object, e As System.EventArgs)
        ' The Tag is read again on every change, so altering it while the box is ticked breaks the
        ' pairing. A tick with Tag 2 adds 4, and an untick after the Tag becomes 3 subtracts 8,
        ' leaving -4 from a start of 0.
        If DirectCast(chkPriceEqualTraded, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkPriceEqualTraded, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkPriceEqualTraded, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' The high-band and low-band boxes use separate bits, and nothing in these handlers makes them
    ''' exclusive, so both can be set at the same time.
    ''' </summary>
    Private Sub chkFTSEHighBandAlert_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkFTSEHighBandAlert, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkFTSEHighBandAlert, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkFTSEHighBandAlert, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' A Tag of 5 here adds 32. If the high-band box holds bit 3 and both are ticked from 0, the
    ''' display shows 40.
    ''' </summary>
    Private Sub chkFTSELowBandAlert_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkFTSELowBandAlert, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkFTSELowBandAlert, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkFTSELowBandAlert, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' To read the display back, 40 splits into 32 + 8, which is bits 5 and 3. This holds only when
    ''' the field started at 0, because any starting value is mixed into the same number.
    ''' </summary>
    Private Sub chkFTSESpreadEqualTraded_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkFTSESpreadEqualTraded, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkFTSESpreadEqualTraded, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkFTSESpreadEqualTraded, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' Visual Basic names are not case sensitive, so chkbasispriceoutofrange is the same box as
    ''' chkBasisPriceOutOfRange.
    ''' </summary>
    Private Sub chkBasisPriceOutOfRange_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkbasispriceoutofrange, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkbasispriceoutofrange, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkbasispriceoutofrange, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' DirectCast does no conversion here. It succeeds because the object is a CheckBox, and Tag
    ''' comes from its Control base class.
    ''' </summary>
    Private Sub chkBasisExposure_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkBasisExposure, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkBasisExposure, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkBasisExposure, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' The EventArgs passed with CheckedChanged carry no data, so the new state comes only from the
    ''' box's Checked property.
    ''' </summary>
    Private Sub chkHangSeng_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkHangSeng, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkHangSeng, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkHangSeng, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' An exception thrown here, such as one from a Tag that is not a number, leaves the box in its
    ''' new Checked state while the field stays unchanged, so the box and the total then disagree.
    ''' </summary>
    Private Sub chkNifty_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkNifty, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkNifty, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkNifty, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' The text box's whole Text is replaced with the new total each time rather than appended to,
    ''' so only the latest value is visible.
    ''' </summary>
    Private Sub chkInitialMargin_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkInitialMargin, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkInitialMargin, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkInitialMargin, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' Tags are taken as they are, so this box's bit collides with another box's bit whenever their
    ''' Tags convert to the same whole number, for example the text "4" and the number 4.
    ''' </summary>
    Private Sub chkEuropean_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkEuropean, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkEuropean, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkEuropean, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' A box that is already ticked before this handler is attached never had its bit added, so its
    ''' first untick subtracts a bit that was never set.
    ''' </summary>
    Private Sub chkInitialMarginExposureInrs_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkInitialMarginExposureInrs, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkInitialMarginExposureInrs, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkInitialMarginExposureInrs, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    Private Sub chkFNO_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkFNO, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkFNO, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkFNO, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' Each handler names its box four times. When this shape is copied for a new box, all four
    ''' must be changed, or a change to the new box will test one box's Checked and use another
    ''' box's Tag.
    ''' </summary>
    Private Sub chkEqui_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkEqui, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkEqui, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkEqui, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    Private Sub chkBond_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkBond, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkBond, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkBond, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    Private Sub chkRsChange_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkRsChange, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkRsChange, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkRsChange, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    Private Sub chkChangeOI_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkChangeOI, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkChangeOI, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkChangeOI, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' This is the last handler in the region. A box added to the total needs its own handler of
    ''' this shape, a Tag that no other box here uses, and attachment to that box's CheckedChanged
    ''' event.
    ''' </summary>
    Private Sub chkReserveUnusedDepo_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If DirectCast(chkReserveUnusedDepo, System.Windows.Forms.CheckBox).Checked Then
            ValDepositPreference_PTST += (2 ^ CLng(DirectCast(chkReserveUnusedDepo, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= (2 ^ CLng(DirectCast(chkReserveUnusedDepo, System.Windows.Forms.Control).Tag))
            DirectCast(txtEventDisplay, System.Windows.Forms.TextBox).Text = ValDepositPreference_PTST
        End If
    End Sub

#End Region


End Class
