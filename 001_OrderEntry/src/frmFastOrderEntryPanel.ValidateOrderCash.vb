' Checks a fast-entry order against exchange, market, instrument and limit rules before it is
' accepted. ValidateOrderCash reads the shared fastInstrument, intCurrentExchange,
' intCurrentMarket, the arrStrControlValues limit entries and maxOrderValue, and runs its checks
' in a fixed order. The first failing check writes its message to pstrError, focuses the matching
' text box and returns False. Scanner-mode surveillance warnings ask Yes/No, and only a No
' cancels. The optional flags let callers waive the quantity and value ceilings and the
' protection-percentage check, which is delegated to validateForProtPercentage.
Imports Constants.General
Imports Constants.General.SHARED_FUNCTIONS
Imports Constants.General.SCANNER_NSEBSE_FO

Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports Utilities

Imports ContractSelector
Imports SocketConnection
Imports MiteVia


Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Returns True only when every check below passes. Because each check returns at once, a later
    ''' rule is never evaluated while an earlier one fails, and the focused control always belongs
    ''' to the first failure. Several branches show modal message boxes, so the call can wait on the
    ''' user. Callers read pstrError only after a False result; on success it is left as passed in.
    ''' </summary>
    Public Function ValidateOrderCash(Optional ByRef pstrError As String = "", Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean

        ' decTemp, decAvailableQuantity and decFORemainder hold the volume, the board lot and
        ' their remainder in the final lot-multiple check.
        Dim decTemp As Decimal
        Dim decAvailableQuantity As Decimal
        Dim decFORemainder As Decimal
        Dim strMsg As String
        ' lngNextCertificateNumberText and lngCurNoOfDigits hold the trigger price and the limit
        ' price, each multiplied by 100 and rounded, in the trigger-versus-limit comparisons.
        Dim lngNextCertificateNumberText As Long
        Dim lngCurNoOfDigits As Long
        Dim strError As String
        ' Reused with two scales: rupee price times volume for the arrStrControlValues(4) limit,
        ' then shifted-decimal price times volume for the maxOrderValue limit.
        Dim lngOrderValue As Long
        ' The starting 10 is always overwritten by the market and exchange choice before the
        ' disclosed-quantity percentage check uses it.
        Dim decTempDay As Decimal = 10
        Dim strlocalvariable As String
        Dim strDisclosedQtyLimit As String

        ' True for the derivative, currency, commodities and SLB markets. The inner test then
        ' drops currency, so the token limit covers the derivative, commodities and SLB markets on
        ' ZALVITRO and USE.
        If Not ((intCurrentMarket <> MKT_DERIVATIVE_VALUE) AndAlso (intCurrentMarket <> MKT_CURRENCY_VALUE) AndAlso (intCurrentMarket <> MKT_COMMODITIES_VALUE)) OrElse (intCurrentMarket = MKT_SLB_VALUE) Then
            If intCurrentMarket <> MKT_CURRENCY_VALUE Then
                If (intCurrentExchange = EX_ZALVITRO_VALUE) OrElse (intCurrentExchange = EX_USE_VALUE) Then

                    ' The test is >=, so a token of exactly 10000000 already fails. pstrError
                    ' receives the message unchanged.
                    If (fastInstrument.Token >= 10000000) Then
                        strError = "Instrument token greater than 9 crores so ZALVITRO order entry failed. Please raise a ticket"
                        pstrError = strError

                        Return False
                    End If
                End If
            End If
        End If

        ' Scanner-only warnings. Every branch here only asks the user, and answering Yes falls
        ' through to the ordinary checks.
        If (blnIsScanner) Then
            If (intCurrentExchange = EX_ZALVITRO_VALUE) Then
                If Not (fastInstrument.SecurityInfo Is Nothing) Then
                    ' A warning is raised only when the trimmed security symbol equals
                    ' fastInstrument.Symbol. A message equal to NA means there is nothing to warn
                    ' about.
                    If CType(fastInstrument.SecurityInfo, ZALVITROSecurity).Symbol.Trim() = fastInstrument.Symbol Then
                        If Not (CType(fastInstrument.SecurityInfo, ZALVITROSecurity).Message.Trim() Is Nothing) Then
                            If CType(fastInstrument.SecurityInfo, ZALVITROSecurity).Message.Trim() <> NA Then
                                strMsg = "WARNING : "

                                strMsg = strMsg + CType(fastInstrument.SecurityInfo, ZALVITROSecurity).Message.Trim()
                                If ApplicationYesNoMessageBox(Me, strMsg, WARNING, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                    Return False
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf (intCurrentExchange = EX_NSE_VALUE) Then
                ' BE-series scrips get a warning even when NSCIssueRate is NSE_GSM_NA or NA,
                ' stating that they are not GSM. Other series warn only for a real GSM or ASM
                ' status.
                If fastInstrument.SecurityInfo.Series.Trim().ToUpper = SERIES_BE Then
                    If (Not (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate Is Nothing)) Then
                        If (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() = NSE_GSM_NA) OrElse (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() = NA) Then
                            strMsg = "This Scrip is in BE series. Its not a GSM scrip."
                            If ApplicationYesNoMessageBox(Me, strMsg, WARNING, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                Return False
                            End If
                        Else
                            If (Not (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate Is Nothing)) Then
                                ' NSCIssueRate is classified in order: NSE_GSM_STAGE0, then a
                                ' number between 0 and 7, then NSE_GSM_STAGE_GSM_SUSP, then
                                ' NSE_GSM_STAGE_ASM. An unmatched value shows nothing and the
                                ' order continues.
                                If (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() = NSE_GSM_STAGE0) Then

                                    strMsg = "This Scrip is in BE series. Its a GSM 'Stage 0' scrip."
                                    If ApplicationYesNoMessageBox(Me, strMsg, WARNING, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                        Return False
                                    End If
                                ElseIf (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() > 0) And (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() < 7) Then

                                    ' Reached when the rate string, compared with the numbers 0
                                    ' and 7, falls strictly between them. Because the comparison
                                    ' is numeric, a rate of "3" passes both tests and the message
                                    ' reads "Its a GSM 3 scrip." The plain And evaluates both
                                    ' comparisons.
                                    strMsg = "This Scrip is in BE series. Its a GSM " & CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() & " scrip."
                                    If ApplicationYesNoMessageBox(Me, strMsg, WARNING, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                        Return False
                                    End If
                                ElseIf CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() = NSE_GSM_STAGE_GSM_SUSP Then
                                    strMsg = "This Scrip is in BE series. Its a GSM 'Suspended' scrip. Margin Buy '5', Margin Sell '6'."
                                    If ApplicationYesNoMessageBox(Me, strMsg, WARNING, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                        Return False
                                    End If
                                ElseIf CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() = NSE_GSM_STAGE_ASM Then
                                    strMsg = "This Scrip is in BE series. It is under Additional Surveillance Measure (ASM) Margin Buy '8', Margin Sell '9'."
                                    If ApplicationYesNoMessageBox(Me, strMsg, WARNING, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else ' ELSE PART OF: If fastInstrument.SecurityInfo.Series.Trim().ToUpper = SERIES_BE Then
                    If (Not (fastInstrument.SecurityInfo Is Nothing)) Then
                        If (Not (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate Is Nothing)) Then
                            ' Non-BE scrips skip all warnings when the rate is NSE_GSM_NA or NA,
                            ' unlike the BE branch above.
                            If (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() <> NSE_GSM_NA) AndAlso (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() <> NA) Then
                                If (CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() = NSE_GSM_STAGE0) Then

                                    strMsg = "This Scrip is a GSM 'Stage 0' scrip."
                                    If ApplicationYesNoMessageBox(Me, strMsg, WARNING, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                        Return False
                                    End If
                                ElseIf (Convert.ToInt32(CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper()) > 0) And (Convert.ToInt32(CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper()) < 7) Then

                                    ' Here the rate is converted with Convert.ToInt32 before the 0
                                    ' and 7 comparisons, so it is the integer value that must lie
                                    ' strictly between them.
                                    strMsg = "This Scrip is a GSM " & CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() & " scrip."
                                    If ApplicationYesNoMessageBox(Me, strMsg, WARNING, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                        Return False
                                    End If
                                ElseIf CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() = NSE_GSM_STAGE_GSM_SUSP Then
                                    strMsg = "This Scrip is a GSM 'Suspended' scrip. Margin Buy '5', Margin Sell '6'."
                                    If ApplicationYesNoMessageBox(Me, strMsg, WARNING, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                        Return False
                                    End If
                                ElseIf CType(fastInstrument.SecurityInfo, NSESecurity).NSCIssueRate.Trim().ToUpper() = NSE_GSM_STAGE_ASM Then
                                    strMsg = "This Scrip is under Additional Surveillance Measure (ASM). Margin Buy '8', Margin Sell '9'."
                                    If ApplicationYesNoMessageBox(Me, strMsg, WARNING, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If ' If fastInstrument.SecurityInfo.Series.Trim().ToUpper = SERIES_BE Then
            End If
        End If

        ' Any result other than NOERROR, compared case-insensitively, is returned prefixed with
        ' "Qty : ".
        strError = UtilityValidateChar.ValidateVolume(fastInstrument.Volume, 9999999999L, 1, 0, False)
        If (strError.Trim.ToUpper <> NOERROR.ToUpper) Then
            pstrError = "Qty : " & strError
            txtQuantity.Focus()
            Return False
        End If
        ' arrStrControlValues(2) acts as a quantity ceiling. A blank or NA entry is replaced by
        ' ALL, and the ceiling below applies only when the stored text is numeric and above zero.
        strlocalvariable = NA
        If Not String.IsNullOrEmpty(arrStrControlValues(2).Trim()) Then
            strlocalvariable = arrStrControlValues(2).Trim()
        End If
        If (strlocalvariable.Trim = NA) Then
            strlocalvariable = ALL
        End If
        ' Example: a ceiling of 500 and a volume of 600 is rejected, while a volume of 500 passes.
        ' pblnAllowQtyAboveMaxQty = True skips this ceiling and the disclosed-quantity ceiling
        ' below.
        If (IsNumeric(strlocalvariable)) AndAlso (CLng(strlocalvariable) > 0) AndAlso Not (pblnAllowQtyAboveMaxQty) Then
            If (CLng(strlocalvariable) < Long.Parse(fastInstrument.Volume)) Then
                strError = "Quantity ( " & strlocalvariable & " ) can not be less than Order Quantity. " & vbNewLine & " Enter lesser Volume which is multiple of Board Lot or set Disclosed Quantity to 0"
                pstrError = strError

                txtQuantity.Focus()

                Return False
            End If
        End If

        ' arrStrControlValues(3) is read with the same blank/NA-to-ALL rule. No caller flag can
        ' waive it.
        strDisclosedQtyLimit = NA
        If Not String.IsNullOrEmpty(arrStrControlValues(3).Trim()) Then
            strDisclosedQtyLimit = arrStrControlValues(3).Trim()
        End If
        If (strDisclosedQtyLimit.Trim = NA) Then
            strDisclosedQtyLimit = ALL
        End If
        ' Example: a value of 800 with a volume of 500 is rejected, because 800 is greater than
        ' the order quantity.
        If (IsNumeric(strDisclosedQtyLimit)) AndAlso (CLng(strDisclosedQtyLimit) > 0) Then
            If (CLng(strDisclosedQtyLimit) > Long.Parse(fastInstrument.Volume)) Then
                strError = "Disclosed Qty  ( " & strDisclosedQtyLimit & " ) can not be greater than Order Quantity. " & vbNewLine & " Enter lesser Volume which is multiple of Board Lot"
                pstrError = strError

                txtQuantity.Focus()

                Return False
            End If
        End If

        ' The same arrStrControlValues(2) ceiling is applied again, this time to the disclosed
        ' volume.
        If (IsNumeric(strlocalvariable)) AndAlso (CLng(strlocalvariable) > 0) AndAlso Not (pblnAllowQtyAboveMaxQty) Then
            If (fastInstrument.DisclosedVolume.Trim.Length() = 0) Then
                ' Writes 0 back into fastInstrument, so the later checks that parse
                ' DisclosedVolume see a zero rather than blank text. Because they require a value
                ' above zero, the lot-multiple and percentage checks then skip it.
                fastInstrument.DisclosedVolume = 0
            End If
            If (IsNumeric(fastInstrument.DisclosedVolume)) AndAlso (CLng(strlocalvariable) < Long.Parse(fastInstrument.DisclosedVolume)) Then
                strError = "Quantity ( " & strlocalvariable & " ) can not be less than Disclosed Quantity. " & vbNewLine & " Enter lesser Disclosed Quantity which is multiple of Board Lot or set Disclosed Quantity to 0"
                pstrError = strError

                txtDisclosedVolume.Focus()

                Return False
            End If
        End If

        ' arrStrControlValues(4) is a ceiling on order value in rupees, using the same
        ' blank/NA-to-ALL rule and running only when the price is numeric.
        strlocalvariable = NA
        If Not String.IsNullOrEmpty(arrStrControlValues(4).Trim()) Then
            strlocalvariable = arrStrControlValues(4).Trim()
        End If
        If (strlocalvariable.Trim = NA) Then
            strlocalvariable = ALL
        End If
        If (IsNumeric(strlocalvariable)) AndAlso (CLng(strlocalvariable) > 0) AndAlso IsNumeric(fastInstrument.Price) Then
            ' CLng rounds the product. Example: a price of 101.5 and a volume of 10 give 1015, so
            ' a ceiling of 1000 fails unless pblnAllowValueAboveMaxValue is True.
            lngOrderValue = CLng(CDbl(fastInstrument.Price) * CLng(fastInstrument.Volume))
            If (CDbl(strlocalvariable) < lngOrderValue) Then
                If Not (pblnAllowValueAboveMaxValue) Then
                    strError = "Value ( " & (Format(CType(CDbl(strlocalvariable), String), "0.00")) & " ) can not be less than Order Value. " & vbNewLine & " Enter higher Value."
                    pstrError = strError

                    Return False
                End If
            End If
        End If
        ' Runs whenever both fields have text, whatever the ceilings, so the disclosed volume can
        ' never exceed the volume.
        If (fastInstrument.DisclosedVolume.Trim().Length() > 0) AndAlso (fastInstrument.Volume.Trim().Length() > 0) Then
            If (Long.Parse(fastInstrument.DisclosedVolume) > Long.Parse(fastInstrument.Volume)) Then
                pstrError = "Disclosed Quantity can not be higher than Disclosed Quantity. " & vbNewLine & " Enter lesser Disclosed Quantity"
                txtDisclosedVolume.Focus()

                Return False
            End If
        End If
        ' The board-lot rule for the disclosed volume is skipped for EX_MCX_VALUE, EX_DGCX_VALUE,
        ' EX_USE_VALUE and the currency market. Example: a lot of 50 and a disclosed volume of 120
        ' leave 20, so the order is rejected.
        If (intCurrentExchange <> EX_MCX_VALUE) AndAlso (intCurrentExchange <> EX_DGCX_VALUE) Then
            If (intCurrentExchange <> EX_USE_VALUE) AndAlso (intCurrentMarket <> MKT_CURRENCY_VALUE) Then
                If (fastInstrument.DisclosedVolume.Trim().Length() > 0) AndAlso (Long.Parse(fastInstrument.DisclosedVolume) > 0) Then
                    If ((Long.Parse(fastInstrument.DisclosedVolume) Mod Long.Parse(fastInstrument.SecurityInfo.BoardLotQuantity)) <> 0) Then
                        strError = "Disclosed Quantity should be multiple of " & CType(fastInstrument.SecurityInfo.BoardLotQuantity, String)
                        pstrError = strError

                        txtDisclosedVolume.Focus()

                        Return False
                    End If
                End If
            End If
        End If

        ' Picks the minimum disclosed percentage: 25 for commodities on EX_MCX_VALUE or
        ' EX_DGCX_VALUE, 20 for currency on EX_MCX_VALUE, and 10 otherwise. Example: at 25%, a
        ' quantity of 400 needs a disclosed quantity of at least 100.
        If (intCurrentMarket = MKT_COMMODITIES_VALUE) AndAlso ((intCurrentExchange = EX_MCX_VALUE) OrElse (intCurrentExchange = EX_DGCX_VALUE)) Then
            decTempDay = 25
        ElseIf (intCurrentMarket = MKT_CURRENCY_VALUE) AndAlso (intCurrentExchange = EX_MCX_VALUE) Then
            decTempDay = 20
        Else
            decTempDay = 10
        End If
        If (intCurrentExchange <> EX_ZALVITRO_VALUE) Then
            If (fastInstrument.DisclosedVolume.Trim.Length() > 0) AndAlso (Long.Parse(fastInstrument.DisclosedVolume) > 0) Then
                ' Example: a quantity of 1000 at 10% rejects a disclosed quantity below 100. ZALVITRO
                ' orders are not checked.
                If ((Double.Parse(fastInstrument.DisclosedVolume)) < ((Double.Parse(fastInstrument.Volume)) * (decTempDay / 100))) Then

                    ' The first part of the message shows the percentage that was actually
                    ' applied; the closing sentence is fixed text.
                    strError = "Disclosed Quantity < " & CType(decTempDay, String) & "% of Quantity " & fastInstrument.Volume & ". " + vbNewLine + "Please retain at least 10% of quantity undisclosed"
                    pstrError = strError

                    txtDisclosedVolume.Focus()

                    Return False
                End If
            End If
        End If
        ' Currency prices are checked with 4 as the last numeric argument and others with 2,
        ' matching the 4- and 2-place decimal shifts used for these markets in the order-value
        ' check below.
        If (intCurrentMarket = MKT_CURRENCY_VALUE) Then
            strError = UtilityValidateChar.ValidatePrice(fastInstrument.Price, 9999999999.0, -9999999999.0, 4, True)
        Else
            strError = UtilityValidateChar.ValidatePrice(fastInstrument.Price, 9999999999.0, -9999999999.0, 2, True)
        End If
        If (strError.Trim.ToUpper <> NOERROR.ToUpper) Then
            txtPrice.Focus()

            pstrError = strError
            Return False
        End If
        If (intCurrentExchange = EX_ZALVITRO_VALUE) Then
            ' Reads the combo box and price text box directly rather than fastInstrument, so it
            ' checks what is currently shown on the form.
            If (cboOrderType.Text = ORDER_TYPE_SL) AndAlso (CDbl(txtPrice.Text) = 0) Then
                pstrError = "For ZALVITRO, for SL Order type Price can not be 0 "
                Return False
            End If
        End If
        Dim dblFullDeptOrdProtPerc As Double = 0
        ' arrStrControlValues(21) holds a fallback protection percentage. A blank entry leaves it
        ' at 0, which disables the fallback.
        If Not String.IsNullOrEmpty(arrStrControlValues(21).Trim()) Then dblFullDeptOrdProtPerc = CDbl(arrStrControlValues(21))
        If (pblncheckProtPercn) Then
            If (intCurrentExchange <> EX_ZALVITRO_VALUE) Then
                ' A zero or non-numeric price skips the protection check, so orders without a
                ' price are never range-checked here. ZALVITRO and callers passing pblncheckProtPercn =
                ' False also skip it.
                If IsNumeric(fastInstrument.Price) AndAlso (CDbl(fastInstrument.Price) > 0) Then
                    ' Security-level default settings take precedence: when IsDefaultOrdSettings
                    ' is set, only defaultProtPer is used, and a non-numeric value skips
                    ' protection entirely. validateForProtPercentage fills pstrError itself when
                    ' it fails.
                    If (fastInstrument.SecurityInfo.IsDefaultOrdSettings) Then
                        If IsNumeric(fastInstrument.SecurityInfo.defaultProtPer) Then
                            If Not (validateForProtPercentage(CDbl(fastInstrument.SecurityInfo.defaultProtPer), pstrError)) Then
                                Return False
                            End If
                        End If
                    ElseIf (dblFullDeptOrdProtPerc > 0) Then
                        If Not (validateForProtPercentage(dblFullDeptOrdProtPerc, pstrError)) Then
                            Return False
                        End If

                    End If
                End If
            End If
        End If
        ' The order value is built in shifted-decimal units so that it can be compared with
        ' maxOrderValue as whole numbers, and the message divides maxOrderValue by 100 to display
        ' it.
        If IsNumeric(maxOrderValue) Then
            If intCurrentMarket = MKT_CURRENCY_VALUE Then
                If (intCurrentExchange = EX_USE_VALUE) Then
                    ' For currency on EX_USE_VALUE the 4-place price times volume is further
                    ' multiplied by BoardLotQuantity and divided by 100, then rounded by CLng.
                    lngOrderValue = CLng(((Long.Parse(UtilityValidateChar.ShiftDecimalInText(fastInstrument.Price, 4))) * (Long.Parse(fastInstrument.Volume)) * fastInstrument.SecurityInfo.BoardLotQuantity / 100))
                Else
                    lngOrderValue = (Long.Parse(UtilityValidateChar.ShiftDecimalInText(fastInstrument.Price, 4))) * (Long.Parse(fastInstrument.Volume))
                End If
            Else
                ' Example: a price of 250.50 shifts to 25050, and with a volume of 40 gives
                ' 1002000. A maxOrderValue of 1000000 then fails and is shown as 10000.00.
                lngOrderValue = (Long.Parse(UtilityValidateChar.ShiftDecimalInText(fastInstrument.Price, 2))) * (Long.Parse(fastInstrument.Volume))
            End If

            ' pblnAllowValueAboveMaxValue = True lets the order through, just as it does for the
            ' arrStrControlValues(4) ceiling.
            If (CLng(maxOrderValue) < (lngOrderValue)) Then
                If Not (pblnAllowValueAboveMaxValue) Then
                    strError = "Order Value   exceeds maximum order price (Rs. " & (Format(CType((CLng(maxOrderValue) / 100), String), "0.00")) & "). Please enter a lower value."
                    pstrError = strError
                    txtPrice.Focus()

                    Return False
                End If
            End If
        End If

        ''For Rupee,for limit price tick size will be 1 paisa rather than that of 0.01 paisa
        If ((intCurrentExchange = EX_NSE_VALUE) OrElse (intCurrentExchange = EX_NCDEX_VALUE) OrElse (intCurrentExchange = EX_NMCE_VALUE) OrElse (intCurrentExchange = EX_ZALVITRO_VALUE)) OrElse (intCurrentExchange = EX_USE_VALUE) Then
            ' The price is turned into whole units before the Mod against TickSize: 7 decimals for
            ' currency, 4 for ZALVITRO and NSE commodities and 2 otherwise. Example: 100.03 becomes 10003, and
            ' with a tick of 5 the remainder is 3, so it is rejected. A blank or zero price is not
            ' tick-checked.
            If ((fastInstrument.Price.Length > 0) AndAlso (CDbl(fastInstrument.Price.Trim()) > 0)) Then
                If (intCurrentMarket = MKT_CURRENCY_VALUE) Then
                    If ((CLng(UtilityValidateChar.ShiftDecimalInText(fastInstrument.Price, 7)) Mod fastInstrument.SecurityInfo.TickSize) <> 0) Then
                        ' The message divides the tick by the same power of ten used to scale the
                        ' price, so a tick of 25000 at 7 places is shown as 0.0025.
                        strError = "Price is not in multiple of " & CType(fastInstrument.SecurityInfo.TickSize / (10 ^ 7), String) & "." 'lesser value of tick size is 0.0000001 rupees
                        pstrError = strError
                        txtPrice.Focus()

                        Return False
                    End If
                ElseIf ((intCurrentExchange = EX_ZALVITRO_VALUE) OrElse (intCurrentExchange = EX_NSE_VALUE)) AndAlso (intCurrentMarket = MKT_COMMODITIES_VALUE) Then
                    ' Commodities on EX_ZALVITRO_VALUE or EX_NSE_VALUE use a 4-place shift.
                    ' Example: 52.3475 becomes 523475, and with a tick of 25 the remainder is 0,
                    ' so the price passes.
                    If ((CLng(UtilityValidateChar.ShiftDecimalInText(fastInstrument.Price, 4)) Mod fastInstrument.SecurityInfo.TickSize) <> 0) Then
                        strError = "Price is not in multiple of " & CType(fastInstrument.SecurityInfo.TickSize / (10 ^ 4), String) & "." 'lesser value of tick size is 0.0001 rupees
                        pstrError = strError
                        txtPrice.Focus()

                        Return False
                    End If
                Else

                    ' All other markets of these exchanges use a 2-place shift, and the message
                    ' shows TickSize unscaled.
                    If ((CLng(UtilityValidateChar.ShiftDecimalInText(fastInstrument.Price, 2)) Mod fastInstrument.SecurityInfo.TickSize) <> 0) Then
                        strError = "Price is not in multiple of " & CType(fastInstrument.SecurityInfo.TickSize, String) & "." + vbNewLine + "Lesser value of tick size is " & "0.01" & " rupees."
                        pstrError = strError
                        txtPrice.Focus()

                        Return False
                    End If
                End If
            End If 'price limits validated
        End If
        ' EX_NMCE_VALUE triggers are validated with 99.9 and 0 in place of the wide range used
        ' elsewhere. Other exchanges follow the same currency-versus-other split as the limit
        ' price.
        If (intCurrentExchange = EX_NMCE_VALUE) Then
            strError = UtilityValidateChar.ValidatePrice(fastInstrument.TriggerPrice, 99.9, 0, 4, True)
        Else
            If (intCurrentMarket = MKT_CURRENCY_VALUE) Then
                strError = UtilityValidateChar.ValidatePrice(fastInstrument.TriggerPrice, 9999999999.0, -9999999999.0, 4, True)
            Else
                strError = UtilityValidateChar.ValidatePrice(fastInstrument.TriggerPrice, 9999999999.0, -9999999999.0, 2, True)
            End If
        End If
        If (strError.Trim.ToUpper <> NOERROR.ToUpper) Then
            pstrError = strError
            txtTriggerPrice.Focus()

            Return False
        End If


        ' Both stop-loss order types need a trigger. An empty string or a value that parses to
        ' zero is rejected before any trigger/limit comparison.
        If (fastInstrument.OrderType = ORDER_TYPE_STOPLOSS_NONCONV_VALUE) OrElse (fastInstrument.OrderType = ORDER_TYPE_SL_VALUE) Then
            If (fastInstrument.TriggerPrice.Length = 0) OrElse (CDbl(fastInstrument.TriggerPrice.Trim()) = 0) Then
                strError = "Please enter Trigger Price and remove space"
                pstrError = strError
                txtTriggerPrice.Focus()

                Return False
            End If
        End If
        ' ZALVITRO OCO orders compare trigger and limit after scaling by 100 and rounding. A zero
        ' trigger or zero limit skips the comparison, and a blank limit with a set trigger is
        ' rejected.
        If (intCurrentExchange = EX_ZALVITRO_VALUE) And (fastInstrument.OrderType = ORDER_TYPE_OCO_VALUE) Then
            If (fastInstrument.TriggerPrice.Length > 0) Then
                lngNextCertificateNumberText = CLng(CDbl(fastInstrument.TriggerPrice) * 100)
                If (lngNextCertificateNumberText > 0) Then
                    If (fastInstrument.Price.Length > 0) Then
                        lngCurNoOfDigits = CLng(CDbl(fastInstrument.Price) * 100)
                        If (lngCurNoOfDigits <> 0) Then
                            ' When BuySellIndicator equals SELL, a trigger above the limit is
                            ' rejected; any other indicator value rejects a trigger below the
                            ' limit. Example: a trigger of 101.25 (10125) against a limit of
                            ' 101.00 (10100) fails when the indicator is SELL.
                            If (fastInstrument.BuySellIndicator.ToUpper = SELL.ToUpper) Then
                                If (lngNextCertificateNumberText > lngCurNoOfDigits) Then
                                    strError = "For BUY order, trigger price should be less than or equal to limit price"
                                    pstrError = strError
                                    txtTriggerPrice.Focus()

                                    Return False
                                End If
                            Else
                                If (lngNextCertificateNumberText < lngCurNoOfDigits) Then
                                    strError = "For SELL order, trigger price should be greater than or equal to limit price"
                                    pstrError = strError
                                    txtTriggerPrice.Focus()

                                    Return False
                                End If
                            End If
                        End If
                    Else
                        strError = "Limit price can not be Blank"
                        pstrError = strError
                        txtTriggerPrice.Focus()

                        Return False
                    End If
                End If
            End If
        End If
        ' Applies to every exchange except EX_NMCE_VALUE, EX_ZALVITRO_VALUE and EX_USE_VALUE. A
        ' zero trigger or zero limit skips the comparison, and a blank limit with a positive
        ' trigger is rejected.
        If (intCurrentExchange <> EX_NMCE_VALUE) AndAlso (intCurrentExchange <> EX_ZALVITRO_VALUE) AndAlso (intCurrentExchange <> EX_USE_VALUE) Then
            'experimental validation
            If (fastInstrument.TriggerPrice.Length > 0) Then
                lngNextCertificateNumberText = CLng(CDbl(fastInstrument.TriggerPrice) * 100)
                If (lngNextCertificateNumberText > 0) Then
                    If (fastInstrument.Price.Length > 0) Then
                        lngCurNoOfDigits = CLng(CDbl(fastInstrument.Price) * 100)
                        If (lngCurNoOfDigits <> 0) Then
                            ' BUY means the trigger must not exceed the limit. Example: a trigger
                            ' of 99.50 (9950) against a limit of 100.00 (10000) passes, while
                            ' 100.10 (10010) fails. Any other indicator must keep the trigger at
                            ' or above the limit.
                            If (fastInstrument.BuySellIndicator.ToUpper = BUY.ToUpper) Then
                                If (lngNextCertificateNumberText > lngCurNoOfDigits) Then
                                    strError = "For BUY order, trigger price should be less than or equal to limit price"
                                    pstrError = strError
                                    txtTriggerPrice.Focus()

                                    Return False
                                End If
                            Else
                                If (lngNextCertificateNumberText < lngCurNoOfDigits) Then
                                    strError = "For SELL order, trigger price should be greater than or equal to limit price"
                                    pstrError = strError
                                    txtTriggerPrice.Focus()

                                    Return False
                                End If
                            End If
                        End If
                    Else
                        strError = "Limit price can not be Blank"
                        pstrError = strError
                        txtTriggerPrice.Focus()

                        Return False
                    End If
                End If
            End If
            'end experimental validation

        End If
        'tick validation for the Trigger Price
        If Not ((intCurrentExchange <> EX_NSE_VALUE) AndAlso (intCurrentExchange <> EX_NCDEX_VALUE) AndAlso (intCurrentExchange <> EX_NMCE_VALUE) AndAlso (intCurrentExchange <> EX_ZALVITRO_VALUE)) OrElse (intCurrentExchange = EX_USE_VALUE) Then
            ' Uses the same exchange set and decimal shifts as the limit-price tick check, but
            ' without a positive-value test, so a trigger of 0 scales to 0 and always passes the
            ' Mod.
            If fastInstrument.TriggerPrice.Length > 0 Then
                If (intCurrentMarket = MKT_CURRENCY_VALUE) Then
                    If ((CLng(UtilityValidateChar.ShiftDecimalInText(fastInstrument.TriggerPrice, 7)) Mod fastInstrument.SecurityInfo.TickSize) <> 0) Then
                        strError = "Price is not in multiple of " & CType(fastInstrument.SecurityInfo.TickSize / (10 ^ 7), String) & "." 'lesser value of tick size is 0.0000001 rupees
                        pstrError = strError
                        txtTriggerPrice.Focus()

                        Return False
                    End If
                ElseIf ((intCurrentExchange = EX_ZALVITRO_VALUE) OrElse (intCurrentExchange = EX_NSE_VALUE)) AndAlso (intCurrentMarket = MKT_COMMODITIES_VALUE) Then
                    If ((CLng(UtilityValidateChar.ShiftDecimalInText(fastInstrument.TriggerPrice, 4)) Mod fastInstrument.SecurityInfo.TickSize) <> 0) Then
                        strError = "Price is not in multiple of " & CType(fastInstrument.SecurityInfo.TickSize / (10 ^ 4), String) & "." 'lesser value of tick size is 0.0001 rupees
                        pstrError = strError
                        txtTriggerPrice.Focus()

                        Return False
                    End If
                Else
                    If ((CLng(UtilityValidateChar.ShiftDecimalInText(fastInstrument.TriggerPrice, 2)) Mod fastInstrument.SecurityInfo.TickSize) <> 0) Then
                        strError = "Price is not in multiple of " & CType(fastInstrument.SecurityInfo.TickSize, String) & "." + vbNewLine + "Lesser value of tick size is " & "0.01" & " rupees."
                        pstrError = strError
                        txtTriggerPrice.Focus()

                        Return False
                    End If
                End If
            End If
        End If
        If (intCurrentExchange <> EX_MCX_VALUE) AndAlso (intCurrentExchange <> EX_DGCX_VALUE) Then
            If ((intCurrentExchange <> EX_USE_VALUE) AndAlso (intCurrentMarket <> MKT_CURRENCY_VALUE)) Then
                ' Implicit conversions turn the volume text and the lot size into Decimal.
                ' Example: a lot of 25 and a volume of 110 leave 10, so the order is rejected. The
                ' check is skipped for EX_MCX_VALUE, EX_DGCX_VALUE, EX_USE_VALUE and the currency
                ' market.
                decTemp = fastInstrument.Volume
                decAvailableQuantity = fastInstrument.SecurityInfo.BoardLotQuantity
                decFORemainder = decTemp Mod decAvailableQuantity
                If (decFORemainder <> 0) Then
                    strError = "Volume should be multiple of " & CType(decAvailableQuantity, String)
                    txtQuantity.Focus()
                    pstrError = strError
                    Return False
                End If
            End If
        End If

        ' A blank or whitespace-only back office id always fails, whatever the exchange.
        If (fastInstrument.BackOfficeId.Trim.Length = 0) Then
            strError = "Back Office Id can not be Blank"
            pstrError = strError
            txtBackOfficeId.Focus()
            Return False
        Else
            ' Rejects a broker user who enters their own login id, compared trimmed and
            ' case-insensitively, as the back office id while ProClientIndicator is False.
            If (isUserOfBroker) AndAlso (CentralIntegration.CentralUserInfo.UserLoginId.Trim.ToUpper = (fastInstrument.BackOfficeId).Trim.ToUpper) AndAlso (fastInstrument.ProClientIndicator = False) Then
                strError = "You can not place order for Pro for DP Inactive Clients"
                pstrError = strError
                txtBackOfficeId.Focus()
                Return False
            End If
        End If

        ' Reached only after every check has passed and any scanner warnings have been answered
        ' Yes.
        Return True
    End Function


End Class
