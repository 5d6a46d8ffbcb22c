' Formats the numeric cells of the net-position list and reads the selected row. It also handles
' window messages that control how the form maximises, resizes, closes and shows its system menu.
' AdjustAvgPrcDecimal goes through every row of vobjNetPositionList and picks a precision from
' that row's exchange cell. It writes the reformatted text back through SetModifiedValueToRecord,
' and it calls TruncateNumber when truncation is switched on. GetCurrentKey and
' GetReverseOrderData read only the first selected row and join column texts with a separator
' constant; they return FNULL when a required column or the selection is missing. WndProc shares
' state with the two Boolean fields: a maximise sets mblnKeyBoardClicked, which changes how the
' next non-client left click is handled, and that click then clears the flag.
Imports GUI
Imports InheritedList
Imports Constants
Imports Constants.General
Imports RecordSplitter
Imports Infrastructure
Imports Infrastructure.Utilities.General
Imports Infrastructure.Utilities.ConvertUtilities
Imports Infrastructure.Presentation
Imports Infrastructure.ComponentManagement
Imports Infrastructure.UserConfiguration

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Column positions in vobjNetPositionList. A value of -999 means the column is absent, and
    ''' AdjustAvgPrcDecimal then skips that column for every row.
    ''' </summary>
    Dim mintBFAvgPricePos As Short
    Dim mintBFValuePos As Short
    Dim mintDaysBuyQAvgPricePos As Short
    Dim mintDaysBuyValuePos As Short
    Dim mintDaysSellQAvgPricePos As Short
    Dim mintDaysSellValuePos As Short
    Dim mintCFAvgPricePos As Short
    Dim mintCFValuePos As Short
    Dim mintCMPPos As Short
    Dim mintMTMPos As Short
    ''' <summary>
    ''' The three extra value columns follow the value-column rule in AdjustAvgPrcDecimal: always
    ''' two decimals, never truncated.
    ''' </summary>
    Dim mintExtraValuePos1 As Short
    Dim mintExtraValuePos2 As Short
    Dim mintExtraValuePos3 As Short
    ''' <summary>
    ''' Set True when WndProc handles a maximise system command and cleared on the next non-client
    ''' left-button-down. It therefore lets exactly one such click skip the border-resize block and
    ''' reach the close and caption handling.
    ''' </summary>
    Dim mblnKeyBoardClicked As Boolean
    ''' <summary>
    ''' Set True only when a caption click restores the minimised form in WndProc.
    ''' </summary>
    Dim mblnBWFormSizingStarted As Boolean

    ''' <summary>
    ''' Each member is its predecessor plus one, starting from Id = 0, so the values are consecutive
    ''' and SIZE ends at 25, the number of members before it. Inserting a member shifts every later
    ''' value.
    ''' </summary>
    Public Enum LIST_NET_POSTION
        Id = 0
        Client = Id + 1
        Symbol = Client + 1
        BF_Qty = Symbol + 1
        BF_AvgPrice = BF_Qty + 1
        BF_Value = BF_AvgPrice + 1
        DaysPos_BuyQty = BF_Value + 1
        DaysPos_BuyAvgPrice = DaysPos_BuyQty + 1
        DaysPos_BuyValue = DaysPos_BuyAvgPrice + 1
        DayPos_SellQty = DaysPos_BuyValue + 1
        DayPos_SellAvgPrice = DayPos_SellQty + 1
        DayPos_SellValue = DayPos_SellAvgPrice + 1
        CF_Qty = DayPos_SellValue + 1
        CF_AvgPrice = CF_Qty + 1
        CF_Value = CF_AvgPrice + 1
        CMP = CF_Value + 1
        MTM = CMP + 1
        UserId = MTM + 1

        Exchange = UserId + 1
        Market = Exchange + 1
        Segment = Market + 1
        Exch = Segment + 1
        Seg = Exch + 1
        Mkt = Seg + 1

        Delivery_IntraDay = Mkt + 1
        SIZE = Delivery_IntraDay + 1

    End Enum

    ''' <summary>
    ''' For each row, reads the selected numeric columns, reformats their text and writes it back
    ''' with SetModifiedValueToRecord. Cells whose trimmed text is not numeric, and columns whose
    ''' position is -999, are left unchanged. Returns True whatever happens, including for an empty
    ''' list.
    ''' </summary>
    Public Function AdjustAvgPrcDecimal() As Boolean
        Dim objList As Object
        Dim strCF As String = ""
        Dim strBF As String = ""
        Dim strDayposBuy As String = ""
        Dim strDayposSell As String = ""
        Dim stTrd_UNITS As String = ""
        Dim strMTM As String = ""
        Dim intDecimalPrecision As Integer
        Dim strTemp As String = ""
        Dim intCnt As Integer
        Dim strBFVal As String = ""
        Dim strCFVAl As String = ""
        Dim strDPBPosVal As String = ""
        Dim strDPSPosVal As String = ""
        Dim strExtraVal1 As String = ""
        Dim strExtraVal2 As String = ""
        Dim strExtraVal3 As String = ""

        ' This value only holds until the loop starts; each row resets it before use.
        intDecimalPrecision = COMMON_CONSTANTS.ExchCurrencyDecimalPositions

        For intLoop As Integer = 0 To vobjNetPositionList.GetItemCount - 1
            With vobjNetPositionList
                objList = .GetModelObject(intLoop)

                ' Reset on every row because the MTM step further down can lower it to 2 for a
                ' non-currency row. Without the reset, the next row's average prices would be
                ' formatted with two decimals instead of the configured precision.
                intDecimalPrecision = COMMON_CONSTANTS.ExchCurrencyDecimalPositions

                ' strTemp and intCnt are cleared for each row and change only when the exchange
                ' cell is read and is numeric.
                strTemp = ""
                intCnt = 0
                ' When the exchange column exists and its text parses to MKT_CURRENCY_VALUE, this
                ' row's prices use four decimals instead of ExchCurrencyDecimalPositions.
                ' Non-numeric text leaves intCnt at 0, so the configured precision stays.
                If mintExchPos <> -999 Then
                    strTemp = .GetValueOfObjectAt(objList, mintExchPos)
                End If
                If IsNumeric(strTemp) = True Then
                    intCnt = CInt(strTemp)
                End If

                If intCnt = MKT_CURRENCY_VALUE Then
                    intDecimalPrecision = 4
                End If

                ' The four average-price columns and CMP share one path. With
                ' TruncateDecimalAppSetting on, TruncateNumber cuts the extra digits and
                ' FormatNumber then renders that string; with it off, FormatNumber rounds. For
                ' example, at four decimals 1.23456789 becomes 1.2345 when truncating and 1.2346
                ' when rounding.
                If mintCFAvgPricePos <> -999 Then
                    strCF = .GetValueOfObjectAt(objList, mintCFAvgPricePos).Trim
                    If IsNumeric(strCF) = True Then
                        Dim strModifiedCFAvgPrice As String = FNULL
                        If COMMON_CONSTANTS.TruncateDecimalAppSetting = True Then
                            strModifiedCFAvgPrice = TruncateNumber(CDouble(strCF), intDecimalPrecision)
                            If COMMON_CONSTANTS.ThousandSeparator = True Then


                                ' FormatNumber arguments: digits after the decimal, a leading zero
                                ' always shown, regional default for negatives, and thousands
                                ' grouping only when ThousandSeparator is on. For example, 12345.6
                                ' at two decimals shows as 12,345.60 grouped or 12345.60 ungrouped
                                ' in a culture using comma and point.
                                strModifiedCFAvgPrice = FormatNumber(strModifiedCFAvgPrice, intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)
                            Else
                                strModifiedCFAvgPrice = FormatNumber(strModifiedCFAvgPrice, intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                            End If
                        Else
                            If COMMON_CONSTANTS.ThousandSeparator = True Then


                                strModifiedCFAvgPrice = FormatNumber(CDouble(strCF), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)
                            Else
                                strModifiedCFAvgPrice = FormatNumber(CDouble(strCF), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                        End If
                        Me.vobjNetPositionList.SetModifiedValueToRecord(strModifiedCFAvgPrice, intLoop, mintCFAvgPricePos, False, True)
                    End If
                End If


                If mintBFAvgPricePos <> -999 Then
                    strBF = .GetValueOfObjectAt(objList, mintBFAvgPricePos).Trim
                    If IsNumeric(strBF) = True Then
                        Dim strModifiedBFASvgPrice As String = FNULL
                        If COMMON_CONSTANTS.TruncateDecimalAppSetting = True Then
                            strModifiedBFASvgPrice = TruncateNumber(CDouble(strBF), intDecimalPrecision)
                            If COMMON_CONSTANTS.ThousandSeparator = True Then


                                strModifiedBFASvgPrice = FormatNumber(strModifiedBFASvgPrice, intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)
                            Else
                                strModifiedBFASvgPrice = FormatNumber(strModifiedBFASvgPrice, intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                        Else
                            If COMMON_CONSTANTS.ThousandSeparator = True Then


                                strModifiedBFASvgPrice = FormatNumber(CDouble(strBF), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)
                            Else
                                strModifiedBFASvgPrice = FormatNumber(CDouble(strBF), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                        End If
                        Me.vobjNetPositionList.SetModifiedValueToRecord(strModifiedBFASvgPrice, intLoop, mintBFAvgPricePos, False, True)
                    End If
                End If

                If mintDaysBuyQAvgPricePos <> -999 Then
                    strDayposBuy = .GetValueOfObjectAt(objList, mintDaysBuyQAvgPricePos).Trim
                    If IsNumeric(strDayposBuy) = True Then
                        Dim strModifiedDaysBuyQAvg As String = FNULL
                        If COMMON_CONSTANTS.TruncateDecimalAppSetting = True Then
                            strModifiedDaysBuyQAvg = TruncateNumber(CDouble(strDayposBuy), intDecimalPrecision)
                            If COMMON_CONSTANTS.ThousandSeparator = True Then


                                strModifiedDaysBuyQAvg = FormatNumber(strModifiedDaysBuyQAvg, intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)
                            Else
                                strModifiedDaysBuyQAvg = FormatNumber(strModifiedDaysBuyQAvg, intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                        Else
                            If COMMON_CONSTANTS.ThousandSeparator = True Then


                                strModifiedDaysBuyQAvg = FormatNumber(CDouble(strDayposBuy), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)
                            Else
                                strModifiedDaysBuyQAvg = FormatNumber(CDouble(strDayposBuy), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                        End If
                        Me.vobjNetPositionList.SetModifiedValueToRecord(strModifiedDaysBuyQAvg, intLoop, mintDaysBuyQAvgPricePos, False, True)
                    End If
                End If

                If mintDaysSellQAvgPricePos <> -999 Then
                    strDayposSell = .GetValueOfObjectAt(objList, mintDaysSellQAvgPricePos).Trim
                    If IsNumeric(strDayposSell) = True Then
                        Dim strModifiedDaysSellQAvg As String = FNULL
                        If COMMON_CONSTANTS.TruncateDecimalAppSetting = True Then
                            strModifiedDaysSellQAvg = TruncateNumber(CDouble(strDayposSell), intDecimalPrecision)
                            If COMMON_CONSTANTS.ThousandSeparator = True Then


                                strModifiedDaysSellQAvg = FormatNumber(strModifiedDaysSellQAvg, intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)
                            Else
                                strModifiedDaysSellQAvg = FormatNumber(strModifiedDaysSellQAvg, intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                        Else
                            If COMMON_CONSTANTS.ThousandSeparator = True Then


                                strModifiedDaysSellQAvg = FormatNumber(CDouble(strDayposSell), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)
                            Else
                                strModifiedDaysSellQAvg = FormatNumber(CDouble(strDayposSell), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                        End If
                        Me.vobjNetPositionList.SetModifiedValueToRecord(strModifiedDaysSellQAvg, intLoop, mintDaysSellQAvgPricePos, False, True)
                    End If
                End If


                ' The CMP column is treated as a price: it uses the row's precision and honours
                ' the truncation setting.
                If mintCMPPos <> -999 Then
                    stTrd_UNITS = .GetValueOfObjectAt(objList, mintCMPPos).Trim
                    If IsNumeric(stTrd_UNITS) = True Then
                        Dim strCMPPos As String = FNULL
                        If COMMON_CONSTANTS.TruncateDecimalAppSetting = True Then
                            strCMPPos = TruncateNumber(CDouble(stTrd_UNITS), intDecimalPrecision)
                            If COMMON_CONSTANTS.ThousandSeparator = True Then


                                strCMPPos = FormatNumber(strCMPPos, intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)

                            Else
                                strCMPPos = FormatNumber(strCMPPos, intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                        Else
                            If COMMON_CONSTANTS.ThousandSeparator = True Then


                                strCMPPos = FormatNumber(CDouble(stTrd_UNITS), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)

                            Else
                                strCMPPos = FormatNumber(CDouble(stTrd_UNITS), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                        End If
                        Me.vobjNetPositionList.SetModifiedValueToRecord(strCMPPos, intLoop, mintCMPPos, False, True)
                    End If
                End If


                ' MTM is never truncated, even when TruncateDecimalAppSetting is on.
                If mintMTMPos <> -999 Then
                    strMTM = .GetValueOfObjectAt(objList, mintMTMPos).Trim
                    ' This assignment changes intDecimalPrecision for the rest of the row. That is
                    ' why MTM is handled after every column that needs the configured precision,
                    ' and why the loop resets the precision at the start of each row. Currency
                    ' rows keep four decimals here.
                    If intCnt <> MKT_CURRENCY_VALUE Then
                        intDecimalPrecision = 2
                    End If
                    If IsNumeric(strMTM) = True Then
                        Dim strMtmVal As String = FNULL
                        If COMMON_CONSTANTS.ThousandSeparator = True Then


                            strMtmVal = FormatNumber(CDouble(strMTM), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            strMtmVal = FormatNumber(CDouble(strMTM), intDecimalPrecision, TriState.True, TriState.UseDefault, TriState.False)
                        End If

                        Me.vobjNetPositionList.SetModifiedValueToRecord(strMtmVal, intLoop, mintMTMPos, False, True)
                    End If
                End If


                ' The four value columns use a fixed two decimals whatever the exchange and are
                ' never truncated. For example, 1500.456 becomes 1,500.46 with grouping on, or
                ' 1500.46 with it off.
                If mintBFValuePos <> -999 Then
                    strBFVal = .GetValueOfObjectAt(objList, mintBFValuePos).Trim
                    If IsNumeric(strBFVal) = True Then
                        Dim strBFVALPos As String = FNULL
                        If COMMON_CONSTANTS.ThousandSeparator = True Then


                            strBFVALPos = FormatNumber(CDouble(strBFVal), 2, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            strBFVALPos = FormatNumber(CDouble(strBFVal), 2, TriState.True, TriState.UseDefault, TriState.False)
                        End If

                        Me.vobjNetPositionList.SetModifiedValueToRecord(strBFVALPos, intLoop, mintBFValuePos, False, True)
                    End If
                End If
                If mintCFValuePos <> -999 Then
                    strCFVAl = .GetValueOfObjectAt(objList, mintCFValuePos).Trim
                    If IsNumeric(strCFVAl) = True Then
                        Dim strCFValpos As String = FNULL
                        If COMMON_CONSTANTS.ThousandSeparator = True Then


                            strCFValpos = FormatNumber(CDouble(strCFVAl), 2, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            strCFValpos = FormatNumber(CDouble(strCFVAl), 2, TriState.True, TriState.UseDefault, TriState.False)
                        End If

                        Me.vobjNetPositionList.SetModifiedValueToRecord(strCFValpos, intLoop, mintCFValuePos, False, True)
                    End If
                End If
                If mintDaysBuyValuePos <> -999 Then
                    strDPBPosVal = .GetValueOfObjectAt(objList, mintDaysBuyValuePos).Trim
                    If IsNumeric(strDPBPosVal) = True Then
                        Dim strDPBVALPos As String = FNULL
                        If COMMON_CONSTANTS.ThousandSeparator = True Then


                            strDPBVALPos = FormatNumber(CDouble(strDPBPosVal), 2, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            strDPBVALPos = FormatNumber(CDouble(strDPBPosVal), 2, TriState.True, TriState.UseDefault, TriState.False)
                        End If

                        Me.vobjNetPositionList.SetModifiedValueToRecord(strDPBVALPos, intLoop, mintDaysBuyValuePos, False, True)
                    End If
                End If
                If mintDaysSellValuePos <> -999 Then
                    strDPSPosVal = .GetValueOfObjectAt(objList, mintDaysSellValuePos).Trim
                    If IsNumeric(strDPSPosVal) = True Then
                        Dim strDPSValPos As String = FNULL
                        If COMMON_CONSTANTS.ThousandSeparator = True Then

                            strDPSValPos = FormatNumber(CDouble(strDPSPosVal), 2, TriState.True, TriState.UseDefault, TriState.True)

                        Else

                            strDPSValPos = FormatNumber(CDouble(strDPSPosVal), 2, TriState.True, TriState.UseDefault, TriState.False)

                        End If


                        Me.vobjNetPositionList.SetModifiedValueToRecord(strDPSValPos, intLoop, mintDaysSellValuePos, False, True)
                    End If
                End If
                ' The extra columns follow the same fixed two-decimal rule as the value columns.
                If mintExtraValuePos1 <> -999 Then
                    strExtraVal1 = .GetValueOfObjectAt(objList, mintExtraValuePos1).Trim
                    If IsNumeric(strExtraVal1) = True Then
                        Dim strExtraValPos1 As String = FNULL
                        If COMMON_CONSTANTS.ThousandSeparator = True Then
                            strExtraValPos1 = FormatNumber(CDouble(strExtraVal1), 2, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            strExtraValPos1 = FormatNumber(CDouble(strExtraVal1), 2, TriState.True, TriState.UseDefault, TriState.False)
                        End If

                        Me.vobjNetPositionList.SetModifiedValueToRecord(strExtraValPos1, intLoop, mintExtraValuePos1, False, True)
                    End If
                End If
                If mintExtraValuePos2 <> -999 Then
                    strExtraVal2 = .GetValueOfObjectAt(objList, mintExtraValuePos2).Trim
                    If IsNumeric(strExtraVal2) = True Then
                        Dim strExtraValPos2 As String = FNULL
                        If COMMON_CONSTANTS.ThousandSeparator = True Then
                            strExtraValPos2 = FormatNumber(CDouble(strExtraVal2), 2, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            strExtraValPos2 = FormatNumber(CDouble(strExtraVal2), 2, TriState.True, TriState.UseDefault, TriState.False)
                        End If

                        Me.vobjNetPositionList.SetModifiedValueToRecord(strExtraValPos2, intLoop, mintExtraValuePos2, False, True)
                    End If
                End If
                If mintExtraValuePos3 <> -999 Then
                    strExtraVal3 = .GetValueOfObjectAt(objList, mintExtraValuePos3).Trim
                    If IsNumeric(strExtraVal3) = True Then
                        Dim strExtraValPos3 As String = FNULL
                        If COMMON_CONSTANTS.ThousandSeparator = True Then
                            strExtraValPos3 = FormatNumber(CDouble(strExtraVal3), 2, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            strExtraValPos3 = FormatNumber(CDouble(strExtraVal3), 2, TriState.True, TriState.UseDefault, TriState.False)
                        End If

                        Me.vobjNetPositionList.SetModifiedValueToRecord(strExtraValPos3, intLoop, mintExtraValuePos3, False, True)
                    End If
                End If


            End With
        Next
        Return True
    End Function


#Region " Constants "

    ''' <summary>
    ''' The fields follow the member order of the Win32 LVCOLUMN structure; keep that order if the
    ''' structure is passed to native list-view calls.
    ''' </summary>
    Public Structure LV_COLUMN
        Public mask As Integer
        Public fmt As Integer
        Public cx As Integer
        Public pszText As String
        Public cchTextMax As Integer
        Public iSubItem As Integer
        Public iImage As Integer
        Public iOrder As Integer
    End Structure

#End Region

#Region " Delegates "
    ''' <summary>
    ''' Delegate signatures carrying a RecordHelper. del_ListNetPosition adds two flags, a user id,
    ''' exchange, token and a raw data string, in that parameter order.
    ''' </summary>
    Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)

    Delegate Sub del_ListNetPosition(ByVal pblnGetValuesFromControl As Boolean, _
                                         ByVal pblnSetPrefix As Boolean, _
                                         ByVal pstrUsID As String, _
                                        ByVal pstrExch As String, ByVal pstrToken As String, _
                                        ByVal pobjRecordHelper As RecordHelper, _
                                        ByVal pstrData As String)

#End Region


    ''' <summary>
    ''' Builds a key from the first selected row: series text, FASTTRADE_KEY_IDENTIFIER, an exchange
    ''' id, FASTTRADE_KEY_IDENTIFIER, then exchange-code text. For example, series EQ, a lookup
    ''' result of 1 and exchange code 500 give EQ, separator, 1, separator, 500. Returns FNULL when
    ''' nothing is selected or a required column is missing.
    ''' </summary>
    Public Function GetCurrentKey() As String

        Dim lstItems As System.Windows.Forms.ListViewItem = Nothing
        Dim lstSelectedItems As System.Collections.IList
        Dim intSelectedItemCount As Integer
        Dim sClientKey As String = FNULL

        Dim intCodePosition As Short = -999

        Dim intExchCodePosition As Short = -999
        Dim intDetailCol As Short = -999
        Dim intSymbolCol As Short = -999

        intCodePosition = vobjNetPositionList.GetColumnIndex(clsOrderWindowConstants.m_strClientCode)
        intExchCodePosition = vobjNetPositionList.GetColumnIndex(clsOrderWindowConstants.EXCHCODE)
        intDetailCol = vobjNetPositionList.GetColumnIndex(clsOrderWindowConstants.PARAMSERIES)
        intSymbolCol = vobjNetPositionList.GetColumnIndex(SearchConstants.PARAMSYMBOL)

        ' The symbol column must exist even though its text never goes into the key.
        If intSymbolCol <> -999 AndAlso intCodePosition <> -999 AndAlso _
          intExchCodePosition <> -999 AndAlso intDetailCol <> -999 Then

            intSelectedItemCount = Me.vobjNetPositionList.SelectedItems.Count

            ' Only the first selected item is used; any other selected rows are ignored.
            If (Me.vobjNetPositionList.SelectedItems.Count > FCONSTZERO) Then
                lstItems = CType(Me.vobjNetPositionList.SelectedItems(FCONSTZERO), System.Windows.Forms.ListViewItem)
            End If

            lstSelectedItems = Me.vobjNetPositionList.SelectedItems

            If lstSelectedItems.Count > FCONSTZERO Then
                sClientKey = lstItems.SubItems(intDetailCol).Text.Trim
                sClientKey += FASTTRADE_KEY_IDENTIFIER
                ' The exchange id comes from ApplicationFactory.Instance.Exchanges.GetExchangeId,
                ' given the trimmed text of the m_strClientCode column.
                sClientKey += ApplicationFactory.Instance.Exchanges.GetExchangeId(lstItems.SubItems(intCodePosition).Text.Trim)
                sClientKey += FASTTRADE_KEY_IDENTIFIER
                sClientKey += lstItems.SubItems(intExchCodePosition).Text.Trim
            End If

        End If
        Return sClientKey

    End Function

    ''' <summary>
    ''' Joins the first selected row's segment id, quantity and token with REVERSAL_KEY_IDENTIFIER.
    ''' The segment and quantity columns are required and the token column is optional. Returns
    ''' FNULL when either required column or the selection is missing.
    ''' </summary>
    Public Function GetReverseOrderData() As String

        Dim lstItems As System.Windows.Forms.ListViewItem = Nothing
        Dim lstSelectedItems As System.Collections.IList
        Dim intSelectedItemCount As Integer
        Dim strRevdata As String = FNULL
        Dim intCodePosition As Short = -999
        Dim intQtyPosition As Short = -999
        Dim intTokenPos As Short = -999
        intCodePosition = vobjNetPositionList.GetColumnIndex(clsOrderWindowConstants.PARAMSEGMENT_ID)
        intQtyPosition = vobjNetPositionList.GetColumnIndex(clsOrderWindowConstants.PARAMQTY)
        intTokenPos = vobjNetPositionList.GetColumnIndex(clsOrderWindowConstants.TOKEN_NO)

        If intCodePosition <> -999 AndAlso intQtyPosition <> -999 Then

            intSelectedItemCount = Me.vobjNetPositionList.SelectedItems.Count

            If (Me.vobjNetPositionList.SelectedItems.Count > FCONSTZERO) Then
                lstItems = CType(Me.vobjNetPositionList.SelectedItems(FCONSTZERO), ListViewItem)
            End If


            lstSelectedItems = Me.vobjNetPositionList.SelectedItems

            If lstSelectedItems.Count > FCONSTZERO Then
                ' A blank segment is replaced by 0 so the first field is never empty. For example,
                ' a blank segment, quantity 100 and token 2885 give 0, separator, 100, separator,
                ' 2885.
                If lstItems.SubItems(intCodePosition).Text.Trim <> FNULL Then
                    strRevdata = lstItems.SubItems(intCodePosition).Text.Trim
                Else
                    strRevdata = 0
                End If
                strRevdata += REVERSAL_KEY_IDENTIFIER
                strRevdata += lstItems.SubItems(intQtyPosition).Text.Trim
                ' The second separator is appended even when there is no token column. The result
                ' therefore always splits into three fields, and the last may be empty.
                strRevdata += REVERSAL_KEY_IDENTIFIER
                If intTokenPos <> -999 Then
                    strRevdata += lstItems.SubItems(intTokenPos).Text.Trim
                End If

            End If

        End If
        Return strRevdata

    End Function

#Region "Custom Column Header for maximise/restore & minimize"
    ''' <summary>
    ''' This class is used for maintaining position of the 
    ''' column and its width after Minimise and Resize
    ''' </summary>
    ''' <remarks></remarks>
    Public Class MyColumnHeader 'class to store information on columns
        Inherits ColumnHeader
        ''' <summary>
        ''' Copies only Text, TextAlign and Width from the given header; every other ColumnHeader
        ''' property keeps its default.
        ''' </summary>
        Sub New(ByVal pobjColumnHeader As ColumnHeader)
            Me.Text = pobjColumnHeader.Text
            Me.TextAlign = pobjColumnHeader.TextAlign
            Me.Width = pobjColumnHeader.Width
        End Sub
    End Class
#End Region

    ''' <summary>
    ''' Exchange column position that AdjustAvgPrcDecimal reads to choose currency precision. When
    ''' it is -999, the lookup is skipped and every row uses the configured precision.
    ''' </summary>
    Dim mintExchPos As Short


#Region " Declaration Part "

    ''' <summary>
    ''' Starts at FCONSTZERO and rises by one per member, so SIZE lies 17 above Exchange, matching
    ''' the count of members before it.
    ''' </summary>
    Public Enum Net_Pos_Parameters
        Exchange = FCONSTZERO
        Market
        Segment
        Symbol
        Series
        IntraDay
        InstrumentType
        OptionType
        Account
        Group
        Aggregate
        Token
        BroughtForward
        CarryForward
        DaysPosition
        USID
        StrikePrice
        SIZE
    End Enum

    Private Delegate Sub StringHandler(ByVal p0 As String)
    Private Delegate Sub TwoStringHandler(ByVal p0 As String, ByVal p1 As String)
    Private Delegate Sub NoArgHandler()
    ''' <summary>
    ''' Members have explicit values with gaps, so they cannot be looped over as a contiguous range
    ''' or derived from one another.
    ''' </summary>
    Private Enum InternalCode As Integer
        Code2 = 2
        Code3 = 3
        Code4 = 4
        Code5 = 5
        Code6 = 6
        Code8 = 8
        Code65 = 65
        Code66 = 66
    End Enum
    Private Delegate Sub DoubleHandler(ByVal p0 As Double)


    ''' <summary>
    ''' Returns the text of Value cut, not rounded, to decimalPosition digits. It splits
    ''' Value.ToString at DECIMAL_SEPARATOR, pads or shortens the fractional part, then rejoins it
    ''' with the integer part. If an exception occurs, it logs it and returns Nothing.
    ''' </summary>
    Public Function TruncateNumber(ByVal Value As Double, ByVal decimalPosition As Integer) As String

        Dim IndexPosOfDecimal As Integer = FMINUSONE
        Dim DecimalValue, FinalValue As String
        Dim PositiveValue As Integer 'Decimal number or Positive value

        Try
            ' A zero value returns only decimalPosition copies of FNUMERICZERO, with no integer
            ' part or separator. AdjustAvgPrcDecimal passes this to FormatNumber, which still
            ' renders an ordinary zero at that precision.
            If Value = FNUMERICZERO Then
                Dim strZeroValue As String = FBLANK
                For intZeroLoop As Integer = FNUMERICONE To decimalPosition
                    strZeroValue += FNUMERICZERO
                Next
                Return strZeroValue
            End If
            'if index doesn't exist for DECIMAL Separator then IndexPosOfDecimal will be FMINUSONE
            IndexPosOfDecimal = Value.ToString.IndexOf(DECIMAL_SEPARATOR)
            DecimalValue = FNULL

            If IndexPosOfDecimal >= FNUMERICZERO Then
                DecimalValue = Value.ToString.Substring(IndexPosOfDecimal + FNUMERICONE, Value.ToString.Length - IndexPosOfDecimal - FNUMERICONE)
            End If

            ' Pads with zeros or cuts to exactly decimalPosition digits. For example, 2.5 at four
            ' places gives 5000 and 2.56789 at two gives 56.
            If DecimalValue.Length < decimalPosition Then
                For intLoop As Integer = FNUMERICONE To decimalPosition - DecimalValue.Length
                    DecimalValue += FNUMERICZERO
                Next
            Else
                DecimalValue = DecimalValue.Substring(0, decimalPosition)
            End If

            PositiveValue = 0

            If IndexPosOfDecimal >= FNUMERICZERO Then
                ' The text before the separator is converted to an Integer, so a value outside the
                ' Integer range raises an error that lands in the Catch. Without a separator,
                ' Value is already whole and CInt converts it directly.
                PositiveValue = Value.ToString.Substring(FNUMERICZERO, IndexPosOfDecimal)
            Else
                If IsNumeric(Value) Then
                    PositiveValue = CInt(Value)
                End If
            End If

            FinalValue = PositiveValue & DECIMAL_SEPARATOR & DecimalValue
            ' Converting the integer text drops the sign when it is zero. For example, -0.567 at
            ' two places gives integer 0 and fraction 56, so this adds the minus to make -0.56.
            ' For -12.345, the integer keeps its sign as -12, giving -12.34.
            If Value < FNUMERICZERO AndAlso PositiveValue = 0 Then
                FinalValue = "-" & FinalValue
            End If

            Return FinalValue
        Catch ex As Exception
            ' After logging, control leaves the Try and reaches the end of the function without a
            ' Return, so the caller gets Nothing.
            Logger.WriteLog(FCON_LOG_MSG & ex.Message)
            Logger.WriteLog(FCON_LOG_MSG & ex.StackTrace)
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Intercepts maximise commands, non-client left clicks and non-client right clicks. Every
    ''' other message goes straight to the base handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Const WM_SYSCOMMAND As Integer = &H112
        Const WM_NCLBUTTONDOWN As Integer = &HA1
        Const SC_MAXIMIZE As Integer = &HF030
        Const SC_MOVE As Integer = &HF010
        Const SC_SIZE As Integer = &HF000
        Const WM_NCLBUTTONDOWN_CAPTION As Long = &H2
        Const WM_NCLBUTTONDOWN_CLOSE As Long = &H14
        Const WM_NCLBUTTONDOWN_SYSMENU = &H3
        Const WM_NCRBUTTONDOWN_SYSMENU = &HA4

        ' The base handler runs after the cases below, so Exit Sub skips default processing.

        Select Case m.Msg
            Case WM_SYSCOMMAND
                ' For WM_SYSCOMMAND, the low four bits of WParam are masked as Win32 requires, so
                ' a maximise from the keyboard or the mouse both match SC_MAXIMIZE. After default
                ' maximising, the border becomes FixedToolWindow.
                If (m.WParam.ToInt32() And &HFFF0) = SC_MAXIMIZE Then
                    ' A maximise still gets the default processing first.
                    MyBase.WndProc(m)
                    mblnKeyBoardClicked = True
                    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
                    Exit Sub
                End If
            Case WM_NCLBUTTONDOWN
                ' The first branch runs unless a maximise just set the flag or the click hit the
                ' caption or system-menu area. As a result, the close-button handling below runs
                ' only on the first click after a maximise; otherwise a close click goes to the
                ' base handler.
                If Not mblnKeyBoardClicked AndAlso (m.WParam <> WM_NCLBUTTONDOWN_CAPTION) AndAlso (m.WParam <> WM_NCLBUTTONDOWN_SYSMENU) Then
                    If m.WParam.ToInt32() >= FCONSTTEN AndAlso m.WParam.ToInt32() <= FCONSTSEVENTEEN Then 'Resizing of form is restricted by this condition.
                        Exit Sub
                    End If
                Else
                    ' Outside BOLTMode, the form is removed from the collection before it closes.
                    ' In BOLTMode the form is not closed but repositioned through
                    ' SetFormLocationOnCurrentScreen(True).
                    If m.WParam = WM_NCLBUTTONDOWN_CLOSE Then
                        If Not BOLTMode Then
                            RemoveFormToCollection(Me)
                            Me.Close()
                        Else
                            SetFormLocationOnCurrentScreen(True)
                        End If
                    ElseIf m.WParam = WM_NCLBUTTONDOWN_CAPTION Then
                        ' A caption click on a minimised form restores it to normal with a sizable
                        ' border, which undoes the FixedToolWindow border set on maximise, and
                        ' gives it focus.
                        If Me.WindowState = FormWindowState.Minimized Then
                            mblnBWFormSizingStarted = True
                            Me.WindowState = FormWindowState.Normal
                            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                            Me.Focus()
                        End If
                    End If
                End If

                ' Cleared after every non-client left click whichever branch ran. Unless the
                ' resize block exited early, the message still continues to the base handler.
                mblnKeyBoardClicked = False

            ' This message is always consumed with a zero result and never reaches the base
            ' handler. The custom system menu is shown only when the high word of LParam equals
            ' FCONSTONE and the cursor lies within the icon width of the form's left edge.
            Case WM_NCRBUTTONDOWN_SYSMENU
                If m.LParam.ToInt32 >> 16 = FCONSTONE Then 'check is it mouse click
                    If MousePosition.X - Me.Bounds.X < SystemInformation.MenuButtonSize.Width Then 'check if mouse x position is in between Icon width range
                        All_GUI_Operations.ShowSysMenu(Me.Handle) 'show the submenu in the expected place.
                    End If
                End If
                m.Result = System.IntPtr.Zero 'avoid opening the submenu.
                Exit Sub
        End Select

        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Ignores both optional arguments, passes FMODE_FASTTRADE twice to
    ''' m_obgMessagingFramework.SetLastTime, and returns True in every case.
    ''' </summary>
    Public Function SetLastTime(Optional ByVal str As String = FNULL, Optional ByVal str1 As String = FNULL) As Boolean
        m_obgMessagingFramework.SetLastTime(FMODE_FASTTRADE, FMODE_FASTTRADE)
        Return True
    End Function


    ''' <summary>
    ''' Clears SetAlwaysOnTop whenever this handler runs.
    ''' </summary>
    Private Sub frmListNetPosition_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs)
        SetAlwaysOnTop = False
    End Sub


End Class
