' Recalculates one stock row of the deposit form from its text boxes and check boxes. The handler
' takes the row index from the sending control's name and reads that same index from every control
' array declared here. It returns early while the form is not loaded, on Backspace, or when any of
' five required inputs is blank or equals Constants.General.ONE. Otherwise it rebuilds the
' in-stock net value from market value and margin, and the cash from market value and current
' rate, adding the schedule amount where ticked. Pledge and fake-trade amounts are then added on
' top of those two results, so the order of the blocks matters. Enumerations of deposit levels and
' deposit keys are also declared.
Imports System.Data.SQLite
Imports Utilities
Imports KeyMaps
Imports GUI
Imports InheritedList

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    Public Delegate Sub ConsurnedUserEventHandler(ByVal pstrLoginId As String)

    ''' <summary>
    ''' NONE is -1, so the remaining members count up from USER = 0 to ALL = 7.
    ''' </summary>
    Public Enum DEPOSIT_LEVEL
        NONE = -1
        USER
        CATEGORY
        EXCHANGE
        EXCHANGE_MARKET
        EXCHANGE_PRODUCT
        MARKET
        PRODUCT
        ALL
    End Enum
    ''' <summary>
    ''' Values are set explicitly from 0 to 3, so reordering the members does not change their
    ''' numbers.
    ''' </summary>
    Public Enum DEPOSIT_KEY
        CATEGORY = 0
        EXCHANGE = 1
        MARKET = 2
        PRODUCT = 3
    End Enum


#Region "Declarations Part 2:  AMV, Pledge etc..."
    ''' <summary>
    ''' Each array holds one control per stock row, and CheckKeyPress reads all of them at the same
    ''' index, so position n of every array must belong to the same row.
    ''' </summary>
    Private txtCash() As GUI.cmpTextbox
    Private txtStockCurrentRate() As GUI.cmpTextbox
    Private txtStockPLeging As cmpTextbox()
    Private txtStockSynSch As GUI.cmpTextbox()
    Private chkStockPLeging() As GUI.cmpCheckbox
    Private chkStockSelfSynSch As GUI.cmpCheckbox()
    Private txtStockFakeTrade() As GUI.cmpTextbox
    Private txtStockInStockNetValue() As GUI.cmpTextbox
    Private chkEligibleSellSilentPledge() As GUI.cmpCheckbox
    ''' <summary>
    ''' Until this is True, CheckKeyPress returns before touching any control.
    ''' </summary>
    Private _IsLoaded As Boolean
    Private txtMarketValue() As GUI.cmpTextbox
    Private chkIsEligible() As GUI.cmpCheckbox
    Private mrgStockNetValue() As GUI.cmpTextbox
    Private chkEligible() As GUI.cmpCheckbox
    Private chkEligibleLongSilentFT() As GUI.cmpCheckbox
    Private chkEligibleShortSilentFT() As GUI.cmpCheckbox
#End Region

    Private Sub CheckKeyPress(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim specificName As String = Constants.General.EMPTY_STRING
        If Not Me._IsLoaded Then Exit Sub

        ' The sender's runtime type name is compared with constants, so only a check box or text
        ' box yields a name; any other sender leaves specificName empty.
        If sender.GetType.Name = Constants.General.TYPE_CHECK_BOX Then
            specificName = CType(sender, GUI.cmpCheckbox).Name
        ElseIf sender.GetType.Name = Constants.General.TYPE_TEXT_BOX Then
            specificName = CType(sender, GUI.cmpTextbox).Name
        End If

        ' For controls whose names start with Constants.General.TEXT, e is cast to KeyEventArgs,
        ' and a Backspace press ends the call without recalculating.
        If specificName.StartsWith(Constants.General.TEXT) Then
            If CType(e, KeyEventArgs).KeyValue = Keys.Back Then
                Exit Sub
            End If
        End If

        Dim cellDecision As Decimal
        ' The row index is whatever follows the first underscore in the control's name; for
        ' example, a name ending in _3 selects row 3 of every array below.
        Dim currentIndex As Integer = Convert.ToInt16(specificName.Substring(specificName.IndexOf(Constants.General.UNDERSCORE_STRING) + 1))
        Dim netValue As Double = 0
        Dim mcsNetValue As Double = 0
        Dim stockRate As Double = 0

        ' The schedule box is usable only while its own check box or chkEligible is ticked.
        ' Unticking both clears it, and the blank-field check below then stops this call.
        If chkStockSelfSynSch(currentIndex).Checked Or chkEligible(currentIndex).Checked Then
            txtStockSynSch(currentIndex).Enabled = True
        Else
            txtStockSynSch(currentIndex).Text = Constants.General.EMPTY_STRING
            txtStockSynSch(currentIndex).Enabled = False
        End If

        ' Any of these five inputs equal to Constants.General.ONE ends the call and leaves all
        ' outputs unchanged.
        If (txtMarketValue(currentIndex).Text.Trim = Constants.General.ONE) Or _
            (mrgStockNetValue(currentIndex).Text.Trim = Constants.General.ONE) Or _
            (txtStockSynSch(currentIndex).Text.Trim = Constants.General.ONE) Or _
            (txtStockCurrentRate(currentIndex).Text.Trim = Constants.General.ONE) Or _
            (txtStockInStockNetValue(currentIndex).Text.Trim = Constants.General.ONE) Then Exit Sub


        ' All five fields must be non-blank, so later blocks can rely on them. txtStockPLeging and
        ' txtStockFakeTrade are not checked here; TryParse guards them in their own blocks
        ' instead.
        If (txtMarketValue(currentIndex).Text.Trim = Constants.General.EMPTY_STRING) Or _
            (mrgStockNetValue(currentIndex).Text.Trim = Constants.General.EMPTY_STRING) Or _
            (txtStockSynSch(currentIndex).Text.Trim = Constants.General.EMPTY_STRING) Or _
            (txtStockCurrentRate(currentIndex).Text.Trim = Constants.General.EMPTY_STRING) Or _
            (txtStockInStockNetValue(currentIndex).Text.Trim = Constants.General.EMPTY_STRING) Then Exit Sub


        ' stockRate is the market value converted to Double, and chkIsEligible is ticked, because
        ' the blank check above already ruled out an empty value. If the value does not parse,
        ' stockRate stays 0, but every later block also needs it to parse, so nothing else is
        ' recalculated.
        If Decimal.TryParse(txtMarketValue(currentIndex).Text.Trim, cellDecision) Then
            If txtMarketValue(currentIndex).Text.Trim = Constants.General.EMPTY_STRING Then
                stockRate = 0
            Else
                stockRate = txtMarketValue(currentIndex).Text.Trim
            End If

            If txtMarketValue(currentIndex).Text.Trim = Constants.General.EMPTY_STRING Then
                chkIsEligible(currentIndex).Checked = False
            Else
                chkIsEligible(currentIndex).Checked = True
            End If
        End If

        ' In-stock net value is (rate + txtStockSynSch) * margin when chkEligible is ticked, else
        ' margin * rate. For example, 100, 10 and 0.5 give 55. A margin of 0 or 100 leaves it as
        ' it is.
        If Decimal.TryParse(txtMarketValue(currentIndex).Text.Trim, cellDecision) And _
               Decimal.TryParse(mrgStockNetValue(currentIndex).Text.Trim, cellDecision) Then

            If (chkEligible(currentIndex).Checked = True) And (txtStockSynSch(currentIndex).Text.Trim <> Constants.General.EMPTY_STRING) Then

                If (mrgStockNetValue(currentIndex).Text <> Constants.General.EMPTY_STRING) AndAlso _
               (mrgStockNetValue(currentIndex).Text <> Constants.General.ZERO) AndAlso _
               (mrgStockNetValue(currentIndex).Text <> Constants.General.ONE_ZERO_ZERO) Then
                    txtStockInStockNetValue(currentIndex).Text = Constants.General.EMPTY_STRING
                    ' With late binding, Double plus text converts the text to a number and adds
                    ' it, so this is arithmetic rather than concatenation. The result is rounded
                    ' to two places and written back as text.
                    mcsNetValue = (stockRate + txtStockSynSch(currentIndex).Text) * mrgStockNetValue(currentIndex).Text
                    txtStockInStockNetValue(currentIndex).Text = Math.Round(mcsNetValue, 2)
                End If

            Else
                If (mrgStockNetValue(currentIndex).Text <> Constants.General.EMPTY_STRING) AndAlso _
                            (mrgStockNetValue(currentIndex).Text <> Constants.General.ZERO) AndAlso _
                            (mrgStockNetValue(currentIndex).Text <> Constants.General.ONE_ZERO_ZERO) Then
                    txtStockInStockNetValue(currentIndex).Text = Constants.General.EMPTY_STRING
                    mcsNetValue = mrgStockNetValue(currentIndex).Text * stockRate
                    txtStockInStockNetValue(currentIndex).Text = Math.Round(mcsNetValue, 2)
                End If
            End If
        End If

        ' Cash is rebuilt on each call. It is (rate + schedule) * current rate when
        ' chkStockSelfSynSch is ticked and a schedule is given, and current rate * rate otherwise.
        ' For example, 100, 10 and 2 give 220, or 200 without the schedule.
        If Decimal.TryParse(txtMarketValue(currentIndex).Text.Trim, cellDecision) And _
                    Decimal.TryParse(txtStockCurrentRate(currentIndex).Text.Trim, cellDecision) Then

            If (chkStockSelfSynSch(currentIndex).Checked = True) And _
               (txtStockSynSch(currentIndex).Text.Trim <> Constants.General.EMPTY_STRING) Then

                If (txtStockCurrentRate(currentIndex).Text <> Constants.General.EMPTY_STRING) And (txtStockSynSch(currentIndex).Text.Trim <> Constants.General.EMPTY_STRING) Then
                    txtCash(currentIndex).Text = Constants.General.EMPTY_STRING
                    netValue = (stockRate + txtStockSynSch(currentIndex).Text.Trim) * txtStockCurrentRate(currentIndex).Text
                    txtCash(currentIndex).Text = Math.Round(netValue, 2)
                End If
            Else
                If txtStockCurrentRate(currentIndex).Text.Trim <> Constants.General.EMPTY_STRING Then
                    txtCash(currentIndex).Text = Constants.General.EMPTY_STRING
                    netValue = txtStockCurrentRate(currentIndex).Text * stockRate
                    txtCash(currentIndex).Text = Math.Round(netValue, 2)
                End If
            End If


        End If

        ' The pledge and fake-trade blocks add to the cash just computed, so they must stay after
        ' it. For example, cash 200, pledge 5 and current rate 2 give 210. An empty pledge box
        ' fails TryParse and skips the block.
        If Decimal.TryParse(txtMarketValue(currentIndex).Text.Trim, cellDecision) And _
                  Decimal.TryParse(txtStockPLeging(currentIndex).Text.Trim, cellDecision) And _
                  Decimal.TryParse(txtStockCurrentRate(currentIndex).Text.Trim, cellDecision) Then

            If (chkStockPLeging(currentIndex).Checked = True) And (txtStockPLeging(currentIndex).Text.Trim <> Constants.General.EMPTY_STRING) Then

                If (txtStockPLeging(currentIndex).Text <> Constants.General.EMPTY_STRING) AndAlso _
                    (txtCash(currentIndex).Text <> Constants.General.EMPTY_STRING) Then
                    netValue = txtStockPLeging(currentIndex).Text.Trim
                    txtCash(currentIndex).Text = Math.Round(((txtCash(currentIndex).Text.Trim) + (Math.Round(netValue, 2) * txtStockCurrentRate(currentIndex).Text)), 2)
                End If

            End If
        End If

        ' Follows the pattern of the pledge block, gated by chkEligibleShortSilentFT and using the
        ' fake-trade amount. Both additions can apply in one call.
        If Decimal.TryParse(txtMarketValue(currentIndex).Text.Trim, cellDecision) And _
           Decimal.TryParse(txtStockFakeTrade(currentIndex).Text.Trim, cellDecision) And _
           Decimal.TryParse(txtStockCurrentRate(currentIndex).Text.Trim, cellDecision) Then

            If (chkEligibleShortSilentFT(currentIndex).Checked = True) And (txtStockFakeTrade(currentIndex).Text.Trim <> Constants.General.EMPTY_STRING) Then

                If (txtStockFakeTrade(currentIndex).Text <> Constants.General.EMPTY_STRING) AndAlso _
                    (txtCash(currentIndex).Text <> Constants.General.EMPTY_STRING) Then
                    netValue = txtStockFakeTrade(currentIndex).Text.Trim
                    txtCash(currentIndex).Text = Math.Round(((txtCash(currentIndex).Text.Trim) + (Math.Round(netValue, 2) * txtStockCurrentRate(currentIndex).Text)), 2)
                End If
            End If
        End If

        ' These two blocks add to the in-stock net value instead of cash, multiplying by the
        ' margin. For example, 55, pledge 5 and margin 0.5 give 57.5. When the margin equals
        ' Constants.General.ZERO or ONE_ZERO_ZERO, the value was not rebuilt above, so the
        ' addition applies to whatever the box already holds.
        If Decimal.TryParse(txtMarketValue(currentIndex).Text.Trim, cellDecision) And _
           Decimal.TryParse(txtStockPLeging(currentIndex).Text.Trim, cellDecision) And _
           Decimal.TryParse(mrgStockNetValue(currentIndex).Text.Trim, cellDecision) Then

            If (chkEligibleLongSilentFT(currentIndex).Checked = True) And (txtStockPLeging(currentIndex).Text.Trim <> Constants.General.EMPTY_STRING) Then

                If (txtStockPLeging(currentIndex).Text <> Constants.General.EMPTY_STRING) AndAlso _
                    (txtStockInStockNetValue(currentIndex).Text <> Constants.General.EMPTY_STRING) Then
                    netValue = txtStockPLeging(currentIndex).Text
                    If (mrgStockNetValue(currentIndex).Text <> Constants.General.EMPTY_STRING) Then
                        txtStockInStockNetValue(currentIndex).Text = Math.Round(((txtStockInStockNetValue(currentIndex).Text.Trim) + (Math.Round(netValue, 2) * mrgStockNetValue(currentIndex).Text)), 2)
                    End If
                End If
            End If
        End If

        If Decimal.TryParse(txtMarketValue(currentIndex).Text.Trim, cellDecision) And _
           Decimal.TryParse(txtStockFakeTrade(currentIndex).Text.Trim, cellDecision) And _
           Decimal.TryParse(mrgStockNetValue(currentIndex).Text.Trim, cellDecision) Then

            ' Uses the fake-trade amount, gated by chkEligibleSellSilentPledge. It runs after the
            ' pledge addition, so both contributions accumulate in the same box.
            If (chkEligibleSellSilentPledge(currentIndex).Checked = True) And (txtStockFakeTrade(currentIndex).Text.Trim <> Constants.General.EMPTY_STRING) Then

                If (txtStockFakeTrade(currentIndex).Text <> Constants.General.EMPTY_STRING) AndAlso _
                    (txtStockInStockNetValue(currentIndex).Text <> Constants.General.EMPTY_STRING) Then
                    netValue = txtStockFakeTrade(currentIndex).Text
                    If (mrgStockNetValue(currentIndex).Text <> Constants.General.EMPTY_STRING) Then
                        txtStockInStockNetValue(currentIndex).Text = Math.Round(((txtStockInStockNetValue(currentIndex).Text.Trim) + (Math.Round(netValue, 2) * mrgStockNetValue(currentIndex).Text)), 2)
                    End If
                End If

            End If
        End If
    End Sub

End Class
