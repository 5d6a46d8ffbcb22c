' Recalculates the per-row amounts of a grid of scheme controls on the deposit form as the user
' types or ticks options. Each row's controls sit in parallel arrays at the same index, and every
' handler recovers that index from the digits after the first underscore in the sender's name. The
' key-press handlers limit text boxes to numeric entry and let Enter move focus onward.
' LoadCalcPrice turns the row's price, quantity, lots and condition amounts into the Total and
' buy-back amounts. LoadAmount clears a row's condition value once its condition price has text,
' and LoadCalcPrice does nothing until bLoadedForm is True.
Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Each array holds one control per row, and the same index in every array refers to the same
    ''' row, so the arrays must be filled in step with each other and with the numeric suffixes in
    ''' the control names.
    ''' </summary>
    Private TotalTextbox() As GUI.cmpTextbox
    Private BuyPriceTextbox() As GUI.cmpTextbox
    Private LotsTextbox() As GUI.cmpTextbox
    Private ConditionAmountText() As GUI.cmpTextbox
    Private BuyPriceCheckBox() As GUI.cmpCheckbox
    Private SchemesCheckBox() As GUI.cmpCheckbox
    Private QuantityTextbox() As GUI.cmpTextbox
    Private BuyBackAmountTextbox() As GUI.cmpTextbox
    Private CheckBuyBackSchemesCheckBox() As GUI.cmpCheckbox
    Private LoadSchemesText() As GUI.cmpTextbox
    Private LoadSchemesCheckBox() As GUI.cmpCheckbox
    Private ConditionValueText() As GUI.cmpTextbox
    Private ConditionPriceText() As GUI.cmpTextbox
    ''' <summary>
    ''' Gate for LoadCalcPrice: while False, events fired by the row controls run no calculation.
    ''' </summary>
    Private bLoadedForm As Boolean
    ''' <summary>
    ''' Shared by two schemes: both the buy-on and the sell-back additions read it, and it is
    ''' enabled when either of their checkboxes is ticked.
    ''' </summary>
    Private ConditionAmountSellText() As GUI.cmpTextbox
    ''' <summary>
    ''' Likewise shared by the sell-on and sell-short additions, and enabled when either of their
    ''' checkboxes is ticked.
    ''' </summary>
    Private ConditionAmountShortSellText() As GUI.cmpTextbox
    Private CheckBuyOnSchemesCheckBox() As GUI.cmpCheckbox
    Private CheckSellOnSchemesCheckBox() As GUI.cmpCheckbox
    Private CheckSellBackSchemesCheckBox() As GUI.cmpCheckbox
    Private CheckSellShortSchemesCheckBox() As GUI.cmpCheckbox

#Region "Calculate Amount"

    ''' <summary>
    ''' Key-press filter for numeric boxes: digits and backspace pass, a decimal point passes only
    ''' while the text has none, and every other key is suppressed.
    ''' </summary>
    Private Sub EnterAsTab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim txtCurrent As TextBox
        txtCurrent = CType(sender, TextBox)

        ' Backspace is character code 8. Enter is also a non-digit, so it is swallowed here before
        ' the focus move below.
        If Not Char.IsDigit(e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        End If

        If e.KeyChar = "." And txtCurrent.Text.IndexOf(".") = -1 Then
            e.Handled = False
        End If

        ' Enter moves focus to the next control in tab order, so a row can be filled without
        ' pressing Tab.
        If e.KeyChar = Chr(Keys.Enter) Then
            GetNextControl(txtCurrent, True).Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same filter as EnterAsTab, with a hyphen character also admitted so that values can carry a
    ''' sign.
    ''' </summary>
    Private Sub EnterAsTabWithValidate(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim txtCurrent As TextBox
        txtCurrent = CType(sender, TextBox)

        If Not Char.IsDigit(e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        End If

        If e.KeyChar = "." And txtCurrent.Text.IndexOf(".") = -1 Then
            e.Handled = False
        End If

        ' The hyphen is admitted only when the caret is at position 0, so it can only begin the
        ' text.
        If e.KeyChar = "‐" And txtCurrent.SelectionStart = 0 Then
            e.Handled = False
        End If

        If e.KeyChar = Chr(Keys.Enter) Then
            GetNextControl(txtCurrent, True).Focus()
        End If


    End Sub

    ''' <summary>
    ''' Recomputes one row. The buy price is the base rate. Total is lots times (price plus
    ''' condition amount) when the scheme box is ticked, and lots times price otherwise. The
    ''' buy-back amount follows the same rule with quantity. Any ticked sell-side schemes then add
    ''' their condition amount times lots or quantity on top.
    ''' </summary>
    Private Sub LoadCalcPrice(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not bLoadedForm Then Exit Sub
        Dim strName As String = String.Empty
        Dim Quantity As Double = 0
        Dim DefaultSpread As Double = 0
        Dim BuyPriceSpread As Double = 0
        ' The sender's runtime type name decides which control type it is cast to. Any other
        ' sender leaves strName empty, and the index conversion below then throws, so only these
        ' two control types may be wired here.
        If (CObj(sender.GetType()).Name = Constants.General.TYPE_CHECK_BOX) Then strName = CType(sender, GUI.cmpCheckbox).Name Else If (CObj(sender.GetType()).Name = Constants.General.TYPE_TEXT_BOX) Then strName = CType(sender, GUI.cmpTextbox).Name

        If (strName.StartsWith("SchemesLoadByPrice_")) Then
            ' Senders named SchemesLoadByPrice_ must be wired to a key event, because e is cast to
            ' KeyEventArgs. Backspace presses skip recalculation.
            If CType(e, KeyEventArgs).KeyValue = Keys.Back Then Exit Sub
        End If
        Dim intNumber As Integer

        ' Example: a control named "SchemesLoadByPrice_3" gives row 3. The suffix must be a whole
        ' number within Int16 range.
        intNumber = Convert.ToInt16(strName.Substring(strName.IndexOf("_") + 1))

        ' Each condition box is enabled only while one of its two schemes is ticked. Disabling
        ' also clears it, so its empty text fails TryParse below and the addition it feeds is
        ' skipped.
        If CType(SchemesCheckBox(intNumber), CheckBox).Checked Or CType(CheckBuyBackSchemesCheckBox(intNumber), CheckBox).Checked Then
            ConditionAmountText(intNumber).Enabled = True
        Else
            CType(ConditionAmountText(intNumber), TextBox).Text = String.Empty
            ConditionAmountText(intNumber).Enabled = False
        End If
        If CType(CheckBuyOnSchemesCheckBox(intNumber), CheckBox).Checked Or CType(CheckSellBackSchemesCheckBox(intNumber), CheckBox).Checked Then
            ConditionAmountSellText(intNumber).Enabled = True
        Else
            CType(ConditionAmountSellText(intNumber), TextBox).Text = String.Empty
            ConditionAmountSellText(intNumber).Enabled = False
        End If

        If CType(CheckSellOnSchemesCheckBox(intNumber), CheckBox).Checked Or CType(CheckSellShortSchemesCheckBox(intNumber), CheckBox).Checked Then
            ConditionAmountShortSellText(intNumber).Enabled = True
        Else
            CType(ConditionAmountShortSellText(intNumber), TextBox).Text = String.Empty
            ConditionAmountShortSellText(intNumber).Enabled = False
        End If

        ' A field holding only a hyphen or a lone point is a half-typed number. Leaving here keeps
        ' that text away from the CDbl conversions below.
        If CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim = "‐" Or _
            CType(QuantityTextbox(intNumber), TextBox).Text.Trim = "‐" Or _
            CType(ConditionAmountText(intNumber), TextBox).Text.Trim = "‐" Or _
            CType(LotsTextbox(intNumber), TextBox).Text.Trim = "‐" Or _
            CType(BuyBackAmountTextbox(intNumber), TextBox).Text.Trim = "‐" Then Exit Sub

        If CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim = "." Or _
            CType(QuantityTextbox(intNumber), TextBox).Text.Trim = "." Or _
            CType(ConditionAmountText(intNumber), TextBox).Text.Trim = "." Or _
            CType(LotsTextbox(intNumber), TextBox).Text.Trim = "." Or _
            CType(BuyBackAmountTextbox(intNumber), TextBox).Text.Trim = "." Then Exit Sub

        Dim numVar As Decimal

        ' DefaultSpread takes the parsed buy price, and the buy-price checkbox is ticked whenever
        ' a price was entered.
        If Decimal.TryParse(CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim, numVar) Then
            If CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim = String.Empty Then
                DefaultSpread = 0
            Else
                DefaultSpread = CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim
            End If
            If CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim <> String.Empty Then
                CType(BuyPriceCheckBox(intNumber), CheckBox).Checked = True
            Else
                CType(BuyPriceCheckBox(intNumber), CheckBox).Checked = False
            End If
        End If

        ' Example without the buy-back scheme: price 12.5 and quantity 4 give 50.00. With the
        ' scheme ticked and a condition amount of 0.5, price 10 and quantity 200 give (10 + 0.5) *
        ' 200 = 2100.00. The condition text is added numerically because the other operand is a
        ' Double.
        If Decimal.TryParse(CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim, numVar) And Decimal.TryParse(CType(QuantityTextbox(intNumber), TextBox).Text.Trim, numVar) Then
            If CheckBuyBackSchemesCheckBox(intNumber).Checked And _
                CType(ConditionAmountText(intNumber), TextBox).Text.Trim <> String.Empty Then
                If CType(QuantityTextbox(intNumber), TextBox).Text <> String.Empty Then
                    CType(BuyBackAmountTextbox(intNumber), TextBox).Text = String.Empty
                    BuyPriceSpread = CDbl(((DefaultSpread) + CType(ConditionAmountText(intNumber), TextBox).Text) * CType(QuantityTextbox(intNumber), TextBox).Text)
                    CType(BuyBackAmountTextbox(intNumber), TextBox).Text = Math.Round(BuyPriceSpread, 2)
                End If
            Else
                If CType(QuantityTextbox(intNumber), TextBox).Text <> String.Empty Then
                    CType(BuyBackAmountTextbox(intNumber), TextBox).Text = String.Empty
                    BuyPriceSpread = CType(QuantityTextbox(intNumber), TextBox).Text * DefaultSpread
                    CType(BuyBackAmountTextbox(intNumber), TextBox).Text = Math.Round(BuyPriceSpread, 2)
                End If
            End If
        End If

        ' Same rule for Total, using lots and the scheme checkbox: price 10, condition 2 and lots
        ' 5 give (10 + 2) * 5 = 60.00.
        If Decimal.TryParse(CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim, numVar) And Decimal.TryParse(CType(LotsTextbox(intNumber), TextBox).Text.Trim, numVar) Then
            If SchemesCheckBox(intNumber).Checked And _
                CType(ConditionAmountText(intNumber), TextBox).Text.Trim <> String.Empty Then
                If CType(LotsTextbox(intNumber), TextBox).Text <> String.Empty Then
                    CType(TotalTextbox(intNumber), TextBox).Text = String.Empty
                    Quantity = CDbl(((DefaultSpread) + CType(ConditionAmountText(intNumber), TextBox).Text.Trim) * CType(LotsTextbox(intNumber), TextBox).Text)
                    CType(TotalTextbox(intNumber), TextBox).Text = Math.Round(Quantity, 2)
                End If
            Else
                If CType(LotsTextbox(intNumber), TextBox).Text <> String.Empty Then
                    CType(TotalTextbox(intNumber), TextBox).Text = String.Empty
                    Quantity = CType(LotsTextbox(intNumber), TextBox).Text * DefaultSpread
                    CType(TotalTextbox(intNumber), TextBox).Text = Math.Round(Quantity, 2)
                End If
            End If
        End If

        ' Adds to the Total written by the block above. With Total 60, a sell condition of 1.5 and
        ' lots 5, Total becomes 60 + 1.5 * 5 = 67.50. Both addends are rounded to two places
        ' before the sum is rounded.
        If Decimal.TryParse(CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim, numVar) And Decimal.TryParse(CType(ConditionAmountSellText(intNumber), TextBox).Text.Trim, numVar) Then
            If CheckBuyOnSchemesCheckBox(intNumber).Checked And _
                CType(ConditionAmountSellText(intNumber), TextBox).Text.Trim <> String.Empty Then
                If CType(ConditionAmountSellText(intNumber), TextBox).Text <> String.Empty AndAlso CType(TotalTextbox(intNumber), TextBox).Text <> String.Empty Then
                    Quantity = CDbl(CType(ConditionAmountSellText(intNumber), TextBox).Text.Trim)
                    Dim dblTotal As Double = CDbl(CType(TotalTextbox(intNumber), TextBox).Text.Trim)
                    Dim dblBuyback As Double = CDbl(CType(LotsTextbox(intNumber), TextBox).Text.Trim)
                    CType(TotalTextbox(intNumber), TextBox).Text = Math.Round(Math.Round(Math.Round(dblTotal, 2) + Math.Round(Quantity, 2) * dblBuyback, 2), 2)
                End If
            End If
        End If

        ' Same addition to Total for the sell-on scheme, taking its amount from the short-sell
        ' condition box.
        If Decimal.TryParse(CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim, numVar) And Decimal.TryParse(CType(ConditionAmountShortSellText(intNumber), TextBox).Text.Trim, numVar) Then
            If CheckSellOnSchemesCheckBox(intNumber).Checked And _
                CType(ConditionAmountShortSellText(intNumber), TextBox).Text.Trim <> String.Empty Then
                If CType(ConditionAmountShortSellText(intNumber), TextBox).Text <> String.Empty AndAlso CType(TotalTextbox(intNumber), TextBox).Text <> String.Empty Then
                    Quantity = CDbl(CType(ConditionAmountShortSellText(intNumber), TextBox).Text.Trim)
                    Dim dblTotal As Double = CDbl(CType(TotalTextbox(intNumber), TextBox).Text.Trim)
                    Dim dblBuyback As Double = CDbl(CType(LotsTextbox(intNumber), TextBox).Text.Trim)
                    CType(TotalTextbox(intNumber), TextBox).Text = Math.Round(Math.Round(dblTotal, 2) + Math.Round(Quantity, 2) * dblBuyback, 2)
                End If
            End If
        End If

        ' Adds the sell condition times quantity to the buy-back amount written earlier: 2100 +
        ' 0.25 * 200 = 2150.00.
        If Decimal.TryParse(CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim, numVar) And Decimal.TryParse(CType(ConditionAmountSellText(intNumber), TextBox).Text.Trim, numVar) Then
            If CheckSellBackSchemesCheckBox(intNumber).Checked And _
                CType(ConditionAmountSellText(intNumber), TextBox).Text.Trim <> String.Empty Then
                If CType(ConditionAmountSellText(intNumber), TextBox).Text <> String.Empty AndAlso CType(BuyBackAmountTextbox(intNumber), TextBox).Text <> String.Empty Then
                    BuyPriceSpread = CDbl(CType(ConditionAmountSellText(intNumber), TextBox).Text)
                    Dim dblBack As Double = CDbl(CType(BuyBackAmountTextbox(intNumber), TextBox).Text)
                    Dim dblQty As Double = CDbl(CType(QuantityTextbox(intNumber), TextBox).Text)
                    CType(BuyBackAmountTextbox(intNumber), TextBox).Text = Math.Round(Math.Round(dblBack, 2) + CDbl(Math.Round(BuyPriceSpread, 2) * dblQty), 2)
                End If
            End If
        End If

        ' Same addition to the buy-back amount for the sell-short scheme, taking its amount from
        ' the short-sell condition box.
        If Decimal.TryParse(CType(BuyPriceTextbox(intNumber), TextBox).Text.Trim, numVar) And Decimal.TryParse(CType(ConditionAmountShortSellText(intNumber), TextBox).Text.Trim, numVar) Then
            If CheckSellShortSchemesCheckBox(intNumber).Checked And _
                CType(ConditionAmountShortSellText(intNumber), TextBox).Text.Trim <> String.Empty Then
                If CType(ConditionAmountShortSellText(intNumber), TextBox).Text <> String.Empty AndAlso CType(BuyBackAmountTextbox(intNumber), TextBox).Text <> String.Empty Then
                    BuyPriceSpread = CDbl(CType(ConditionAmountShortSellText(intNumber), TextBox).Text)
                    Dim dblBack As Double = CDbl(CType(BuyBackAmountTextbox(intNumber), TextBox).Text)
                    Dim dblQty As Double = CDbl(CType(QuantityTextbox(intNumber), TextBox).Text)
                    CType(BuyBackAmountTextbox(intNumber), TextBox).Text = Math.Round(Math.Round(dblBack, 2) + CDbl(Math.Round(BuyPriceSpread, 2) * dblQty), 2)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the row's condition value whenever its condition price holds text, so an entered
    ''' price takes precedence. The sender must be a cmpTextbox whose name ends in a numeric row
    ''' suffix.
    ''' </summary>
    Private Sub LoadAmount(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strName As String = CType(sender, GUI.cmpTextbox).Name
        Dim intNumber As Integer

        intNumber = Convert.ToInt16(strName.Substring(strName.IndexOf("_") + 1))
        If CType(ConditionPriceText(intNumber), TextBox).Text.Trim <> String.Empty Then
            CType(ConditionValueText(intNumber), TextBox).Text = String.Empty
        End If
    End Sub

    Private Sub LoadCheckbox(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strName As String = String.Empty
        ' Senders other than checkboxes leave the name empty, so the Contains test fails and
        ' nothing happens.
        If (CObj(sender.GetType()).Name = Constants.General.TYPE_CHECK_BOX) Then strName = CType(sender, GUI.cmpCheckbox).Name

        If strName.Contains("Schemes_") Then

            Dim intNumber As Integer
            intNumber = Convert.ToInt16(strName.Substring(strName.IndexOf("_") + 1))

            If Not CType(LoadSchemesCheckBox(intNumber), CheckBox).Checked And CType(LoadSchemesText(intNumber), TextBox).Text.Trim <> String.Empty Then
            End If

        End If

    End Sub
#End Region
End Class
