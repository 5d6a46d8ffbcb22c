' Keeps two running bit-mask totals in step with the check boxes whose names end in _MTF and
' _PTST. Each box carries a bit position in its Tag. Its CheckedChanged handler adds or subtracts
' 2 raised to that position and then writes the new total to the matching text box. The MTF boxes
' feed ValDepositPreference_MTF and txtValDepositPreference_MTF. BE_PTST and BT_PTST feed
' ValDepositPreference_PTST and txtValDepositPreference_PTST. All handlers of one group share one
' running total, so that total stays right only if it starts equal to the sum of the bits of the
' boxes already checked.
Imports GUI
Imports InheritedList

Imports [Constants]
Imports Utilities
Imports System.Management.Instrumentation
Imports LoginBackOfficeIdControl
Imports HTTPRequestHelper
Imports IniSettings
Imports Infrastructure.Foundation.Configuration

Partial Public Class frmUser
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Every handler below follows one rule: add the box's power of two when it becomes checked,
    ''' and subtract it when it becomes unchecked. CheckedChanged fires only when the state actually
    ''' changes, so setting the same state twice does not add the bit twice.
    ''' </summary>
    Private Sub TS_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        ' Setting Checked from code fires this handler as well. If a stored total is loaded first
        ' and the matching boxes are then checked, every bit is counted a second time.
        If TS_MTF.Checked Then
            ' VB's ^ always returns a Double, so the Long plus 2 ^ Tag is summed as a Double and
            ' then converted back to Long when assigned. Totals stay exact only up to 2 ^ 53. A
            ' Tag of 63 or more makes the conversion overflow and throw. An empty Tag converts to
            ' 0 and sets bit 0, and a non-numeric Tag throws an InvalidCastException.
            ValDepositPreference_MTF += 2 ^ CLng(TS_MTF.Tag)
            ' Assigning the Long to Text relies on implicit conversion to its decimal string, so a
            ' total of 37 shows as "37".
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ' Subtracting assumes this bit was added when the box was checked. If a box starts
            ' checked while the total does not already include its bit, unchecking leaves the
            ' total below the true value, possibly negative.
            ValDepositPreference_MTF -= 2 ^ CLng(TS_MTF.Tag)
            ' The Else branch also rewrites the text box, so after every toggle in either
            ' direction the box shows the current total. A total of 0 shows as "0", not as an
            ' empty box.
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' Tags of boxes that feed one total must be distinct. If OB_MTF and another MTF box both had
    ''' Tag 2, checking both adds 4 + 4 = 8, which reads as bit 3 alone and no longer as bit 2.
    ''' </summary>
    Private Sub OB_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If OB_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(OB_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(OB_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' Only Adjustment_MTF is read here. The first parameter, named e, is the sender and is
    ''' ignored, so attaching this method to another box's event would still toggle Adjustment_MTF's
    ''' bit.
    ''' </summary>
    Private Sub Adjustment_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If Adjustment_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(Adjustment_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(Adjustment_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' No Handles clause is declared, so this method, like the others in the file, runs only after
    ''' AddHandler attaches it to the box's CheckedChanged event.
    ''' </summary>
    Private Sub CallOrderSpread_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If CallOrderSpread_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CallOrderSpread_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CallOrderSpread_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' Data flows one way: the total is written to the text box and never read back from it. A hand
    ''' edit of txtValDepositPreference_MTF is therefore overwritten at the next toggle of any MTF
    ''' box.
    ''' </summary>
    Private Sub CallOrderSpreadInNoOfStocks_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If CallOrderSpreadInNoOfStocks_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CallOrderSpreadInNoOfStocks_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CallOrderSpreadInNoOfStocks_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' CLng rounds a fractional Tag to even. A Tag of "4.5" becomes 4 and "5.5" becomes 6, so such
    ''' a box shares a bit with the box whose Tag is that whole number.
    ''' </summary>
    Private Sub CallTotalMFVSTotalStockFuture_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If CallTotalMFVSTotalStockFuture_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CallTotalMFVSTotalStockFuture_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CallTotalMFVSTotalStockFuture_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' Addition and subtraction commute, so the order in which boxes are toggled does not matter.
    ''' Given a consistent starting value, the total depends only on which boxes end up checked.
    ''' </summary>
    Private Sub CallTotalMFVSTotalIndexFuture_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If CallTotalMFVSTotalIndexFuture_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CallTotalMFVSTotalIndexFuture_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CallTotalMFVSTotalIndexFuture_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' Worked example: with the boxes of Tags 0, 2 and 3 checked, the total is 1 + 4 + 8 = 13.
    ''' Unchecking the Tag 2 box leaves 9.
    ''' </summary>
    Private Sub PutTotalMFVSTotalStockFuture_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If PutTotalMFVSTotalStockFuture_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(PutTotalMFVSTotalStockFuture_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(PutTotalMFVSTotalStockFuture_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' A total can be read back box by box by testing each bit. With a total of 9, 9 And 8 is 8, so
    ''' the Tag 3 box counts as checked, while 9 And 4 is 0, so the Tag 2 box does not.
    ''' </summary>
    Private Sub PutTotalMFVSTotalIndexFuture_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If PutTotalMFVSTotalIndexFuture_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(PutTotalMFVSTotalIndexFuture_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(PutTotalMFVSTotalIndexFuture_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' A negative Tag makes the term a fraction: Tag -1 adds 0.5. The Double sum is rounded to even
    ''' when it is converted back to Long, so a total of 0 stays 0 while a total of 1 becomes 2.
    ''' </summary>
    Private Sub PutOrderSpread_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If PutOrderSpread_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(PutOrderSpread_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(PutOrderSpread_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' The Tag is read again on every change. If a Tag is altered while its box is checked, the
    ''' later subtraction removes a different power from the one that was added.
    ''' </summary>
    Private Sub PutSpreadInNoOfStocks_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If PutSpreadInNoOfStocks_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(PutSpreadInNoOfStocks_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(PutSpreadInNoOfStocks_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub StockOptionsWithSOD_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If StockOptionsWithSOD_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(StockOptionsWithSOD_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(StockOptionsWithSOD_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' No handler looks at any other box, so any combination of MTF bits can be set in the total.
    ''' </summary>
    Private Sub ETV_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If ETV_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(ETV_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(ETV_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub Opening_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If Opening_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(Opening_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(Opening_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub OpenInt_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If OpenInt_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(OpenInt_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(OpenInt_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub Exposure_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If Exposure_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(Exposure_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(Exposure_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub CashProReqBeforeEquityTrade_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If CashProReqBeforeEquityTrade_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CashProReqBeforeEquityTrade_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CashProReqBeforeEquityTrade_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub Expiry_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If Expiry_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(Expiry_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(Expiry_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' Buy_MTF and Sell_MTF hold separate bits, so both may be set in the total at once. Nothing in
    ''' these handlers makes checking one clear the other.
    ''' </summary>
    Private Sub Buy_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If Buy_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(Buy_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(Buy_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub Sell_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If Sell_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(Sell_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(Sell_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub BE_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If BE_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(BE_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(BE_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub BT_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If BT_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(BT_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(BT_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' The highest Tag in a group sets the range of its total. Tags 0 to n give totals from 0 to 2
    ''' ^ (n + 1) - 1, for example 0 to 31 for Tags 0 to 4.
    ''' </summary>
    Private Sub NormalMF_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If NormalMF_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(NormalMF_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(NormalMF_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub AS_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If AS_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(AS_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(AS_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub MTM_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If MTM_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(MTM_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(MTM_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub IE_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If IE_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(IE_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(IE_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    Private Sub CO_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If CO_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(CO_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(CO_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' A new MTF box changes the total only once a handler of this shape is attached to it, and its
    ''' Tag must not be used by any other MTF box.
    ''' </summary>
    Private Sub AI_MTF_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If AI_MTF.Checked Then
            ValDepositPreference_MTF += 2 ^ CLng(AI_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        Else
            ValDepositPreference_MTF -= 2 ^ CLng(AI_MTF.Tag)
            txtValDepositPreference_MTF.Text = ValDepositPreference_MTF
        End If
    End Sub
    ''' <summary>
    ''' PTST boxes accumulate into ValDepositPreference_PTST, which is kept apart from the MTF
    ''' total. A PTST Tag can therefore reuse a number already used by an MTF box without the two
    ''' bits colliding.
    ''' </summary>
    Private Sub BE_PTST_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If BE_PTST.Checked Then
            ' The same Double-to-Long conversion and Tag limits as in the MTF handlers apply here,
            ' so PTST Tags must also stay distinct and below 63.
            ValDepositPreference_PTST += 2 ^ CLng(BE_PTST.Tag)
            ' Only the PTST text box is refreshed here, so txtValDepositPreference_MTF keeps
            ' showing the MTF total unchanged.
            txtValDepositPreference_PTST.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= 2 ^ CLng(BE_PTST.Tag)
            txtValDepositPreference_PTST.Text = ValDepositPreference_PTST
        End If
    End Sub
    ''' <summary>
    ''' BT_PTST and BT_MTF are separate boxes with separate handlers and separate totals. Toggling
    ''' one never changes the other's total, even when both Tags are the same number.
    ''' </summary>
    Private Sub BT_PTST_CheckedChanged(ByVal e As Object, ByVal m As System.EventArgs)
        If BT_PTST.Checked Then
            ValDepositPreference_PTST += 2 ^ CLng(BT_PTST.Tag)
            txtValDepositPreference_PTST.Text = ValDepositPreference_PTST
        Else
            ValDepositPreference_PTST -= 2 ^ CLng(BT_PTST.Tag)
            txtValDepositPreference_PTST.Text = ValDepositPreference_PTST
        End If
    End Sub

End Class
