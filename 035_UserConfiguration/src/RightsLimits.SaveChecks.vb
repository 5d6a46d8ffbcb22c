' Prepares and checks a rights or limits entry before it is saved. Instrument details move between
' the search control txtBCSearch and the separate instrument text boxes, in both directions, using
' the market and segment to decide which fields apply. Blank limit boxes are filled with the
' localized NA text, and limit boxes inside panels are validated one by one. The current selection
' is encoded as a string of selected and not-selected tokens and matched against stored patterns
' to catch duplicates. Check boxes are packed into and unpacked from a bitmask keyed by each box's
' Tag.
Option Strict Off
Option Explicit On

Imports CommonDialog
Imports RecordSplitter
Imports InheritedList
Imports Constants
Imports Constants.General
Imports Constants.NumericConstants
Imports Constants.RightLimitBean
Imports Utilities
Imports Utilities.UtilityDateTime
Imports Utilities.UtilityValidateChar
Imports Utilities.Number
Imports Utilities.UtilitiesHelper
Imports GUI.Resources

Partial Public Class RightsLimits : Inherits GUI.cmpUserControl

#Region "Variables"

    ''' <summary>
    ''' Stored rights patterns. The outer index is picked in CheckForDuplicateRights: 0 for rights,
    ''' 1 for limits, plus 2 when spread is checked. Each inner string is compared whole against the
    ''' token string built there.
    ''' </summary>
    Private marrRights()() As String
    ''' <summary>
    ''' Segment option texts. A segment's position in this array serves as its segment id. Index 0
    ''' and index above 0 lead to different branches below, and -1 means the text was not found.
    ''' </summary>
    Private marrRightsMultipleSelectionOptions() As String

#End Region

#Region "Property"

    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

#End Region

#Region "BindRightsList Functions"

    ''' <summary>
    ''' Builds a header from control names. Each matching top-level control adds its name minus the
    ''' first three characters, followed by gCOMMA. Panels are scanned one level deep for text and
    ''' autocomplete boxes, while group boxes count as fields without their children. Each field
    ''' also adds one gCOMMA to the trailing tag part. For example, txtSymbol and cmbSeries give
    ''' gOPENING_BRACES + "Symbol" + gCOMMA + "Series" + gCOMMA + gCLOSING_BRACES + gCOMMA + gCOMMA.
    ''' </summary>
    Private Function GetTagsForRights() As String

        Dim strFields As String = g_Blank
        Dim strTags As String = g_Blank

        For Each objControl As Control In Me.Controls

            ' Types are matched by full type-name string, so derived control classes do not match.
            ' A matched name shorter than three characters makes Substring throw.
            If objControl.GetType.ToString = TYPE_TEXT_BOX _
                    Or _
                objControl.GetType.ToString = TYPE_DATE_TIME_PICKER Or _
                objControl.GetType.ToString = TYPE_GROUP_BOX Or _
                objControl.GetType.ToString = TYPE_COMBO_BOX Or _
                objControl.GetType.ToString = TYPE_LIST_BOX Then

                strFields = strFields + objControl.Name.ToString.Substring(3) + gCOMMA
                strTags += gCOMMA

            End If

            If objControl.GetType.ToString = TYPE_PANEL Then

                For Each objChildControl As Control In objControl.Controls

                    If objChildControl.GetType.ToString = TYPE_TEXT_BOX OrElse objChildControl.GetType.ToString = TYPE_AUTOCOMPLETE_TEXT_BOX Then

                        strFields = strFields + (objChildControl.Name.ToString.Substring(3) + gCOMMA)
                        strTags += gCOMMA

                    End If

                Next

            End If

        Next

        Return gOPENING_BRACES + strFields + gCLOSING_BRACES + strTags

    End Function

    ''' <summary>
    ''' Only runs its layout shift while the product level combo is hidden.
    ''' </summary>
    Private Sub DisableOptionsInCaseOfPositiveSearch()

        If Me.cmbProductLevel.Visible = False Then

            ' The order matters. Each line reads a Top value before it is overwritten, except the
            ' last three, which deliberately take lblSegment's new Top, that is, the old Top of
            ' cmbProductLevel.
            Me.lblProductLevel.Top = Me.txtBCSearch.Top
            Me.txtBCSearch.Top = Me.lblSegment.Top
            Me.lblSegment.Top = Me.cmbProductLevel.Top
            Me.lblInstrument.Top = Me.lblSegment.Top
            Me.lblExchange.Top = Me.lblSegment.Top
            Me.lblMarket.Top = Me.lblSegment.Top

        End If

    End Sub

    ''' <summary>
    ''' Copies the instrument picked in txtBCSearch into the detail boxes, with one of three
    ''' behaviours chosen by market id and segment index.
    ''' </summary>
    Private Sub AutoPopulateOtherControls()

        ' First case: market is not EGR, is above equity, and the segment index is above 0. The NA
        ' strike becomes blank, series is cleared, and expiry is converted only when present.
        If mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text) <> MKT_EGR_VALUE AndAlso (mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text) > MKT_EQUITY_VALUE AndAlso Array.IndexOf(marrRightsMultipleSelectionOptions, Me.cmbSegment.Text) > 0) Then

            Me.txtInstrumentName.Text = Me.txtBCSearch.InstrumentName
            If Me.txtBCSearch.DisplayStrikePrice = gNA_STRIKE_PRICE Then
                Me.txtStrikePrice.Text = g_Blank
            Else
                Me.txtStrikePrice.Text = Me.txtBCSearch.DisplayStrikePrice
            End If
            Me.txtOptionType.Text = Me.txtBCSearch.OptionType
            Me.txtSymbol.Text = Me.txtBCSearch.Symbol
            Me.cmbSeries.Text = g_Blank
            If Me.txtBCSearch.ExpiryDate.Trim.Length > 0 Then
                Me.txtLngExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(Me.cmbExchange.Text), Me.txtBCSearch.ExpiryDate, mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text))
            Else
                Me.txtLngExpiryDate.Text = g_Blank
            End If

        ElseIf mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text) <> MKT_EGR_VALUE AndAlso mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text) > MKT_EQUITY_VALUE AndAlso Array.IndexOf(marrRightsMultipleSelectionOptions, Me.cmbSegment.Text) = 0 Then

            Me.txtInstrumentName.Text = Me.txtBCSearch.InstrumentName
            Me.txtLngExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(Me.cmbExchange.Text), Me.txtBCSearch.ExpiryDate, mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text))
            Me.txtStrikePrice.Text = Me.txtBCSearch.DisplayStrikePrice
            Me.txtOptionType.Text = Me.txtBCSearch.OptionType
            Me.txtSymbol.Text = Me.txtBCSearch.Symbol

            If Me.txtLngExpiryDate.Text = gNA_STRIKE_PRICE Then Me.txtLngExpiryDate.Text = g_Blank
            If Me.txtStrikePrice.Text = gNA_STRIKE_PRICE Then Me.txtStrikePrice.Text = g_Blank

        Else

            Me.txtInstrumentName.Text = g_Blank
            Me.txtLngExpiryDate.Text = g_Blank
            Me.txtStrikePrice.Text = g_Blank
            Me.txtOptionType.Text = g_Blank

        End If

    End Sub

    ''' <summary>
    ''' The reverse of AutoPopulateOtherControls. It pushes the edited detail boxes back into
    ''' txtBCSearch, using the exchange, market and segment stored in the first data row of
    ''' mobjRecordHelper rather than the combos.
    ''' </summary>
    Private Sub PreSaveUpdate()

        Dim strMarketId, strSegmentId, strExchangeId As String
        strMarketId = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_Market)
        strSegmentId = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_Segment)
        strExchangeId = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_Exchange)
        txtBCSearch.SetExchangeMarket(strExchangeId, strMarketId, g_Blank)
        Me.txtBCSearch.InstrumentName = Me.txtInstrumentName.Text
        ' For non-equity markets the symbol moves into the search control and the text box is
        ' cleared, so only one of the two holds it afterwards.
        If Not strMarketId.ToUpper.Trim = MKT_EQUITY_VALUE Then
            Me.txtBCSearch.Symbol = Me.txtSymbol.Text
            Me.txtSymbol.Text = g_Blank
        End If

        ' Converts the long expiry form back to the string form that GetLongExpiryDateForScript
        ' was given. An empty box gives an empty expiry.
        If Me.txtLngExpiryDate.Text.Trim.Length > 0 Then
            Me.txtBCSearch.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(strExchangeId, Me.txtLngExpiryDate.Text, strMarketId)
        Else
            Me.txtBCSearch.ExpiryDate = g_Blank
        End If

    End Sub

    ''' <summary>
    ''' Replaces each blank or whitespace-only limit box with the localized "gNA" text, so such
    ''' fields carry NA rather than an empty value.
    ''' </summary>
    Private Sub SetBlankFieldsAsNA()

        Dim strNA As String = RESOURCE_MANAGER.GetString("gNA")
        If Me.txtTurnoverAmountLimit.Text.Trim = g_Blank Then
            Me.txtTurnoverAmountLimit.Text = strNA
        End If

        If Me.txtTurnoverVolumeLimit.Text.Trim = g_Blank Then
            Me.txtTurnoverVolumeLimit.Text = strNA

        End If

        If Me.txtTurnoverGTCO.Text.Trim = g_Blank Then
            Me.txtTurnoverGTCO.Text = strNA

        End If

        If Me.txtTurnoverOneTimeUser.Text.Trim = g_Blank Then
            Me.txtTurnoverOneTimeUser.Text = strNA
        End If

        If Me.txtSpreadAmountLimit.Text.Trim = g_Blank Then
            Me.txtSpreadAmountLimit.Text = strNA
        End If

        If Me.txtSpreadVolumeLimit.Text.Trim = g_Blank Then
            Me.txtSpreadVolumeLimit.Text = strNA
        End If

        If Me.txtSpreadGTCO.Text.Trim = g_Blank Then
            Me.txtSpreadGTCO.Text = strNA
        End If

        If Me.txtSpreadOneTimeUser.Text.Trim = g_Blank Then
            Me.txtSpreadOneTimeUser.Text = strNA
        End If

        If Me.txtContractSizeMax.Text.Trim = g_Blank Then
            Me.txtContractSizeMax.Text = strNA
        End If

        If Me.txtContractSizeMin.Text.Trim = g_Blank Then
            Me.txtContractSizeMin.Text = strNA
        End If

        If Me.txtTotalOpenPositionMax.Text.Trim = g_Blank Then
            Me.txtTotalOpenPositionMax.Text = strNA
        End If

        If Me.txtInstrumentOpenPositionMax.Text.Trim = g_Blank Then
            Me.txtInstrumentOpenPositionMax.Text = strNA
        End If

        If Me.txtOrderPercentOfTurnOver.Text.Trim = g_Blank Then
            Me.txtOrderPercentOfTurnOver.Text = strNA
        End If

        If Me.txtSpreadPercentOfTurnOver.Text.Trim = g_Blank Then
            Me.txtSpreadPercentOfTurnOver.Text = strNA
        End If

        If Me.txtMaxAvgTickDepth.Text.Trim = g_Blank Then
            Me.txtMaxAvgTickDepth.Text = strNA
        End If

        If Me.txtMaxTickDepth.Text.Trim = g_Blank Then
            Me.txtMaxTickDepth.Text = strNA
        End If

        If Me.txtTroutWhaleSpreads.Text.Trim = g_Blank Then
            Me.txtTroutWhaleSpreads.Text = strNA
        End If

    End Sub

    ''' <summary>
    ''' Reconciles the detail boxes with the search control and back-fills the market and segment
    ''' combos. Every return path returns True.
    ''' </summary>
    Private Function ValidatePopulateOtherControls() As Boolean

        Dim strMarketId As String
        Dim strSegmentId As String

        strMarketId = mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)
        ' Segment id is the option's array index as text, so an unlisted segment gives "-1".
        strSegmentId = CStr(Array.IndexOf(marrRightsMultipleSelectionOptions, Me.cmbSegment.Text.Trim))

        ' Derivative path: market is not EGR, and the segment or the market is above equity. If
        ' every search field is empty, the expiry box is cleared and nothing is back-filled.
        If Not (Convert.ToInt32(mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)) = Convert.ToInt32(MKT_EGR_VALUE)) AndAlso (strSegmentId > SGT_EQUITY_VALUE OrElse strMarketId > MKT_EQUITY_VALUE) Then

            If Me.txtBCSearch.InstrumentName = g_Blank AndAlso Me.txtBCSearch.Symbol = g_Blank AndAlso Me.txtBCSearch.ExpiryDate = g_Blank AndAlso Me.txtBCSearch.DisplayStrikePrice = g_Blank AndAlso Me.txtBCSearch.OptionType = g_Blank Then

                Me.txtLngExpiryDate.Text = g_Blank
                Return True

            Else

                Me.txtLngExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(Me.cmbExchange.Text), Me.txtBCSearch.ExpiryDate, mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text))

            End If

        ElseIf Convert.ToInt32(mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)) = Convert.ToInt32(MKT_EGR_VALUE) OrElse (strSegmentId = SGT_EQUITY_VALUE OrElse strMarketId = MKT_EQUITY_VALUE) Then

            If Me.txtSymbol.Text.Trim = g_Blank And Me.cmbSeries.Text.Trim = g_Blank Then

                Return True

            End If

        End If

        ' A blank market combo is filled from the market that the segment id maps to.
        If Me.cmbMarket.Text = g_Blank Then

            Me.cmbMarket.Text = mobjUtilityEMS.GetMarketString(mobjUtilityEMS.GetMarketId(strSegmentId))

        End If

        ' The segment text is only reset when the index is above 0. Both "-1" (not found) and "0"
        ' skip this step.
        If CDbl(strSegmentId) > 0 Then

            Me.cmbSegment.Text = mobjUtilityEMS.GetSegmentString(strSegmentId)

        End If

        Return True

    End Function

#End Region

#Region "Generate Script"

    ''' <summary>
    ''' Encodes the form as 12 tokens in fixed order: owner, user type, exchange, market, segment, a
    ''' slot that is always not selected, instrument, symbol, series, expiry, strike and option
    ''' type. It returns True when a stored pattern for the chosen kind equals that string. For
    ''' example, a user id with an exchange and a market chosen gives selected, not, selected,
    ''' selected, then eight not-selected tokens.
    ''' </summary>
    Private Function CheckForDuplicateRights() As Boolean

        Dim lintCount As Integer
        Dim lstrRights As String
        Dim lintSelectedRight As Integer

        ' Any one of user, group, branch or client id marks the owner slot.
        If Me.txtUserId.Text.Trim.Length > 0 Or Me.txtGroupId.Text.Trim.Length > 0 Or (Me.txtBranchId.Text.Trim.Length > 0 Or Me.txtClientId.Text.Trim.Length > 0) Then
            lstrRights = gRIGHT_SELECTED
        Else
            lstrRights = gRIGHT_NOT_SELECTED
        End If

        ' Index 0 and -1 both count as not selected, so the first entry of a combo never marks a
        ' right. The page's cmbUserType is the label of the user type, which holds no selection.
        If TryCast(CObj(Me.cmbUserType), ComboBox)?.SelectedIndex > 0 Then
            lstrRights += gRIGHT_SELECTED
        Else
            lstrRights += gRIGHT_NOT_SELECTED
        End If

        If Me.cmbExchange.SelectedIndex > 0 Then
            lstrRights += gRIGHT_SELECTED
        Else
            lstrRights += gRIGHT_NOT_SELECTED
        End If

        If Me.cmbMarket.SelectedIndex > 0 Then
            lstrRights += gRIGHT_SELECTED
        Else
            lstrRights += gRIGHT_NOT_SELECTED
        End If

        If Me.cmbSegment.SelectedIndex > 0 Then
            lstrRights += gRIGHT_SELECTED
        Else
            lstrRights += gRIGHT_NOT_SELECTED
        End If

        lstrRights += gRIGHT_NOT_SELECTED

        If Me.txtBCSearch.InstrumentName.Trim.Length > 0 Then
            lstrRights += gRIGHT_SELECTED
        Else
            lstrRights += gRIGHT_NOT_SELECTED
        End If

        ' The symbol counts when it is in either the search control or the text box, since
        ' PreSaveUpdate may have moved it.
        If Me.txtBCSearch.Symbol.Trim.Length > 0 Or Me.txtSymbol.Text.Trim.Length > 0 Then
            lstrRights += gRIGHT_SELECTED
        Else
            lstrRights += gRIGHT_NOT_SELECTED
        End If

        If Me.cmbSeries.Text.Trim.Length > 0 Then
            lstrRights += gRIGHT_SELECTED
        Else
            lstrRights += gRIGHT_NOT_SELECTED
        End If

        If Me.txtBCSearch.ExpiryDate.Trim.Length > 0 Then
            lstrRights += gRIGHT_SELECTED
        Else
            lstrRights += gRIGHT_NOT_SELECTED
        End If

        If Me.txtBCSearch.DisplayStrikePrice.Trim.Length > 0 Then
            lstrRights += gRIGHT_SELECTED
        Else
            lstrRights += gRIGHT_NOT_SELECTED
        End If

        If Me.txtBCSearch.OptionType.Trim.Length > 0 Then
            lstrRights += gRIGHT_SELECTED
        Else
            lstrRights += gRIGHT_NOT_SELECTED
        End If

        ' If neither radio button is checked, lintSelectedRight keeps its default of 0 and the
        ' rights patterns are used.
        If Me.chkSpread.Checked Then
            If Me.rdoRights.Checked Then
                lintSelectedRight = 2
            ElseIf Me.rdoLimits.Checked Then
                lintSelectedRight = 3
            End If
        Else
            If Me.rdoRights.Checked Then
                lintSelectedRight = 0
            ElseIf Me.rdoLimits.Checked Then
                lintSelectedRight = 1
            End If
        End If

        ' marrRights must hold a row at the chosen index, or the lookup throws.
        For lintCount = 0 To marrRights(lintSelectedRight).Length - 1 Step 1
            If marrRights(lintSelectedRight)(lintCount) = lstrRights Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Unpacks a bitmask onto the direct child check boxes. A first pass unchecks every box, so
    ''' boxes whose bit is not set end up cleared. A second pass checks each box whose Tag n has bit
    ''' 2^n set. For example, intNum 5 checks the boxes tagged 0 and 2.
    ''' </summary>
    Private Shared Sub ClearAllCheckedOption(ByRef pobjControls As Control.ControlCollection, ByVal intNum As Integer)

        For Each objControl As Control In pobjControls
            If objControl.GetType.ToString() = TYPE_CHECK_BOX Then
                CType(objControl, CheckBox).Checked = False
            End If
        Next

        For Each objControl As Control In pobjControls

            If objControl.GetType.ToString() = TYPE_CHECK_BOX Then

                If (intNum And CLng(2 ^ CInt(objControl.Tag))) <> 0 Then
                    CType(objControl, CheckBox).Checked = True
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' The inverse of ClearAllCheckedOption. It sums 2^Tag over the checked boxes, so tags 0 and 2
    ''' give 1 + 4 = 5. With Option Strict Off, the Double from ^ is converted back on each
    ''' addition. Two checked boxes sharing a tag add the same power twice and carry into the next
    ''' bit.
    ''' </summary>
    Private Shared Function GetNumberOfCheckedOption(ByRef pobjControls As Control.ControlCollection) As Integer
        Dim lintTotalSelectedOptions As Integer

        For Each objControl As Control In pobjControls
            If objControl.GetType.ToString() = TYPE_CHECK_BOX Then

                If CType(objControl, CheckBox).Checked Then
                    lintTotalSelectedOptions += (2 ^ objControl.Tag)
                End If
            End If
        Next

        If lintTotalSelectedOptions = 0 Then Return 0
        Return lintTotalSelectedOptions

    End Function

#End Region

#Region "Common.Validation"

    ''' <summary>
    ''' Validates text boxes directly inside top-level panels. Boxes tagged AMOUNT_TAG go through
    ''' price validation with 2 decimals, and boxes tagged NUMERIC_TAG through volume validation
    ''' with 0 decimals. Boxes with any other tag are not checked. The first failure shows a
    ''' warning, focuses that box and returns False, so later boxes are not examined.
    ''' </summary>
    Private Function ValidateLimitFields() As Boolean

        Dim strMessage As String

        For Each objControl As Control In Me.Controls

            If objControl.GetType.ToString = TYPE_PANEL Then

                For Each objChildControl As Control In objControl.Controls

                    If objChildControl.GetType.ToString = TYPE_TEXT_BOX Then

                        If objChildControl.Tag = AMOUNT_TAG Then

                            strMessage = UtilityValidateChar.ValidatePrice(objChildControl.Text, 999999999999999.0, -1.0, 2, False)
                            ' The validator's message may contain the NA marker, which is swapped
                            ' for the localized NA text before comparing and showing.
                            strMessage = strMessage.Replace(gNA_STRIKE_PRICE, RESOURCE_MANAGER.GetString("gNA"))
                            If strMessage <> gVALIDATION_SUCCESS Then
                                MyMessage.Show(strMessage, g_Blank, CType(Me, UserControl).Text, CustomDialogIcons.Warning)
                                objChildControl.Select()
                                Return False
                            End If

                        End If

                        If objChildControl.Tag = NUMERIC_TAG Then

                            strMessage = UtilityValidateChar.ValidateVolume(objChildControl.Text, 999999999999999L, -1L, 0, False)
                            strMessage = strMessage.Replace(gNA_STRIKE_PRICE, RESOURCE_MANAGER.GetString("gNA"))
                            If strMessage <> gVALIDATION_SUCCESS Then
                                ' Only volume failures get the gINVALID_VOLUME_MESSAGE prefix.
                                ' Price failures show the validator's message alone.
                                MyMessage.Show(gINVALID_VOLUME_MESSAGE + strMessage, g_Blank, CType(Me, UserControl).Text, CustomDialogIcons.Warning)
                                objChildControl.Select()
                                Return False
                            End If

                        End If

                    End If

                Next

            End If

        Next

        Return True

    End Function

#End Region

End Class
