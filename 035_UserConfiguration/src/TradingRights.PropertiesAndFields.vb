' Exposes the settings of a trading-rights editor control and copies values both ways between its
' input controls and one row of mRecordHelper. SetFields and GetFields each walk the top-level
' controls and one level of panel children. Each control is matched by the string name of its
' runtime type, and its record field name is its control name with the first three characters
' removed. The segment field also stores the mode combo choice as an offset of 50, 60, 70 or 80,
' which GetFields decodes again. Setting ProfileId makes the inputs read-only and may reset Id and
' call CheckMode.
Imports Constants.TradingRights
Imports Constants.General
Imports GUI
Imports Utilities.GUI.CmpUtilities
Imports Constants
Imports CommonDialog
Imports SearchControl
Imports Infrastructure

Partial Public Class TradingRights
    Inherits GUI.cmpUserControl


    ''' <summary>
    ''' The ProfileId setter reads ShowTradingRights from this object, so if it is left unset a
    ''' profile change only locks the controls.
    ''' </summary>
    Public Property ListTradingRights() As ListTradingRights
        Get
            Return mListTradingRights
        End Get
        Set(ByVal ListTR As ListTradingRights)
            mListTradingRights = ListTR
        End Set
    End Property

    ''' <summary>
    ''' This property has no getter; the form can only be stored into frmParent.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            frmParent = Value
        End Set
    End Property

    ''' <summary>
    ''' GetFields enables or disables this same button, depending on whether a profile mode could be
    ''' found for the loaded record.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As Button
        Get
            Return butAccept
        End Get
    End Property
    Property ProfileId() As String
        Get
            Return mProfileId
        End Get
        Set(ByVal value As String)
            ' The value is stored before MakeControlsReadonly runs, and the read-only pass happens
            ' even when the value is Nothing.
            mProfileId = value

            'Disables the input controls of tradingrights on selecting a profile
            MakeControlsReadonly(Me.Controls)
            'enable/disable input controls based on profile value
            If Not (mProfileId Is Nothing) Then
                ' CheckMode runs only when the value, the list object and its ShowTradingRights
                ' flag are all present. Otherwise the controls stay as MakeControlsReadonly left
                ' them.
                If (Not mListTradingRights Is Nothing) Then
                    If (mListTradingRights.ShowTradingRights = True) Then
                        ' Id is cleared first, so a value set earlier through the Id property is
                        ' not what CheckMode sees.
                        mlId = 0

                        CheckMode()
                    End If
                End If
            End If

        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mProfileName
        End Get
        Set(ByVal value As String)
            mProfileName = value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return mUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            mUseAcceptButton = value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            mUseCancelButton = value
        End Set
    End Property
    Public Property Id() As Long
        Get
            Return mlId
        End Get
        Set(ByVal Id As Long)
            mlId = Id
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored field, not txtOrderType, so edits typed into that box do not
    ''' change Type.
    ''' </summary>
    Public Property Type() As Long
        Get
            Return mlType
        End Get
        Set(ByVal value As Long)
            mlType = value
            ' A Long is converted implicitly to text, so 3 shows as "3". This overwrites the
            ' USER_MODE_R text that SetRecordTags puts in the same box.
            txtOrderType.Text = value
        End Set

    End Property
    Public Property BrokerId() As Long
        Get
            Return mlBrokerId
        End Get
        Set(ByVal value As Long)
            mlBrokerId = value
            ' Same pattern as Type: the text box mirrors the value, but BrokerId reads only the
            ' field.
            txtBrokerId.Text = value
        End Set
    End Property

    Public Property UserLevel() As Long
        Get
            Return mlUserLevel
        End Get
        Set(ByVal value As Long)
            mlUserLevel = value
            ' The user level is mirrored into txtUserLevel as text.
            txtUserLevel.Text = value
        End Set
    End Property
    Public Property SecurityGroup() As Long
        Get
            Return mlSecurityGroup
        End Get
        Set(ByVal value As Long)
            mlSecurityGroup = value
            ' The security group is mirrored into txtSecurityGroup as text.
            txtSecurityGroup.Text = value

        End Set

    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mIsMdiChild
        End Get
        Set(ByVal value As Boolean)
            mIsMdiChild = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as Object, so any value can be stored, and callers must cast it back themselves.
    ''' </summary>
    Public Property CallingForm() As Object
        Get
            Return frmCalling
        End Get
        Set(ByVal value As Object)
            frmCalling = value
        End Set
    End Property
    Public Property ProfileVisible() As Boolean
        Get
            Return mblProfileVisible
        End Get
        Set(ByVal value As Boolean)
            mblProfileVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Puts record field-name constants into the Tag of several controls, seeds txtOrderType and
    ''' creates new search forms. Calling it again replaces the earlier search form instances.
    ''' </summary>
    Private Sub SetRecordTags()
        rbProfile.Tag = USER_MODE_P
        txtUserMode.Tag = USER_MODE_R
        cbEMSExchange.Tag = f_EMSExchange
        cbEMSMarket.Tag = f_EMSMarket

        cbEMSSegment.Tag = f_Segment
        cbInstrument.Tag = f_Instrument
        txtFrom.Tag = f_FromDate
        txtText.Tag = f_Text
        cbCM.Tag = f_CMNSE
        cbFM.Tag = f_FMNSE
        cbCMBSE.Tag = f_CMBSE
        cbFMBSE.Tag = f_FMBSE

        txtOrderType.Text = USER_MODE_R
        mfrmUserSearch = New Search.frmUserSearch
        mfrmProfileSearch = New Search.frmProfileSearch
    End Sub

    ''' <summary>
    ''' Copies the exchange, market and segment from the record row into cMarket, together with the
    ''' symbol, expiry, strike and option type from the text boxes.
    ''' </summary>
    Private Sub FormatSymbol()
        Dim strMarket As String
        Dim strExchange As String = 0
        Dim strSymbol As String

        ' The field names used here are the Constants.TradingRights ones, not names derived from
        ' the control names.
        strMarket = mRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Market)
        strSymbol = mRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Segment)
        strExchange = mRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Exchange)

        ' cMarket's exchange and market are set only when at least one of them is non-blank after
        ' trimming.
        If strExchange.Trim.Length <> 0 OrElse strMarket.Trim.Length <> 0 Then
            cMarket.SetExchangeMarket(strExchange, strMarket, FIELD_EMPTY)
            cMarket.InstrumentName = txtInstrument.Text
        End If
        ' The segment value is compared after upper-casing and trimming, and it is skipped when it
        ' equals MODE_P, MODE_R or TRADDATE.
        If Not (strSymbol Is Nothing) AndAlso (strSymbol.ToUpper.Trim <> Constants.TradingRights.MODE_P AndAlso strSymbol.ToUpper.Trim <> Constants.TradingRights.MODE_R AndAlso strSymbol.ToUpper.Trim <> Constants.TradingRights.TRADDATE) Then

            ' For any market other than MKT_EQUITY_VALUE, the symbol moves from txtSymbol into
            ' cMarket and the box is cleared.
            If strMarket <> MKT_EQUITY_VALUE Then
                cMarket.Symbol = CType(txtSymbol, TextBox).Text
                CType(txtSymbol, TextBox).Text = FIELD_EMPTY
            End If


        End If

        If CType(txtExpiryDate, TextBox).Text.Length > 0 Then
            ' The expiry text is converted for cMarket through GetStringExpiryDate, using the
            ' exchange and market read above.
            cMarket.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(strExchange, CType(txtExpiryDate, TextBox).Text, strMarket)
        Else
            cMarket.ExpiryDate = FIELD_EMPTY
        End If
        If (CType(txtStrikePrice, TextBox).Text.Trim.Length > 0) Then
            ' A strike equal to FIELD_EMPTY or FIELD_MINUSONE is shown as -1.
            If (CType(txtStrikePrice, TextBox).Text.Trim = FIELD_EMPTY OrElse CType(txtStrikePrice, TextBox).Text.Trim = FIELD_MINUSONE) Then
                cMarket.DisplayStrikePrice = -1
            Else
                cMarket.SetStrikePrices()
                ' The strike is held in hundredths: the text "12550" is divided implicitly as a
                ' number and displays as 125.5.
                cMarket.DisplayStrikePrice = CType(txtStrikePrice, TextBox).Text / 100
            End If

        End If

        cMarket.OptionType() = CType(txtOptionTypeMask, TextBox).Text

    End Sub
    ''' <summary>
    ''' Builds a field list and a matching run of commas from the control names. For example,
    ''' txtFrom and cbMarket add "From," to the names and ",," to the comma run, and the result is
    ''' _Fields, the names, _From and the commas.
    ''' </summary>
    Private Function GetColumns() As String
        Dim strExpression As String = FIELD_EMPTY
        Dim strSetFields As String = FIELD_EMPTY
        For Each cControl As Control In Me.Controls

            ' The check compares full type-name strings, so a control whose type derives from one
            ' of these types does not match.
            If cControl.GetType().ToString() = TYPE_TEXT_BOX _
               Or cControl.GetType().ToString() = TYPE_GROUP_BOX _
               Or cControl.GetType().ToString() = TYPE_COMBO_BOX _
                Or cControl.GetType().ToString() = TYPE_DATE_TIME_PICKER _
                Or cControl.GetType().ToString() = TYPE_LIST_BOX Then
                ' Substring(3) needs a name of at least three characters; a shorter name throws
                ' ArgumentOutOfRangeException.
                strExpression &= cControl.Name.ToString().Substring(3) & COMMA
                strSetFields &= COMMA

                'Panel inside Panel
            ElseIf cControl.GetType().ToString() = TYPE_PANEL Then
                ' Only one level of panel nesting is walked, and inside a panel only text boxes
                ' and autocomplete boxes count.
                For Each cCntrl As Control In cControl.Controls
                    If cCntrl.GetType().ToString() = TYPE_TEXT_BOX Then
                        strExpression &= cCntrl.Name.ToString().Substring(3) & COMMA
                        strSetFields &= COMMA

                    ElseIf cCntrl.GetType().ToString() = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        strExpression &= cCntrl.Name.ToString().Substring(3) & COMMA
                        strSetFields &= COMMA
                    End If

                Next

            End If
        Next
        Return _Fields & strExpression & _From & strSetFields


    End Function
    ''' <summary>
    ''' Writes control values into the record row, the reverse of GetFields, and ends with the
    ''' permissions field.
    ''' </summary>
    Private Sub SetFields()

        For Each cControl As Control In Me.Controls
            If cControl.GetType().ToString() = TYPE_TEXT_BOX Then

                ' An AMOUNT_TAG box is stored multiplied by AMOUNT_FACTOR, and a blank box stays
                ' blank. Non-numeric text throws InvalidCastException in the implicit conversion.
                If CStr(cControl.Tag) = AMOUNT_TAG Then
                    If (cControl.Text.Trim.Length > 0) Then
                        mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), (cControl.Text.Trim * AMOUNT_FACTOR))
                    Else
                        mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), cControl.Text.Trim)
                    End If
                Else
                    mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), cControl.Text.Trim)
                End If

            ElseIf cControl.GetType().ToString() = TYPE_PANEL Then
                'Nomenclature for the control names for Users is ntxtFirstName, for Profiles it will be ntxtProfileName

                For Each cCntrl As Control In cControl.Controls
                    If cCntrl.GetType().ToString() = TYPE_TEXT_BOX Then
                        mRecordHelper.setFieldByName(ROW_DATA_START, cCntrl.Name.ToString().Substring(3), cCntrl.Text.Trim)
                    ElseIf cCntrl.GetType().ToString() = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        ' Every occurrence of ALL_SYMBOL in an autocomplete box is replaced by
                        ' MODE_P before the value is stored.
                        mRecordHelper.setFieldByName(ROW_DATA_START, cCntrl.Name.ToString().Substring(3), IIf(cCntrl.Text.Trim.Contains(ALL_SYMBOL), cCntrl.Text.Trim.Replace(ALL_SYMBOL, MODE_P), cCntrl.Text.Trim))
                    End If

                Next

            ElseIf cControl.GetType().ToString() = TYPE_COMBO_BOX Then

                ' The mode index is added to the segment id. For example, segment 3 with mode
                ' index 2 gives 63, and mode index 0, or any index above 4, leaves it at 3.
                If cControl.Name.ToString() = _cbSegment Then
                    Dim segment_id As String = mobjUtilityScript.GetSegmentId(cbSegment)
                    ' segment_id is a String compared with 0, so VB converts it to a number.
                    ' Non-numeric text throws.
                    If Not (segment_id = 0) Then
                        If (cbMode.SelectedIndex <> 0) Then
                            If (cbMode.SelectedIndex = 1) Then
                                segment_id = segment_id + 50
                            ElseIf (cbMode.SelectedIndex = 2) Then
                                segment_id = segment_id + 60
                            ElseIf (cbMode.SelectedIndex = 3) Then
                                segment_id = segment_id + 70
                            ElseIf (cbMode.SelectedIndex = 4) Then
                                segment_id = segment_id + 80
                            End If
                        End If
                    Else
                        'as of now the exchange doesn't have any specific segment associated with it.
                        If (cbMode.SelectedIndex <> 0) Then
                            If (cbMode.SelectedIndex = 1) Then
                                segment_id = 50
                            ElseIf (cbMode.SelectedIndex = 2) Then
                                segment_id = 60
                            ElseIf (cbMode.SelectedIndex = 3) Then
                                segment_id = 70

                            ElseIf (cbMode.SelectedIndex = 4) Then
                                segment_id = 80
                            End If
                        End If
                    End If
                    mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), segment_id)
                End If

                If cControl.Name.ToString() = _rbProfile Then
                    ' The profile field holds the id that GetProfileId returns for cbProfileList's
                    ' trimmed text.
                    mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), GetProfileId(Me.cbProfileList.Text.Trim))
                End If
                If cControl.Name.ToString() = _cbExchange Then
                    mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), mobjUtilityScript.GetExchangeId(cbExchange))

                End If
                If cControl.Name.ToString() = _cbMarket Then

                    mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), mobjUtilityScript.GetMarketId(cbMarket))

                End If

                ' After the combo's field is written, any numeric value of 0 or less is blanked,
                ' so an exchange id of 0 is stored as FIELD_EMPTY. This also reads record fields
                ' that this pass did not write.
                If cControl.Name.ToString() <> _cbMode AndAlso cControl.Name.ToString() <> _cbFoType Then
                    'Clear the index values that are not positive.
                    If mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3)).Trim.Length > 0 AndAlso Convert.ToDouble(mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3)).Trim) <= 0 Then
                        mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), FIELD_EMPTY)
                    End If
                End If

            ElseIf cControl.GetType().ToString() = TYPE_LIST_BOX Then

                If cControl.Name.ToString() = _lvTradingRightRestrictions Then
                    ' The restriction list is flattened to one string by getStringFromList;
                    ' GetFields rebuilds it with getListFromString.
                    mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), getStringFromList(lvTradingRightRestrictions))
                End If

            ElseIf cControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                ' A hidden date picker stores FIELD_EMPTY, so its current value is not saved.
                If cControl.Visible Then
                    mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), CType(cControl, DateTimePicker).Value)
                Else
                    mRecordHelper.setFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3), FIELD_EMPTY)
                End If

            End If
        Next

        ' Runs after the loop: permissions come from the tags under tvPermissions through GetTags,
        ' the inverse of SetTags in GetFields.
        mRecordHelper.setFieldByName(ROW_DATA_START, Constants.TradingRights.f_Permissions, GetTags(tvPermissions.Controls))

    End Sub
    ''' <summary>
    ''' Fills the controls from the record row and decodes the mode offset. It then restores the
    ''' exchange, market and segment combos and enables or disables inputs based on the profile
    ''' mode.
    ''' </summary>
    Private Sub GetFields()
        Dim strExchange As String = FIELD_EMPTY
        Dim strMarket As String = FIELD_EMPTY
        Dim strExpDate As String
        Dim strInstrument As String = FIELD_EMPTY
        Dim strMode As String = FIELD_EMPTY

        ' The segment count is read with a different getFieldByName overload than the per-control
        ' reads. Non-numeric text leaves total_segments at 0.
        strMarket = mRecordHelper.getFieldByName(3, f_TotalSegments, 2)
        Dim total_segments As Integer = 0

        If IsNumeric(strMarket) Then
            total_segments = Integer.[Parse](strMarket)
        End If
        ' cbMode is rebuilt before the loop so that the SelectedIndex assignments in the loop have
        ' items to select.
        Me.cbMode.Items.Clear()
        LoadModeCombos(total_segments)

        Dim index As Integer = 0

        For Each cControl As Control In Me.Controls
            If cControl.GetType().ToString() = TYPE_TEXT_BOX Then
                strExpDate = mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.Substring(3))
                ' This is the inverse of the amount scaling in SetFields: if AMOUNT_FACTOR were
                ' 100, a stored 2500 would show as 25.
                If cControl.Tag = AMOUNT_TAG Then
                    If Not strExpDate = FIELD_EMPTY Then
                        cControl.Text = (CDbl(mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.Substring(3)))) / AMOUNT_FACTOR
                    Else
                        cControl.Text = mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.Substring(3))
                    End If
                Else
                    cControl.Text = mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.Substring(3))
                End If
            ElseIf cControl.GetType().ToString() = TYPE_COMBO_BOX Then
                If cControl.Name.ToString() = _cbSegment Then
                    strInstrument = mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.Substring(3))
                    If Not strInstrument Is Nothing Then
                        If strInstrument <> FIELD_EMPTY Then
                            ' The offset is decoded: 63 becomes segment 3 with mode index 2. For
                            ' the 70 and 80 ranges, the offset is removed even when cbMode has too
                            ' few items, and the index then keeps its earlier value.
                            If Convert.ToInt32(strInstrument) >= 50 AndAlso Convert.ToInt32(strInstrument) < 60 Then
                                strInstrument = CStr(CDbl(strInstrument) - 50)
                                Me.cbMode.SelectedIndex = 1
                                index = 1
                            ElseIf Convert.ToInt32(strInstrument) >= 60 AndAlso Convert.ToInt32(strInstrument) < 70 Then
                                strInstrument = CStr(CDbl(strInstrument) - 60)
                                Me.cbMode.SelectedIndex = 2
                                index = 2

                            ElseIf Convert.ToInt32(strInstrument) >= 70 AndAlso Convert.ToInt32(strInstrument) < 80 Then
                                strInstrument = CStr(CDbl(strInstrument) - 70)
                                If Me.cbMode.Items.Count > 3 Then
                                    Me.cbMode.SelectedIndex = 3
                                    index = 3
                                End If
                            ElseIf Convert.ToInt32(strInstrument) >= 80 AndAlso Convert.ToInt32(strInstrument) < 90 Then
                                strInstrument = CStr(CDbl(strInstrument) - 80)
                                If Me.cbMode.Items.Count > 4 Then
                                    Me.cbMode.SelectedIndex = 4
                                    index = 4
                                End If
                            Else
                                If Me.cbMode.Items.Count > 0 Then
                                    Me.cbMode.SelectedIndex = 0
                                    index = 0
                                End If
                            End If
                        Else
                            If Me.cbMode.Items.Count > 0 Then
                                Me.cbMode.SelectedIndex = 0
                                index = 0
                            End If
                        End If
                    Else
                        If Me.cbMode.Items.Count > 0 Then
                            Me.cbMode.SelectedIndex = 0
                            index = 0
                        End If
                    End If
                End If
                If cControl.Name.ToString() = _cbExchange Then
                    strExchange = mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.Substring(3))
                End If
                If cControl.Name.ToString() = _cbMarket Then
                    strMarket = mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.Substring(3))
                End If

                If cControl.Name.ToString() = _rbProfile Then
                    ' A non-blank profile field is mapped through GetUserMode, and a blank one
                    ' gives USER_MODE_R. If no combo matches _rbProfile, strMode stays
                    ' FIELD_EMPTY.
                    If mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.Substring(3)) <> FIELD_EMPTY Then
                        strMode = GetUserMode(mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.Substring(3)))
                    Else

                        strMode = USER_MODE_R

                    End If


                End If

            ElseIf cControl.GetType().ToString() = TYPE_PANEL Then
                For Each cCntrl As Control In cControl.Controls
                    If cCntrl.GetType().ToString() = TYPE_TEXT_BOX Then
                        cCntrl.Text = mRecordHelper.getFieldByName(ROW_DATA_START, cCntrl.Name.Substring(3))
                    ElseIf cCntrl.GetType().ToString() = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        CType(cCntrl, GUI.AutoCompleteTextBox).Text = mRecordHelper.getFieldByName(ROW_DATA_START, cCntrl.Name.Substring(3))
                    End If
                Next
            ElseIf cControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                If mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3)) <> FIELD_EMPTY Then
                    ' The field text is converted implicitly to a Date, and a blank field leaves
                    ' the picker unchanged.
                    CType(cControl, DateTimePicker).Value = mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3))
                End If
            ElseIf cControl.GetType().ToString() = TYPE_LIST_BOX Then
                getListFromString(mRecordHelper.getFieldByName(ROW_DATA_START, cControl.Name.ToString().Substring(3)), lvTradingRightRestrictions)
            End If
        Next
        cbProfileList.Text = strMode
        Try
            ' When no mode is resolved, an error message is shown and both the profile combo and
            ' butAccept are disabled.
            If strMode Is Nothing OrElse strMode.Trim.Length = 0 Then
                MyMessage.Show(Constants.TradingRights.mg_SuspendedRightsMsg, FIELD_EMPTY, Me.Text, CustomDialogIcons.msgError)
                cbProfileList.Enabled = False
                butAccept.Enabled = False
            Else
                cbProfileList.Enabled = True
                butAccept.Enabled = True
            End If
        Catch ex As Exception
            Logger.WriteLog(ms_CheckMode & ex.Message)
        End Try
        ' The exchange is restored first, then the market and the segment. mblLoadInstruments is
        ' True only across the market and segment calls.
        mobjUtilityScript.SetExchangeId(cbExchange, strExchange)
        mblLoadInstruments = True
        mobjUtilityScript.SetMarketId(cbMarket, strMarket)
        mobjUtilityScript.SetSegmentId(cbSegment, strInstrument)
        mblLoadInstruments = False

        ' The decoded mode index is applied again after the combos have been restored.
        If Not (Me.cbMode.Items.Count < index) Then
            Me.cbMode.SelectedIndex = index
        End If

        ' The permissions field is converted with CInt and applied to the tvPermissions controls
        ' by SetTags.
        SetTags(tvPermissions.Controls, CInt(mRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Permissions)))

        ' Disable certain fields that do not apply to this mode.
        If strMode.Trim = USER_MODE_R OrElse strMode.Trim = FIELD_EMPTY Then
            If strMarket.Trim = USER_MODE_R OrElse strMarket.Trim = FIELD_EMPTY Then
                If cbSegment.Text = FIELD_EMPTY OrElse cbSegment.Text.Trim = USER_MODE_R Then
                    cbSegment.Enabled = False
                End If
                If cbMode.Text = FIELD_EMPTY OrElse cbMode.Text.Trim = USER_MODE_R Then
                    cbMode.SelectedIndex = 0
                    cbMode.Enabled = False
                End If
                cMarket.Enabled = False
                txtSymbol.Enabled = False
                cmpOptionFilter.Enabled = False
            End If
        End If

    End Sub

End Class
