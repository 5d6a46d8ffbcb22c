' Turns a stored user alert and its price-type detail rows into a delimited record string, and
' moves alert values between record fields and the form's controls. FormulateParams reads the
' alert from the shared SQLite trade connection using the PriceId field.
' MapCollectionAndSetCriteria reads detail rows from the record in oRecHelper, ticks the matching
' criterion check boxes and fills those criteria's inputs. It also fills PriceTableMap and
' PriceControlMap, which ValidatePriceTypeDetails walks afterwards. SetControlValues copies
' header-level fields into controls, recursing through panels, while ExpandCollapsePanel and
' DisablePanel enable, disable and clear criterion inputs; oRecHelper must hold a record before
' either fill method runs.
Imports System.Text
Imports Finisar.SQLite
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Utilities
Imports KeyMaps
Imports Infrastructure
Imports AppShared

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parsed record that the fill methods read. The header row is at ROW_DATA_START and the detail
    ''' count at ROW_DATA_START + 1. Detail row n is at ROW_DATA_START + 3 + n, and ROW_DATA_START +
    ''' 2 is passed as the third argument of getFieldByName.
    ''' </summary>
    Private oRecHelper As RecordHelper
    ''' <summary>
    ''' Both maps are keyed by detail row index. PriceTableMap holds the name of the matching check
    ''' box minus its three-character prefix. PriceControlMap holds the price type name for that
    ''' row. ValidatePriceTypeDetails indexes PriceTableMap from 0 to Count - 1, so its keys must
    ''' run contiguously from 0.
    ''' </summary>
    Dim PriceTableMap, PriceControlMap As Hashtable
    ''' <summary>
    ''' Alert key placed in the detail query by FormulateParams. It must be set before that method
    ''' is called.
    ''' </summary>
    Dim PriceId As Long


#Region "Alert Details"

    ''' <summary>
    ''' Returns the alert as one string: header constants, RECORD_SEPARATOR, a 28-field alert block,
    ''' separator, row count, separator, detail column constant, then one separator-led 17-field row
    ''' per detail. With no rows, only the header constants and one separator come back. On any
    ''' exception it logs and returns EMPTY_TEXT.
    ''' </summary>
    Private Function FormulateParams() As String
        Dim currentscrip As Integer
        ' The whole read, including the Return inside Try, runs under a lock on the shared
        ' connection object. This serializes it with other code that locks the same object, and
        ' the lock is released on every exit path.
        SyncLock TradeUtility.SqliteTradeConnection
            Dim da As SQLiteDataAdapter = Nothing
            Dim obj As New DataSet
            Dim drObj As DataRow
            Dim cmdToExecute As SQLiteCommand = TradeUtility.SqliteTradeConnection.CreateCommand()

            Dim strScrip As New StringBuilder
            Dim strScriplimit As New StringBuilder
            Try
                cmdToExecute.CommandType = CommandType.Text

                ' The query text is the select constant, the numeric PriceId and the ordering
                ' clause, joined by plain concatenation.
                cmdToExecute.CommandText = Constants.localDB.SQL_SELECT_USERALERTDETAILS & PriceId & Constants.localDB.SQL_ORDER_BY_PRICE_TYPE
                da = New SQLiteDataAdapter(cmdToExecute)
                da.Fill(obj)
                ' The two header constants are appended with no separator between them, so they
                ' form a single leading section.
                strScrip.Append(Constants.localDB.LOCALDB_COLUMN_ADD_UPDATE_USER_ALERTS_PARAM)
                strScrip.Append(Constants.localDB.LOCALDB_COLUMN_ADD_UPDATE_USER_ALERTS_VALUES)
                strScrip.Append(Constants.localDB.RECORD_SEPARATOR)

                For intLoopCounter As Integer = 0 To obj.Tables(0).Rows.Count - 1
                    drObj = obj.Tables(0).Rows(intLoopCounter)
                    strScriplimit.Append(Constants.localDB.RECORD_SEPARATOR)
                    ' Only the first row writes the alert-level block.
                    If intLoopCounter = 0 Then
                        ' Alert-level fields are taken from the first row only. Every row of one
                        ' PriceId is expected to repeat the same alert data, so later rows add
                        ' only detail fields.
                        currentscrip = drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.PRICE_TYPE)
                        strScrip.Append(currentscrip)
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.PRICE_ID))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.OPERATOR))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.VALUE))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.VALUE_TYPE))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        ' The count fields pass through GetFormattedValue as integers, while other
                        ' text fields go through GetStringValue. In the detail rows below, the
                        ' same kinds of columns are appended raw.
                        strScrip.Append(LocalDbUtility.GetFormattedValue(drObj.Item((Constants.localDB.ALERT_DETAIL_COLUMNS.COUNT)), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(LocalDbUtility.GetFormattedValue(drObj.Item((Constants.localDB.ALERT_DETAIL_COLUMNS.SUB_COUNT)), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(LocalDbUtility.GetStringValue(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.CREATED_BY)))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(LocalDbUtility.GetStringValue(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.CREATED_DATE)))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(LocalDbUtility.GetStringValue(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.MODIFIED_BY)))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(LocalDbUtility.GetStringValue(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.MODIFIED_DATE)))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(LocalDbUtility.GetStringValue(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.SHARED_BY)))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(LocalDbUtility.GetStringValue(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.SHARED_DATE)))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(LocalDbUtility.GetStringValue(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.REMARKS)))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.EXCHANGE_ID))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.COMMODITY_GROUP_ID))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.INSTRUMENT_NAME))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        ' A fixed 1 fills this position whatever the row contains.
                        strScrip.Append(1)
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(LocalDbUtility.GetStringValue(drObj.Item((Constants.localDB.ALERT_DETAIL_COLUMNS.OPTION_TYPE))))
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        ' The trailing positions are fixed fillers: CONS_NULL, seven EMPTY_TEXT
                        ' and CONS_NULL. Fields are positional, so inserting or removing one here
                        ' shifts every later field for whatever splits this string.
                        strScrip.Append(Constants.localDB.CONS_NULL)
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(Constants.General.EMPTY_TEXT)
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(Constants.General.EMPTY_TEXT)
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(Constants.General.EMPTY_TEXT)
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(Constants.General.EMPTY_TEXT)
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(Constants.General.EMPTY_TEXT)
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(Constants.General.EMPTY_TEXT)
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(Constants.General.EMPTY_TEXT)
                        strScrip.Append(Constants.localDB.CONS_COMMA)
                        strScrip.Append(Constants.localDB.CONS_NULL)
                        strScrip.Append(Constants.localDB.RECORD_SEPARATOR)
                        ' The row count written here equals the number of separator-led detail
                        ' rows appended after the detail column constant. For 3 rows, "3" sits
                        ' between two separators, followed by three detail rows.
                        strScrip.Append(obj.Tables(0).Rows.Count)
                        strScrip.Append(Constants.localDB.RECORD_SEPARATOR)
                        strScrip.Append(Constants.localDB.LOCALDB_COLUMN_ADD_UPDATE_USER_ALERT_DETAILS_PARAM)
                    End If

                    ' Detail row layout is price detail id, price type, value, value type, created
                    ' by/date and modified by/date, then nine empty fillers. That gives 17 fields
                    ' and 16 commas. A DBNull item appends as an empty string.
                    strScriplimit.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.PRICE_DETAIL_ID))
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)
                    strScriplimit.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.PRICE_TYPE))
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.VALUE))
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.VALUE_TYPE))
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.CREATED_BY))
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.CREATED_DATE))
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.MODIFIED_BY))
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(drObj.Item(Constants.localDB.ALERT_DETAIL_COLUMNS.MODIFIED_DATE))
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(Constants.General.EMPTY_TEXT)
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(Constants.General.EMPTY_TEXT)
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(Constants.General.EMPTY_TEXT)
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(Constants.General.EMPTY_TEXT)
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(Constants.General.EMPTY_TEXT)
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(Constants.General.EMPTY_TEXT)
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(Constants.General.EMPTY_TEXT)
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(Constants.General.EMPTY_TEXT)
                    strScriplimit.Append(Constants.localDB.CONS_COMMA)

                    strScriplimit.Append(Constants.General.EMPTY_TEXT)
                Next

                ' The Finally block still runs before this value reaches the caller, so the
                ' adapter and command are disposed on success too.
                Return strScrip.ToString + strScriplimit.ToString
            Catch ex As Exception
                Logger.WriteLog(Constants.localDB.ERROR_ID_1_FROM_DB & ex.Message)
            Finally
                If da IsNot Nothing Then
                    da.Dispose()
                    da = Nothing
                End If
                If cmdToExecute IsNot Nothing Then
                    cmdToExecute.Dispose()
                End If
                ' Setting obj to Nothing only drops the local reference to the DataSet.
                If obj IsNot Nothing Then
                    obj = Nothing
                End If
            End Try
            Return Constants.General.EMPTY_TEXT
        End SyncLock
    End Function

    ''' <summary>
    ''' Restores the criteria part of a loaded alert onto the direct children of e in two passes.
    ''' The first pass maps each detail row to a ticked check box; the second pass fills every
    ''' control whose name matches a mapped check box. Both maps are replaced on each call.
    ''' </summary>
    Private Sub MapCollectionAndSetCriteria(ByVal e As Control)
        ' CInt is outside any Try, so a non-numeric count field ends the method before either map
        ' is built.
        Dim ulngTotalEmailRcds As Integer = CInt(oRecHelper.getField(Constants.General.ROW_DATA_START + 1, 0))
        PriceTableMap = New Hashtable
        PriceControlMap = New Hashtable
        Dim StrPriceTypeid, StrPriceCount, strvalue As String
        For loopCounter As Integer = 0 To ulngTotalEmailRcds - 1

            StrPriceTypeid = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + loopCounter, Constants.UserAlertDetailBean.f_PriceType, Constants.General.ROW_DATA_START + 2)
            StrPriceCount = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + loopCounter, Constants.UserAlertDetailBean.f_Count, Constants.General.ROW_DATA_START + 2)
            ' Every detail row gets a PriceControlMap entry, even when no check box matches it.
            ' The second pass loops to this map's Count and skips rows missing from PriceTableMap.
            PriceControlMap.Add(loopCounter, TradeUtility.GetNameFromPriceCode(CInt(StrPriceTypeid)))
            For Each ctrl As Control In (e.Controls)
                Try
                    If ctrl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                        If ctrl.Tag IsNot Nothing Then
                            ' The match is the check box Tag against the price type name, ignoring
                            ' case. A second check box with the same Tag makes Hashtable.Add throw
                            ' on the duplicate key; the inner Catch logs it and keeps the first
                            ' mapping.
                            If (ctrl.Tag.ToString.ToUpper.Equals(TradeUtility.GetNameFromPriceCode(CInt(StrPriceTypeid)).ToUpper)) Then
                                CType(ctrl, CheckBox).Checked = True
                                PriceTableMap.Add(loopCounter, CType(ctrl, CheckBox).Name.Substring(3))
                                If Not StrPriceCount = Constants.General.EMPTY_TEXT Then
                                    If StrPriceCount > 0 Then
                                    End If
                                End If
                            End If
                        End If
                    End If

                Catch ex As Exception
                    Logger.WriteLog(ex.Message)
                End Try
            Next
        Next
        Dim innerloop As Integer
        For Each ex As Control In e.Controls
            For innerloop = 0 To PriceControlMap.Count - 1
                If (PriceTableMap.ContainsKey(innerloop)) Then
                    ' A control belongs to a criterion when its name, minus the three-character
                    ' prefix, starts with the check box suffix. For example, check box chkLtp
                    ' gives suffix Ltp, which matches txtLtp and cmbLtpChg.
                    If ex.Name.Substring(3).StartsWith(CStr(PriceTableMap(innerloop))) Then
                        If ex.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                            ' Value fields are read from the same detail row index that produced
                            ' the mapping. Amount- and percentage-tagged boxes show the stored
                            ' value divided by AMOUNT_FACTOR or PERCENTAGE_FACTOR, and a missing
                            ' value shows as empty text.
                            strvalue = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + innerloop, Constants.UserAlertDetailBean.f_Value, Constants.General.ROW_DATA_START + 2)
                            If Not strvalue Is Nothing AndAlso Not strvalue = Constants.General.EMPTY_TEXT Then
                                If CType(ex, TextBox).Tag IsNot Nothing Then
                                    If CType(ex, TextBox).Tag = Constants.General.AMOUNT_TAG Then
                                        strvalue = CDbl(strvalue) / Constants.General.AMOUNT_FACTOR
                                    ElseIf CType(ex, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                                        strvalue = CDbl(strvalue) / Constants.General.PERCENTAGE_FACTOR
                                    End If
                                End If
                            Else
                                strvalue = Constants.General.EMPTY_TEXT
                            End If
                            ' Rows whose mapped suffix equals PRICE_LAST_PRICE take the integer
                            ' conversion of strvalue divided by AMOUNT_FACTOR instead of strvalue
                            ' itself.
                            If (PriceTableMap(innerloop).ToString = Constants.UserAlertDetailBean.PRICE_LAST_PRICE) Then
                                CType(ex, TextBox).Text = Convert.ToString(Convert.ToInt32(strvalue) / Constants.General.AMOUNT_FACTOR)
                            Else
                                CType(ex, TextBox).Text = strvalue
                            End If
                        End If
                        If ex.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                            ' The combo text comes from the row's f_Type code through
                            ' GetComboTextByValue.
                            CType(ex, ComboBox).Text = TradeUtility.GetComboTextByValue(CInt(oRecHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + innerloop, Constants.UserAlertDetailBean.f_Type, Constants.General.ROW_DATA_START + 2)))
                        End If
                        If ex.GetType.ToString = Constants.General.TYPE_RADIO_BUTTON Then
                            strvalue = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + innerloop, Constants.UserAlertDetailBean.f_ValueType, Constants.General.ROW_DATA_START + 2)
                            ' The row's f_ValueType code is turned into an operator through
                            ' GetAlertOperator. The radio button whose Tag equals it, ignoring
                            ' case, is checked; others are left as they were.
                            If (CType(ex, RadioButton).Tag.ToString.ToUpper = TradeUtility.GetAlertOperator(CInt(strvalue)).ToString.ToUpper) Then
                                CType(ex, RadioButton).Checked = True
                            End If
                        End If
                        ' Radio buttons one level inside a matching panel get the same treatment.
                        ' Deeper nesting is not searched.
                        If ex.GetType.ToString = Constants.General.TYPE_PANEL Then
                            For Each expn As Control In ex.Controls
                                If expn.GetType.ToString = Constants.General.TYPE_RADIO_BUTTON Then
                                    strvalue = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + innerloop, Constants.UserAlertDetailBean.f_ValueType, Constants.General.ROW_DATA_START + 2)
                                    If (CType(expn, RadioButton).Tag.ToString.ToUpper = TradeUtility.GetAlertOperator(CInt(strvalue)).ToString.ToUpper) Then
                                        CType(expn, RadioButton).Checked = True
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns EMPTY_TEXT when the selection is valid, otherwise a message id.
    ''' GetSelectedPriceItems is called first, and PriceTableMap is then read from 0 to Count - 1.
    ''' </summary>
    Public Function ValidatePriceTypeDetails(ByVal pobjControl As Control) As String
        GetSelectedPriceItems(pobjControl)
        ' No selected criterion is reported before any control is inspected.
        If PriceTableMap.Count = 0 Then
            Return Constants.Validation.MESSAGE_ID_NO_OPTIONS_SELECTED
        Else
            'Validating the contents of selected options
            For Each ex As Control In pobjControl.Controls
                For innerloop As Integer = 0 To PriceTableMap.Count - 1
                    ' Uses the same prefix-stripped name match as MapCollectionAndSetCriteria.
                    ' Every child control of pobjControl therefore needs a name of at least three
                    ' characters, or Substring(3) throws.
                    If ex.Name.Substring(3).StartsWith(PriceTableMap(innerloop).ToString) Then

                        If ex.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                            If CType(ex, TextBox).Text = Constants.General.EMPTY_TEXT Then
                                ' Validation stops at the first failing control in
                                ' child-collection order. Focus moves there so the user lands on
                                ' the field named by the returned message.
                                CType(ex, TextBox).Focus()
                                Return Constants.Validation.MESSAGE_ID_VALUE_NOT_ENTERED
                            End If
                        End If

                        If ex.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then

                            ' A combo counts as unselected when it has no selected index or when
                            ' its text is empty, so typed text without a chosen item also fails.
                            If CType(ex, ComboBox).SelectedIndex = -1 OrElse CType(ex, ComboBox).Text = Constants.General.EMPTY_TEXT Then
                                CType(ex, ComboBox).Focus()
                                Return Constants.Validation.MESSAGE_ID_TYPE_NOT_SELECTED
                            End If
                        End If
                    End If
                Next
            Next

        End If
        Return Constants.General.EMPTY_TEXT
    End Function

    ''' <summary>
    ''' Fills header-level controls in e from the ROW_DATA_START row. Each control's field name is
    ''' its own name minus the three-character prefix. Each control is handled inside its own Try,
    ''' so one bad field is logged and the rest are still filled.
    ''' </summary>
    Private Sub SetControlValues(ByVal e As Control.ControlCollection)
        Dim strValue As String
        ' Holds the segment's market string between iterations of this call only. A recursive call
        ' for a nested panel starts with an empty value.
        Dim strtestExchangeString As String = Constants.General.EMPTY_TEXT

        For Each ctl As Control In (e)
            Try
                If (ctl.GetType.ToString = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX) Then
                    strValue = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, ctl.Name.ToString.Substring(3))
                    ctl.Text = strValue
                ElseIf ctl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                    strValue = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, ctl.Name.ToString.Substring(3))
                    If (Not strValue Is Nothing AndAlso strValue <> Constants.General.EMPTY_TEXT) Then
                        ' Scaling matches MapCollectionAndSetCriteria: amount- and
                        ' percentage-tagged boxes show the stored value divided by the matching
                        ' factor, after trimming.
                        If CType(ctl, TextBox).Tag = Constants.General.AMOUNT_TAG Then
                            strValue = CDbl(strValue.Trim) / Constants.General.AMOUNT_FACTOR
                        ElseIf CType(ctl, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                            strValue = CDbl(strValue.Trim) / Constants.General.PERCENTAGE_FACTOR
                        End If
                    Else
                        strValue = Constants.General.EMPTY_TEXT
                    End If
                    ctl.Text = strValue
                ElseIf ctl.GetType.ToString.ToUpper = Constants.General.TYPE_SUBSCENARIO_TEXT_BOX.ToString.ToUpper Then
                    strValue = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, ctl.Name.ToString.Substring(3))
                    ctl.Text = strValue
                ElseIf ctl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                    strValue = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, ctl.Name.ToString.Substring(3))
                    If ctl.Name.ToUpper.ToString = Constants.UIXMLProperties.UI_XML_MARKET_CONTROL_NAME Then
                        TradeUtility.UtilityEms.SetExchangeId(CommoAlertComboBox(), strValue)

                        If Not (strtestExchangeString = Constants.General.EMPTY_TEXT) Then
                            CType(GetAllSegments(), ComboBox).Text = strtestExchangeString
                        End If
                    End If
                    If (ctl.Name.ToUpper.ToString = Constants.UIXMLProperties.UI_XML_SEGMENT_CONTROL_NAME) Then
                        strtestExchangeString = TradeUtility.UtilityEms.GetMarketString(strValue)
                        CType(GetAllSegments(), ComboBox).Text = strtestExchangeString
                    End If
                    If (ctl.Name.ToUpper.ToString = Constants.UIXMLProperties.UI_XML_CONTRACT_CONTROL_NAME) Then
                        strValue = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, ctl.Name.ToString.Substring(3))
                        ' A stored contract name becomes the only item of the contract combo,
                        ' paired with the stored contract code, and is selected. An empty name
                        ' just clears the combo text.
                        If Not strValue = Constants.General.EMPTY_TEXT Then
                            Dim strCode As String = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UIXMLProperties.UI_XML_CONTRACT_CODE_CONTROL_NAME)
                            ctl.Visible = True
                            CType(GetAllContractNames(), ComboBox).Items.Clear()
                            CType(GetAllContractNames(), ComboBox).Items.Add(New IndexItem(strCode, strValue))
                            CType(GetAllContractNames(), ComboBox).SelectedIndex = 0
                        Else
                            CType(GetAllContractNames(), ComboBox).Text = Constants.General.EMPTY_TEXT
                        End If
                    End If
                    If (ctl.Name.ToUpper.ToString = Constants.UIXMLProperties.UI_XML_TIME_INTERVAL_CONTROL_NAME) Then
                        strValue = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, ctl.Name.ToString.Substring(3))
                        ' Picks the first interval item whose GetTime value equals the stored
                        ' number. If none matches, the selection is left unchanged.
                        For Times As Integer = 0 To CType(TimeIntervalComboBox(), ComboBox).Items.Count - 1
                            If (IntervalItems.GetTime(CType(CType(TimeIntervalComboBox(), ComboBox).Items(Times), IntervalItems).ToString) = CDbl(strValue)) Then
                                CType(TimeIntervalComboBox(), ComboBox).SelectedItem = CType(TimeIntervalComboBox(), ComboBox).Items(Times)
                                Exit For
                            End If
                        Next
                    End If
                ElseIf (ctl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER) Then
                    ' Any date-time picker in the collection writes its parsed field into
                    ' EffectiveExpiryDateTime, not into itself. A value that fails to parse is
                    ' caught and logged.
                    EffectiveExpiryDateTime().Value = DateTime.Parse(oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, ctl.Name.ToString.Substring(3)))
                ElseIf (ctl.GetType.ToString = Constants.General.TYPE_PANEL) Then
                    ' The quantity and contract-selector panels are not recursed into. All other
                    ' panels are filled with the same rules.
                    If (ctl.Name.ToUpper <> Constants.UIXMLProperties.UI_XML_QUANTITY_IF_CONTROL_NAME) AndAlso (ctl.Name.ToUpper <> Constants.UIXMLProperties.UI_XML_CONTRACT_SELECTOR_CONTROL_NAME) Then
                        Me.SetControlValues(ctl.Controls)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog(ex.Message)
            End Try
        Next
        ' This block sits after the loop, so it also runs at the end of each recursive call for a
        ' nested panel. When no contract name was set and the segment is neither the equity nor
        ' the EGR value, the search control is loaded from the alert's exchange, segment,
        ' instrument, symbol, expiry, strike and option fields.
        If CType(GetAllContractNames(), ComboBox).Text = Constants.General.EMPTY_TEXT Then
            If (Not oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId) = Constants.General.MKT_EQUITY_VALUE) Then
                If Not (oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId) = Constants.General.MKT_EGR_VALUE) Then
                    GetAllSearchControl().SetExchangeMarket(oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_ExId), oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId), Constants.General.EMPTY_TEXT)
                    GetAllSearchControl().InstrumentName = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_InstrumentName)
                    GetAllSearchControl().Symbol = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_Symbol)
                    ' The expiry needs the exchange id as an Integer and the stored expiry as a
                    ' Long, together with the segment id. Non-numeric fields throw and are caught
                    ' only by the caller.
                    GetAllSearchControl().ExpiryDate = TradeUtility.DateUtility.GetStringExpiryDate(CType(oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_ExId), Integer), CType(oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_ExpiryDate), Long), oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId))
                    GetAllSearchControl().DisplayStrikePrice = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_StrikePrice)
                    GetAllSearchControl().OptionType = oRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_OptionType)
                    ' Called only after all six search-control properties above are assigned. The
                    ' contract name combo and quantity box are cleared afterwards.
                    GetAllSearchControl().PopulateCurrentToken()
                    CType(ContractNameComboBox(), ComboBox).Text = Constants.General.EMPTY_TEXT
                    CType(muxQuantityTextBox(), TextBox).Text = Constants.General.EMPTY_TEXT
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handler for a criterion check box. It finds that criterion's fields in the chosen trigger's
    ''' panel by name prefix, compared case-insensitively, leaving out the change controls such as
    ''' cmbLtpChg, and enables or disables them with the box.
    ''' </summary>
    Private Sub ExpandCollapsePanel(ByVal sender As Object, ByVal e As EventArgs)
        ' Senders that are not check boxes are ignored.
        If sender.GetType.ToString.ToUpper = Constants.General.TYPE_CHECK_BOX.ToUpper Then
            Dim state As Boolean = CType(sender, CheckBox).Checked
            Dim tmp As Control = Nothing
            ' The tick trigger is checked first. The OL panel is used only when the tick trigger
            ' is not selected.
            If (CType(TikTrigger(), RadioButton).Checked) Then
                tmp = (TickAlertPanel())
            ElseIf (CType(LimitOLTrigger(), RadioButton).Checked) Then
                tmp = (OLAlertPanel())
            End If
            For Each c As Control In tmp.Controls
                ' Matching is case-insensitive on both names. For sender chkLtp, txtLtp and
                ' cmbLtpValue match, but anything starting with LtpChg after its prefix is
                ' skipped.
                If c.Name.ToUpper.Substring(3).StartsWith(CType(sender, Control).Name.Substring(3).ToUpper) AndAlso _
                        Not c.Name.ToUpper.Substring(3).StartsWith(CType(sender, Control).Name.Substring(3).ToUpper & "CHG") Then
                    If c.GetType.ToString.ToUpper = Constants.General.TYPE_COMBO_BOX.ToUpper Then
                        ' Unticking clears a combo's selection or a text box's text before
                        ' disabling it, so no stale criterion value stays behind. Ticking only
                        ' re-enables and keeps whatever the control holds.
                        If Not state Then
                            CType(c, ComboBox).SelectedIndex = -1
                        End If
                        c.Enabled = state
                    ElseIf (c.GetType.ToString.ToUpper = Constants.General.TYPE_TEXT_BOX.ToUpper) Then
                        If Not state Then
                            c.Text = Constants.General.EMPTY_TEXT
                        End If
                        c.Enabled = state
                    ElseIf (c.GetType.ToString.ToUpper = Constants.General.TYPE_PANEL.ToUpper) Then
                        ' A nested panel is only enabled or disabled; its children keep their
                        ' values.
                        c.Enabled = state
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears and disables every combo and text box directly in e. Nested panels are only disabled,
    ''' which also leaves their children unusable without clearing them. No name filter is applied,
    ''' unlike ExpandCollapsePanel.
    ''' </summary>
    Private Shared Sub DisablePanel(ByVal e As Panel)

        For Each ctl As Control In e.Controls
            If (ctl.GetType.ToString.ToUpper = Constants.General.TYPE_COMBO_BOX.ToUpper) Then
                CType(ctl, ComboBox).SelectedIndex = -1
                ctl.Enabled = False
            ElseIf (ctl.GetType.ToString.ToUpper = Constants.General.TYPE_TEXT_BOX.ToUpper) Then
                ctl.Text = Constants.General.EMPTY_TEXT
                ctl.Enabled = False
            ElseIf (ctl.GetType.ToString.ToUpper = Constants.General.TYPE_PANEL.ToUpper) Then
                ctl.Enabled = False

            End If
        Next
    End Sub

#End Region

End Class
