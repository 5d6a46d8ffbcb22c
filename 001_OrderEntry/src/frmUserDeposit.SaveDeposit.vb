' Validates the user-deposit form, packs its entries into two parallel arrays of field names and
' values, sends them to the server and reports the outcome. Checks run first and any failure shows
' a message and returns before anything is sent. A header row is read from the Q-suffixed controls
' at index 0. When both the category and the exchange combos have a selection past index 0, one
' more row is added for each displayList entry. The click handler reads form-level state
' (userRights, userDepositCount, isUserDepositAdded, addedUserDepositLevel,
' showingUserDepositIndex, displayList, equityCategory, commodityCategory), and on a success flag
' it raises ConsurnedUser and closes the form.
Imports Constants
Imports GetDataForStocks
Imports ContractSelector
Imports CommonDialog
Imports Infrastructure.Utilities

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Every row takes a block of 32 slots in both arrays, and a value is paired with its name only
    ''' by sharing the same index. Each name gets its row number appended, so the names stay unique,
    ''' for example f_Id plus "0" for the header row and f_Id plus "1" for the first appended row.
    ''' Three trailer pairs (row count, login id, back-office id) follow the last row.
    ''' </summary>
    Private Sub Save_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim lv_dataFiledName() As String
        Dim lv_dataVal() As String
        Dim lv_recordIndex As Integer = 0
        Dim lv_rowCount As Integer
        Dim lv_backOfficeId As String = MessageConstants.EMPTY
        Dim lv_parameterUserDeposit As Integer
        Dim lv_performActivity As String
        ' Row blocks are placed at lv_userDepositCount * 30 + txt_k, with txt_k growing by 2 for
        ' each row, so the real stride between blocks is 32, not 30.
        Dim lv_colCount As Integer = 30
        Dim lv_index As Integer
        Dim lv_tokens1() As String
        Dim lv_tokens2() As String
        Dim lv_responseString As String = MessageConstants.EMPTY
        Dim lv_row As String
        ' Stays 0 for the whole method, so every Q-suffixed control array is read at index 0 only.
        Dim lv_currentIndex As Integer = 0
        Dim lv_userDepositCount As Integer = 0
        Dim lv_i As Integer = 0
        Dim lv_k As Integer = 0
        Dim lv_length As Integer
        Dim lv_length2 As Integer
        ' A blank or all-space back-office id on the sub-user stops the save at once.
        If GetSubUserBean.SubUserBackOfficeId.Trim().Length = 0 Then
            MyMessage.Show(MessageConstants.ENTER_BACK_OFFICE_ID, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
            Exit Sub
        End If
        ' In add mode the form must hold at least one non-blank text box. Only direct children of
        ' the form are visited, so text boxes inside containers are not counted.
        If userRights = Constants.General.ADD_MODE Then
            For Each item As Control In Me.Controls
                ' The full type name is compared as a string, so a control whose type is derived
                ' from TextBox does not match and is skipped.
                If (item.GetType.ToString() = Constants.General.TYPE_TEXT_BOX) Then
                    lv_i += 1
                    If (item.Text.Trim = MessageConstants.EMPTY) Then
                        lv_k += 1
                    End If
                End If
            Next

            ' lv_i counts text boxes and lv_k counts blank ones. Equal counts mean all are blank,
            ' and this also holds when no text box is found (0 = 0).
            If lv_i = lv_k Then
                MyMessage.Show(MessageConstants.ENTER_KEY_VALUE, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
                Exit Sub
            End If
        End If
        ' Each term measures the integer part: the text before the first dot, the whole text when
        ' there is no dot, or nothing when it is empty. Twelve or more digits are rejected, so
        ' "123456789012.5" fails (12 digits) and "12345.67" passes (5). The MtM factor and Amount1
        ' boxes are limited instead to 5 characters in total, dot included. Or does not
        ' short-circuit, so every listed control must exist at index 0.
        If (DirectCast(txtOtherDepositsQ(lv_currentIndex), TextBox).Text.Substring(0, IIf(DirectCast(txtOtherDepositsQ(lv_currentIndex), TextBox).Text.IndexOf(
                            MessageConstants.DOT) = -1, IIf(DirectCast(txtOtherDepositsQ(lv_currentIndex), TextBox).Text = MessageConstants.EMPTY _
                            , 0, DirectCast(txtOtherDepositsQ(lv_currentIndex), TextBox).Text.Length), DirectCast(txtOtherDepositsQ(lv_currentIndex), TextBox).Text.IndexOf(
                            MessageConstants.DOT))).Length >= 12 _
            Or DirectCast(txtNonCashComponentQ(lv_currentIndex), TextBox).Text.Substring(0, IIf(DirectCast(txtNonCashComponentQ(lv_currentIndex), TextBox).Text.IndexOf(
                            MessageConstants.DOT) = -1, IIf(DirectCast(txtNonCashComponentQ(lv_currentIndex), TextBox).Text = MessageConstants.EMPTY _
                            , 0, DirectCast(txtNonCashComponentQ(lv_currentIndex), TextBox).Text.Length), DirectCast(txtNonCashComponentQ(lv_currentIndex), TextBox).Text.IndexOf(
                            MessageConstants.DOT))).Length >= 12 _
            Or DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Substring(0, IIf(DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.IndexOf(
                            MessageConstants.DOT) = -1, IIf(DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text = MessageConstants.EMPTY _
                            , 0, DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Length), DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.IndexOf(
                            MessageConstants.DOT))).Length >= 12 _
         Or DirectCast(txtMtMfactorQ(lv_currentIndex), TextBox).Text.Length > 5 _
         Or DirectCast(txtAdhocDepositQ(lv_currentIndex), TextBox).Text.Substring(0, IIf(DirectCast(txtAdhocDepositQ(lv_currentIndex), TextBox).Text.IndexOf(
        MessageConstants.DOT) = -1, IIf(DirectCast(txtAdhocDepositQ(lv_currentIndex), TextBox).Text = MessageConstants.EMPTY _
        , 0, DirectCast(txtAdhocDepositQ(lv_currentIndex), TextBox).Text.Length), DirectCast(txtAdhocDepositQ(lv_currentIndex), TextBox).Text.IndexOf(
        MessageConstants.DOT))).Length >= 12 _
        Or DirectCast(txtAmount1Q(lv_currentIndex), TextBox).Text.Length > 5 _
         Or DirectCast(txtValidTillQ(lv_currentIndex), TextBox).Text.Substring(0, IIf(DirectCast(txtValidTillQ(lv_currentIndex), TextBox).Text.IndexOf(
            MessageConstants.DOT) = -1, IIf(DirectCast(txtValidTillQ(lv_currentIndex), TextBox).Text = MessageConstants.EMPTY _
            , 0, DirectCast(txtValidTillQ(lv_currentIndex), TextBox).Text.Length), DirectCast(txtValidTillQ(lv_currentIndex), TextBox).Text.IndexOf(
            MessageConstants.DOT))).Length >= 12 _
         Or DirectCast(txtSymbolQ(lv_currentIndex), TextBox).Text.Substring(0, IIf(DirectCast(txtSymbolQ(lv_currentIndex), TextBox).Text.IndexOf(
            MessageConstants.DOT) = -1, IIf(DirectCast(txtSymbolQ(lv_currentIndex), TextBox).Text = MessageConstants.EMPTY _
            , 0, DirectCast(txtSymbolQ(lv_currentIndex), TextBox).Text.Length), DirectCast(txtSymbolQ(lv_currentIndex), TextBox).Text.IndexOf(
            MessageConstants.DOT))).Length >= 12) Then
            MyMessage.Show(MessageConstants.INVALID_VALUE, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
            Exit Sub
        End If

        ' Trimmed text equal to NULLABLE_STRING is rejected in any of these seven boxes. The
        ' symbol box is not part of this check.
        If (DirectCast(txtOtherDepositsQ(lv_currentIndex), TextBox).Text.Trim = NULLABLE_STRING _
           Or DirectCast(txtNonCashComponentQ(lv_currentIndex), TextBox).Text.Trim = NULLABLE_STRING _
           Or DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Trim = NULLABLE_STRING _
           Or DirectCast(txtMtMfactorQ(lv_currentIndex), TextBox).Text.Trim = NULLABLE_STRING _
           Or DirectCast(txtAdhocDepositQ(lv_currentIndex), TextBox).Text.Trim = NULLABLE_STRING _
           Or DirectCast(txtAmount1Q(lv_currentIndex), TextBox).Text.Trim = NULLABLE_STRING _
           Or DirectCast(txtValidTillQ(lv_currentIndex), TextBox).Text.Trim = NULLABLE_STRING) Then
            MyMessage.Show(MessageConstants.NULLABLE_FIELD, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
            Exit Sub
        End If
        ' A lone dot passes the digit-count check above, since its integer part is empty, so it is
        ' rejected separately here.
        If (DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Trim = MessageConstants.DOT _
           Or DirectCast(txtMtMfactorQ(lv_currentIndex), TextBox).Text.Trim = MessageConstants.DOT _
           Or DirectCast(txtAdhocDepositQ(lv_currentIndex), TextBox).Text.Trim = MessageConstants.DOT _
           Or DirectCast(txtAmount1Q(lv_currentIndex), TextBox).Text.Trim = MessageConstants.DOT _
           Or DirectCast(txtValidTillQ(lv_currentIndex), TextBox).Text.Trim = MessageConstants.DOT) Then
            MyMessage.Show(MessageConstants.INVALID_VALUE, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
            Exit Sub
        End If
        ' With the MtM factor box ticked, Amount1 and Amount2 must be both filled or both blank.
        If (DirectCast(chkIsMtMfactorEnabledQ(lv_currentIndex), CheckBox).Checked) Then
            ' Both controls missing means the pair cannot be entered at all, which gets the same
            ' message.
            If (Not (txtAmount1Q(lv_currentIndex) Is Nothing And txtAmount2Q(lv_currentIndex) Is Nothing)) Then
                If (DirectCast(txtAmount1Q(lv_currentIndex), TextBox).Text.Trim <> MessageConstants.EMPTY Or DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Trim <> MessageConstants.EMPTY) Then
                    ' Exactly one of the two is filled. Focus moves to the blank one so the user
                    ' can complete the pair.
                    If (DirectCast(txtAmount1Q(lv_currentIndex), TextBox).Text.Trim = MessageConstants.EMPTY And DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Trim <> MessageConstants.EMPTY Or DirectCast(txtAmount1Q(lv_currentIndex), TextBox).Text.Trim <> MessageConstants.EMPTY And DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Trim = MessageConstants.EMPTY) Then
                        MyMessage.Show(MessageConstants.ENTER_BOTH_FIELDS, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
                        If (DirectCast(txtAmount1Q(lv_currentIndex), TextBox).Text.Trim = MessageConstants.EMPTY) Then
                            DirectCast(txtAmount1Q(lv_currentIndex), Control).Focus()
                        End If
                        If (DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Trim = MessageConstants.EMPTY) Then
                            DirectCast(txtAmount2Q(lv_currentIndex), Control).Focus()
                        End If
                        Exit Sub
                    ElseIf (DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Trim = MessageConstants.EMPTY AndAlso Not (DirectCast(txtAmount1Q(lv_currentIndex), TextBox).Text.Trim = 0)) Then
                        MyMessage.Show(MessageConstants.ENTER_BOTH_FIELDS, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
                        If (DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Trim = MessageConstants.EMPTY) Then
                            DirectCast(txtAmount2Q(lv_currentIndex), Control).Focus()
                        End If
                        Exit Sub
                    End If
                End If
            Else
                MyMessage.Show(MessageConstants.ENTER_BOTH_FIELDS, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
                Exit Sub
            End If
        End If
        ' Add mode uses the selected sub-user id. Edit mode replaces it with the user id held in
        ' the first data row of UserIDTextBox.
        lv_backOfficeId = GetSubUserBean.SubSelectedUserID

        If (Not (userRights = Constants.General.ADD_MODE)) Then
            ' The number of records past the data-start offset, used only to size the arrays
            ' below.
            lv_recordIndex = UserIDTextBox.numberOfRecords() - Constants.General.ROW_DATA_START - 1
            lv_backOfficeId = UserIDTextBox.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserDepositBean.f_UsId)
        End If

        ' Takes the larger of the known deposit count and the record count.
        If userDepositCount > lv_recordIndex Then
            lv_rowCount = userDepositCount
        Else
            lv_rowCount = lv_recordIndex
        End If

        ' Deposit level is level * 10 plus the shown index. For example, added level 3 with
        ' showing index 2 gives 32; not added with showing index 4 gives 14; neither gives 0.
        If (isUserDepositAdded) Then
            lv_parameterUserDeposit = addedUserDepositLevel * 10
        ElseIf (showingUserDepositIndex > 0) Then
            lv_parameterUserDeposit = 10
        End If

        If (showingUserDepositIndex > 0) Then
            lv_parameterUserDeposit = lv_parameterUserDeposit + showingUserDepositIndex
        End If

        ' The result of LogTypes.GetInfo on the selected list box is stored as the order type of
        ' every row.
        lv_performActivity = LogTypes.GetInfo(SelectedItemsListBox)

        ' New String(n) {} gives n + 1 elements, so a row count of 2 gives upper bound 66 and 67
        ' slots. Appended rows resize the arrays again later.
        lv_dataFiledName = New String(lv_colCount * lv_rowCount + 6) {}
        lv_dataVal = New String(lv_colCount * lv_rowCount + 6) {}
        lv_index = 0
        ' lv_row is a String, so this stores "0", and the row number is joined onto each field
        ' name as text.
        lv_row = 0
        ' The level computed above is dropped here. The header row writes a literal 0 as its
        ' level, and each appended row computes its own level inside the loop.
        lv_parameterUserDeposit = 0
        ' Header row names occupy slots 0 to 31. Value slots that nothing writes, such as 0, 9 to
        ' 16 and 21 to 24, stay Nothing.
        lv_dataFiledName(lv_index + 0) = Constants.UserDepositBean.f_Id & lv_row
        lv_dataFiledName(lv_index + 1) = Constants.UserDepositBean.f_UsId & lv_row
        lv_dataFiledName(lv_index + 2) = Constants.UserDepositBean.f_DepositLevel & lv_row
        lv_dataFiledName(lv_index + 3) = Constants.UserDepositBean.f_OrderType & lv_row
        lv_dataFiledName(lv_index + 4) = Constants.UserDepositBean.f_Category & lv_row
        lv_dataFiledName(lv_index + 5) = Constants.UserDepositBean.f_Exchange & lv_row
        lv_dataFiledName(lv_index + 6) = Constants.UserDepositBean.f_Market & lv_row
        lv_dataFiledName(lv_index + 7) = Constants.UserDepositBean.f_Segment & lv_row
        lv_dataFiledName(lv_index + 8) = Constants.UserDepositBean.f_Deposit & lv_row
        lv_dataFiledName(lv_index + 9) = Constants.UserDepositBean.f_Field1 & lv_row
        lv_dataFiledName(lv_index + 10) = Constants.UserDepositBean.f_Field2 & lv_row
        lv_dataFiledName(lv_index + 11) = Constants.UserDepositBean.f_Field3 & lv_row
        lv_dataFiledName(lv_index + 12) = Constants.UserDepositBean.f_Field4 & lv_row
        lv_dataFiledName(lv_index + 13) = Constants.UserDepositBean.f_CreatedBy & lv_row
        lv_dataFiledName(lv_index + 14) = Constants.UserDepositBean.f_CreatedAt & lv_row
        lv_dataFiledName(lv_index + 15) = Constants.UserDepositBean.f_LastUpdatedBy & lv_row
        lv_dataFiledName(lv_index + 16) = Constants.UserDepositBean.f_LastUpdatedAt & lv_row
        lv_dataFiledName(lv_index + 17) = Constants.UserDepositBean.f_RowState & lv_row
        lv_dataFiledName(lv_index + 18) = Constants.UserDepositBean.f_Amount1 & lv_row
        lv_dataFiledName(lv_index + 19) = Constants.UserDepositBean.f_Amount2 & lv_row
        lv_dataFiledName(lv_index + 20) = Constants.UserDepositBean.f_AdhocDeposit & lv_row
        lv_dataFiledName(lv_index + 21) = Constants.UserDepositBean.f_BankTransferAmount & lv_row
        lv_dataFiledName(lv_index + 22) = Constants.UserDepositBean.f_LedgerAmount & lv_row
        lv_dataFiledName(lv_index + 23) = Constants.UserDepositBean.f_NonCashComponent & lv_row
        lv_dataFiledName(lv_index + 24) = Constants.UserDepositBean.f_Amount3 & lv_row
        lv_dataFiledName(lv_index + 25) = Constants.UserDepositBean.f_MarkToMarketFactor & lv_row
        lv_dataFiledName(lv_index + 26) = Constants.UserDepositBean.f_ValidTill & lv_row
        lv_dataFiledName(lv_index + 27) = Constants.UserDepositBean.f_Field5 & lv_row
        lv_dataFiledName(lv_index + 28) = Constants.UserDepositBean.f_Field6 & lv_row
        lv_dataFiledName(lv_index + 29) = Constants.UserDepositBean.f_Field7 & lv_row
        lv_dataFiledName(lv_index + 30) = Constants.UserDepositBean.f_ManualCollateral & lv_row
        lv_dataFiledName(lv_index + 31) = Constants.UserDepositBean.f_OtherDeposits & lv_row

        ' The header row carries the back-office id, level 0 and the order type. Category,
        ' exchange, market and segment are not set for it.
        lv_dataVal(lv_index + 1) = lv_backOfficeId
        lv_dataVal(lv_index + 2) = 0
        lv_dataVal(lv_index + 3) = lv_performActivity

        If (txtSymbolQ(lv_currentIndex) IsNot Nothing) Then
            ' Val reads the leading numeric part of the text, so "12abc" gives 12 and "" gives 0.
            ' The result is rounded to 2 decimals, for example 12.347 to 12.35, then scaled by
            ' AMOUNT_FACTOR and stored as text.
            lv_dataVal(lv_index + 8) = Math.Round(Val(DirectCast(txtSymbolQ(lv_currentIndex), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR
        End If
        If (txtAmount2Q(lv_currentIndex) IsNot Nothing) Then
            lv_dataVal(lv_index + 18) = Math.Round(Val(DirectCast(txtAmount2Q(lv_currentIndex), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR
        End If
        If (txtAmount1Q(lv_currentIndex) IsNot Nothing) Then
            ' Unlike the other amounts, Amount1 is scaled without rounding.
            lv_dataVal(lv_index + 19) = Val(DirectCast(txtAmount1Q(lv_currentIndex), TextBox).Text.Trim) * Constants.General.AMOUNT_FACTOR
        End If
        If (txtAdhocDepositQ(lv_currentIndex) IsNot Nothing) Then
            lv_dataVal(lv_index + 20) = Math.Round(Val(DirectCast(txtAdhocDepositQ(lv_currentIndex), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR
        End If
        If (txtMtMfactorQ(lv_currentIndex) IsNot Nothing) Then
            ' Untrimmed text is tested here, so only a truly empty box sends -1. A box holding
            ' only spaces passes Val and sends 0.
            If (DirectCast(txtMtMfactorQ(lv_currentIndex), TextBox).Text = MessageConstants.EMPTY) Then
                lv_dataVal(lv_index + 25) = -1
            Else
                lv_dataVal(lv_index + 25) = Val(DirectCast(txtMtMfactorQ(lv_currentIndex), TextBox).Text.Trim) * Constants.General.AMOUNT_FACTOR
            End If
        End If
        ' The valid-till value goes into slot 27, which pairs with the f_Field5 name. CDec fixes
        ' the numeric type before it is turned into text.
        If (txtValidTillQ(lv_currentIndex) IsNot Nothing) Then
            If (DirectCast(txtValidTillQ(lv_currentIndex), TextBox).Text = MessageConstants.EMPTY) Then
                lv_dataVal(lv_index + 27) = -1
            Else
                lv_dataVal(lv_index + 27) = CDec(Math.Round(Val(DirectCast(txtValidTillQ(lv_currentIndex), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR)
            End If
        End If

        ' Slot 28 is a bit set: 1 for manual collateral, plus 2 for position factor, plus 4 for
        ' spread factor. Manual collateral with spread factor gives 5, and position factor alone
        ' gives 2. The manual collateral box must be read first, because it sets the base that the
        ' others add to.
        If Not (chkManualCollateralQ(lv_currentIndex) Is Nothing) Then
            If (DirectCast(chkManualCollateralQ(lv_currentIndex), CheckBox).Checked) Then
                lv_dataVal(lv_index + 28) = 1
            Else
                lv_dataVal(lv_index + 28) = 0
            End If
        End If
        If Not (chkOtherDepositsQ(lv_currentIndex) Is Nothing) Then
            If (DirectCast(chkOtherDepositsQ(lv_currentIndex), CheckBox).Checked) Then
                lv_dataVal(lv_index + 29) = 1
            Else
                lv_dataVal(lv_index + 29) = 0
            End If
        End If
        If Not (chkIsPositionFactorEnabledQ(lv_currentIndex) Is Nothing) Then
            If (DirectCast(chkIsPositionFactorEnabledQ(lv_currentIndex), CheckBox).Checked) Then
                lv_dataVal(lv_index + 28) = Val(lv_dataVal(lv_index + 28)) + 2
            End If
        End If
        If Not (chkIsSpreadFactorEnabledQ(lv_currentIndex) Is Nothing) Then
            If (DirectCast(chkIsSpreadFactorEnabledQ(lv_currentIndex), CheckBox).Checked) Then
                lv_dataVal(lv_index + 28) = Val(lv_dataVal(lv_index + 28)) + 4
            End If
        End If
        ' When all three controls exist and none is ticked, slot 28 is forced to 0.
        If Not (chkManualCollateralQ(lv_currentIndex) Is Nothing) AndAlso Not (chkIsPositionFactorEnabledQ(lv_currentIndex) Is Nothing) AndAlso Not (chkIsSpreadFactorEnabledQ(lv_currentIndex) Is Nothing) Then
            If (Not DirectCast(chkManualCollateralQ(lv_currentIndex), CheckBox).Checked AndAlso Not DirectCast(chkIsPositionFactorEnabledQ(lv_currentIndex), CheckBox).Checked AndAlso Not DirectCast(chkIsSpreadFactorEnabledQ(lv_currentIndex), CheckBox).Checked) Then
                lv_dataVal(lv_index + 28) = 0
            End If
        End If

        ' Slot 29 is a bit set in the same way: 1 for other deposits, plus 2 for collateral
        ' mandatory, plus 4 for equity collateral. Mandatory plus equity without other deposits
        ' gives 6.
        If Not (chkIsCollateralMandatoryQ(lv_currentIndex) Is Nothing) Then
            If (DirectCast(chkIsCollateralMandatoryQ(lv_currentIndex), CheckBox).Checked) Then
                lv_dataVal(lv_index + 29) = Val(lv_dataVal(lv_index + 29)) + 2
            End If
        End If
        If Not (chkIsEquityCollateralQ(lv_currentIndex) Is Nothing) Then
            If (DirectCast(chkIsEquityCollateralQ(lv_currentIndex), CheckBox).Checked) Then
                lv_dataVal(lv_index + 29) = Val(lv_dataVal(lv_index + 29)) + 4
            End If
        End If
        ' When all three controls exist and none is ticked, slot 29 is forced to 0.
        If Not (chkOtherDepositsQ(lv_currentIndex) Is Nothing) AndAlso Not (chkIsCollateralMandatoryQ(lv_currentIndex) Is Nothing) AndAlso Not (chkIsEquityCollateralQ(lv_currentIndex) Is Nothing) Then
            If (Not DirectCast(chkOtherDepositsQ(lv_currentIndex), CheckBox).Checked AndAlso Not DirectCast(chkIsCollateralMandatoryQ(lv_currentIndex), CheckBox).Checked AndAlso Not DirectCast(chkIsEquityCollateralQ(lv_currentIndex), CheckBox).Checked) Then
                lv_dataVal(lv_index + 29) = 0
            End If
        End If
        ' Slot 30 pairs with the f_ManualCollateral name and slot 31 with f_OtherDeposits. The
        ' name slot 23 for the non-cash component gets no value.
        If Not (txtNonCashComponentQ(lv_currentIndex) Is Nothing) Then
            lv_dataVal(lv_index + 30) = Math.Round(Val(DirectCast(txtNonCashComponentQ(lv_currentIndex), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR
        End If
        If Not (txtOtherDepositsQ(lv_currentIndex) Is Nothing) Then
            lv_dataVal(lv_index + 31) = Math.Round(Val(DirectCast(txtOtherDepositsQ(lv_currentIndex), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR
        End If
        ' A ticked MtM box sets slot 17 to 1. Otherwise slot 17 stays Nothing.
        If (DirectCast(chkIsMtMfactorEnabledQ(lv_currentIndex), CheckBox).Checked) Then
            lv_dataVal(lv_index + 17) = 1
        End If
        ' Counts the header row. The appended rows are added after the loop, so 3 display rows
        ' give a total of 4.
        lv_rowCount = 1
        ' Extra rows are built only when both combos have a selection past index 0. Otherwise only
        ' the header row and the trailer are sent.
        If ((cmbCategory.SelectedIndex > 0) And (cmbExchange.SelectedIndex > 0)) Then
            Dim txt_k As Integer
            txt_k = 2
            ' i indexes the per-row control arrays (txtSymbol, txtAmount2 and the rest), one set
            ' for each displayList entry.
            For i As Integer = 0 To displayList.Length - 1
                lv_userDepositCount = i + 1
                ' For i = 0, 1 * 30 + 2 = 32. For i = 1, 2 * 30 + 4 = 64. Each row therefore
                ' starts right after the 32 slots of the row before it.
                lv_index = (lv_userDepositCount * lv_colCount + txt_k)
                lv_row = lv_userDepositCount
                If (isUserDepositAdded) Then
                    lv_parameterUserDeposit = addedUserDepositLevel * 10
                ElseIf (showingUserDepositIndex > 0) Then
                    lv_parameterUserDeposit = 10
                End If

                If (showingUserDepositIndex > 0) Then
                    lv_parameterUserDeposit = lv_parameterUserDeposit + showingUserDepositIndex
                End If

                ' ReDim Preserve sets the upper bound to exactly lv_index + 32. This shrinks an
                ' array that the first sizing made larger, and after the last row the arrays end
                ' at that row's slot 32.
                ReDim Preserve lv_dataFiledName(lv_index + 29 + 3)
                ReDim Preserve lv_dataVal(lv_index + 29 + 3)

                lv_dataFiledName(lv_index + 0) = Constants.UserDepositBean.f_Id & lv_row
                lv_dataFiledName(lv_index + 1) = Constants.UserDepositBean.f_UsId & lv_row
                lv_dataFiledName(lv_index + 2) = Constants.UserDepositBean.f_DepositLevel & lv_row
                lv_dataFiledName(lv_index + 3) = Constants.UserDepositBean.f_OrderType & lv_row
                lv_dataFiledName(lv_index + 4) = Constants.UserDepositBean.f_Category & lv_row
                lv_dataFiledName(lv_index + 5) = Constants.UserDepositBean.f_Exchange & lv_row
                lv_dataFiledName(lv_index + 6) = Constants.UserDepositBean.f_Market & lv_row
                lv_dataFiledName(lv_index + 7) = Constants.UserDepositBean.f_Segment & lv_row
                lv_dataFiledName(lv_index + 8) = Constants.UserDepositBean.f_Deposit & lv_row
                lv_dataFiledName(lv_index + 9) = Constants.UserDepositBean.f_Field1 & lv_row
                lv_dataFiledName(lv_index + 10) = Constants.UserDepositBean.f_Field2 & lv_row
                lv_dataFiledName(lv_index + 11) = Constants.UserDepositBean.f_Field3 & lv_row
                lv_dataFiledName(lv_index + 12) = Constants.UserDepositBean.f_Field4 & lv_row
                lv_dataFiledName(lv_index + 13) = Constants.UserDepositBean.f_CreatedBy & lv_row
                lv_dataFiledName(lv_index + 14) = Constants.UserDepositBean.f_CreatedAt & lv_row
                lv_dataFiledName(lv_index + 15) = Constants.UserDepositBean.f_LastUpdatedBy & lv_row
                lv_dataFiledName(lv_index + 16) = Constants.UserDepositBean.f_LastUpdatedAt & lv_row
                lv_dataFiledName(lv_index + 17) = Constants.UserDepositBean.f_RowState & lv_row
                lv_dataFiledName(lv_index + 18) = Constants.UserDepositBean.f_Amount1 & lv_row
                lv_dataFiledName(lv_index + 19) = Constants.UserDepositBean.f_Amount2 & lv_row
                lv_dataFiledName(lv_index + 20) = Constants.UserDepositBean.f_AdhocDeposit & lv_row
                lv_dataFiledName(lv_index + 21) = Constants.UserDepositBean.f_BankTransferAmount & lv_row
                lv_dataFiledName(lv_index + 22) = Constants.UserDepositBean.f_LedgerAmount & lv_row
                lv_dataFiledName(lv_index + 23) = Constants.UserDepositBean.f_NonCashComponent & lv_row
                lv_dataFiledName(lv_index + 24) = Constants.UserDepositBean.f_Amount3 & lv_row
                lv_dataFiledName(lv_index + 25) = Constants.UserDepositBean.f_MarkToMarketFactor & lv_row
                lv_dataFiledName(lv_index + 26) = Constants.UserDepositBean.f_ValidTill & lv_row
                lv_dataFiledName(lv_index + 27) = Constants.UserDepositBean.f_Field5 & lv_row
                lv_dataFiledName(lv_index + 28) = Constants.UserDepositBean.f_Field6 & lv_row
                lv_dataFiledName(lv_index + 29) = Constants.UserDepositBean.f_Field7 & lv_row
                lv_dataFiledName(lv_index + 30) = Constants.UserDepositBean.f_ManualCollateral & lv_row
                lv_dataFiledName(lv_index + 31) = Constants.UserDepositBean.f_OtherDeposits & lv_row

                lv_dataVal(lv_index + 1) = lv_backOfficeId
                ' Appended rows carry the computed level, unlike the header row, which carries 0.
                lv_dataVal(lv_index + 2) = lv_parameterUserDeposit
                lv_dataVal(lv_index + 3) = lv_performActivity

                If (txtSymbol(i) IsNot Nothing) Then
                    ' The symbol box's Tag must be a pipe-separated string with at least four
                    ' tokens: category code, exchange, market and segment. Fewer tokens make the
                    ' indexing below throw.
                    lv_tokens1 = CStr(DirectCast(txtSymbol(i), Control).Tag).Split("|"c)
                    ' The & operator joins the two digits into the text 77. When the level equals
                    ' that, the category slot is left unset while exchange, market and segment are
                    ' still copied.
                    If (Not (lv_parameterUserDeposit = (7 & 7))) Then
                        ' Category choice works as follows. With no exchange and no market, token
                        ' 0 is used as is. ZALVITRO, NSE or USE give the equity category unless the
                        ' market is commodities. Any other exchange gives the commodity category
                        ' unless the market is non-empty and not commodities.
                        If (lv_tokens1(1) = MessageConstants.EMPTY And lv_tokens1(2) = MessageConstants.EMPTY) Then
                            lv_dataVal(lv_index + 4) = lv_tokens1(0)
                        ElseIf (lv_tokens1(1) = Constants.General.EX_ZALVITRO_VALUE Or lv_tokens1(1) = Constants.General.EX_NSE_VALUE Or lv_tokens1(1) = Constants.General.EX_USE_VALUE) Then
                            If (lv_tokens1(2) = MessageConstants.EMPTY) Then
                                lv_dataVal(lv_index + 4) = equityCategory
                            ElseIf (lv_tokens1(2) = Constants.General.MKT_COMMODITIES_VALUE) Then
                                lv_dataVal(lv_index + 4) = commodityCategory
                            Else
                                lv_dataVal(lv_index + 4) = equityCategory
                            End If
                        Else
                            If (lv_tokens1(2) = MessageConstants.EMPTY) Then
                                lv_dataVal(lv_index + 4) = commodityCategory
                            ElseIf (lv_tokens1(2) = Constants.General.MKT_COMMODITIES_VALUE) Then
                                lv_dataVal(lv_index + 4) = commodityCategory
                            Else
                                lv_dataVal(lv_index + 4) = equityCategory
                            End If
                        End If
                        ' When both combos are at index 2, ZALVITRO and NSE rows take their category
                        ' from token 0 instead. A value of 1 means equity, 2 means commodity, and
                        ' any other number keeps the choice made above. Token 0 must then parse as
                        ' a number, or CDbl throws.
                        If (cmbCategory.SelectedIndex = 2 AndAlso cmbExchange.SelectedIndex = 2) Then
                            If ((lv_tokens1(1) = Constants.General.EX_ZALVITRO_VALUE OrElse lv_tokens1(1) = Constants.General.EX_NSE_VALUE) And Not String.IsNullOrEmpty(lv_tokens1(0))) Then
                                If CDbl(lv_tokens1(0)) = 1 Then
                                    lv_dataVal(lv_index + 4) = equityCategory
                                ElseIf CDbl(lv_tokens1(0)) = 2 Then
                                    lv_dataVal(lv_index + 4) = commodityCategory
                                End If
                            End If
                        End If
                    End If
                    ' Exchange, market and segment are copied from the tag for every level.
                    lv_dataVal(lv_index + 5) = lv_tokens1(1)
                    lv_dataVal(lv_index + 6) = lv_tokens1(2)
                    lv_dataVal(lv_index + 7) = lv_tokens1(3)
                    ' The deposit amount is taken from the symbol box text, rounded to 2 decimals
                    ' and scaled.
                    lv_dataVal(lv_index + 8) = Math.Round(Val(DirectCast(txtSymbol(i), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR
                End If

                If (txtAmount2(i) IsNot Nothing) Then
                    lv_dataVal(lv_index + 18) = Math.Round(Val(DirectCast(txtAmount2(i), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR
                End If

                ' Per-row checks run after some of this row's values are already stored. A failure
                ' still returns before any request, so the stored values are simply discarded.
                ' Both txtMtMfactor(i) and txtMtMfractor(i) are held to 5 characters.
                If (DirectCast(txtNonCashComponent(i), TextBox).Text.Substring(0, IIf(DirectCast(txtNonCashComponent(i), TextBox).Text.IndexOf(
                                    MessageConstants.DOT) = -1, IIf(DirectCast(txtNonCashComponent(i), TextBox).Text = MessageConstants.EMPTY _
                                    , 0, DirectCast(txtNonCashComponent(i), TextBox).Text.Length), DirectCast(txtNonCashComponent(i), TextBox).Text.IndexOf(
                                    MessageConstants.DOT))).Length >= 12 _
                            Or DirectCast(txtOtherDeposits(i), TextBox).Text.Substring(0, IIf(DirectCast(txtOtherDeposits(i), TextBox).Text.IndexOf(
                                    MessageConstants.DOT) = -1, IIf(DirectCast(txtOtherDeposits(i), TextBox).Text = MessageConstants.EMPTY _
                                    , 0, DirectCast(txtOtherDeposits(i), TextBox).Text.Length), DirectCast(txtOtherDeposits(i), TextBox).Text.IndexOf(
                                    MessageConstants.DOT))).Length >= 12 _
                            Or DirectCast(txtAmount2(i), TextBox).Text.Substring(0, IIf(DirectCast(txtAmount2(i), TextBox).Text.IndexOf(
                                    MessageConstants.DOT) = -1, IIf(DirectCast(txtAmount2(i), TextBox).Text = MessageConstants.EMPTY _
                                    , 0, DirectCast(txtAmount2(i), TextBox).Text.Length), DirectCast(txtAmount2(i), TextBox).Text.IndexOf(
                                    MessageConstants.DOT))).Length >= 12 _
                     Or DirectCast(txtMtMfactor(i), TextBox).Text.Length > 5 _
                     Or DirectCast(txtAdhocDeposit(i), TextBox).Text.Substring(0, IIf(DirectCast(txtAdhocDeposit(i), TextBox).Text.IndexOf(
                    MessageConstants.DOT) = -1, IIf(DirectCast(txtAdhocDeposit(i), TextBox).Text = MessageConstants.EMPTY _
                    , 0, DirectCast(txtAdhocDeposit(i), TextBox).Text.Length), DirectCast(txtAdhocDeposit(i), TextBox).Text.IndexOf(
                    MessageConstants.DOT))).Length >= 12 _
                    Or DirectCast(txtMtMfractor(i), TextBox).Text.Length > 5 _
                     Or DirectCast(txtValidTill(i), TextBox).Text.Substring(0, IIf(DirectCast(txtValidTill(i), TextBox).Text.IndexOf(
                        MessageConstants.DOT) = -1, IIf(DirectCast(txtValidTill(i), TextBox).Text = MessageConstants.EMPTY _
                        , 0, DirectCast(txtValidTill(i), TextBox).Text.Length), DirectCast(txtValidTill(i), TextBox).Text.IndexOf(
                        MessageConstants.DOT))).Length >= 12 _
                     Or DirectCast(txtSymbol(i), TextBox).Text.Substring(0, IIf(DirectCast(txtSymbol(i), TextBox).Text.IndexOf(
                        MessageConstants.DOT) = -1, IIf(DirectCast(txtSymbol(i), TextBox).Text = MessageConstants.EMPTY _
                        , 0, DirectCast(txtSymbol(i), TextBox).Text.Length), DirectCast(txtSymbol(i), TextBox).Text.IndexOf(
                        MessageConstants.DOT))).Length >= 12) Then
                    MyMessage.Show(MessageConstants.INVALID_VALUE, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
                    Exit Sub
                End If

                ' Same rule as the header: any of these boxes equal to NULLABLE_STRING stops the
                ' save.
                If (DirectCast(txtAmount2(i), TextBox).Text.Trim = NULLABLE_STRING _
                        Or DirectCast(txtMtMfactor(i), TextBox).Text.Trim = NULLABLE_STRING _
                        Or DirectCast(txtAdhocDeposit(i), TextBox).Text.Trim = NULLABLE_STRING _
                        Or DirectCast(txtMtMfractor(i), TextBox).Text.Trim = NULLABLE_STRING _
                        Or DirectCast(txtValidTill(i), TextBox).Text.Trim = NULLABLE_STRING) Then

                    MyMessage.Show(MessageConstants.NULLABLE_FIELD, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
                    Exit Sub
                End If

                ' A lone dot in any of these boxes is rejected, as in the header check.
                If (DirectCast(txtAmount2(i), TextBox).Text.Trim = MessageConstants.DOT _
                        Or DirectCast(txtMtMfactor(i), TextBox).Text.Trim = MessageConstants.DOT _
                        Or DirectCast(txtAdhocDeposit(i), TextBox).Text.Trim = MessageConstants.DOT _
                        Or DirectCast(txtMtMfractor(i), TextBox).Text.Trim = MessageConstants.DOT _
                        Or DirectCast(txtValidTill(i), TextBox).Text.Trim = MessageConstants.DOT) Then

                    MyMessage.Show(MessageConstants.INVALID_VALUE, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
                    Exit Sub
                End If

                ' For rows, the both-or-neither rule pairs txtMtMfractor(i) with txtAmount2(i),
                ' and focus moves to whichever one is blank.
                If (DirectCast(chkIsMtMfactorEnabeld(i), CheckBox).Checked) Then
                    If (Not (txtAmount2(i) Is Nothing And txtMtMfractor(i) Is Nothing)) Then
                        If (DirectCast(txtMtMfractor(i), TextBox).Text.Trim <> MessageConstants.EMPTY Or DirectCast(txtAmount2(i), TextBox).Text.Trim <> MessageConstants.EMPTY) Then
                            If (DirectCast(txtMtMfractor(i), TextBox).Text.Trim = MessageConstants.EMPTY And DirectCast(txtAmount2(i), TextBox).Text.Trim <> MessageConstants.EMPTY Or DirectCast(txtMtMfractor(i), TextBox).Text.Trim <> MessageConstants.EMPTY And DirectCast(txtAmount2(i), TextBox).Text.Trim = MessageConstants.EMPTY) Then
                                MyMessage.Show(MessageConstants.ENTER_BOTH_FIELDS, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
                                If (DirectCast(txtMtMfractor(i), TextBox).Text.Trim = MessageConstants.EMPTY) Then
                                    DirectCast(txtMtMfractor(i), Control).Focus()
                                End If
                                If (DirectCast(txtAmount2(i), TextBox).Text.Trim = MessageConstants.EMPTY) Then
                                    DirectCast(txtAmount2(i), Control).Focus()
                                End If
                                Exit Sub
                            ElseIf (Not (DirectCast(txtMtMfractor(i), TextBox).Text.Trim = 0) And DirectCast(txtAmount2(i), TextBox).Text.Trim = MessageConstants.EMPTY) Then
                                MyMessage.Show(MessageConstants.ENTER_BOTH_FIELDS, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
                                If (DirectCast(txtAmount2(i), TextBox).Text.Trim = MessageConstants.EMPTY) Then
                                    DirectCast(txtAmount2(i), Control).Focus()
                                End If
                                Exit Sub
                            End If

                        End If
                    Else
                        MyMessage.Show(MessageConstants.ENTER_BOTH_FIELDS, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
                        Exit Sub
                    End If

                End If

                ' This box fills slot 19 (the f_Amount2 name) without rounding, as the header's
                ' Amount1 does.
                If Not (txtMtMfractor(i) Is Nothing) Then
                    lv_dataVal(lv_index + 19) = Val(DirectCast(txtMtMfractor(i), TextBox).Text.Trim) * Constants.General.AMOUNT_FACTOR
                End If

                If Not (txtAdhocDeposit(i) Is Nothing) Then
                    lv_dataVal(lv_index + 20) = Math.Round(Val(DirectCast(txtAdhocDeposit(i), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR
                End If

                ' Empty MtM factor text sends -1, as in the header row.
                If Not (txtMtMfactor(i) Is Nothing) Then
                    If (DirectCast(txtMtMfactor(i), TextBox).Text = MessageConstants.EMPTY) Then
                        lv_dataVal(lv_index + 25) = -1
                    Else
                        lv_dataVal(lv_index + 25) = Val(DirectCast(txtMtMfactor(i), TextBox).Text.Trim) * Constants.General.AMOUNT_FACTOR
                    End If
                End If

                ' As in the header, valid-till goes into slot 27, and empty text sends -1.
                If Not (txtValidTill(i) Is Nothing) Then
                    If (DirectCast(txtValidTill(i), TextBox).Text = MessageConstants.EMPTY) Then
                        lv_dataVal(lv_index + 27) = -1
                    Else
                        lv_dataVal(lv_index + 27) = CDec(Math.Round(Val(DirectCast(txtValidTill(i), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR)
                    End If
                End If

                ' The slot 28 and slot 29 bit sets are built in the same order as for the header,
                ' with base 1 or 0 set before the 2 and 4 are added.
                If Not (chkManualCollateral(i) Is Nothing) Then
                    If (DirectCast(chkManualCollateral(i), CheckBox).Checked) Then
                        lv_dataVal(lv_index + 28) = 1
                    Else

                        lv_dataVal(lv_index + 28) = 0
                    End If
                End If
                If Not (chkOtherDeposits(i) Is Nothing) Then
                    If (DirectCast(chkOtherDeposits(i), CheckBox).Checked) Then
                        lv_dataVal(lv_index + 29) = 1
                    Else

                        lv_dataVal(lv_index + 29) = 0
                    End If

                End If
                ' Only a ticked box writes slot 17. An unticked one leaves it Nothing.
                If Not (chkIsMtMfactorEnabeld(i) Is Nothing) Then
                    If (DirectCast(chkIsMtMfactorEnabeld(i), CheckBox).Checked) Then
                        lv_dataVal(lv_index + 17) = 1
                    End If
                End If
                If Not (chkIsPositionFactorEnabeld(i) Is Nothing) Then
                    If (DirectCast(chkIsPositionFactorEnabeld(i), CheckBox).Checked) Then
                        lv_dataVal(lv_index + 28) = Val(lv_dataVal(lv_index + 28)) + 2
                    End If
                End If
                If Not (chkIsSpreadFactorEnabeld(i) Is Nothing) Then
                    If (DirectCast(chkIsSpreadFactorEnabeld(i), CheckBox).Checked) Then
                        lv_dataVal(lv_index + 28) = Val(lv_dataVal(lv_index + 28)) + 4
                    End If
                End If
                ' When all three controls exist and none is ticked, slot 28 is reset to 0.
                If Not (chkManualCollateral(i) Is Nothing) AndAlso Not (chkIsPositionFactorEnabeld(i) Is Nothing) AndAlso Not (chkIsSpreadFactorEnabeld(i) Is Nothing) Then
                    If (Not DirectCast(chkManualCollateral(i), CheckBox).Checked AndAlso Not DirectCast(chkIsPositionFactorEnabeld(i), CheckBox).Checked AndAlso Not DirectCast(chkIsSpreadFactorEnabeld(i), CheckBox).Checked) Then
                        lv_dataVal(lv_index + 28) = 0
                    End If
                End If
                If Not (chkIsCollateralMandatory(i) Is Nothing) Then
                    If (DirectCast(chkIsCollateralMandatory(i), CheckBox).Checked) Then
                        lv_dataVal(lv_index + 29) = Val(lv_dataVal(lv_index + 29)) + 2
                    End If

                End If
                If Not (chkIsEquityCollateral(i) Is Nothing) Then
                    If (DirectCast(chkIsEquityCollateral(i), CheckBox).Checked) Then
                        lv_dataVal(lv_index + 29) = Val(lv_dataVal(lv_index + 29)) + 4
                    End If
                End If
                ' When all three controls exist and none is ticked, slot 29 is reset to 0.
                If Not (chkOtherDeposits(i) Is Nothing) AndAlso Not (chkIsCollateralMandatory(i) Is Nothing) AndAlso Not (chkIsEquityCollateral(i) Is Nothing) Then
                    If (Not DirectCast(chkOtherDeposits(i), CheckBox).Checked AndAlso Not DirectCast(chkIsCollateralMandatory(i), CheckBox).Checked AndAlso Not DirectCast(chkIsEquityCollateral(i), CheckBox).Checked) Then
                        lv_dataVal(lv_index + 29) = 0
                    End If
                End If
                ' Non-cash and other-deposit amounts fill slots 30 and 31, as in the header row.
                If Not (txtNonCashComponent(i) Is Nothing) Then
                    lv_dataVal(lv_index + 30) = Math.Round(Val(DirectCast(txtNonCashComponent(i), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR

                End If
                If Not (txtOtherDeposits(i) Is Nothing) Then
                    lv_dataVal(lv_index + 31) = Math.Round(Val(DirectCast(txtOtherDeposits(i), TextBox).Text.Trim), 2) * Constants.General.AMOUNT_FACTOR
                End If
                ' Growing txt_k by 2 while lv_userDepositCount grows by 1 yields the 32-slot
                ' stride.
                txt_k = txt_k + 2
            Next
            ' Header plus one row per displayList entry, sent as the row-count parameter.
            lv_rowCount = lv_rowCount + displayList.Length
        End If
        ' Lengths are captured before growing, so the trailer starts right after the last existing
        ' element. Length + 4 as the upper bound adds five slots, and three are filled: with 97
        ' elements, slots 97, 98 and 99 are used.
        lv_length = lv_dataFiledName.Length
        lv_length2 = lv_dataVal.Length
        ReDim Preserve lv_dataFiledName(lv_dataFiledName.Length + 4)
        ReDim Preserve lv_dataVal(lv_dataVal.Length + 4)

        lv_dataFiledName(lv_length + 0) = UserConstants.PARAMROWCOUNT
        lv_dataFiledName(lv_length + 1) = UserBean.f_LoginId
        lv_dataFiledName(lv_length + 2) = UserBean.f_BackOfficeId

        ' The trailer uses the sub-user's own back-office id, while each row uses lv_backOfficeId,
        ' which in edit mode comes from UserIDTextBox.
        lv_dataVal(lv_length2 + 0) = lv_rowCount
        lv_dataVal(lv_length2 + 1) = GetSubUserBean.SubUserLoginId
        lv_dataVal(lv_length2 + 2) = GetSubUserBean.SubUserBackOfficeId

        Try
            ' Both branches make the same call to the edit servlet with the same arguments.
            If (userRights = Constants.General.ADD_MODE) Then
                lv_responseString = GetDataFromServer(UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, lv_dataFiledName, lv_dataVal, False, Nothing, False, MessageConstants.EMPTY)
            Else
                lv_responseString = GetDataFromServer(UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, lv_dataFiledName, lv_dataVal, False, Nothing, False, MessageConstants.EMPTY)
            End If

        Catch ex As Exception
            ' Any exception from the request is shown and the form stays open. The entries are
            ' kept, so the user can try again.
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_ERROR)
            Exit Sub
        End Try
        ' The reply is split on pipes. Token 0 is compared with the success flag, and a
        ' non-success reply must hold at least two tokens, because token 1 is shown as the error
        ' text.
        lv_tokens2 = lv_responseString.Split("|"c)
        If (lv_tokens2(0) <> Constants.General.SUCCESS_FLAG) Then
            MyMessage.Show(lv_tokens2(1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
        Else
            ' Add mode and edit mode differ only in the success message shown.
            If userRights = Constants.General.ADD_MODE Then
                MyMessage.Show(HTTPMessageBank.Msg_recordAddSucess, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)
            Else
                MyMessage.Show(HTTPMessageBank.Msg_recordChangeSucess, gstrMyTitle, Me.Text, CustomDialogIcons.MSG_ICON_STOP)

            End If
            ' The event is raised with the trimmed sub-user detail before Close, so handlers run
            ' while the form still exists.
            RaiseEvent ConsurnedUser(GetSubUserBean.SubUserDetail.Trim)
            Me.Close()
        End If

    End Sub

End Class
