' Expands one exchange, market and security selection into concrete keys and writes the form's
' current order settings into mstrOrdSettingsMap under each key. GetOrdSettingsRecord splits the
' selection with GetExchMktSegSecFromExMkSeg and picks one of eight branches by which parts equal
' ALL_VALUE. Each branch builds keys from the parts of cmbThreeEx and cmbSecurity joined with
' CONNECTOR_EX_MK_SEC, and hands each key to SaveOrdSettingsToComboBox. That method splits the key
' again, finds or creates a 31-slot string array for it and copies text boxes, check boxes, radio
' buttons and combo texts into fixed slots. So all keys written by one call share the same form
' values, apart from slot 1 (the key) and slot 19. The same save also pushes the initial margin
' text into process-wide margins on Trading.GlobalCodes.
#Region " Imports "
Imports RecordSplitter
Imports GUI
#End Region
Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region "----Private Variables----"

#End Region

#Region "GetOrdSettingsRecord"
    ''' <summary>
    ''' Cleared at the start of GetOrdSettingsRecord and set only after its last branch finishes, so
    ''' it stays False if any call inside the expansion throws. Nothing in this file reads it.
    ''' </summary>
    Private FUpdated As Boolean

    ''' <summary>
    ''' Returns True whenever it returns at all, since its only Return is at the end. An exception
    ''' from a called method or from CInt leaves the function without a result. The Boolean results
    ''' of SaveOrdSettingsToComboBox are ignored, so a failed save of one key does not stop the
    ''' remaining keys.
    ''' </summary>
    Private Function GetOrdSettingsRecord(Optional ByVal EX_MK_SEG As String = "") As Boolean
        Dim tmpExMkSeg As String = Constants.General.GENERAL_STR
        ' When the argument equals GENERAL_STR, the key is built by FormExMkSegFromDetails with
        ' GENERAL_STR for all three parts instead of using the argument.
        If EX_MK_SEG = Constants.General.GENERAL_STR Then
            tmpExMkSeg = FormExMkSegFromDetails(Constants.General.GENERAL_STR, Constants.General.GENERAL_STR, Constants.General.GENERAL_STR)
        Else
            tmpExMkSeg = EX_MK_SEG
        End If
        FUpdated = False
        Dim tmpExchange As String = Constants.General.GENERAL_STR
        Dim tmpMarketType As String = Constants.General.GENERAL_STR
        Dim tmpSecurity As String = Constants.General.GENERAL_STR
        Dim cnt As Integer = 0
        Dim Swt As Integer = 0

        ' The branches below read only tmpExchange, tmpMarketType and tmpSecurity after this call.
        ' Each branch is chosen by whether each part equals ALL_VALUE. The outer ElseIf on
        ' tmpExchange <> ALL_VALUE covers every remaining case, acting as a plain Else.
        GetExchMktSegSecFromExMkSeg(tmpExMkSeg, tmpExchange, tmpMarketType, tmpSecurity)

        ' Exchange is ALL_VALUE, so each cmbThreeEx entry supplies the first key part instead. The
        ' ALL_STR entry maps to ALL_VALUE, and other entries go through
        ' GetEquiDerivCurrCommFromDispString.
        If tmpExchange = ALL_VALUE Then
            ' Specific market type and any security: for each cmbThreeEx entry, three keys are
            ' saved, ending in BUY_VALUE, SELL_VALUE and ALL_VALUE. For example, three entries
            ' that all pass the filter give nine saves.
            If tmpMarketType <> ALL_VALUE AndAlso tmpSecurity = ALL_VALUE Then

                For cnt = 0 To Me.cmbThreeEx.Items.Count - 1

                    Dim ls_SecString As String = String.Empty
                    Dim tmpCurMktType As String = String.Empty

                    ' Items returns Object, so this = is a late-bound comparison with ALL_STR.
                    ' Every other entry must be a display string that
                    ' GetEquiDerivCurrCommFromDispString accepts.
                    If Me.cmbThreeEx.Items(cnt) = ALL_STR Then
                        tmpCurMktType = ALL_VALUE
                    Else : tmpCurMktType = Trading.GlobalCodes.objUtilityEMS.GetEquiDerivCurrCommFromDispString(Me.cmbThreeEx.Items(cnt))
                    End If
                    ' An entry whose mapped value equals ALL_VALUE_STR is skipped, so no key is
                    ' saved with that value as its first part.
                    If tmpMarketType <> Constants.General.ALL_VALUE_STR AndAlso tmpCurMktType <> Constants.General.ALL_VALUE_STR Then

                        ls_SecString = tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpMarketType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            Constants.General.BUY_VALUE
                        Call SaveOrdSettingsToComboBox(ls_SecString)
                        ls_SecString = tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                           tmpMarketType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                           Constants.General.SELL_VALUE
                        Call SaveOrdSettingsToComboBox(ls_SecString)
                        ls_SecString = tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                           tmpMarketType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                           ALL_VALUE
                        Call SaveOrdSettingsToComboBox(ls_SecString)

                    End If
                Next
            ElseIf tmpMarketType <> ALL_VALUE AndAlso tmpSecurity <> ALL_VALUE Then
                ' Specific market type and specific security: one key per cmbThreeEx entry,
                ' keeping the parsed market type and security unchanged.
                For cnt = 0 To Me.cmbThreeEx.Items.Count - 1
                    Dim ls_SecString As String = String.Empty
                    Dim tmpCurMktType As String = String.Empty
                    If Me.cmbThreeEx.Items(cnt) = ALL_STR Then
                        tmpCurMktType = ALL_VALUE
                    Else : tmpCurMktType = Trading.GlobalCodes.objUtilityEMS.GetEquiDerivCurrCommFromDispString(Me.cmbThreeEx.Items(cnt))
                    End If
                    If tmpMarketType <> Constants.General.ALL_VALUE_STR AndAlso tmpCurMktType <> Constants.General.ALL_VALUE_STR Then

                        ls_SecString = tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpMarketType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpSecurity
                        Call SaveOrdSettingsToComboBox(ls_SecString)

                    End If

                Next
            ElseIf tmpMarketType = ALL_VALUE AndAlso tmpSecurity <> ALL_VALUE Then
                ' Market type ALL_VALUE and specific security: a nested loop pairs each cmbThreeEx
                ' entry with each cmbSecurity entry. With n and m entries this gives up to n times
                ' m keys, each ending in the parsed security.
                For cnt = 0 To Me.cmbThreeEx.Items.Count - 1
                    Dim ls_SecString As String = String.Empty
                    Dim tmpDerEq As String = String.Empty

                    If Me.cmbThreeEx.Items(cnt) = ALL_STR Then
                        tmpDerEq = ALL_VALUE
                    Else : tmpDerEq = Trading.GlobalCodes.objUtilityEMS.GetEquiDerivCurrCommFromDispString(Me.cmbThreeEx.Items(cnt))
                    End If
                    For Swt = 0 To Me.cmbSecurity.Items.Count - 1
                        Dim tmpCurMktType As String = String.Empty

                        If Me.cmbSecurity.Items(Swt) = ALL_STR Then
                            tmpCurMktType = ALL_VALUE
                        Else : tmpCurMktType = Trading.GlobalCodes.objUtilityEMS.GetEquiDerivCurrCommFromDispString(Me.cmbSecurity.Items(Swt))
                        End If

                        ' When neither value is NONE_VALUE or ALL_VALUE_STR, both pass through
                        ' CInt before ValidMarketIDs. They must then be numeric text, or CInt
                        ' throws out of GetOrdSettingsRecord. On success, the cmbSecurity value is
                        ' replaced by the CStr of ValidMarketIDs' result for the pair.
                        If tmpCurMktType <> Constants.General.NONE_VALUE AndAlso tmpCurMktType <> Constants.General.ALL_VALUE_STR AndAlso _
                           tmpDerEq <> Constants.General.NONE_VALUE AndAlso tmpDerEq <> Constants.General.ALL_VALUE_STR Then
                            tmpCurMktType = CStr(Trading.GlobalCodes.objUtilityEMS.ValidMarketIDs(CInt(tmpDerEq), CInt(tmpCurMktType)))
                        End If

                        ' This test runs after the conversion, so the converted value is what gets
                        ' filtered and what goes into the key as the middle part.
                        If tmpCurMktType <> Constants.General.ALL_VALUE_STR AndAlso tmpDerEq <> Constants.General.ALL_VALUE_STR Then
                            ls_SecString = tmpDerEq & Constants.General.CONNECTOR_EX_MK_SEC & _
                                                tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                                tmpSecurity
                            Call SaveOrdSettingsToComboBox(ls_SecString)
                        End If
                    Next
                Next
            ElseIf tmpMarketType = ALL_VALUE AndAlso tmpSecurity = ALL_VALUE Then
                ' Market type and security both ALL_VALUE: the same pairing and conversion as the
                ' branch above, but each surviving pair yields three keys ending in BUY_VALUE,
                ' SELL_VALUE and ALL_VALUE. For example, 2 cmbThreeEx entries and 3 cmbSecurity
                ' entries that all pass give 2 × 3 × 3 = 18 saves.
                For cnt = 0 To Me.cmbThreeEx.Items.Count - 1
                    Dim ls_SecString As String = String.Empty
                    Dim tmpDerEq As String = String.Empty

                    If Me.cmbThreeEx.Items(cnt) = ALL_STR Then
                        tmpDerEq = ALL_VALUE
                    Else
                        tmpDerEq = Trading.GlobalCodes.objUtilityEMS.GetEquiDerivCurrCommFromDispString(Me.cmbThreeEx.Items(cnt))
                    End If

                    For Swt = 0 To Me.cmbSecurity.Items.Count - 1
                        Dim tmpCurMktType As String = String.Empty

                        If Me.cmbSecurity.Items(Swt) = ALL_STR Then
                            tmpCurMktType = ALL_VALUE
                        Else : tmpCurMktType = Trading.GlobalCodes.objUtilityEMS.GetEquiDerivCurrCommFromDispString(Me.cmbSecurity.Items(Swt))
                        End If

                        If tmpCurMktType <> Constants.General.NONE_VALUE AndAlso tmpCurMktType <> Constants.General.ALL_VALUE_STR AndAlso _
                           tmpDerEq <> Constants.General.NONE_VALUE AndAlso tmpDerEq <> Constants.General.ALL_VALUE_STR Then
                            tmpCurMktType = CStr(Trading.GlobalCodes.objUtilityEMS.ValidMarketIDs(CInt(tmpDerEq), CInt(tmpCurMktType)))
                        End If

                        If tmpCurMktType <> Constants.General.ALL_VALUE_STR AndAlso tmpDerEq <> Constants.General.ALL_VALUE_STR Then

                            ls_SecString = tmpDerEq & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            Constants.General.BUY_VALUE
                            Call SaveOrdSettingsToComboBox(ls_SecString)
                            ls_SecString = tmpDerEq & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            Constants.General.SELL_VALUE
                            Call SaveOrdSettingsToComboBox(ls_SecString)
                            ls_SecString = tmpDerEq & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            ALL_VALUE
                            Call SaveOrdSettingsToComboBox(ls_SecString)
                        End If

                    Next
                Next
            End If
        ElseIf tmpExchange <> ALL_VALUE Then
            ' Specific exchange: cmbThreeEx is not consulted, and the parsed exchange is the first
            ' part of every key built below.
            Dim ls_SecString As String = String.Empty
            ' Specific market type and any security: three keys, one per side value, saved once
            ' without looping.
            If tmpMarketType <> ALL_VALUE AndAlso tmpSecurity = ALL_VALUE Then
                If tmpMarketType <> Constants.General.ALL_VALUE_STR AndAlso tmpExchange <> Constants.General.ALL_VALUE_STR Then
                    ls_SecString = tmpExchange & Constants.General.CONNECTOR_EX_MK_SEC & _
                                        tmpMarketType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                        Constants.General.BUY_VALUE
                    Call SaveOrdSettingsToComboBox(ls_SecString)
                    ls_SecString = tmpExchange & Constants.General.CONNECTOR_EX_MK_SEC & _
                                        tmpMarketType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                        Constants.General.SELL_VALUE
                    Call SaveOrdSettingsToComboBox(ls_SecString)
                    ls_SecString = tmpExchange & Constants.General.CONNECTOR_EX_MK_SEC & _
                                        tmpMarketType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                        ALL_VALUE
                    Call SaveOrdSettingsToComboBox(ls_SecString)
                End If
            ElseIf tmpMarketType = ALL_VALUE AndAlso tmpSecurity <> ALL_VALUE Then
                ' Market type ALL_VALUE and specific security: each cmbSecurity entry is converted
                ' by ValidMarketIDs against the parsed exchange. The exchange must therefore be
                ' numeric text whenever it is neither NONE_VALUE nor ALL_VALUE_STR.
                For Swt = 0 To Me.cmbSecurity.Items.Count - 1
                    Dim tmpCurMktType As String = String.Empty

                    If Me.cmbSecurity.Items(Swt) = ALL_STR Then
                        tmpCurMktType = ALL_VALUE
                    Else : tmpCurMktType = Trading.GlobalCodes.objUtilityEMS.GetEquiDerivCurrCommFromDispString(Me.cmbSecurity.Items(Swt))
                    End If

                    If tmpCurMktType <> Constants.General.NONE_VALUE AndAlso tmpCurMktType <> Constants.General.ALL_VALUE_STR AndAlso _
                       tmpExchange <> Constants.General.NONE_VALUE AndAlso tmpExchange <> Constants.General.ALL_VALUE_STR Then
                        tmpCurMktType = CStr(Trading.GlobalCodes.objUtilityEMS.ValidMarketIDs(CInt(tmpExchange), CInt(tmpCurMktType)))
                    End If

                    If tmpCurMktType <> Constants.General.ALL_VALUE_STR AndAlso tmpExchange <> Constants.General.ALL_VALUE_STR Then
                        ls_SecString = tmpExchange & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpSecurity
                        Call SaveOrdSettingsToComboBox(ls_SecString)
                    End If
                Next
            ElseIf tmpMarketType <> ALL_VALUE AndAlso tmpSecurity <> ALL_VALUE Then
                ' Both parts specific: exactly one key, with the same three parts as the parsed
                ' selection.
                If tmpMarketType <> Constants.General.ALL_VALUE_STR AndAlso tmpExchange <> Constants.General.ALL_VALUE_STR Then
                    ls_SecString = tmpExchange & Constants.General.CONNECTOR_EX_MK_SEC & _
                                        tmpMarketType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                        tmpSecurity
                    Call SaveOrdSettingsToComboBox(ls_SecString)
                End If
            ElseIf tmpMarketType = ALL_VALUE AndAlso tmpSecurity = ALL_VALUE Then
                ' Both parts ALL_VALUE: one pass over cmbSecurity, saving three keys for each
                ' entry that survives the filter.
                For Swt = 0 To Me.cmbSecurity.Items.Count - 1
                    Dim tmpCurMktType As String = String.Empty

                    If Me.cmbSecurity.Items(Swt) = ALL_STR Then
                        tmpCurMktType = ALL_VALUE
                    Else : tmpCurMktType = Trading.GlobalCodes.objUtilityEMS.GetEquiDerivCurrCommFromDispString(Me.cmbSecurity.Items(Swt))
                    End If

                    If tmpCurMktType <> Constants.General.NONE_VALUE AndAlso tmpCurMktType <> Constants.General.ALL_VALUE_STR AndAlso _
                       tmpExchange <> Constants.General.NONE_VALUE AndAlso tmpExchange <> Constants.General.ALL_VALUE_STR Then
                        tmpCurMktType = CStr(Trading.GlobalCodes.objUtilityEMS.ValidMarketIDs(CInt(tmpExchange), CInt(tmpCurMktType)))
                    End If

                    If tmpCurMktType <> Constants.General.ALL_VALUE_STR AndAlso tmpExchange <> Constants.General.ALL_VALUE_STR Then
                        ' Unlike the other branches, the third part here goes through CInt and
                        ' then CStr. BUY_VALUE, SELL_VALUE and ALL_VALUE must therefore parse as
                        ' integers, and they are written in plain integer form; text such as "01"
                        ' would appear as "1" in the key.
                        Dim tmpBuySell As Integer = CInt(Constants.General.BUY_VALUE)
                        ls_SecString = tmpExchange & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            CStr(tmpBuySell)
                        Call SaveOrdSettingsToComboBox(ls_SecString)
                        tmpBuySell = CInt(Constants.General.SELL_VALUE)
                        ls_SecString = tmpExchange & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            CStr(tmpBuySell)
                        Call SaveOrdSettingsToComboBox(ls_SecString)
                        tmpBuySell = CInt(ALL_VALUE)
                        ls_SecString = tmpExchange & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            tmpCurMktType & Constants.General.CONNECTOR_EX_MK_SEC & _
                                            CStr(tmpBuySell)
                        Call SaveOrdSettingsToComboBox(ls_SecString)
                    End If
                Next
            End If
        End If

        ' Reached only when nothing above threw, so the flag and the True result carry the same
        ' information.
        FUpdated = True
        Return True
    End Function
#End Region

#Region "Saving Data Into ComboBox"
    ''' <summary>
    ''' Stores the form's current order settings under pstrKey in mstrOrdSettingsMap and returns
    ''' True on success. The key is split again so that slot 19 and the global margin updates can
    ''' depend on its exchange and market type.
    ''' </summary>
    Private Function SaveOrdSettingsToComboBox(ByVal pstrKey As String) As Boolean

        Try
            ' Returns False for GENERAL_STR and after an exception is logged, so the result
            ' reports a failed save.
            If pstrKey = Constants.General.GENERAL_STR Then Return False ' we may not need it
            Dim tmpExchange As String = Constants.General.GENERAL_STR
            Dim tmpMarketType As String = Constants.General.GENERAL_STR
            Dim tmpSecurity As String = Constants.General.GENERAL_STR

            GetExchMktSegSecFromExMkSeg(pstrKey, tmpExchange, tmpMarketType, tmpSecurity)
            Dim tmpStringArr(0) As String
            tmpStringArr(0) = 0
            Dim tmpMaxStringArr(0) As String
            tmpMaxStringArr(0) = 0
            ' An existing record longer than one element is reused in place. Slots this method
            ' does not write therefore keep their earlier values.
            tmpStringArr = mstrOrdSettingsMap.Item(pstrKey)
            ' A value that is Nothing or has a single element is treated as no record. It is
            ' replaced by a fresh array, either added under the key or assigned over the old
            ' value.
            If tmpStringArr Is Nothing OrElse tmpStringArr.Length = 1 Then
                If mstrOrdSettingsMap.ContainsKey(pstrKey) AndAlso tmpStringArr IsNot Nothing AndAlso tmpStringArr.Length > 1 Then
                    tmpStringArr = mstrOrdSettingsMap.Item(pstrKey)
                    tmpStringArr(0) = Constants.General.YES_VALUE
                Else
                    ' A new record has 31 slots, indices 0 to 30, all starting as NO_VALUE. Slot
                    ' 24 is never written below, so on a new record it stays NO_VALUE.
                    tmpStringArr = New String() {Constants.General.NO_VALUE, Constants.General.NO_VALUE, Constants.General.NO_VALUE, _
                                                 Constants.General.NO_VALUE, Constants.General.NO_VALUE, Constants.General.NO_VALUE, _
                                                 Constants.General.NO_VALUE, Constants.General.NO_VALUE, Constants.General.NO_VALUE, _
                                                 Constants.General.NO_VALUE, Constants.General.NO_VALUE, Constants.General.NO_VALUE, _
                                                 Constants.General.NO_VALUE, Constants.General.NO_VALUE, Constants.General.NO_VALUE, _
                                                 Constants.General.NO_VALUE, Constants.General.NO_VALUE, Constants.General.NO_VALUE, _
                                                 Constants.General.NO_VALUE, Constants.General.NO_VALUE, Constants.General.NO_VALUE, _
                                                 Constants.General.NO_VALUE, Constants.General.NO_VALUE, Constants.General.NO_VALUE, _
                                                 Constants.General.NO_VALUE, Constants.General.NO_VALUE, Constants.General.NO_VALUE, _
                                                 Constants.General.NO_VALUE, Constants.General.NO_VALUE, Constants.General.NO_VALUE, _
                                                 Constants.General.NO_VALUE}
                    If Not mstrOrdSettingsMap.ContainsKey(pstrKey) Then
                        ' The array is stored before its slots are filled. Arrays are reference
                        ' types, so the writes below change the stored entry directly and no
                        ' second Add or assignment is needed.
                        mstrOrdSettingsMap.Add(pstrKey, tmpStringArr)
                    Else
                        mstrOrdSettingsMap.Item(pstrKey) = tmpStringArr
                    End If
                End If
            End If
            ' Each save that gets this far marks slot 0 YES_VALUE, and slot 1 holds the full key
            ' the record is stored under.
            tmpStringArr(0) = Constants.General.YES_VALUE
            tmpStringArr(1) = pstrKey
            ' Slots 2 to 6 take the trimmed quantity and price texts as typed. No numeric check is
            ' made here.
            tmpStringArr(2) = CStr(txtQtyCriteria.Text.Trim)
            tmpStringArr(3) = CStr(txtQty.Text.Trim)
            tmpStringArr(4) = CStr(txtLimitPriceQty.Text.Trim)
            tmpStringArr(5) = CStr(txtStopLossTriggerQty.Text.Trim)
            tmpStringArr(6) = CStr(txtStopLossPriceQty.Text.Trim)

            ' Slots 7 to 10 are YES_VALUE or NO_VALUE flags for the four order-type check boxes.
            If chkbxMarket.Checked Then tmpStringArr(7) = Constants.General.YES_VALUE Else tmpStringArr(7) = Constants.General.NO_VALUE
            If chkbxLimit.Checked Then tmpStringArr(8) = Constants.General.YES_VALUE Else tmpStringArr(8) = Constants.General.NO_VALUE
            If chkbxSL.Checked Then tmpStringArr(9) = Constants.General.YES_VALUE Else tmpStringArr(9) = Constants.General.NO_VALUE
            If chkbxBO.Checked Then tmpStringArr(10) = Constants.General.YES_VALUE Else tmpStringArr(10) = Constants.General.NO_VALUE
            ' Slots 11 and 12 hold the disclosed quantity and variation texts only while chkbxBO
            ' is checked; otherwise both are EMPTY_STRING.
            If chkbxBO.Checked Then tmpStringArr(11) = (txtLimitDOPDisclosedQty.Text.Trim) Else tmpStringArr(11) = Constants.General.EMPTY_STRING
            If chkbxBO.Checked Then tmpStringArr(12) = (txtLimitDOPVariation.Text.Trim) Else tmpStringArr(12) = Constants.General.EMPTY_STRING
            ' This check runs whether or not chkbxBO is checked, and it compares the untrimmed
            ' Text values. Example: disclosed quantity equal to EMPTY_STRING and variation "5"
            ' gives slot 11 = "5" and slot 12 = EMPTY_STRING, even with chkbxBO unchecked.
            If txtLimitDOPDisclosedQty.Text = Constants.General.EMPTY_STRING And txtLimitDOPVariation.Text <> Constants.General.EMPTY_STRING Then
                tmpStringArr(11) = (txtLimitDOPVariation.Text.Trim)
                tmpStringArr(12) = Constants.General.EMPTY_STRING
            End If

            ' Slots 13 to 16 are YES_VALUE or NO_VALUE flags for the IOC, AON, expiry-day and
            ' no-criteria check boxes.
            If chkbxIOC.Checked Then tmpStringArr(13) = Constants.General.YES_VALUE Else tmpStringArr(13) = Constants.General.NO_VALUE
            If chkbxAON.Checked Then tmpStringArr(14) = Constants.General.YES_VALUE Else tmpStringArr(14) = Constants.General.NO_VALUE
            If chkbxExpiryDay.Checked Then tmpStringArr(15) = Constants.General.YES_VALUE Else tmpStringArr(15) = Constants.General.NO_VALUE
            If chkbxNoCriteria.Checked Then tmpStringArr(16) = Constants.General.YES_VALUE Else tmpStringArr(16) = Constants.General.NO_VALUE

            ' Slot 17 records which quantity-source radio is selected. Slot 18 is written only for
            ' the default-set choice, so on a reused record it otherwise keeps its earlier text.
            ' If no radio is checked, slot 17 keeps its earlier value too.
            If rdbQtyPickfromMktWatch.Checked Then
                tmpStringArr(17) = Constants.General.PickfromMktWatch
            ElseIf rdbQtyPickfromDervMktWatch.Checked Then
                tmpStringArr(17) = Constants.General.PickfromDervMktWatch
            ElseIf rdbQtyPickfromDefaultSet.Checked Then
                tmpStringArr(17) = Constants.General.PickfromDefSet
                tmpStringArr(18) = CStr(txtQtyPickfromDefaultSet.Text.Trim)
            End If

            ' Slot 19 takes the allocated amount for every key except one whose exchange is
            ' EX_NSE_VALUE and whose market type is MKT_DERIVATIVE_VALUE, which gets EMPTY_STRING.
            If tmpExchange <> Constants.General.EX_NSE_VALUE OrElse tmpMarketType <> Constants.General.MKT_DERIVATIVE_VALUE Then
                tmpStringArr(19) = CStr(txtAmountAllocated.Text.Trim)
            Else
                tmpStringArr(19) = Constants.General.EMPTY_STRING
            End If

            ' Slots 20 and 21 store both initial margin texts for every key, whatever its market
            ' type.
            tmpStringArr(20) = CStr(txtDerivativeInitialMargin.Text.Trim)
            tmpStringArr(21) = CStr(txtMCXInitialMargin.Text.Trim)

            ' Slot 22 holds the month text only while its radio is checked, otherwise
            ' EMPTY_STRING. Slot 25, below, follows the same rule with the reason code.
            If rdbRetainValueSinceMonth.Checked Then
                tmpStringArr(22) = CStr(txtRetainValueSinceMonth.Text.Trim)
            Else : tmpStringArr(22) = Constants.General.EMPTY_STRING
            End If

            If rdbReasonCode.Checked Then
                tmpStringArr(25) = CStr(ucReasonCode.MyTextData)
            Else : tmpStringArr(25) = Constants.General.EMPTY_STRING
            End If

            If chkbxDisableExpiryAlert.Checked Then
                tmpStringArr(23) = Constants.General.YES_VALUE
            Else : tmpStringArr(23) = Constants.General.NO_VALUE
            End If

            ' Slots 26 to 30 take the displayed Text of five combo boxes, rather than a selected
            ' index or item.
            tmpStringArr(26) = (cmbSLType.Text.Trim)
            tmpStringArr(27) = (cmbLimitDOPDuration.Text.Trim)
            tmpStringArr(28) = (cmbHotValueVariable.Text.Trim)
            tmpStringArr(29) = (cmbOrderValidity.Text.Trim)
            tmpStringArr(30) = (cmbProductType.Text.Trim)
            ' Besides slot 20, the same text is pushed into the process-wide margins. CInt rounds
            ' to even, so "12.5" becomes 12, and non-numeric text throws. The Catch then logs it,
            ' and all slots of this record already hold the new values.
            If (tmpMarketType = Constants.General.MKT_CURRENCY_VALUE OrElse tmpMarketType = ALL_VALUE) AndAlso (tmpExchange <> Constants.General.EX_MCX_VALUE AndAlso tmpExchange <> Constants.General.EX_NCDEX_VALUE) Then
                If Not String.IsNullOrEmpty(txtDerivativeInitialMargin.Text.Trim) Then
                    Trading.GlobalCodes.CurrencyInitialMargin = CInt(txtDerivativeInitialMargin.Text.Trim)
                End If
            End If
            ' A market type of ALL_VALUE meets this test, and also the currency test above when
            ' the exchange is neither MCX nor NCDEX. In that case both globals get the same number
            ' from txtDerivativeInitialMargin. txtMCXInitialMargin reaches only slot 21.
            If tmpMarketType = Constants.General.MKT_COMMODITIES_VALUE OrElse tmpMarketType = ALL_VALUE Then
                If Not String.IsNullOrEmpty(txtDerivativeInitialMargin.Text.Trim) Then
                    Trading.GlobalCodes.CommoditiesInitialMargin = CInt(txtDerivativeInitialMargin.Text.Trim)
                End If
            End If
        Catch ex As Exception
            ' Only the module constant and the stack trace are logged, not ex.Message.
            ' GetOrdSettingsRecord ignores the False result.
            Infrastructure.Logger.WriteLog(Constants.General.MODULE_ORDER_SETTINGS & ex.StackTrace)
            Return False
        End Try

        ' Reached when the key was not GENERAL_STR and no step threw, including the CInt
        ' conversions of the margin text.
        Return True
    End Function
#End Region

End Class
