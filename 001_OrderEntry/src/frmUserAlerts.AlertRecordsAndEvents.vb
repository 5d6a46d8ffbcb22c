' Builds and saves user price alerts from a WinForms screen, and keeps the alert screen's inputs
' consistent through its UI events. Checked price checkboxes are gathered into two hashtables, and
' the screen's values are written into the shared record helper. SQL text is then concatenated and
' run against the local SQLite connection: one alert row, followed by detail rows for slots 1 to
' 14. GetSelectedPriceItems has to run before ClearPriceFields because it rebuilds the tables that
' method reads, and SaveAlert embeds _lngAlertId in its alert insert, detail update and
' placeholder statements. IndexItem is the item type that FillIndexForSelectedMarket adds to the
' index combo, carrying both an index id and a display name.
Option Explicit On

Imports Utilities
Imports System.Text
Imports Constants
Imports Constants.General
Imports Infrastructure

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Receives every screen value through setFieldByName at row ROW_DATA_START, keyed by field
    ''' name. ClearPriceFields and GetSelectedDataFromScreen call it without a null check, so it
    ''' must be assigned before either runs.
    ''' </summary>
    Private _objRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Maps a 0-based Integer position to a checked checkbox's name with its first NUM_THREE
    ''' characters removed. GetSelectedPriceItems rebuilds it, and ClearPriceFields uses each
    ''' position as the detail field suffix.
    ''' </summary>
    Private _htCheckedPrices As System.Collections.Hashtable
    ''' <summary>
    ''' Uses the same keys as _htCheckedPrices, but each value is the checkbox's Tag instead of its
    ''' name.
    ''' </summary>
    Private _htCheckedPriceTypes As System.Collections.Hashtable

    ''' <summary>
    ''' Appended as text into the alert insert, the detail update and the placeholder detail insert,
    ''' so it must hold the intended id before SaveAlert runs.
    ''' </summary>
    Private _lngAlertId As Long
    ''' <summary>
    ''' Takes the largest detail id in the local table, adds one, and brackets the alert id with
    ''' colon delimiters. For example, with a max detail id of 41 and alert 7, the text is
    ''' AlertId42, the colon delimiter, 7, and the colon delimiter again.
    ''' </summary>
    Private Function GetNextAlertDetailId(ByVal plngAlertId As Long) As String
        Dim lngDetailId As Long = GetLastDetailId() + 1
        Dim sbDetailIdKey As New StringBuilder()
        sbDetailIdKey.Append(NameOf(UserAlert.AlertId))
        sbDetailIdKey.Append(lngDetailId)
        sbDetailIdKey.Append(DELIMITER_COLON)
        sbDetailIdKey.Append(plngAlertId)
        sbDetailIdKey.Append(DELIMITER_COLON)
        Return sbDetailIdKey.ToString()
    End Function

    ''' <summary>
    ''' Joins colon-separated parts: a row delimiter, the logged-in user id, the current local time
    ''' quoted in LONG_EXPIRY_DATE_FORMAT, and ALERT_INDEX_SUFFIX. Because the time part changes,
    ''' two calls rarely return the same text.
    ''' </summary>
    Private Function GetNextAlertIndex() As String
        Dim sbNextAlertID As New StringBuilder()
        sbNextAlertID.Append(DELIMITER_COLON)
        sbNextAlertID.Append(DELIMITER_ROW)
        sbNextAlertID.Append(DELIMITER_COLON)
        sbNextAlertID.Append(CommonOperations.LoggedInUserIDData.UserId)
        sbNextAlertID.Append(DELIMITER_COLON)
        sbNextAlertID.Append(SINGLE_QUOTE & Date.Now.ToString(LONG_EXPIRY_DATE_FORMAT) & SINGLE_QUOTE)
        sbNextAlertID.Append(DELIMITER_COLON)
        sbNextAlertID.Append(ALERT_INDEX_SUFFIX)
        Return sbNextAlertID.ToString()
    End Function
    ''' <summary>
    ''' Reads the largest alert id column value in the local alert table through
    ''' LocalDbUtility.GetMaxId.
    ''' </summary>
    Private Function GetLastAlertId() As Long
        'common operation
        Return LocalDbUtility.GetMaxId(connectLiteLocal, DbConstants.UserAlertBean.TABLE_NAME, DbConstants.UserAlertBean.f_AlertId)
    End Function

    ''' <summary>
    ''' Works like GetLastAlertId but reads the detail table's detail id column;
    ''' GetNextAlertDetailId adds one to the result.
    ''' </summary>
    Private Function GetLastDetailId() As Long
        'common operation
        Return LocalDbUtility.GetMaxId(connectLiteLocal, DbConstants.UserAlertDetailBean.TABLE_NAME, DbConstants.UserAlertDetailBean.f_DetailId)
    End Function

    ''' <summary>
    ''' Writes one alert row and then tries each detail slot from 1 to 14. For each slot it first
    ''' tries the insert. If the insert changes no rows it falls back to an update, and if there is
    ''' no insert text it writes a placeholder row. Each slot has its own error handler, so a failed
    ''' slot is logged and the loop moves on. Errors outside those handlers are logged and
    ''' swallowed, and the caller gets no failure signal.
    ''' </summary>
    Private Sub SaveAlert()
        ' Locks the connection object itself, so other code that locks the same object cannot
        ' interleave commands with this save.
        SyncLock connectLiteLocal
            ' Reuses one command object for every statement; only CommandText changes between
            ' executions.
            Dim objCommand As Finisar.SQLite.SQLiteCommand = connectLiteLocal.CreateCommand()
            Try
                objCommand.CommandType = CommandType.Text
                ' If this insert throws, control jumps to the outer Catch and no detail slot is
                ' attempted.
                objCommand.CommandText = GetInsertQueryForAlert()
                objCommand.ExecuteNonQuery()
                Dim isNew As String
                'Inserting Detail Id
                For i As Integer = 1 To 14
                    ' When the returned text is blank, the slot goes to the placeholder branch
                    ' instead of being skipped.
                    isNew = GetInsertQueryForDetail(i, True)
                    If Not String.IsNullOrWhiteSpace(isNew) Then
                        Try
                            objCommand.CommandText = isNew
                            Dim intRowAffected As Integer = objCommand.ExecuteNonQuery()
                            ' An insert that runs but affects zero rows is treated as an existing
                            ' detail for this alert and slot, so the same slot is updated instead.
                            If Not intRowAffected > 0 Then
                                isNew = GetUpdateQueryForDetail(_lngAlertId, i)
                                If Not String.IsNullOrWhiteSpace(isNew) Then
                                    Try
                                        objCommand.CommandText = isNew
                                        objCommand.ExecuteNonQuery()
                                    Catch ex As Exception
                                        ' Logs the update text and message; the loop continues
                                        ' with the next slot.
                                        Logger.WriteLog(LOG_TEXT_INSERT_QUERY & isNew)
                                        Logger.WriteLog(LOG_TEXT_EXCEPTION & ex.Message)
                                    End Try
                                End If
                            End If
                        Catch ex As Exception
                            ' Logs the failed statement. The slot is left as is, and the next i is
                            ' still processed.
                            Logger.WriteLog(LOG_TEXT_INSERT_QUERY & isNew)
                            Logger.WriteLog(LOG_TEXT_EXCEPTION & ex.Message)
                        End Try
                    Else
                        ' Builds the placeholder from SQLITE_* fragments, the detail table name,
                        ' the slot number and the alert id. For example, slot 3 of alert 7 gives
                        ' the table fragment and name, the column fragment followed by 3, and the
                        ' values fragment followed by 7.
                        Dim sbInsertQueryNull As New StringBuilder()
                        Try
                            sbInsertQueryNull.Append(SQLITE_TABLE_DATA & DbConstants.UserAlertDetailBean.TABLE_NAME)
                            sbInsertQueryNull.Append(SQLITE_COLUMN & i)
                            sbInsertQueryNull.Append(SQLITE_VALUES & _lngAlertId)
                            objCommand.CommandText = sbInsertQueryNull.ToString()
                            objCommand.ExecuteNonQuery()
                        Catch ex As Exception
                            Logger.WriteLog(LOG_TEXT_INSERT_QUERY & sbInsertQueryNull.ToString())
                            Logger.WriteLog(LOG_TEXT_EXCEPTION_ROW_SKIP & ex.Message)
                        End Try
                    End If
                Next
            Catch ex As Exception
                ' Reached only by errors outside the per-slot handlers, mainly from creating or
                ' running the alert insert.
                Logger.WriteLog(LOG_TEXT_SAVE_ALERT_EXCEPTION & ex.Message)
            Finally
                ' Runs whether the save succeeded or not, and before the lock is released.
                If objCommand IsNot Nothing Then
                    objCommand.Dispose()
                    objCommand = Nothing
                End If
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' First row in the insert statement
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetInsertQueryForAlert() As String
        ' Appends each value right after its SQL_ALERT_* fragment in a fixed order. Reordering the
        ' appends changes which fragment each value sits next to, so the order must stay as is.
        Dim sbCommandText As New StringBuilder()
        sbCommandText.Append(LITEDB_INSERT)
        sbCommandText.Append(LITEDB_INTO)
        ' Doubles single quotes so the name stays one SQL literal; for example, O'Brien becomes
        ' O''Brien.
        sbCommandText.Append(SQL_ALERT_NAME & CType(Me._txtAlertName, TextBox).Text.Replace("'", "''"))
        ' Quotes the picker value before passing it through ServerTime.ConvertDateTime, so that
        ' method receives an already-quoted date string.
        sbCommandText.Append(SQL_ALERT_EXPIRY & CommonOperations.ServerTime.ConvertDateTime(SINGLE_QUOTE & Me._dtExpiry.Value.ToString(LONG_EXPIRY_DATE_FORMAT) & SINGLE_QUOTE))
        ' Maps the interval combo's display text to a numeric value through IntervalItems.GetTime.
        sbCommandText.Append(SQL_ALERT_TIME_INTERVAL & CStr(IntervalItems.GetTime(CType(Me._cmbTimeInterval, ComboBox).Text)))
        ' Escapes the expiry text the same way as the name; only a closing quote is appended here.
        sbCommandText.Append(SQL_ALERT_EXPIRY_DATE & Me._txtExpiryDate.Text.Replace("'", "''") & SINGLE_QUOTE)
        sbCommandText.Append(SQL_ALERT_USER_ID & CStr(CommonOperations.LoggedInUserIDData.UserId))
        ' Uses the local clock directly, unlike the expiry above, which goes through
        ' ServerTime.ConvertDateTime.
        sbCommandText.Append(SQL_ALERT_SERVER_TIME & Date.Now.ToString(LONG_EXPIRY_DATE_FORMAT) & SINGLE_QUOTE)
        sbCommandText.Append(SQL_ALERT_VALUES_SEPARATOR)
        ' Places the alert id last, after the values separator.
        sbCommandText.Append(SQL_ALERT_ID & CStr(_lngAlertId))
        Return sbCommandText.ToString()
    End Function

    ''' <summary>
    ''' Writes the record's detail fields for every checked price item found among the direct
    ''' children of pobjControl. Position i from _htCheckedPrices becomes the field suffix, so the
    ''' first checked item fills Value0, Type0, PriceType0 and ValueType0. Matching is by prefix: a
    ''' checked name matches every control whose trimmed name begins with it. Whichever of the combo
    ''' or the circuit checkbox comes later in Controls sets the Type field last.
    ''' </summary>
    Private Sub ClearPriceFields(ByVal pobjControl As Control)
        For Each ctrl As Control In pobjControl.Controls
            For i As Integer = 0 To _htCheckedPrices.Count - 1
                ' Substring requires each child control name to have at least NUM_THREE
                ' characters.
                If ctrl.Name.Substring(NUM_THREE).StartsWith(_htCheckedPrices.Item(i).ToString()) = True Then
                    If ctrl.GetType().ToString() = TYPE_TEXT_BOX Then
                        Dim strText As String = CType(ctrl, TextBox).Text
                        If CType(ctrl, TextBox).Text.Trim <> EMPTY_STRING Then
                            If CType(ctrl, TextBox).Tag = AMOUNT_TAG Then
                                ' VB converts the text to a number implicitly, multiplies it, and
                                ' stores the product back as text. Text that is not blank but not
                                ' numeric throws here, because no IsNumeric test comes first.
                                strText = CType(ctrl, TextBox).Text * AMOUNT_FACTOR
                            ElseIf CType(ctrl, TextBox).Tag = PERCENTAGE_TAG Then
                                strText = CType(ctrl, TextBox).Text * PERCENTAGE_FACTOR
                            End If
                        End If
                        ' Blank text, or text whose Tag is neither amount nor percentage, is
                        ' stored unscaled.
                        _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertDetailBean.f_Value & i, strText)
                        _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertDetailBean.f_ValueType & i, CStr(GetValueTypeForPriceType(CStr(CType(ctrl, TextBox).Tag))))
                    End If
                    If ctrl.GetType().ToString() = TYPE_COMBO_BOX Then
                        _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertDetailBean.f_Type & i, CStr(GetConditionTypeCode(CType(ctrl, ComboBox).Text)))
                    End If
                    If ctrl.GetType().ToString() = TYPE_CHECK_BOX Then
                        ' Converts the checkbox Tag into a numeric price type through GetTypeCode,
                        ' so the current percentage radios affect the stored code.
                        _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertDetailBean.f_PriceType & i, CStr(GetTypeCode(CStr(CType(ctrl, CheckBox).Tag))))
                        ' Lower and upper circuit alerts always get FIXED_VALUE_NOTEQUALTO as
                        ' their condition type, replacing any combo value written earlier for the
                        ' same slot.
                        If ctrl.Tag = UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT OrElse ctrl.Tag = UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT Then
                            _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertDetailBean.f_Type & i, FIXED_VALUE_NOTEQUALTO)
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' VB converts the Integer -1 to the text "-1" for both value boxes; the expiry picker goes
    ''' back to the current time.
    ''' </summary>
    Private Sub ResetPriceFields()
        CType(_txtValue0, TextBox).Text = -1
        CType(_txtValue1, TextBox).Text = -1
        _dtExpiry.Value = Now
    End Sub

    ''' <summary>
    ''' Rebuilds both tables from scratch on each call, reading only direct children of pobjControl
    ''' and not nested ones. Keys run from 0 to n-1 in Controls order. For example, if only the
    ''' second and fourth checkboxes are checked, they get keys 0 and 1 and the function returns 2.
    ''' Because intCount only increases, keys are never duplicated.
    ''' </summary>
    Public Function GetSelectedPriceItems(ByVal pobjControl As Control) As Integer
        Dim intCount As Integer

        _htCheckedPrices = New System.Collections.Hashtable()
        _htCheckedPriceTypes = New System.Collections.Hashtable()


        With pobjControl
            For Each ctrl As Control In .Controls
                If ctrl.GetType().ToString() = TYPE_CHECK_BOX Then
                    If CType(ctrl, CheckBox).Checked = True Then

                        _htCheckedPrices.Add(intCount, ctrl.Name.Substring(NUM_THREE))

                        _htCheckedPriceTypes.Add(intCount, ctrl.Tag)

                        intCount += 1
                    End If
                End If
            Next ctrl
        End With
        Return intCount
    End Function
    ''' <summary>
    ''' Walks the control tree and writes each value under the control name with its first NUM_THREE
    ''' characters removed. The type tests after the first block are separate Ifs, so one control
    ''' can be written by more than one block, and later writes replace earlier ones.
    ''' </summary>
    Private Sub GetSelectedDataFromScreen(ByVal pobjControlCollection As Control.ControlCollection)
        'This Function Will set the data in the record which is given by Strings Interpreter for creating alerts
        Dim strText As String = Nothing
        For Each ctrl As Control In pobjControlCollection
            ' Compares type names case-insensitively and recurses, so text boxes nested at any
            ' depth are reached.
            If ctrl.GetType().ToString().ToUpper() = TYPE_PANEL.ToUpper() Then
                GetSelectedDataFromScreen(ctrl.Controls)
            ElseIf (ctrl.GetType().ToString() = TYPE_AUTOCOMPLETE_TEXT_BOX) Then
                strText = ctrl.Text.Trim
                ' Writes typed autocomplete text only when the contract selector has no symbol, so
                ' a selected contract takes priority over free text.
                If _objContractSelector.Symbol.Length = NUM_ZERO Then
                    If strText.Length > NUM_ZERO Then
                        _objRecordHelper.setFieldByName(ROW_DATA_START, ctrl.Name.ToString().Substring(NUM_THREE), strText)
                    End If
                End If
            ElseIf ctrl.GetType().ToString() = TYPE_TEXT_BOX Then
                strText = ctrl.Text.Trim
                ' Scales numeric text by its Tag. Non-numeric or empty text is still written, as
                ' trimmed text.
                If ctrl.Text.Trim.Length > 0 AndAlso IsNumeric(ctrl.Text.Trim) Then
                    If CType(ctrl, TextBox).Tag = AMOUNT_TAG Then
                        strText = ctrl.Text.Trim * AMOUNT_FACTOR
                    ElseIf CType(ctrl, TextBox).Tag = PERCENTAGE_TAG Then
                        strText = ctrl.Text.Trim * PERCENTAGE_FACTOR
                    Else
                        strText = ctrl.Text.Trim
                    End If
                End If
                _objRecordHelper.setFieldByName(ROW_DATA_START, ctrl.Name.ToString().Substring(NUM_THREE), strText)
            End If
            If ctrl.GetType().ToString().ToUpper() = CONTROL_VALUE.ToString().ToUpper Then
                strText = ctrl.Text.Trim
                _objRecordHelper.setFieldByName(ROW_DATA_START, ctrl.Name.ToString().Substring(NUM_THREE), strText)
            End If
            ' The server expects codes rather than display text, so market and exchange are
            ' written as ids from objUtilityEMS.
            If ctrl.GetType().ToString() = TYPE_COMBO_BOX Then
                'Server expects Market and Exchanges Codes while sending the request
                If ctrl.Name.ToString() = "_cmbMarket" Then
                    strText = CommonOperations.objUtilityEMS.GetMarketId(CType(_cmbMarket, ComboBox))
                End If
                If ctrl.Name.ToString() = "_cmbExchange" Then
                    strText = CommonOperations.objUtilityEMS.GetExchangeId(CType(_cmbExchange, ComboBox))
                End If

                ' Stores the index name, not its id; the id goes into _txtValue through
                ' _cmbIndex_SelectedIndexChanged. A hidden index combo, or one with no selection,
                ' stores an empty string.
                If (ctrl.Name.ToString.ToUpper = "_CMBINDEX") Then
                    If ctrl.Visible Then
                        If (CType(_cmbIndex, ComboBox).SelectedIndex <> -1) Then
                            Dim objIndexItem As IndexItem
                            objIndexItem = CType(CType(_cmbIndex, ComboBox).SelectedItem, IndexItem)
                            strText = objIndexItem.IndexName
                        Else
                            strText = EMPTY_STRING

                        End If
                    Else
                        strText = EMPTY_STRING
                    End If

                End If
                _objRecordHelper.setFieldByName(ROW_DATA_START, ctrl.Name.ToString().Substring(NUM_THREE), strText)
            End If

            ' Runs after the recursive pass above when the type name matches exactly. For panels
            ' other than the two named ones, the direct child text boxes are written again with
            ' raw trimmed text, replacing any scaled value the recursive pass stored.
            If ctrl.GetType().ToString() = TYPE_PANEL Then

                If ctrl.Name.ToUpper <> "_PNLSCRIPTCONTAINER" AndAlso ctrl.Name.ToUpper <> "_PNLPRICEALERTS" Then
                    For Each tbxctrl As Control In ctrl.Controls
                        If tbxctrl.GetType().ToString() = TYPE_TEXT_BOX Then _objRecordHelper.setFieldByName(ROW_DATA_START, tbxctrl.Name.ToString().Substring(NUM_THREE), tbxctrl.Text.Trim)

                    Next
                End If
            End If

            If (ctrl.GetType().ToString() = TYPE_DATE_TIME_PICKER) Then
                ' Stores dates in the same LONG_EXPIRY_DATE_FORMAT that the alert insert uses.
                _objRecordHelper.setFieldByName(ROW_DATA_START, ctrl.Name.ToString().Substring(NUM_THREE), Format(CType(ctrl, DateTimePicker).Value, LONG_EXPIRY_DATE_FORMAT))
            End If
            If ctrl.GetType().ToString() = CUSTOM_TYPE_CONTRACT_SELECTOR Then
                ' An empty expiry is stored as is; otherwise it is expanded to the long form
                ' through GetLongExpiryDateForScript, using the selector's exchange and market.
                If _objContractSelector.ExpiryDate = EMPTY_STRING Then
                    _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_ExpiryDate, _objContractSelector.ExpiryDate)
                Else
                    _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_ExpiryDate, CommonOperations.objScriptHelper.GetLongExpiryDateForScript(_objContractSelector.ExchangeId, _objContractSelector.ExpiryDate, CType(_objContractSelector.MarketId, String)))
                End If
                _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_Symbol, _objContractSelector.Symbol)
                _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_InstrumentName, _objContractSelector.InstrumentName)
                _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_StrikePrice, _objContractSelector.DisplayStrikePrice)
                _objRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_OptionType, _objContractSelector.OptionType)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps a checkbox Tag to its numeric price type. LTP change, arbitrage and index change each
    ''' have an amount code and a percentage code, chosen by the matching percentage radio button. A
    ''' tag that matches no case returns 0, the default Integer value.
    ''' </summary>
    Private Function GetTypeCode(ByVal pstrPriceType As String) As Integer
        Dim intPriceType As Integer

        Select Case pstrPriceType
            Case UserAlertDetailBean.PRICETYPE_LTP
                intPriceType = UserAlertDetailBean.PRICETYPE_LTP_VALUE
            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE
                If _rbtnLTPPercentageChange.Checked Then
                    intPriceType = UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                Else
                    intPriceType = UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE
                End If

            Case UserAlertDetailBean.PRICETYPE_MBPBUY
                intPriceType = UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE
            Case UserAlertDetailBean.PRICETYPE_MBPSELL
                intPriceType = UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE
            Case UserAlertDetailBean.PRICETYPE_ARBITRAG
                If _rbtnArbitragPercentage.Checked Then

                    intPriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE

                Else
                    intPriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE

                End If
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUME
                intPriceType = UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
                intPriceType = UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE
            Case UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
                intPriceType = UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE
            Case UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
                intPriceType = UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE
            Case UserAlertDetailBean.PRICETYPE_INDEX
                intPriceType = UserAlertDetailBean.PRICETYPE_INDEX_VALUE
            Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE
                If _rbtnIndexPercentage.Checked Then
                    intPriceType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                Else
                    intPriceType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE
                End If
        End Select
        Return intPriceType
    End Function

    ''' <summary>
    ''' Converts the combo texts to ids with CInt, which throws if an id is not numeric. In script
    ''' mode only the index list is refilled. Otherwise the contract selector is reset, and the
    ''' market decides the input mode. Equity and EGR markets use the symbol list, with the index
    ''' radio and watch list enabled and the selector disabled. Other markets enable the selector
    ''' with its expiry dates, and disable and uncheck the watch list.
    ''' </summary>
    Private Sub _cmbExchange_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim intExchangeId As Integer = CInt(CommonOperations.objUtilityEMS.GetExchangeId(CType(_cmbExchange, ComboBox).Text))
        Dim intMarketId As Integer = CInt(CommonOperations.objUtilityEMS.GetMarketId(CType(_cmbMarket, ComboBox).Text))

        If CType(_rbtnScript, RadioButton).Checked = True Then
            Call FillIndexForSelectedMarket(intExchangeId, intMarketId)
        Else
            Dim objContractSelector As ContractSelector.ContractSelector = _objContractSelector
            Call CommonOperations.ResetContractSelector(objContractSelector)
            Call UpdateScriptSymbols(objContractSelector)
            ' The Integer market id is widened to Double for this comparison, so a constant of 1
            ' matches a market id of 1.
            If intMarketId = CDbl(MKT_EQUITY_VALUE) OrElse intMarketId = CDbl(MKT_EGR_VALUE) Then

                _cmbSymbol.Choices = CommonOperations.objScriptHelper.GetScriptSymbols(intExchangeId, intMarketId, EMPTY_STRING, EMPTY_STRING, False, False, EMPTY_STRING, EMPTY_STRING)

                CType(_rbtnIndex, RadioButton).Enabled = True
                CType(_cmbSymbol, ComboBox).Text = EMPTY_STRING
                CType(_txtSymbol, TextBox).Text = EMPTY_STRING
                CType(_chkWatchList, CheckBox).Enabled = True
                _objContractSelector.Enabled = False

            Else

                CType(_rbtnIndex, RadioButton).Enabled = False
                CType(_cmbSymbol, ComboBox).Text = EMPTY_STRING

                CType(_txtSymbol, TextBox).Text = EMPTY_STRING
                _objContractSelector.Enabled = True
                _objContractSelector.SetExchangeMarket(CStr(intExchangeId), CStr(intMarketId), EMPTY_STRING)

                _objContractSelector.ExpiryDates = CommonOperations.objScriptHelper.FetchScriptExpiryDates(CStr(intExchangeId), EMPTY_STRING)
                CType(_chkWatchList, CheckBox).Enabled = False
                CType(_chkWatchList, CheckBox).Checked = False

            End If
        End If
    End Sub
    ''' <summary>
    ''' Pushes the new exchange and market into the contract selector and reloads its expiry dates
    ''' for the exchange. It then lets objUtilityEMS.OnExchangesChanged update the two combos.
    ''' </summary>
    Private Sub _cmbMarket_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim intExchangeId As Integer = CInt(CommonOperations.objUtilityEMS.GetExchangeId(CType(_cmbExchange, ComboBox).Text.Trim()))
        Dim intMarketId As Integer = CInt(CommonOperations.objUtilityEMS.GetMarketId(CType(_cmbMarket, ComboBox).Text))

        _objContractSelector.SetExchangeMarket(CStr(intExchangeId), CStr(intMarketId), EMPTY_STRING)
        _objContractSelector.ExpiryDates = CommonOperations.objScriptHelper.FetchScriptExpiryDates(CommonOperations.objUtilityEMS.GetExchangeId(CType(_cmbExchange, ComboBox).Text.Trim()), EMPTY_STRING)
        Call CommonOperations.objUtilityEMS.OnExchangesChanged(CType(_cmbExchange, ComboBox), CType(_cmbMarket, ComboBox), Nothing, False, Nothing, False)
    End Sub

    ''' <summary>
    ''' Clears the index combo, then adds an IndexItem for each index whose Source and Segment,
    ''' converted to Double, equal the given ids.
    ''' </summary>
    Private Sub FillIndexForSelectedMarket(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Dim objIndex As Utilities.UtilitiesHelper.Indices
        _cmbIndex.Items.Clear()


        For Each objIndex In CommonOperations.objScriptHelper.gobjIndicesById.Values
            If pintExchangeId = CType(objIndex.Source, Double) AndAlso pintMarketId = CType(objIndex.Segment, Double) Then
                _cmbIndex.Items.Add(New IndexItem(objIndex.Id, objIndex.Name))
            End If

        Next objIndex

        'select first index in combobox
        If _cmbIndex.Items.Count > NUM_ZERO Then
            ' Moving the selection from -1 to 0 raises SelectedIndexChanged, so
            ' _cmbIndex_SelectedIndexChanged, when attached, copies the first index id into
            ' _txtValue. When no index matches, nothing is selected.
            _cmbIndex.SelectedIndex = NUM_ZERO
        End If

    End Sub

    ''' <summary>
    ''' Records the LTP amount-or-percentage choice in the group's Tag. If neither radio is checked,
    ''' the Tag is left unchanged.
    ''' </summary>
    Private Sub _rbtnLTPPercentageChange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CType(_rbtnLTPAmountChange, RadioButton).Checked = True Then
            CType(_grpPercentAmt, GroupBox).Tag = AMOUNT_TAG
        ElseIf CType(_rbtnLTPPercentageChange, RadioButton).Checked = True Then
            CType(_grpPercentAmt, GroupBox).Tag = PERCENTAGE_TAG
        End If
    End Sub
    ''' <summary>
    ''' Works like the LTP handler, but for the arbitrage group.
    ''' </summary>
    Private Sub _rbtnArbitragPercentage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CType(_rbtnArbitragAbsoluteAmt, RadioButton).Checked = True Then
            CType(_grpArbitragpercentAmt, GroupBox).Tag = AMOUNT_TAG
        ElseIf CType(_rbtnArbitragPercentage, RadioButton).Checked = True Then
            CType(_grpArbitragpercentAmt, GroupBox).Tag = PERCENTAGE_TAG
        End If
    End Sub
    ''' <summary>
    ''' Works like the LTP handler, but for the index-change group.
    ''' </summary>
    Private Sub _rbtnIndexPercentage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CType(_rbtnIndexAmountChange, RadioButton).Checked = True Then
            CType(_grpIndexpercentAmt, GroupBox).Tag = AMOUNT_TAG
        ElseIf CType(_rbtnIndexPercentage, RadioButton).Checked = True Then
            CType(_grpIndexpercentAmt, GroupBox).Tag = PERCENTAGE_TAG
        End If
    End Sub
    Private Sub _frmUserAlerts_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing


    End Sub


    ''' <summary>
    ''' Empty combo text clears _txtValue. Non-empty text with no selected item leaves _txtValue as
    ''' it was.
    ''' </summary>
    Private Sub _cmbIndex_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If CType(_cmbIndex, ComboBox).Text = EMPTY_STRING Then
            CType(_txtValue, TextBox).Text = EMPTY_STRING
        Else
            If CType(_cmbIndex, ComboBox).SelectedIndex <> -1 Then
                Dim objIndexItem As IndexItem
                objIndexItem = CType(CType(_cmbIndex, ComboBox).SelectedItem, IndexItem)
                CType(_txtValue, TextBox).Text = objIndexItem.IndexId
            End If
        End If


    End Sub

    ''' <summary>
    ''' Key presses other than digits and Backspace are suppressed at KeyDown.
    ''' </summary>
    Private Sub _txtValues_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Allows only top-row digits, keypad digits and Backspace, so Delete, the arrow keys and
        ' the dot key are suppressed. Shift with a top-row digit still passes, because KeyValue is
        ' the digit key; _txtValues_TextChanged removes the resulting symbol.
        If Not ((e.KeyValue >= Keys.D0 AndAlso e.KeyValue <= Keys.D9) OrElse e.KeyValue = Keys.Back OrElse (e.KeyValue >= Keys.NumPad0 AndAlso e.KeyValue <= Keys.NumPad9)) Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same key test as KeyDown, releasing allowed keys and suppressing all others.
    ''' </summary>
    Private Sub _txtValues_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyValue >= Keys.D0 AndAlso e.KeyValue <= Keys.D9) OrElse e.KeyValue = Keys.Back OrElse (e.KeyValue >= Keys.NumPad0 AndAlso e.KeyValue <= Keys.NumPad9) Then
            e.Handled = False
            e.SuppressKeyPress = False
        Else
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps only digits, SIGN_UNDERSCORE and SIGN_DOT, which also cleans pasted text that bypasses
    ''' the key handlers; for example, 12a3 becomes 123. Setting Text can raise this event once
    ''' more, but that second pass removes nothing. The caret always moves to the end, even after an
    ''' edit in the middle.
    ''' </summary>
    Private Sub _txtValues_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim txtInput As TextBox = CType(sender, TextBox)
        Dim strInput As String = txtInput.Text
        Dim strFiltered As String = String.Empty

        For Each singleChar As Char In strInput
            If Char.IsDigit(singleChar) OrElse singleChar = SIGN_UNDERSCORE OrElse singleChar = SIGN_DOT Then
                strFiltered += singleChar
            End If
        Next
        ' assign the text to the textbox

        txtInput.Text = strFiltered
        ' place cursor at the end of the textbox
        txtInput.SelectionStart = txtInput.TextLength
    End Sub
    ''' <summary>
    ''' Declares a parameterless delegate signature for the alert-saved notification.
    ''' </summary>
    Public Delegate Sub AlertSavedEventHandler()
End Class
#Region " Class IndexItem "
''' <summary>
''' Serves as the item type for the index combo, keeping an index id and name as strings.
''' </summary>
Public Class IndexItem
    Inherits ListViewItem
    Private _strIndexId As String
    Private _strIndexName As String

    Public Sub New(ByVal pstrIndexId As String, ByVal pstrIndexName As String)
        _strIndexId = pstrIndexId
        _strIndexName = pstrIndexName
        ' Text is set only here, so a later change to IndexName updates ToString but not Text.
        Me.Text = _strIndexName
    End Sub

    Public Property IndexId() As String
        Get
            Return _strIndexId
        End Get
        Set(ByVal Value As String)
            _strIndexId = Value
        End Set
    End Property

    Public Property IndexName() As String
        Get
            Return _strIndexName
        End Get
        Set(ByVal Value As String)
            _strIndexName = Value

        End Set
    End Property

    ''' <summary>
    ''' ComboBox shows items through ToString when no DisplayMember is set, so the index name is
    ''' what the user sees.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _strIndexName
    End Function

End Class
#End Region
