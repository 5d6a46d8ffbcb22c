' Fills the deposit form's per-row textboxes and checkboxes from the records in m_objRecord, and
' builds the category, exchange, market and segment combinations behind the deposit levels.
' PopulateUserDeposit writes the plain row arrays by row position. PopulateControls writes the Lvl
' arrays, matching each record to a row by comparing its readable exchange, market and segment
' text with the row labels, and keeping only records of the requested deposit level.
' PopulateDepositLevelDetails must run before GetDepositLevelDetails, which reduces m_arrDepLevel
' to the distinct combinations for one category and level. Both populate methods hold
' m_blnIsFepupulateUserDeposit False while they fill the controls.
Imports Common

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Category values that PopulateDepositLevelDetails stores in element 0 of each m_arrDepLevel
    ''' entry. GetDepositLevelDetails later filters entries by this value.
    ''' </summary>
    Private m_intBSFO As Integer
    Private m_intBSCO As Integer
    ''' <summary>
    ''' Segment display names indexed by segment value. PopulateControls indexes it with the
    ''' record's segment field, and PopulateDepositLevelDetails starts at index 1, so index 0 never
    ''' becomes a deposit-level entry.
    ''' </summary>
    Private m_arrSegments() As String
    ''' <summary>
    ''' Record source for both populate methods, read by row index and field name. Data rows start
    ''' at Constants.General.ROW_DATA_START.
    ''' </summary>
    Private m_objRecord As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Combo indexes that PopulateControls writes back into CBOxcategory1 and CBOxExchangeSegent1
    ''' before it matches records to labels.
    ''' </summary>
    Private m_intSelectedCategory As Integer
    Private m_intSelectedSubCategory As Integer
    ''' <summary>
    ''' Parallel per-row control arrays, all indexed by the same row number. PopulateUserDeposit
    ''' indexes each one from 0 to m_constintMaxNumbOfRows - 1, so each array needs at least that
    ''' many elements.
    ''' </summary>
    Private m_arrobjDeposit() As GUI.cmpTextbox
    Private m_arrobjAmount1() As GUI.cmpTextbox
    Private m_arrobjAmount2() As GUI.cmpTextbox
    Private m_arrobjAddHocDeposit() As GUI.cmpTextbox
    Private m_arrobjIsOrderCheckbox() As GUI.cmpCheckbox
    Private m_arrobjExchangeMarginCheckbox() As GUI.cmpCheckbox
    Private m_arrobjMark2Market() As GUI.cmpTextbox
    Private m_arrobjMark2Market_GTC() As GUI.cmpTextbox
    ''' <summary>
    ''' Variation-margin counterpart of m_arrobjExchangeMarginCheckbox, set from f_Field7 rather
    ''' than f_Field6.
    ''' </summary>
    Private m_arrobjExchangeMarginCheckbox_Variation() As GUI.cmpCheckbox
    ''' <summary>
    ''' Row labels that PopulateControls compares, after trimming, with the text it builds for each
    ''' record. A Nothing entry never matches.
    ''' </summary>
    Private m_arrobjDepositLabel() As GUI.cmpLabel
    ''' <summary>
    ''' Lvl arrays are parallel to m_arrobjDepositLabel and are written only by PopulateControls, at
    ''' the index of the matching label.
    ''' </summary>
    Private m_arrobjLvlDeposit() As GUI.cmpTextbox
    Private m_arrobjLvlAmount1() As GUI.cmpTextbox
    Private m_arrobjLvlAmount2() As GUI.cmpTextbox
    Private m_arrobjLvlAddHocDeposit() As GUI.cmpTextbox
    Private m_arrobjLvlIsOrderCheckbox() As GUI.cmpCheckbox
    Private m_arrobjLvlExchangeMarginCheckbox() As GUI.cmpCheckbox
    Private m_arrobjLvlMark2Market() As GUI.cmpTextbox
    Private m_arrobjLvlMark2Market_GTC() As GUI.cmpTextbox
    Private m_arrobjLvlExchangeMarginCheckbox_Variation() As GUI.cmpCheckbox
    ''' <summary>
    ''' Number of rows PopulateUserDeposit fills, so it is the upper bound for every plain row
    ''' array.
    ''' </summary>
    Private m_constintMaxNumbOfRows As Integer
    ''' <summary>
    ''' List of four-element Integer arrays: category, exchange index, market index, segment index.
    ''' It is replaced whole by each call to PopulateDepositLevelDetails.
    ''' </summary>
    Private m_arrDepLevel As ArrayList
    ''' <summary>
    ''' Set True by both populate methods and never cleared here.
    ''' </summary>
    Private m_blnIsPopulateByCSV As Boolean
    ''' <summary>
    ''' These two flags record whether PopulateDepositLevelDetails added any entry under m_intBSFO
    ''' or m_intBSCO. They are set and never reset, so a later call cannot clear them.
    ''' </summary>
    Private m_blnIsBSFOPopulate As Boolean
    Private m_IsBSCOPopulate As Boolean
    Private m_blnIsPopulate As Boolean
    ''' <summary>
    ''' False while a populate method is writing controls and True after it finishes. An exception
    ''' during the fill leaves it False.
    ''' </summary>
    Private m_blnIsFepupulateUserDeposit As Boolean
    Private m_arrobjManualCollateral() As GUI.cmpTextbox
    Private m_arrobjOtherDeposit() As GUI.cmpTextbox
    Private m_arrobjNetExposureCheckbox() As GUI.cmpCheckbox
    Private m_arrobjNSEEquityCheckbox() As GUI.cmpCheckbox
    Private m_arrobjNetExposureCheckbox_Variation() As GUI.cmpCheckbox
    Private m_arrobjNSEEquityCheckbox_VariationMargin() As GUI.cmpCheckbox
    Private m_arrobjLvlNetExposureCheckbox() As GUI.cmpCheckbox
    Private m_arrobjLvlManualCollateral() As GUI.cmpTextbox
    Private m_arrobjLvlNSEEquityCheckbox() As GUI.cmpCheckbox
    Private m_arrobjLvlOtherDeposit() As GUI.cmpTextbox
    Private m_arrobjLvlNetExposureCheckbox_Variation() As GUI.cmpCheckbox
    Private m_arrobjLvlNSEEquityCheckbox_VariationMargin() As GUI.cmpCheckbox

#Region "Private Methods"
    ''' <summary>
    ''' Only checks the text length against intMax and shows an information dialog when it is
    ''' longer, titled with gstrMyTitle and passing the form's Text. The textbox itself is not
    ''' changed.
    ''' </summary>
    Private Sub setWheelSupport(ByVal txtControl As System.Windows.Forms.TextBox, ByVal intMax As Integer)

        If txtControl.Text.Length > intMax Then
            CommonDialog.MyMessage.Show(GI_MSG_X_MUST_BE_LESS_THAN, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Fills the plain row arrays. Stored amounts are divided by Constants.General.AMOUNT_FACTOR
    ''' for display, so a stored value of N × AMOUNT_FACTOR shows as N.
    ''' </summary>
    Private Sub PopulateUserDeposit()

        Dim m_strCategory As String, strDetectingCondition As String, m_strFieldValue As String
        Dim m_intIndex As Integer

        ' The user id comes from the first data row, but the back-office client id is read by
        ' position from row 0, column 3.
        TxtBackOfficeId.Text = m_objRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserDepositBean.f_UsId)
        TxtBackOfficeClientId.SetTxtBackOfficeId = m_objRecord.getField(0, 3)
        m_blnIsPopulateByCSV = True
        m_blnIsFepupulateUserDeposit = False
        For m_intIndex = 0 To m_constintMaxNumbOfRows - 1
            m_strCategory = m_arrobjDeposit(m_intIndex).Tag
            For rowIdx = Constants.General.ROW_DATA_START To m_objRecord.numberOfRecords - 1
                strDetectingCondition = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Category) + ConUtils.PIPE + m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Exchange) + ConUtils.PIPE + m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Market) + ConUtils.PIPE + m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Segment) + ConUtils.PIPE
                ' The deposit field is divided without a NOOBJECT check, so it must hold a number.
                ' The amounts below fall back to defaults instead.
                m_arrobjDeposit(m_intIndex).Text = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Deposit) / Constants.General.AMOUNT_FACTOR
                m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Amount1)
                ' When Amount1 is absent, the row shows the deposit value just written, so both
                ' boxes hold the same figure.
                If m_strFieldValue = ConUtils.NOOBJECT Then
                    m_arrobjAmount1(m_intIndex).Text = m_arrobjDeposit(m_intIndex).Text
                Else
                    m_arrobjAmount1(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                End If
                m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Amount2)
                If m_strFieldValue = ConUtils.NOOBJECT Then
                    m_arrobjAmount2(m_intIndex).Text = ConUtils.ZEROES
                Else
                    m_arrobjAmount2(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                End If

                m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_AdhocDeposit)
                If m_strFieldValue = ConUtils.NOOBJECT Then
                    m_arrobjAddHocDeposit(m_intIndex).Text = ZERO_STATIC_VALUE
                Else
                    m_arrobjAddHocDeposit(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                End If

                m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_MarkToMarketFactor)
                ' A GC_MINUS or NOOBJECT value leaves the textbox's existing text unchanged rather
                ' than blanking it.
                If Not (m_strFieldValue = GC_MINUS) Then
                    If Not (m_strFieldValue = ConUtils.NOOBJECT) Then
                        m_arrobjMark2Market(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                    End If
                End If
                ' f_Field6 is matched against exact values, not bits. 1, 3 and 7 check exchange
                ' margin; 2, 3, 6 and 7 check net exposure; 4, 6 and 7 check NSE equity; 0 clears
                ' all three. Example: 6 checks net exposure and NSE equity.
                m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Field6)
                If Not (m_strFieldValue = ConUtils.NOOBJECT) Then
                    ' Checkboxes are only ever set True here, so any other value, for example 5,
                    ' leaves the earlier checked states as they were. CDbl throws on non-numeric
                    ' text.
                    If Not (CDbl(m_strFieldValue) <> 1 AndAlso CDbl(m_strFieldValue) <> 3) OrElse (CDbl(m_strFieldValue) = 7) Then
                        m_arrobjExchangeMarginCheckbox(m_intIndex).Checked = True
                    End If
                    If Not (CDbl(m_strFieldValue) <> 2 AndAlso CDbl(m_strFieldValue) <> 6 AndAlso CDbl(m_strFieldValue) <> 3) OrElse (CDbl(m_strFieldValue) = 7) Then
                        m_arrobjNetExposureCheckbox(m_intIndex).Checked = True
                    End If
                    If Not (CDbl(m_strFieldValue) <> 4 AndAlso CDbl(m_strFieldValue) <> 6) OrElse (CDbl(m_strFieldValue) = 7) Then
                        m_arrobjNSEEquityCheckbox(m_intIndex).Checked = True
                    End If
                    ' Zero is the only value that unchecks these boxes.
                    If CDbl(m_strFieldValue) = 0 Then
                        m_arrobjNetExposureCheckbox(m_intIndex).Checked = False
                        m_arrobjNSEEquityCheckbox(m_intIndex).Checked = False
                        m_arrobjExchangeMarginCheckbox(m_intIndex).Checked = False
                    End If
                End If

                ' Same value-to-checkbox mapping as f_Field6, applied to the variation-margin
                ' checkboxes.
                m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Field7)
                If Not (m_strFieldValue = ConUtils.NOOBJECT) Then
                    If Not (CDbl(m_strFieldValue) <> 1 AndAlso CDbl(m_strFieldValue) <> 3) OrElse (CDbl(m_strFieldValue) = 7) Then
                        m_arrobjExchangeMarginCheckbox_Variation(m_intIndex).Checked = True
                    End If
                    If Not (CDbl(m_strFieldValue) <> 2 AndAlso CDbl(m_strFieldValue) <> 6 AndAlso CDbl(m_strFieldValue) <> 3) OrElse (CDbl(m_strFieldValue) = 7) Then
                        m_arrobjNetExposureCheckbox_Variation(m_intIndex).Checked = True
                    End If
                    If Not (CDbl(m_strFieldValue) <> 4 AndAlso CDbl(m_strFieldValue) <> 6) OrElse (CDbl(m_strFieldValue) = 7) Then
                        m_arrobjNSEEquityCheckbox_VariationMargin(m_intIndex).Checked = True
                    End If
                    If CDbl(m_strFieldValue) = 0 Then
                        m_arrobjNSEEquityCheckbox_VariationMargin(m_intIndex).Checked = False
                        m_arrobjNetExposureCheckbox_Variation(m_intIndex).Checked = False
                        m_arrobjExchangeMarginCheckbox_Variation(m_intIndex).Checked = False
                    End If
                End If

                ' Missing manual collateral and other deposits display ZERO_STATIC_VALUE rather
                ' than being left as they were.
                m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_ManualCollateral)
                If m_strFieldValue = ConUtils.NOOBJECT Then
                    m_arrobjManualCollateral(m_intIndex).Text = ZERO_STATIC_VALUE
                Else
                    m_arrobjManualCollateral(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                End If
                m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_OtherDeposits)
                If m_strFieldValue = ConUtils.NOOBJECT Then
                    m_arrobjOtherDeposit(m_intIndex).Text = ZERO_STATIC_VALUE
                Else
                    m_arrobjOtherDeposit(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                End If

                ' f_Field5 feeds the GTC mark-to-market box, using the same skip rules as
                ' f_MarkToMarketFactor.
                m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Field5)
                If Not (m_strFieldValue = GC_MINUS) Then
                    If Not (m_strFieldValue = ConUtils.NOOBJECT) Then
                        m_arrobjMark2Market_GTC(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                    End If
                End If

                ' Runs after both flag fields, so it sees their final checkbox states. If neither
                ' exchange-margin box is checked, the adhoc value read above is replaced by
                ' NOOBJECT and the box is disabled.
                If m_arrobjExchangeMarginCheckbox(m_intIndex).Checked = True Or m_arrobjExchangeMarginCheckbox_Variation(m_intIndex).Checked = True Then
                    m_arrobjAddHocDeposit(m_intIndex).Enabled = True
                Else
                    m_arrobjAddHocDeposit(m_intIndex).Text = ConUtils.NOOBJECT
                    m_arrobjAddHocDeposit(m_intIndex).Enabled = False
                End If

                ' A row state above RowState.NOCHANGE marks the row as an order. Convert.ToInt16
                ' throws if the field is not an integer.
                If Convert.ToInt16(m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_RowState)) > RowState.NOCHANGE Then
                    m_arrobjIsOrderCheckbox(m_intIndex).Checked = True
                Else
                    m_arrobjIsOrderCheckbox(m_intIndex).Checked = False
                End If
                Exit For
            Next rowIdx
        Next m_intIndex

        ' Puts the cursor in the first Amount1 box with its text selected, if that array exists
        ' and is not empty.
        If Not m_arrobjAmount1 Is Nothing Then
            If m_arrobjAmount1.Length > 0 Then
                m_arrobjAmount1(0).Focus()
                m_arrobjAmount1(0).SelectAll()
            End If
        End If

        m_blnIsFepupulateUserDeposit = True

    End Sub

    ''' <summary>
    ''' Maps a raw category value to its display string. It trims and upper-cases before comparing,
    ''' so " x " matches the value "X". Nothing or an unknown value returns NOOBJECT.
    ''' </summary>
    Public Function GetCategoryString(ByVal pstrCategory As String) As String
        Dim strCategory As String = ConUtils.NOOBJECT
        If pstrCategory Is Nothing Then
            Return strCategory
        Else
            If pstrCategory.Trim().ToUpper() = Constants.General.CTGRY_SECURITIES_VALUE Then
                strCategory = Constants.General.CTGRY_SECURITIES
            ElseIf pstrCategory.Trim().ToUpper() = Constants.General.CTGRY_COMMODITIES_VALUE Then
                strCategory = Constants.General.CTGRY_COMMODITIES
            End If
            Return strCategory
        End If
    End Function

    ''' <summary>
    ''' Fills the Lvl arrays from every record whose text matches a row label and whose
    ''' f_DepositLevel equals pstrCategory as a string. Because each record is tried against every
    ''' label, a later matching record overwrites an earlier one at the same row.
    ''' </summary>
    Private Sub PopulateControls(ByVal pstrCategory As String)
        Dim strDetectingCondition As String, m_strFieldValue As String
        Dim m_strExchange As String = ConUtils.NOOBJECT
        Dim m_strCategory As String = ConUtils.NOOBJECT
        Dim strScriptId As String = ConUtils.NOOBJECT
        Dim m_intIndex As Integer
        Dim arrIDList As New ArrayList

        ' The ids are taken the same way as in PopulateUserDeposit.
        TxtBackOfficeId.Text = m_objRecord.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserDepositBean.f_UsId)
        TxtBackOfficeClientId.SetTxtBackOfficeId = m_objRecord.getField(0, 3)
        m_blnIsPopulateByCSV = True

        ' Setting SelectedIndex can raise SelectedIndexChanged. m_blnIsPopulate is False while
        ' both combos are set and True again before the records are read.
        m_blnIsPopulate = False
        CBOxcategory1.SelectedIndex = m_intSelectedCategory
        CBOxExchangeSegent1.SelectedIndex = m_intSelectedSubCategory
        m_blnIsPopulate = True
        m_blnIsFepupulateUserDeposit = False
        For rowIdx = Constants.General.ROW_DATA_START To m_objRecord.numberOfRecords - 1
            ' The label text is rebuilt from the record once for each label, so the string built
            ' depends only on rowIdx.
            For m_intIndex = 0 To m_arrobjDepositLabel.Length - 1
                strDetectingCondition = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Category) + ConUtils.PIPE + m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Exchange) + ConUtils.PIPE + m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Market) + ConUtils.PIPE + m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Segment) + ConUtils.PIPE
                m_strExchange = ConUtils.NOOBJECT
                m_strCategory = ConUtils.NOOBJECT
                strScriptId = ConUtils.NOOBJECT
                ' Each label part gets a trailing space. Example: exchange E, market M and segment
                ' S build "E M S ", which becomes "E M S" after trimming.
                If m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Category) <> ConUtils.NOOBJECT Then
                    m_strCategory = GetCategoryString(m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Category)) + ConUtils.SPACE
                End If
                If m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Exchange) <> ConUtils.NOOBJECT Then
                    m_strExchange = CommonPickUpList.GetExchangeString(m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Exchange)) + ConUtils.SPACE
                End If
                If m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Market) <> ConUtils.NOOBJECT Then
                    m_strExchange = m_strExchange + CommonPickUpList.GetMarketString(m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Market)) + ConUtils.SPACE
                End If
                If m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Segment) <> ConUtils.NOOBJECT Then
                    ' The segment field is used directly as an index into m_arrSegments, so it
                    ' must be a number within the array's bounds.
                    m_strExchange = m_strExchange + m_arrSegments(m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Segment)) + ConUtils.SPACE
                End If
                ' A third label form, the exchange followed by the category, is built only when
                ' both combos are at index 2 and the exchange text is exactly ZALVITRO or NSE, with no
                ' market or segment added.
                If CBOxcategory1.SelectedIndex = 2 Then
                    If CBOxExchangeSegent1.SelectedIndex = 2 Then
                        If (m_strExchange.Trim().ToUpper() = Constants.General.EX_ZALVITRO OrElse m_strExchange.Trim().ToUpper() = Constants.General.EX_NSE) AndAlso String.IsNullOrEmpty(m_strCategory.Trim()) = False Then
                            strScriptId = m_strExchange.Trim() + ConUtils.SPACE + m_strCategory.Trim()
                        End If
                    End If
                End If
                ' A row matches when its label equals the exchange-market-segment text, the
                ' category text alone, or the exchange-plus-category form built above.
                If ((Not m_arrobjDepositLabel(m_intIndex) Is Nothing) AndAlso ((m_strExchange.Trim() = m_arrobjDepositLabel(m_intIndex).Text.Trim()) Or (m_strCategory.Trim() = m_arrobjDepositLabel(m_intIndex).Text.Trim()) Or (strScriptId.Trim() = m_arrobjDepositLabel(m_intIndex).Text.Trim()))) Then
                    ' Records of other deposit levels are ignored even when their text matches a
                    ' label.
                    If pstrCategory = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_DepositLevel) Then

                        ' The Lvl fields use the same defaults and AMOUNT_FACTOR scaling as in
                        ' PopulateUserDeposit.
                        m_arrobjLvlDeposit(m_intIndex).Text = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Deposit) / Constants.General.AMOUNT_FACTOR
                        m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Amount1)
                        If m_strFieldValue = ConUtils.NOOBJECT Then
                            m_arrobjLvlAmount1(m_intIndex).Text = m_arrobjLvlDeposit(m_intIndex).Text
                        Else
                            m_arrobjLvlAmount1(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                        End If
                        m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Amount2)
                        If m_strFieldValue = ConUtils.NOOBJECT Then
                            m_arrobjLvlAmount2(m_intIndex).Text = ConUtils.ZEROES
                        Else
                            m_arrobjLvlAmount2(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                        End If

                        m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_AdhocDeposit)
                        If m_strFieldValue = ConUtils.NOOBJECT Then
                            m_arrobjLvlAddHocDeposit(m_intIndex).Text = ZERO_STATIC_VALUE
                        Else
                            m_arrobjLvlAddHocDeposit(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                        End If

                        m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_MarkToMarketFactor)
                        ' Here NOOBJECT is checked before GC_MINUS. Either value leaves the
                        ' existing text in place.
                        If Not (m_strFieldValue = ConUtils.NOOBJECT) Then
                            If Not (m_strFieldValue = GC_MINUS) Then
                                m_arrobjLvlMark2Market(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                            End If
                        End If
                        ' Unlike PopulateUserDeposit, f_Field6 is read as bit flags. All three
                        ' boxes are cleared first, then each is checked when its EnumPopulate bit
                        ' is set in the value. CLng throws on non-numeric text.
                        m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Field6)
                        If Not (m_strFieldValue = ConUtils.NOOBJECT) Then
                            m_arrobjLvlNetExposureCheckbox(m_intIndex).Checked = False
                            m_arrobjLvlNSEEquityCheckbox(m_intIndex).Checked = False
                            m_arrobjLvlExchangeMarginCheckbox(m_intIndex).Checked = False
                            ' Because the boxes are cleared first, a value with none of the bits
                            ' set leaves all three unchecked.
                            If ((CLng(m_strFieldValue) And EnumPopulate.ExchangeMarginID) <> 0) Then

                                m_arrobjLvlExchangeMarginCheckbox(m_intIndex).Checked = True
                            End If

                            If ((CLng(m_strFieldValue) And EnumPopulate.NetExposureID) <> 0) Then
                                m_arrobjLvlNetExposureCheckbox(m_intIndex).Checked = True
                            End If
                            If ((CLng(m_strFieldValue) And EnumPopulate.NSEEquity) <> 0) Then
                                m_arrobjLvlNSEEquityCheckbox(m_intIndex).Checked = True
                            End If

                        End If

                        m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Field5)
                        If Not (m_strFieldValue = ConUtils.NOOBJECT) Then
                            If Not (m_strFieldValue = GC_MINUS) Then
                                m_arrobjLvlMark2Market_GTC(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                            End If
                        End If

                        ' f_Field7 sets the variation-margin Lvl checkboxes with the same
                        ' clear-then-set-bits rule.
                        m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_Field7)

                        If Not (m_strFieldValue = ConUtils.NOOBJECT) Then
                            m_arrobjLvlNetExposureCheckbox_Variation(m_intIndex).Checked = False
                            m_arrobjLvlNSEEquityCheckbox_VariationMargin(m_intIndex).Checked = False
                            m_arrobjLvlExchangeMarginCheckbox_Variation(m_intIndex).Checked = False

                            If ((CLng(m_strFieldValue) And EnumPopulate.ExchangeMarginID) <> 0) Then

                                m_arrobjLvlExchangeMarginCheckbox_Variation(m_intIndex).Checked = True
                            End If

                            If ((CLng(m_strFieldValue) And EnumPopulate.NetExposureID) <> 0) Then
                                m_arrobjLvlNetExposureCheckbox_Variation(m_intIndex).Checked = True
                            End If

                            If ((CLng(m_strFieldValue) And EnumPopulate.NSEEquity) <> 0) Then
                                m_arrobjLvlNSEEquityCheckbox_VariationMargin(m_intIndex).Checked = True
                            End If

                        End If

                        m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_ManualCollateral)
                        If m_strFieldValue = ConUtils.NOOBJECT Then
                            m_arrobjLvlManualCollateral(m_intIndex).Text = ZERO_STATIC_VALUE
                        Else
                            m_arrobjLvlManualCollateral(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                        End If
                        m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_OtherDeposits)
                        If m_strFieldValue = ConUtils.NOOBJECT Then
                            m_arrobjLvlOtherDeposit(m_intIndex).Text = ZERO_STATIC_VALUE
                        Else
                            m_arrobjLvlOtherDeposit(m_intIndex).Text = Convert.ToDouble(m_strFieldValue) / Constants.General.AMOUNT_FACTOR
                        End If

                        ' Unlike PopulateUserDeposit, disabling the adhoc box here keeps its text.
                        If m_arrobjLvlExchangeMarginCheckbox(m_intIndex).Checked = True Or m_arrobjLvlExchangeMarginCheckbox_Variation(m_intIndex).Checked = True Then
                            m_arrobjLvlAddHocDeposit(m_intIndex).Enabled = True
                        Else
                            m_arrobjLvlAddHocDeposit(m_intIndex).Enabled = False
                        End If

                        ' A missing row state leaves the order checkbox as it was. Otherwise a
                        ' state above RowState.NOCHANGE checks it.
                        m_strFieldValue = m_objRecord.getFieldByName(rowIdx, Constants.UserDepositBean.f_RowState)
                        If Not (m_strFieldValue = ConUtils.NOOBJECT) Then
                            If Convert.ToInt16(m_strFieldValue) > RowState.NOCHANGE Then
                                m_arrobjLvlIsOrderCheckbox(m_intIndex).Checked = True
                            Else
                                m_arrobjLvlIsOrderCheckbox(m_intIndex).Checked = False
                            End If
                        End If

                    End If
                End If
            Next m_intIndex

        Next rowIdx

        ' Focuses and selects the first Lvl Amount1 box, if any exists.
        If Not m_arrobjLvlAmount1 Is Nothing Then
            If m_arrobjLvlAmount1.Length > 0 Then
                m_arrobjLvlAmount1(0).Focus()
                m_arrobjLvlAmount1(0).SelectAll()
            End If
        End If

        ' Set only after every record has been processed.
        m_blnIsFepupulateUserDeposit = True

    End Sub

    ''' <summary>
    ''' Builds one {category, exchange, market, segment} entry for each valid exchange and market,
    ''' and for each segment index from 1. Example: an exchange with two valid markets and four
    ''' segment names gives 2 × 3 = 6 entries, plus 3 more if one of them is ZALVITRO or NSE
    ''' commodities.
    ''' </summary>
    Public Sub PopulateDepositLevelDetails()

        ' A new list is created on each call, so entries never build up across calls.
        m_arrDepLevel = New ArrayList

        Dim j, k, l As Integer
        Dim arrdeposit() As Integer
        For j = 0 To CommonPickUpList.ValidExhangeIDs.Length - 1

            ' MAXMarketID is an inclusive upper bound for k.
            For k = 0 To CommonPickUpList.MAXMarketID
                For l = 1 To m_arrSegments.Length - 1
                    ' The validity test sits inside the segment loop, so an invalid market adds
                    ' nothing for any segment.
                    If CommonPickUpList.ValidMarketIDs(j, k) > 0 Then

                        ' A new array is needed for every entry, because the list stores a
                        ' reference to it.
                        arrdeposit = New Integer(3) {}
                        ' The loop index j is compared directly with exchange values. ZALVITRO, NSE and
                        ' the exchange named by EX_USE go under m_intBSFO, and all others go under
                        ' m_intBSCO.
                        If j = Constants.General.EX_ZALVITRO_VALUE OrElse j = Constants.General.EX_NSE_VALUE OrElse j = CommonPickUpList.GetExchangeId(Constants.General.EX_USE) Then
                            arrdeposit(0) = m_intBSFO
                            m_blnIsBSFOPopulate = True
                        Else
                            arrdeposit(0) = m_intBSCO
                            m_IsBSCOPopulate = True
                        End If

                        arrdeposit(1) = j
                        arrdeposit(2) = k
                        arrdeposit(3) = l
                        m_arrDepLevel.Add(arrdeposit)

                        ' ZALVITRO and NSE commodities markets get a second entry under m_intBSCO, so
                        ' they appear in both categories.
                        If (j = Constants.General.EX_ZALVITRO_VALUE OrElse j = Constants.General.EX_NSE_VALUE) AndAlso k = Constants.General.MKT_COMMODITIES_VALUE Then
                            arrdeposit = New Integer(3) {}
                            arrdeposit(0) = m_intBSCO
                            m_IsBSCOPopulate = True
                            arrdeposit(1) = j
                            arrdeposit(2) = k
                            arrdeposit(3) = l
                            m_arrDepLevel.Add(arrdeposit)
                        End If

                    End If
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' For deposit level 0 this adds one all-zero four-element array to the caller's list and
    ''' returns. For any other level the list is left unchanged.
    ''' </summary>
    Public Sub GetUserDepositLevelDetails(ByVal pintCategory As Integer, ByVal pintDepositLevel As Integer, ByRef pobjDepositLevelDetails As ArrayList)
        Dim lobjHashTable As New Hashtable
        Dim larrDepositLevel() As Integer = New Integer(3) {}
        Dim larrUserDepositLevel() As Integer = New Integer(3) {}

        If pintDepositLevel = 0 Then
            larrDepositLevel = New Integer(3) {}
            pobjDepositLevelDetails.Add(larrDepositLevel)
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Reduces the m_arrDepLevel entries of one category to the distinct combinations a deposit
    ''' level distinguishes, and appends them to the caller's list without clearing it.
    ''' PopulateDepositLevelDetails must have run first, or m_arrDepLevel is Nothing and the For
    ''' Each throws.
    ''' </summary>
    Public Sub GetDepositLevelDetails(ByVal pintCategory As Integer, ByVal pintDepositLevel As Integer, ByRef pobjDepositLevelDetails As ArrayList)

        Dim lobjHashTable As New Hashtable
        Dim larrDepositLevel() As Integer
        Dim larrUserDepositLevel() As Integer = New Integer(3) {}

        ' The mask says which of category, exchange, market and segment are kept. Level 1 keeps
        ' category; 2 and 7 add exchange; 3 adds exchange and market; 4 keeps all four; 5 keeps
        ' category and market; 6 keeps category, market and segment. Any other level keeps only
        ' category.
        Dim larrLevel() As Integer = New Integer(3) {}
        larrLevel(0) = 1

        If (pintDepositLevel = 2 Or pintDepositLevel = 3 Or pintDepositLevel = 4 Or pintDepositLevel = 7) Then larrLevel(1) = 1
        If (pintDepositLevel = 3 Or pintDepositLevel = 4 Or pintDepositLevel = 5 Or pintDepositLevel = 6) Then larrLevel(2) = 1
        If (pintDepositLevel = 4 Or pintDepositLevel = 6) Then larrLevel(3) = 1
        Dim lstrKey As String

        ' Each entry is copied into larrUserDepositLevel with the unmasked elements set to 0.
        For Each larrDepositLevel In m_arrDepLevel
            If larrDepositLevel(0) = pintCategory Then

                lstrKey = ConUtils.NOOBJECT

                For lintIndex = 0 To larrDepositLevel.Length - 1
                    ' At levels 4 and 6, entries with a market index above 4 exit at the first
                    ' element, so the key stays NOOBJECT and the check below rejects them.
                    If (pintDepositLevel = 6 Or pintDepositLevel = 4) And larrDepositLevel(2) > 4 Then
                        Exit For
                    End If
                    ' At level 7, ZALVITRO and NSE commodities entries are dropped the same way.
                    If pintDepositLevel = 7 AndAlso (larrDepositLevel(1) = Constants.General.EX_ZALVITRO_VALUE OrElse larrDepositLevel(1) = Constants.General.EX_NSE_VALUE) AndAlso larrDepositLevel(2) = Constants.General.MKT_COMMODITIES_VALUE Then
                        Exit For
                    End If
                    ' Example at level 3: the entry {5, 1, 2, 3} becomes {5, 1, 2, 0}, with key
                    ' "5|1|2|0|".
                    If larrLevel(lintIndex) = 1 Then
                        larrUserDepositLevel(lintIndex) = larrDepositLevel(lintIndex)
                    Else
                        larrUserDepositLevel(lintIndex) = 0
                    End If
                    lstrKey += CType(larrUserDepositLevel(lintIndex), String) + ConUtils.PIPE
                Next lintIndex

                ' The hashtable removes duplicates. At level 2, the entries {5, 1, 0, 1} and {5,
                ' 1, 2, 3} both reduce to "5|1|0|0|", so only the first is added.
                If lobjHashTable(lstrKey) Is Nothing Then
                    ' A key left at NOOBJECT by an early exit is never added. Keys that equal one
                    ' of the ConUtils pipe constants are not added either.
                    If Not (lstrKey = ConUtils.NOOBJECT) Then
                        If Not (lstrKey = ConUtils.PIPEANDPIPE) Then
                            If Not (lstrKey = ConUtils.PIPEANDPIPEANDPIPE) Then
                                If Not (lstrKey = ConUtils.PIPEANDPIPEANDPIPEANDPIPE) Then
                                    If Not (lstrKey = ConUtils.PIPEANDPIPEANDPIPEANDPIPEANDPIPE) Then
                                        If Not (lstrKey = ConUtils.PIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPE) Then
                                            If Not (lstrKey = ConUtils.PIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPE) Then
                                                lobjHashTable.Add(lstrKey, lstrKey)
                                                pobjDepositLevelDetails.Add(larrUserDepositLevel)

                                                ' A new array is allocated after each add, because
                                                ' the caller's list holds the reference. Reusing it
                                                ' would overwrite combinations already returned.
                                                larrUserDepositLevel = New Integer(3) {}
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

    End Sub

#End Region

End Class
