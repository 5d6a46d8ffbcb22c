' Validates a user alert entered on this form and saves it to a SQLite database. It also wires
' checkboxes so that each one enables or clears the inputs it governs. SaveClick validates in a
' fixed order and stops at the first failure with a warning. It then inserts a new alert or
' updates an existing one, chosen by mintAlertID, tells Alerts, raises AlertSaved and closes the
' form. An insert runs the master statement from GetQueryForAlerts and then one statement per
' active condition from GetQueryForAlertConditions and GetValueTypeDetailsQuery. The new id
' travels back by reference so the condition rows and the notification share it.
#Region "NameSpace"

Imports System.Text
Imports Constants
Imports Utilities
Imports CommonDialog
Imports Infrastructure

Imports Finisar.SQLite
#End Region

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region "Private Members"

    ''' <summary>
    ''' Compared with Constants.General.ADD_MODE in SaveClick to choose insert or update, and
    ''' written into the WHERE clause of the update text built by GetValueTypeDetailsQuery.
    ''' </summary>
    Private mintAlertID As Long
    ''' <summary>
    ''' Rebuilt on every call to GetQueryForAlertConditions from that call's alert id, so it always
    ''' carries the id of the alert being inserted.
    ''' </summary>
    Private mstrAlertDetailsQuery As String
    ''' <summary>
    ''' Built lazily on the first active condition and then reused unchanged for every later
    ''' condition, including those of later saves made from the same form instance.
    ''' </summary>
    Private mstrConditionDetailsQuery As String

#End Region

#Region "Events"

    ''' <summary>
    ''' Raised only after the insert or update path finishes without an exception, just before the
    ''' form closes.
    ''' </summary>
    Public Event AlertSaved As AlertSavedEventHandler

#End Region

#Region "Methods"

    ''' <summary>
    ''' Only direct children of the group box are visited. A control's type is matched by comparing
    ''' its full type name, upper-cased, with the constants. Combo boxes lose their selection, text
    ''' boxes are set to General_OLD.fn._A(), and all three kinds are disabled. Controls of any
    ''' other type are left as they are.
    ''' </summary>
    Private Shared Sub DisableControlsFromGroupBox(ByVal grbDetails As GroupBox)

        For Each objctrl As Control In grbDetails.Controls

            If objctrl.GetType().ToString().ToUpper() = Constants.General.TYPE_COMBO_BOX.ToUpper Then
                CType(objctrl, ComboBox).SelectedIndex = -1
                objctrl.Enabled = False
            ElseIf objctrl.GetType().ToString().ToUpper() = Constants.General.TYPE_TEXT_BOX.ToUpper Then
                objctrl.Text = General_OLD.fn._A()
                objctrl.Enabled = False
            ElseIf objctrl.GetType().ToString().ToUpper() = Constants.General.TYPE_PANEL.ToUpper Then
                objctrl.Enabled = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' Attaches CheckedChanged to each checkbox directly inside the panel. AddHandler adds a
    ''' handler every time it runs, so calling this twice for the same panel makes every toggle run
    ''' the handler twice.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pnlDetails As Panel)

        For Each ctrlObjects As Control In pnlDetails.Controls
            If ctrlObjects.GetType().ToString().ToUpper() = Constants.General.TYPE_CHECK_BOX.ToUpper Then
                AddHandler DirectCast(ctrlObjects, CheckBox).CheckedChanged, AddressOf CheckedChanged
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as the Panel overload but for a GroupBox; the two bodies are identical and differ only
    ''' in the container type they accept.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal grbDetails As GroupBox)

        For Each ctrlObjects As Control In grbDetails.Controls
            If ctrlObjects.GetType().ToString().ToUpper() = Constants.General.TYPE_CHECK_BOX.ToUpper Then
                AddHandler DirectCast(ctrlObjects, CheckBox).CheckedChanged, AddressOf CheckedChanged
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closes the form without saving; none of the validation or database work in SaveClick runs.
    ''' </summary>
    Private Sub CloseClick(ByVal sender As Object, ByVal e As EventArgs)

        Me.Close()

    End Sub

    ''' <summary>
    ''' sender is the checkbox that changed and e is its new checked state. One of rbtValue or
    ''' rbtIndices must be checked, or objPnls stays Nothing and the loop below throws a
    ''' NullReferenceException.
    ''' </summary>
    Private Sub CheckBoxEnableDisableControls(ByVal sender As Control, ByVal e As Boolean)

        Dim objPnls As Control = Nothing
        If rbtValue.Checked Then
            objPnls = pnlValue
        ElseIf rbtIndices.Checked Then
            objPnls = pnlIndices
        End If

        For Each ctrlObjects As Control In objPnls.Controls
            ' Controls are paired with the checkbox by name after the first three characters,
            ' compared case-insensitively. For example, chkLTP gives "LTP" and enables cmbLtp and
            ' txtLtp, and also controls whose name continues past that, except the change controls
            ' such as cmbLtpChg.
            ' Every name here must be at least three characters long, or Substring throws.
            If ctrlObjects.Name.ToUpper.Substring(3).StartsWith(sender.Name.Substring(3).ToUpper) AndAlso _
                    Not ctrlObjects.Name.ToUpper.Substring(3).StartsWith(sender.Name.Substring(3).ToUpper & "CHG") Then
                ' Unchecking clears the paired combo's selection before disabling it. Checking
                ' only re-enables it, so no earlier choice comes back.
                If ctrlObjects.GetType().ToString().ToUpper() = Constants.General.TYPE_COMBO_BOX.ToUpper Then
                    If e = False Then CType(ctrlObjects, ComboBox).SelectedIndex = -1
                    ctrlObjects.Enabled = e
                ElseIf ctrlObjects.GetType().ToString().ToUpper() = Constants.General.TYPE_TEXT_BOX.ToUpper Then
                    ' Text boxes get the same treatment: cleared to General_OLD.fn._A() only when
                    ' being disabled, left empty when enabled again.
                    If e = False Then ctrlObjects.Text = General_OLD.fn._A()
                    ctrlObjects.Enabled = e
                ElseIf ctrlObjects.GetType().ToString().ToUpper() = Constants.General.TYPE_PANEL.ToUpper Then
                    ctrlObjects.Enabled = e
                End If
            End If
        Next ctrlObjects
    End Sub

    ''' <summary>
    ''' Validation runs in this order: exchange and segment, security or contract, expiry, interval,
    ''' description, trade volume, and then the per-condition details. Each failure shows a warning
    ''' and returns before any database work, so nothing is written.
    ''' </summary>
    Private Sub SaveClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim strMessage As String
        Dim objSecCode As Utilities.SecurityBase

        Dim objZALVITROSecCode As Utilities.SecurityBase
        Dim objNSESecCode As Utilities.SecurityBase

        If rbtValue.Checked Then
            If cmbExchange.Text = General_OLD.fn._A() Then
                MyMessage.Show(General_OLD.fn.MsgExchangeNotSelected(), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                Return
            End If

            If cmbSegment.Text = General_OLD.fn._A() Then
                MyMessage.Show(General_OLD.fn.MsgSegmentNotSelected(), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                Return
            End If

            ' Equity and EGR segments identify the alert by a security chosen by name or token
            ' name. Every other segment goes through the contract fields in mContract instead.
            If ExchangeHelper.GetMarketId(cmbSegment.Text.ToUpper()) = Constants.General.MKT_EQUITY_VALUE OrElse ExchangeHelper.GetMarketId(cmbSegment.Text.ToUpper()) = Constants.General.MKT_EGR_VALUE Then
                ' The check passes when either the security name or the token name has text; only
                ' both blank is rejected.
                If cmbSecName.Text.Trim() = General_OLD.fn._A() AndAlso txtTokenName.Text.Trim() = General_OLD.fn._A() Then
                    MyMessage.Show(General_OLD.fn.MsgSecurityNotSelected(), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Return
                End If

                ' All three token boxes are reset after the lookup and before its result is
                ' applied. A lookup that returns Nothing therefore leaves txtToken at
                ' General_OLD.fn._A() rather than an earlier security's id.
                objSecCode = Script.GetScript(ExchangeHelper.GetExchangeId(cmbExchange.Text.ToUpper()), ExchangeHelper.GetMarketId(cmbSegment.Text.ToUpper()), cmbSecName.Text, txtTokenName.Text)
                txtToken.Text = General_OLD.fn._A()
                txtTokenNSE.Text = General_OLD.fn._B()
                txtTokenZALVITRO.Text = General_OLD.fn._B()

                If Not objSecCode Is Nothing Then
                    txtToken.Text = objSecCode.Id
                    ' With arbitrage checked, the box for the chosen exchange gets the looked-up
                    ' id. The other exchange's box is filled by searching that exchange for the
                    ' same ISIN; if no match is found it keeps General_OLD.fn._B().
                    If chkArb.Checked Then
                        If ExchangeHelper.GetExchangeId(cmbExchange.Text.ToUpper()) = Constants.General.EX_ZALVITRO_VALUE Then
                            txtTokenZALVITRO.Text = objSecCode.Id
                            objNSESecCode = Script.GetSecurityWithISIN_No(Constants.General.EX_NSE_VALUE, objSecCode.ISIN, General_OLD.fn._A(), False, General_OLD.fn._A())
                            If Not objNSESecCode Is Nothing Then
                                txtTokenNSE.Text = objNSESecCode.Id
                            End If
                        ElseIf ExchangeHelper.GetExchangeId(cmbExchange.Text.ToUpper()) = Constants.General.EX_NSE_VALUE Then
                            txtTokenNSE.Text = objSecCode.Id
                            objZALVITROSecCode = Script.GetSecurityWithISIN_No(Constants.General.EX_ZALVITRO_VALUE, objSecCode.ISIN, General_OLD.fn._A(), False, General_OLD.fn._A())
                            If Not objZALVITROSecCode Is Nothing Then
                                txtTokenZALVITRO.Text = objZALVITROSecCode.Id
                            End If
                        End If
                    End If
                End If
            Else
                ' A contract counts as not selected only when all five of its fields equal
                ' General_OLD.fn._A(). If any one is filled, the checks pass on to
                ' IsValidContract.
                If mContract.InstrumentName = General_OLD.fn._A() AndAlso mContract.Symbol = General_OLD.fn._A() AndAlso mContract.ExpiryDate = General_OLD.fn._A() AndAlso _
                        mContract.DisplayStrikePrice = General_OLD.fn._A() AndAlso mContract.OptionType = General_OLD.fn._A() Then
                    MyMessage.Show(General_OLD.fn.MsgContractNotSelected(), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Return
                End If

                ' IsValidContract returns a message. Only a result equal to General_OLD.fn._A()
                ' lets the save continue; anything else is shown to the user as the warning text.
                strMessage = mContract.IsValidContract()

                If Not strMessage = General_OLD.fn._A() Then
                    MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Return
                End If

                txtToken.Text = mContract.CurrentToken
                txtTokenNSE.Text = General_OLD.fn._B()
                txtTokenZALVITRO.Text = General_OLD.fn._B()

            End If

        Else 'INDICES
            ' Indices mode forces the first exchange and segment entries, because
            ' GetQueryForAlerts still reads ids from both combos. Each combo needs at least one
            ' item, or setting SelectedIndex to 0 throws.
            cmbExchange.SelectedIndex = 0
            cmbSegment.SelectedIndex = 0
            If cmbIndices.SelectedIndex = -1 Then
                MyMessage.Show(General_OLD.fn.MsgIndicesNotFound(), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                Return
            End If
        End If

        ' The right-hand string converts to today's date at midnight. Any expiry from the start of
        ' today onward therefore passes, while an expiry dated yesterday is rejected.
        If DateTime.Compare(CType(dtpExpireDateTime.Text, Date), DateTime.Now.ToLongDateString()) < 0 Then
            MyMessage.Show(General_OLD.fn.MsgExpDateLesser(), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Return
        End If

        If String.IsNullOrWhiteSpace(cmbInterval.Text) Then
            MyMessage.Show(General_OLD.fn.MsgIntervalNotSelected(), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Return
        End If

        If String.IsNullOrWhiteSpace(txtDescription.Text) Then
            MyMessage.Show(General_OLD.fn.MsgDescriptionNotEntered(), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Return
        End If

        ' Volume is checked only when something was typed, with an upper limit of 9999999999.
        ' Success means the returned message equals General_OLD.fn.BlankField().
        If Not txtTradeVol.Text.Trim = General_OLD.fn._A() Then
            strMessage = UtilityValidateChar.ValidateVolume(txtTradeVol.Text, 9999999999, 0, 0, True)
            If Not strMessage = General_OLD.fn.BlankField() Then
                MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                txtTradeVol.Focus()
                Return
            End If
        End If

        ' Both circuit boxes are set to -1 before the details are validated. An upper or lower
        ' circuit condition that is checked therefore stores -1 scaled by AMOUNT_FACTOR, not text
        ' the user typed.
        txtUpperCkt.Text = -1
        txtLowerCkt.Text = -1

        ' The panel that is checked picks which set of condition controls ValidatePriceTypeDetails
        ' inspects. If neither radio button is checked, the message stays General_OLD.fn._A().
        strMessage = General_OLD.fn._A()
        If rbtValue.Checked Then
            strMessage = ValidatePriceTypeDetails(pnlValue)
        ElseIf rbtIndices.Checked Then
            strMessage = ValidatePriceTypeDetails(pnlIndices)
        End If

        If Not strMessage.Trim() = General_OLD.fn._A() Then
            MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Return
        End If

        ' The wait cursor is restored on both the failure path and the success path below.
        Me.Cursor = Cursors.WaitCursor

        Try
            Dim lngId As Long
            ' In add mode lngId is filled by reference inside InsertAlertMasterAndDetails, so
            ' Alerts.AlertAdded receives the id the rows were written under. Otherwise the
            ' existing mintAlertID is used.
            If mintAlertID = Constants.General.ADD_MODE Then
                InsertAlertMasterAndDetails(lngId)
                Alerts.AlertAdded(lngId)
            Else
                UpdateAlertMaster()
                Alerts.AlertEdited(mintAlertID)
            End If
        Catch ex As Exception
            ' Any exception from either path is shown as a warning. The form then stays open and
            ' AlertSaved is not raised, so the user can correct the input and save again.
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Me.Cursor = Cursors.Default
            Return
        End Try
        Me.Cursor = Cursors.Default
        RaiseEvent AlertSaved()
        Me.Close()
    End Sub

    ''' <summary>
    ''' One command object is created from the shared connection and reused for the master row and
    ''' every condition row.
    ''' </summary>
    Private Sub InsertAlertMasterAndDetails(ByRef lngId As Long)

        ' Locking dbCon lets only one thread at a time issue commands on the shared connection
        ' through this method.
        SyncLock dbCon
            Dim sqcAddAlerts As SQLiteCommand = dbCon.CreateCommand

            Try
                sqcAddAlerts.CommandType = CommandType.Text
                sqcAddAlerts.CommandText = GetQueryForAlerts(lngId)
                ' If the master insert fails, the outer catch logs it and rethrows. SaveClick then
                ' shows the message and no condition rows are attempted.
                sqcAddAlerts.ExecuteNonQuery()

                Dim strAlertConditionQuery As String
                ' Only condition ids 1 to 14 are tried, so a PRICETYPE constant outside that range
                ' never produces a row. Ids whose query comes back blank are skipped.
                For counter As Integer = 1 To 14
                    strAlertConditionQuery = GetQueryForAlertConditions(lngId, counter)
                    If Not String.IsNullOrWhiteSpace(strAlertConditionQuery) Then
                        ' A failing condition row is logged together with its SQL text and then
                        ' swallowed. The master row and the other condition rows are still kept,
                        ' because no transaction wraps them.
                        Try
                            sqcAddAlerts.CommandText = strAlertConditionQuery
                            sqcAddAlerts.ExecuteNonQuery()
                        Catch ex As Exception
                            Logger.WriteLog(General_OLD.fn.LogConditionQuery() & strAlertConditionQuery)
                            Logger.WriteLog(General_OLD.fn.LogConditionError() & ex.Message)
                        End Try
                    End If
                Next
            Catch ex As Exception
                Logger.WriteLog(General_OLD.fn.LogInsertAlertError() & ex.Message)
                Throw
            Finally
                ' This only clears the local reference to the command.
                If sqcAddAlerts IsNot Nothing Then sqcAddAlerts = Nothing
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' The alert id is allocated first and handed back through lngId, before any text is built.
    ''' Three statement prefixes exist: one for equity and EGR, one for other segments, and one for
    ''' indices.
    ''' </summary>
    Private Function GetQueryForAlerts(ByRef lngId As Long) As String

        Dim sbInsert As New StringBuilder
        Dim strExchangeId As String = ExchangeHelper.GetExchangeId(cmbExchange.Text)
        Dim strSegmentId As String = ExchangeHelper.GetMarketId(cmbSegment.Text)
        ' The new id is one more than GetMaxId returns; for example, a current maximum of 41 gives
        ' 42.
        lngId = GetMaxId() + 1

        Try
            If Not rbtIndices.Checked Then
                If strSegmentId = Constants.General.MKT_EQUITY_VALUE Or strSegmentId = Constants.General.MKT_EGR_VALUE Then
                    sbInsert.Append(General_OLD.fn._stm_brace_insert_into_())
                Else
                    sbInsert.Append(General_OLD.fn._stm_brace_insert_into_fno_())
                End If
            Else
                sbInsert.Append(General_OLD.fn.Stm_brace_insert_idx_())
            End If
            ' Fields follow a fixed order: id, user, exchange id, segment id, then the instrument
            ' fields, description, expiry, interval time, remarks, creating user and creation
            ' time. General_OLD.fn._9() closes the statement.
            sbInsert.Append(lngId)
            sbInsert.Append(General_OLD.fn.quote()) : sbInsert.Append(UserInfo.UserId) : sbInsert.Append(General_OLD.fn.quote())
            sbInsert.Append(strExchangeId) : sbInsert.Append(General_OLD.fn.quote())
            sbInsert.Append(strSegmentId) : sbInsert.Append(General_OLD.fn.quote())

            If Not rbtIndices.Checked Then
                sbInsert.Append(txtToken.Text) : sbInsert.Append(General_OLD.fn.quote())
                sbInsert.Append(txtTokenNSE.Text) : sbInsert.Append(General_OLD.fn.quote())
                sbInsert.Append(txtTokenZALVITRO.Text) : sbInsert.Append(General_OLD.fn._Q())
                If strSegmentId = Constants.General.MKT_EQUITY_VALUE Or strSegmentId = Constants.General.MKT_EGR_VALUE Then
                    ' Free-text values pass through EscapeSqlText. Ids, tokens and the interval
                    ' time from IntervalItems.GetTime are appended exactly as they are.
                    sbInsert.Append(EscapeSqlText(cmbSecName.Text)) : sbInsert.Append(General_OLD.fn._CQC())
                    sbInsert.Append(EscapeSqlText(txtTokenName.Text)) : sbInsert.Append(General_OLD.fn._C())
                Else
                    sbInsert.Append(EscapeSqlText(mContract.Symbol)) : sbInsert.Append(General_OLD.fn._CQC())
                    sbInsert.Append(EscapeSqlText(mContract.InstrumentName)) : sbInsert.Append(General_OLD.fn._C())
                    ' The contract expiry is not stored as shown;
                    ' Script.GetLongExpiryDateForScript converts it using the exchange and segment
                    ' ids.
                    sbInsert.Append(Script.GetLongExpiryDateForScript(strExchangeId, mContract.ExpiryDate, strSegmentId)) : sbInsert.Append(General_OLD.fn.quote())
                    sbInsert.Append(EscapeSqlText(mContract.DisplayStrikePrice)) : sbInsert.Append(General_OLD.fn._Q())
                    sbInsert.Append(EscapeSqlText(mContract.OptionType)) : sbInsert.Append(General_OLD.fn._C())
                End If
            Else
                sbInsert.Append(EscapeSqlText(txtIndices.Text)) : sbInsert.Append(General_OLD.fn._Q()) : sbInsert.Append(EscapeSqlText(cmbIndices.Text)) : sbInsert.Append(General_OLD.fn._C())
            End If

            sbInsert.Append(EscapeSqlText(txtDescription.Text)) : sbInsert.Append(General_OLD.fn.quote())
            ' The expiry is formatted with format_for_db, wrapped with singleQuote on both sides
            ' and then passed through Alerts.ConvertDateTime. The creation time two lines below
            ' skips that conversion.
            sbInsert.Append(Alerts.ConvertDateTime(General_OLD.fn.singleQuote() & dtpExpireDateTime.Value.ToString(General_OLD.fn.format_for_db()) & General_OLD.fn.singleQuote())) : sbInsert.Append(General_OLD.fn.quote())
            sbInsert.Append(General_OLD.fn._D()) : sbInsert.Append(General_OLD.fn.quote()) : sbInsert.Append(IntervalItems.GetTime(cmbInterval.Text)) : sbInsert.Append(General_OLD.fn._Q()) : sbInsert.Append(EscapeSqlText(txtRemarks.Text)) : sbInsert.Append(General_OLD.fn._C())
            sbInsert.Append(UserInfo.UserId) : sbInsert.Append(General_OLD.fn.quote())
            sbInsert.Append(General_OLD.fn.singleQuote() & DateTime.Now.ToString(General_OLD.fn.format_for_db()) & General_OLD.fn.singleQuote()) : sbInsert.Append(General_OLD.fn.quote())
            sbInsert.Append(General_OLD.fn._9())

        Catch ex As Exception
            ' Only a fixed text is logged here, without the exception message, and the exception
            ' is rethrown to the caller.
            Logger.WriteLog(General_OLD.fn.LogAlertQueryError())
            Throw
        End Try

        Return sbInsert.ToString

    End Function

    ''' <summary>
    ''' Doubles each single quote so that free text cannot end a quoted SQL literal early; for
    ''' example, it's becomes it''s. A Nothing input is returned as Nothing.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal strValue As String) As String

        If strValue Is Nothing Then Return strValue
        Return strValue.Replace("'", "''")

    End Function

    ''' <summary>
    ''' Returns the details prefix for this alert id, then the values from GetValueTypeDetailsQuery,
    ''' then the shared suffix. When the condition is inactive it returns General_OLD.fn._A(), which
    ''' the insert loop skips.
    ''' </summary>
    Private Function GetQueryForAlertConditions(ByVal lngId As Long, ByVal intAlertConditionId As Integer) As String

        Dim strAlertConditionQuery As String = GetValueTypeDetailsQuery(intAlertConditionId, False)
        If Not String.IsNullOrWhiteSpace(strAlertConditionQuery) Then
            mstrAlertDetailsQuery = DetailsQueryInitialisation(lngId)
            If mstrConditionDetailsQuery Is Nothing Then
                mstrConditionDetailsQuery = ConditionsQueryInitialisation()
            End If
            Return mstrAlertDetailsQuery & strAlertConditionQuery & mstrConditionDetailsQuery
        End If
        Return General_OLD.fn._A()

    End Function

    ''' <summary>
    ''' Reads the checkbox, comparison combo and value box of one condition id. With boolType False
    ''' it returns a values fragment. With boolType True it returns a complete update statement for
    ''' that condition of mintAlertID.
    ''' </summary>
    Private Function GetValueTypeDetailsQuery(ByVal intAlertConditionId As Integer, ByVal boolType As Boolean) As String

        ' boolType - 0 - to insert, 1 - to alter
        Dim sbQuery As New StringBuilder
        Dim strValueComparisonType As String = General_OLD.fn._B()
        Dim strValueType As String = General_OLD.fn._B()
        Dim strValue As String = General_OLD.fn._B()

        ' Any condition whose checkbox is unchecked returns at once, so no row is built for it.
        Select Case intAlertConditionId
            ' The percentage and amount arbitrage ids both read chkArb, cmbArb and txtArb. One
            ' checked box therefore gives two rows with the same comparison and number, one as a
            ' percentage and one as an amount. The index-change pair works the same way.
            Case UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE
                If Not chkArb.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = GetTypeCodeFromText(cmbArb.Text)
                strValueType = UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                strValue = txtArb.Text
            Case UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE
                If Not chkArb.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = GetTypeCodeFromText(cmbArb.Text)
                strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValue = txtArb.Text
            Case UserAlertDetailBean.PRICETYPE_INDEX_VALUE
                If Not chkIndex.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = GetTypeCodeFromText(cmbIndex.Text)
                strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValue = txtIndex.Text
            Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE
                If Not chkIndexChg.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = GetTypeCodeFromText(cmbIndexChg.Text)
                strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValue = txtIndexChg.Text
            Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                If Not chkIndexChg.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = GetTypeCodeFromText(cmbIndexChg.Text)
                strValueType = UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                strValue = txtIndexChg.Text
            ' The circuit conditions have no comparison combo. Upper always uses greater-or-equal
            ' and lower uses less-or-equal, each with the -1 that SaveClick placed in its text
            ' box.
            Case UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE
                If Not chkUpperCkt.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
                strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValue = txtUpperCkt.Text
            Case UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE
                If Not chkLowerCkt.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
                strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValue = txtLowerCkt.Text
            Case UserAlertDetailBean.PRICETYPE_LTP_VALUE
                If Not chkLTP.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = GetTypeCodeFromText(cmbLtp.Text)
                strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValue = txtLtp.Text
            ' The two LTP-change ids share one checkbox, and the radio buttons choose which of
            ' them gets values. For the one not chosen, the three strings keep their
            ' General_OLD.fn._B() values and still reach the CDbl conversion below.
            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                If Not chkLTPChg.Checked Then Return General_OLD.fn._A()
                If rbtLtpChgPerc.Checked Then
                    strValueComparisonType = GetTypeCodeFromText(cmbLtpChg.Text)
                    strValueType = UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                    strValue = txtLtpChg.Text
                End If
            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE
                If Not chkLTPChg.Checked Then Return General_OLD.fn._A()
                If rbtLtpChgVal.Checked Then
                    strValueComparisonType = GetTypeCodeFromText(cmbLtpChg.Text)
                    strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                    strValue = txtLtpChg.Text
                End If
            Case UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE
                If Not chkMbpBuy.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = GetTypeCodeFromText(cmbMbpBuy.Text)
                strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValue = txtMbpBuy.Text
            Case UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE
                If Not chkMbpSell.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = GetTypeCodeFromText(cmbMbpSell.Text)
                strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValue = txtMbpSell.Text
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE
                If Not chkTradeVol.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = GetTypeCodeFromText(cmbTradeVol.Text)
                strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValue = txtTradeVol.Text
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE
                If Not chkTradeVolValue.Checked Then Return General_OLD.fn._A()
                strValueComparisonType = GetTypeCodeFromText(cmbTradeVolValue.Text)
                strValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValue = txtTradeVolValue.Text
        End Select

        If boolType = False Then
            sbQuery.Append(intAlertConditionId)
            sbQuery.Append(General_OLD.fn.quote())
            sbQuery.Append(strValueComparisonType)
            sbQuery.Append(General_OLD.fn.quote())
            sbQuery.Append(strValueType)
            sbQuery.Append(General_OLD.fn.quote())
            ' The value is stored scaled by AMOUNT_FACTOR. If the factor were 100, text 12.5 would
            ' be stored as 1250. CDbl parses with the current culture and throws
            ' InvalidCastException on non-numeric text.
            sbQuery.Append(CDbl(strValue) * Constants.General.AMOUNT_FACTOR)
        Else
            ' The update text sets the comparison type, value type, scaled value, sending user and
            ' current time. It ends with an edited-flag fragment and a WHERE clause on both
            ' mintAlertID and the condition id.
            sbQuery.Append(General_OLD.fn.Update_detail_brace_())
            sbQuery.Append(General_OLD.fn.VALUE_COMPARISON_TYPE_equal() & strValueComparisonType)
            sbQuery.Append(General_OLD.fn.VALUE_TYPE_equal() & strValueType)
            sbQuery.Append(General_OLD.fn.VALUE_equal() & CStr(CDbl(strValue) * Constants.General.AMOUNT_FACTOR))
            sbQuery.Append(General_OLD.fn.SENT_BY_equal() & CStr(UserInfo.UserId))
            sbQuery.Append(General_OLD.fn.SENT_TIME_equal() & DateTime.Now.ToString(General_OLD.fn.format_for_db()) & General_OLD.fn.singleQuote())
            sbQuery.Append(General_OLD.fn.IS_EDITED_WHERE_no())
            sbQuery.Append(General_OLD.fn.ALERT_where() & CStr(mintAlertID) & General_OLD.fn.ALERT_DET_where() & CStr(intAlertConditionId))
        End If

        Return sbQuery.ToString

    End Function

#End Region

End Class
