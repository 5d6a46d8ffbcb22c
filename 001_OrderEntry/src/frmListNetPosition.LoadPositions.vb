' Partial form logic for a net-position grid: it sizes and toggles grid controls, maps logical
' field names to grid columns, filters scripts against a stored search response, and opens a
' script ledger for the selected rows. GetValue resolves names through the base form's key map and
' reads the selected grid row, and DisplayBill and CheckSearchCondition build on the same lookups.
' Double-clicking runs DisplayBill to fill mobjScripts, then hands that collection to a
' NewTemporaryMW window. Loading positions is posted to the UI thread with BeginInvoke. Fields
' declared here carry state between these steps.
#Region "Imports"

Imports System.Configuration
Imports System.Runtime.InteropServices
Imports FasTradeListview
Imports Infrastructure
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports MyColumnHeader = frmListNetPosition_TradeWise.MyColumnHeader

#End Region

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Declarations"
    ''' <summary>
    ''' Message type compared against 3 in GetValue; only then are the net-position and total-amount
    ''' columns rewritten from the quantity-status column.
    ''' </summary>
    Private mintMesgType As Integer
    ''' <summary>
    ''' Set only by LoadPanValue from the application settings; it falls back to False when the
    ''' setting cannot be read.
    ''' </summary>
    Private mblnForTakeNet As Boolean
    ''' <summary>
    ''' Search fields read by position in CheckSearchCondition: 0 exchange, 2 symbol, 3 expiry, 4
    ''' strike, 5 segment, 6 market, 7 option type, 8 series; indexes up to 8 must exist.
    ''' </summary>
    Private mstrSubscriptionResponse() As String
    Private mobjUtilityEMS As UtilityEMS
    ''' <summary>
    ''' Saved widths indexed by column position; GenerateColumnProperties copies a saved width only
    ''' when it is positive.
    ''' </summary>
    Private mintColumnWidths() As Integer
    Private mobjNewTemporaryMW As NewTemporaryMW
    Private mobjSearchEventArgs As Search.SearchEventArgs
    ''' <summary>
    ''' Filled afresh by each DisplayBill call and consumed right after by DoubleClickOnListView.
    ''' </summary>
    Private mobjScripts As ScriptCollection

#End Region

#Region "Private Methods"

#Region "Control"
    ''' <summary>
    ''' Unless the call follows a column resize, the local fit flags are reloaded from
    ''' mobjUtilityEMS in four cases. They keep their values only when exactly one local flag is
    ''' True and the utility's other flag is False, e.g. column True, header False, utility header
    ''' False. Column fit then wins over header fit, and GetReports runs on every call.
    ''' </summary>
    Public Sub SizeToFitAll()
        If Not flgFromColumnResize Then

            If blnfitColumnAll AndAlso blnfitHeaderAll Then
                blnfitColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                blnfitHeaderAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
            If blnfitColumnAll AndAlso mobjUtilityEMS.UtilityblnfitHeaderAll Then
                blnfitColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                blnfitHeaderAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
            If blnfitHeaderAll AndAlso mobjUtilityEMS.UtilityblnfitColumnAll Then
                blnfitColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                blnfitHeaderAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
            If (blnfitColumnAll = False) AndAlso (blnfitHeaderAll = False) Then
                blnfitColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                blnfitHeaderAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
        End If
        ' Cleared on every call so the next call that does not follow a resize reloads the flags
        ' again.
        flgFromColumnResize = False
        If blnfitColumnAll Then
            objOVL_GrdListNetPosition.FitToColumnAll()
        ElseIf blnfitHeaderAll Then
            objOVL_GrdListNetPosition.FitToHeaderDataAll()
        End If
        GetReports()
    End Sub

    ''' <summary>
    ''' Keeps the first row selected whenever the grid has rows, so GetValue and DisplayBill always
    ''' find a selected row to read.
    ''' </summary>
    Private Sub objOVL_GrdListNetPosition_ItemCountChanged(ByVal e As RecordSplitter.RecordHelper)
        If objOVL_GrdListNetPosition.GetItemCount() > 0 Then
            CType(objOVL_GrdListNetPosition, ObjectListView).Items(0).Selected = True
        End If
    End Sub

    Private Sub ClearListNetPosition()
        objOVL_GrdListNetPosition.ClearObjects()
    End Sub

    ''' <summary>
    ''' The first condition reduces to flgFromExpand or a disable request: outside expanded mode the
    ''' property, view-by and send-to controls can be disabled here but are never re-enabled.
    ''' </summary>
    Private Sub ControlsEnableDisable(ByVal pblnEnableFlag As Boolean)

        btnLookup.Enabled = pblnEnableFlag

        If flgFromExpand OrElse (flgFromExpand = False AndAlso pblnEnableFlag = False) Then

            btnProperty.Enabled = pblnEnableFlag
            pnlViewBy.Enabled = pblnEnableFlag
            btnSendTolinks.Enabled = pblnEnableFlag
        End If

        ' The group button is hidden only when opened globally in employee-code view; every other
        ' combination shows it.
        If flgFromGlobal AndAlso
            cmbxViewBy.Text = GetCustomResourceString("VIEW_MODE_EMPLOYEE_CODE") Then
            btnGroup.Visible = False
        Else
            btnGroup.Visible = True
        End If

        ' Visibility matrix: collapsed hides all three; net-position view shows the panel and
        ' property button, with send-to hidden only when global; employee-code view swaps them by
        ' global flag; any other view shows all three.
        If flgFromExpand = False Then
            btnProperty.Visible = False
            pnlViewBy.Visible = False
            btnSendTolinks.Visible = False
            Logger.WriteLog(GetCustomResourceString("IN_BUTTON_ENABLE"))
        Else
            If cmbxViewBy.Text = GetCustomResourceString("VIEW_MODE_NET_POSITION") Then
                If flgFromGlobal Then
                    pnlViewBy.Visible = True
                    btnProperty.Visible = True
                    btnSendTolinks.Visible = False
                Else
                    pnlViewBy.Visible = True
                    btnSendTolinks.Visible = True
                    btnProperty.Visible = True
                End If
            ElseIf cmbxViewBy.Text = GetCustomResourceString("VIEW_MODE_EMPLOYEE_CODE") Then
                If flgFromGlobal Then
                    pnlViewBy.Visible = True
                    btnSendTolinks.Visible = True
                    btnProperty.Visible = False
                Else
                    pnlViewBy.Visible = False
                    btnSendTolinks.Visible = False
                    btnProperty.Visible = True
                    Logger.WriteLog(GetCustomResourceString("IN_RANGE_VIEW"))
                End If
            Else
                btnProperty.Visible = True
                pnlViewBy.Visible = True
                btnSendTolinks.Visible = True
            End If
        End If

        btnSummary.Enabled = pblnEnableFlag

    End Sub

    Public Sub RefreshControls()
        ListNetPositionOCXMW1.RefreshControls()
    End Sub

    ''' <summary>
    ''' True when any one of the four controls is disabled; Or evaluates all four conditions, which
    ''' here only reads properties.
    ''' </summary>
    Private Function IsListNetPositionDisable() As Boolean
        If btnLookup.Enabled = False Or pnlViewBy.Enabled = False Or btnSendTolinks.Enabled = False Or btnSummary.Enabled = False Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Form"
    ''' <summary>
    ''' Copies each grid column into a MyColumnHeader on a fresh ListView and returns that
    ''' collection through the ByRef argument. A column of width 0 gets its saved width when
    ''' positive; every other column is set to 0. Example: saved {80, 0}, column 0 at width 0
    ''' becomes 80, column 1 stays 0, a column at width 120 becomes 0.
    ''' </summary>
    Public Sub GenerateColumnProperties(ByRef pobjColHeader As System.Windows.Forms.ListView.ColumnHeaderCollection)
        Dim objListView As New ListView()
        Dim objCol As ColumnHeader
        Dim objMyCol As MyColumnHeader
        Try
            For Each objCol In CType(objOVL_GrdListNetPosition, ObjectListView).Columns

                objMyCol = New MyColumnHeader(objCol)
                objListView.Columns.Add(objMyCol)
            Next

            For Each objCol In objListView.Columns

                Try
                    ' Length >= Index lets Index equal Length through; that index is out of range,
                    ' so the inner Catch sets the width to 0.
                    If mintColumnWidths IsNot Nothing AndAlso mintColumnWidths.Length >= objCol.Index AndAlso objCol.Width = 0 AndAlso mintColumnWidths(objCol.Index) > 0 Then
                        objCol.Width = mintColumnWidths(objCol.Index)
                    Else
                        objCol.Width = 0
                    End If
                Catch ex As Exception
                    objCol.Width = 0
                End Try
            Next

            ' Assigned before logging, so a failure during logging still returns the collection; a
            ' failure earlier is swallowed and leaves the caller's collection unchanged.
            pobjColHeader = objListView.Columns

            For Each objCol In objListView.Columns
                Logger.WriteLog(objCol.Text & GetCustomResourceString("WIDTH_PARAM") & objCol.Width)
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' When the view-mode-disable flag is set, hides the view-by panel and send-to button; errors
    ''' are only logged.
    ''' </summary>
    Private Sub LoadApplicationMode()
        Dim objReader As New AppSettingsReader
        Try

            If blnViewModeDisableflag Then

                pnlViewBy.Visible = False
                btnSendTolinks.Visible = False
                Logger.WriteLog(GetCustomResourceString("IN_VIEW_MODE_DISABLE"))
            End If

        Catch ex As Exception
            Logger.WriteLog(GetCustomResourceString("IN_VIEW_MODE_DISABLE1") + ex.Message)
        Finally
            objReader = Nothing
        End Try
    End Sub

    Private Sub LoadPanValue()
        Dim objReader As New AppSettingsReader
        Try
            ' The setting key comes from a resource string; a missing key or a value that cannot
            ' convert to Boolean throws and lands in the Catch.
            If CBool(objReader.GetValue(GetCustomResourceString("FOR_TAKE_NET"), GetType(Boolean))) Then
                mblnForTakeNet = True
            Else
                mblnForTakeNet = False
            End If
        Catch ex As Exception
            mblnForTakeNet = False
            Logger.WriteLog(GetCustomResourceString("IN_FOR_TAKE_NET1") + ex.Message)
        Finally
            objReader = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Compares the combo text case-insensitively with the localized captions and returns the
    ''' matching view id; unknown or empty text falls back to the net-position view.
    ''' </summary>
    Private Function GetView() As String
        Dim UCaseViewComboValue As String = cmbxViewBy.Text.ToUpper()
        Dim TmpstrView As String
        If UCaseViewComboValue = GetCustomResourceString("VIEW_MODE_NET_POSITION").ToUpper() Then
            TmpstrView = Constants.General.VIEW_VVNETPOSITON_ID
        ElseIf UCaseViewComboValue = GetCustomResourceString("VIEW_MODE_EMPLOYEE_CODE").ToUpper() Then
            TmpstrView = Constants.General.VIEW_VVCLIENTWISENETPOSITION_ID
        ElseIf UCaseViewComboValue = GetCustomResourceString("VIEW_MODE_SCRIPT_WISE").ToUpper() Then
            TmpstrView = Constants.General.VIEW_VVSCRIPTWISENETPOSITION_ID
        Else
            TmpstrView = Constants.General.VIEW_VVNETPOSITON_ID
        End If
        Return TmpstrView
    End Function

    ''' <summary>
    ''' Returns Nothing for a blank name, when there is no key map, or when the name has no column
    ''' mapping; otherwise the value comes from the selected grid row. The Select uses the trimmed
    ''' upper-case name, so the case labels match only upper-case constants.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim stValue As Object = Nothing
        Dim objActualColumnName As KeyMaps.FormColumnMap
        Dim strSelectedColumn As String = Constants.General.EMPTY_STRING
        Dim blnValue As Boolean = False
        Try
            If pstrName IsNot Nothing AndAlso pstrName.Trim().Length > 0 Then
                If KeyMapObject IsNot Nothing Then
                    objActualColumnName = CType(MyBase.GetValue(pstrName, Constants.General.EMPTY_STRING), KeyMaps.FormColumnMap)
                    If objActualColumnName IsNot Nothing Then
                        strSelectedColumn = objActualColumnName.ActualColumnName
                        blnValue = True
                    End If
                End If
                If blnValue Then
                    Select Case pstrName.Trim().ToUpper()
                        Case KeyMaps.KeyMapConstants.KEY
                            ' Recursive calls resolve each part through the key map; the key is
                            ' built as token, splitter, exchange, splitter, market, and only when
                            ' all three are non-blank.
                            Dim strToken As String = CStr(GetValue(KeyMaps.KeyMapConstants.TOKEN))
                            Dim strExchange As String = CStr(GetValue(KeyMaps.KeyMapConstants.EXCHANGE))
                            Dim strMarket As String = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))
                            If strToken IsNot Nothing AndAlso strToken.Trim().Length > 0 AndAlso
                                strExchange IsNot Nothing AndAlso strExchange.Trim().Length > 0 AndAlso
                                strMarket IsNot Nothing AndAlso strMarket.Trim().Length > 0 Then
                                stValue = strToken + Constants.General.TKN_SPLITTER + strExchange + Constants.General.TKN_SPLITTER + strMarket
                            End If
                        Case Constants.General.FN_CORESEC
                            Try
                                Dim strMarket As String = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))
                                ' Above the equity market value and not EGR, the symbol comes from
                                ' the script lookup; otherwise, or if conversion or lookup throws,
                                ' the grid's own value is used.
                                If strMarket > Constants.General.MKT_EQUITY_VALUE AndAlso strMarket <> Constants.General.MKT_EGR_VALUE Then
                                    Dim mScript As IScript = gobjUtilityScript.GetScript(CInt(GetValue(KeyMaps.KeyMapConstants.EXCHANGE)), CLng(GetValue(KeyMaps.KeyMapConstants.TOKEN)), CInt(GetValue(KeyMaps.KeyMapConstants.MARKET)))
                                    If mScript IsNot Nothing Then
                                        stValue = mScript.Symbol
                                    End If
                                Else
                                    stValue = objOVL_GrdListNetPosition.GetSelectedValue(strSelectedColumn)
                                End If
                            Catch ex As Exception
                                stValue = objOVL_GrdListNetPosition.GetSelectedValue(strSelectedColumn)
                            End Try
                        Case Else
                            stValue = objOVL_GrdListNetPosition.GetSelectedValue(strSelectedColumn)
                            ' Quantity-status text drives the rewrites below; both apply only when
                            ' mintMesgType is 3.
                            Dim txt As String = objOVL_GrdListNetPosition.GetSelectedValue(Constants.General.FN_QUANTITY_STATUS)

                            ' With the net-position value 9, the status caption is returned
                            ' instead, defaulting to the positive caption when the status matches
                            ' neither.
                            If strSelectedColumn = Constants.General.FN_NETPOSITION AndAlso mintMesgType = 3 AndAlso stValue = 9 Then
                                If txt = Constants.General.CAPTION_POSITIVE_NETPOSITION Then
                                    stValue = Constants.General.CAPTION_POSITIVE_NETPOSITION
                                ElseIf txt = Constants.General.CAPTION_NEGATIVE_NETPOSITION Then
                                    stValue = Constants.General.CAPTION_NEGATIVE_NETPOSITION
                                Else
                                    stValue = Constants.General.CAPTION_POSITIVE_NETPOSITION
                                End If
                            End If

                            If strSelectedColumn = Constants.General.FN_TOTAL_AMOUNT AndAlso mintMesgType = 3 Then

                                ' Status 2 joins sequence and fourth values with a hyphen, e.g.
                                ' "A" and "B" give "A-B"; an empty sequence yields the fourth
                                ' value alone. Status 1 or 4 prefers the fourth value and falls
                                ' back to the sequence. A non-numeric status throws, is logged,
                                ' and the grid value set above is returned.
                                If CDbl(txt) = 2 Then
                                    Dim strItemValue As String = objOVL_GrdListNetPosition.GetSelectedValue(Constants.General.FN_UETVALUESEQUENCE)
                                    Dim strFourthvalue As String = objOVL_GrdListNetPosition.GetSelectedValue(Constants.General.FN_FOURTHVALUES)
                                    strItemValue = strItemValue.Trim()
                                    If strItemValue = Constants.General.EMPTY_STRING Then
                                        If strFourthvalue <> Constants.General.EMPTY_STRING Then
                                            strItemValue = strFourthvalue
                                        End If
                                    Else
                                        If strFourthvalue <> Constants.General.EMPTY_STRING Then
                                            strItemValue = strItemValue & Constants.General.HYPHEN
                                            strItemValue = strItemValue & strFourthvalue
                                        End If
                                    End If
                                    stValue = strItemValue
                                ElseIf CDbl(txt) = 1 OrElse CDbl(txt) = 4 Then
                                    Dim strItemValue As String = objOVL_GrdListNetPosition.GetSelectedValue(Constants.General.FN_FOURTHVALUES)
                                    strItemValue = strItemValue.Trim()
                                    If strItemValue = Constants.General.EMPTY_STRING Then
                                        strItemValue = objOVL_GrdListNetPosition.GetSelectedValue(Constants.General.FN_UETVALUESEQUENCE)
                                    End If
                                    stValue = strItemValue
                                End If
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(GetCustomResourceString("IN_GET_VALUE") + ex.Message)
        End Try
        Return stValue
    End Function

    ''' <summary>
    ''' Check the record against search condition
    ''' </summary>
    ''' <param name="pobjScript"></param>
    ''' <returns></returns>
    ''' 
    Private Function CheckSearchCondition(ByRef pobjScript As IScript) As Boolean
        Dim blnResult As Boolean = False
        Dim strExchange As String = Constants.General.EMPTY_STRING, strMarket As String = Constants.General.EMPTY_STRING, strSeries As String = Constants.General.EMPTY_STRING
        If pobjScript IsNot Nothing Then
            strExchange = gobjUtilityEMS.GetExchangeString(CStr(pobjScript.ExchangeId))
            strMarket = gobjUtilityEMS.GetMarketString(CStr(pobjScript.MarketId))

            '~ check series criteria
            If strExchange = Constants.General.EX_NSE AndAlso strMarket = Constants.General.MKT_EQUITY Then
                Dim objEquity As SecurityBase = CType(pobjScript, SecurityBase)
                If Not objEquity Is Nothing Then
                    strSeries = objEquity.Series
                End If
            End If
        End If

        ' An empty market string equals MKT_EQUITY only if that constant is empty; otherwise a
        ' null script continues into the checks below.
        If strMarket = Constants.General.MKT_EQUITY AndAlso pobjScript Is Nothing Then
            Return False
        End If

        Try
            '~ check each part of search condition
            If String.IsNullOrWhiteSpace(mstrSubscriptionResponse(0)) AndAlso String.IsNullOrWhiteSpace(mstrSubscriptionResponse(6)) AndAlso String.IsNullOrWhiteSpace(mstrSubscriptionResponse(2)) Then
                blnResult = True
            ElseIf UCase(mstrSubscriptionResponse(0)) = Constants.General.ALL AndAlso UCase(mstrSubscriptionResponse(6)) = Constants.General.ALL AndAlso mstrSubscriptionResponse(2).Trim().Length = 0 AndAlso pobjScript IsNot Nothing Then
                blnResult = True
            ElseIf mstrSubscriptionResponse(0) IsNot Nothing AndAlso mstrSubscriptionResponse(0).Trim().Length > 0 AndAlso UCase(mstrSubscriptionResponse(0)) <> Constants.General.ALL AndAlso strExchange <> mstrSubscriptionResponse(0).Trim().ToUpper Then
                blnResult = True
            ElseIf mstrSubscriptionResponse(2) IsNot Nothing AndAlso mstrSubscriptionResponse(2).Trim().Length > 0 AndAlso pobjScript IsNot Nothing Then
                If pobjScript.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                    If pobjScript.Symbol.Trim().ToUpper <> mstrSubscriptionResponse(2).Trim().ToUpper Then
                        blnResult = True
                    End If
                ElseIf (pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE OrElse pobjScript.MarketId = Constants.General.MKT_EGR_VALUE) AndAlso pobjScript.Symbol.Trim().ToUpper <> mstrSubscriptionResponse(2).Trim().ToUpper Then
                    blnResult = True
                ElseIf pobjScript.Symbol.Trim().ToUpper <> mstrSubscriptionResponse(2).Trim().ToUpper Then
                    blnResult = True
                End If
            End If

            'check for blank sript name with wild card setting to All
            If mstrSubscriptionResponse(2) IsNot Nothing AndAlso mstrSubscriptionResponse(2).Trim().Length = 0 AndAlso pobjScript.Symbol.Trim().Length > 0 Then
                blnResult = True
            ElseIf mstrSubscriptionResponse(6) IsNot Nothing AndAlso mstrSubscriptionResponse(6).Trim().Length > 0 AndAlso UCase(mstrSubscriptionResponse(6)) <> Constants.General.ALL AndAlso strMarket.Trim().ToUpper <> mstrSubscriptionResponse(6).Trim().ToUpper Then
                blnResult = True
            ElseIf mstrSubscriptionResponse(8) IsNot Nothing AndAlso pobjScript IsNot Nothing AndAlso pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE AndAlso strExchange = Constants.General.EX_NSE AndAlso strSeries.Trim <> mstrSubscriptionResponse(8).Trim Then
                blnResult = True
            ElseIf pobjScript.MarketId > Constants.General.MKT_EQUITY_VALUE AndAlso Not pobjScript.MarketId = Constants.General.MKT_EGR_VALUE Then
                Dim objContract As ContractBase = CType(pobjScript, ContractBase)
                If Not objContract Is Nothing Then
                    If mstrSubscriptionResponse(3) IsNot Nothing AndAlso mstrSubscriptionResponse(3).Trim().Length > 0 AndAlso objContract.DisplayExpiryDate.Trim().ToUpper <> mstrSubscriptionResponse(3).Trim().ToUpper Then
                        blnResult = True
                    End If
                    If mstrSubscriptionResponse(5) IsNot Nothing AndAlso mstrSubscriptionResponse(5).Trim().Length > 0 AndAlso UCase(mstrSubscriptionResponse(5)) <> Constants.General.ALL AndAlso gobjUtilityEMS.GetSegmentString(CStr(UtilityEMS.GetSegmentIDBasedonInstrument(objContract.InstrumentName, Constants.General.FORMTOOL_BULK_VALUE_UPDATE, Constants.General.EMPTY_STRING))).ToString.Trim.ToUpper <> mstrSubscriptionResponse(5).Trim().ToUpper Then
                        blnResult = True
                    End If
                    If mstrSubscriptionResponse(4) IsNot Nothing AndAlso mstrSubscriptionResponse(4).Trim().Length > 0 AndAlso IsNumeric(mstrSubscriptionResponse(4)) Then
                        ' Strike is compared as text against a Decimal; VB converts between them
                        ' for the comparison, and a failed conversion lands in the Catch.
                        If objContract.DisplayStrikePrice.ToString.Trim.ToUpper <> CDec(mstrSubscriptionResponse(4).Trim().ToUpper) Then
                            blnResult = True
                        End If
                    End If
                    ' Only the first letter of the contract's option type is tested as the
                    ' filter's starting character.
                    If mstrSubscriptionResponse(7) IsNot Nothing AndAlso mstrSubscriptionResponse(7).Trim().Length > 0 AndAlso Not String.IsNullOrWhiteSpace(objContract.OptionType) AndAlso Not mstrSubscriptionResponse(7).Trim().StartsWith(objContract.OptionType.ToCharArray()(0)) Then
                        blnResult = True
                    End If
                End If
            End If
            Return blnResult
        Catch ex As Exception
            Logger.WriteLog(GetCustomResourceString("IN_RECORD_AGAINST_SEARCH") + ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies the back-office account prefix into the net-position control only when requested and
    ''' the prefix is non-blank.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix = True Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ListNetPositionOCXMW1.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' open scipt ledger and bill on double click 
    ''' </summary>
    Private Sub DoubleClickOnListView()

        ' DisplayBill must run first: it rebuilds mobjScripts, and the ledger window opens only
        ' when at least one script was resolved.
        If objOVL_GrdListNetPosition.GetItemCount() > 0 Then

            DisplayBill()
            If Not mobjScripts Is Nothing AndAlso mobjScripts.Count > 0 Then

                mobjSearchEventArgs = New Search.SearchEventArgs(mobjScripts, Nothing, Constants.General.EMPTY_STRING)
                mobjNewTemporaryMW = New NewTemporaryMW(GetCustomResourceString("FORM_TOOL_SCRIPTLEDGER"), mobjSearchEventArgs, GetCustomResourceString("APP_PATH"), False, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads exchange, market and token for every selected row through the key map, skips rows with
    ''' any blank part, and drops duplicate token-exchange-market keys. Each remaining row resolves
    ''' to a script via gobjUtilityScript and is added to mobjScripts.
    ''' </summary>
    Private Sub DisplayBill()
        Dim strExchange() As String
        Dim strMarket() As String
        Dim strToken() As String
        Dim strScriptExchange As String
        Dim strScriptMarket As String
        Dim strScriptToken As String
        Dim strListNP As New ArrayList()
        strExchange = objOVL_GrdListNetPosition.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, Constants.General.EMPTY_STRING), KeyMaps.FormColumnMap).ActualColumnName)
        strMarket = objOVL_GrdListNetPosition.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, Constants.General.EMPTY_STRING), KeyMaps.FormColumnMap).ActualColumnName)
        strToken = objOVL_GrdListNetPosition.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, Constants.General.EMPTY_STRING), KeyMaps.FormColumnMap).ActualColumnName)

        ' Reset before validation, so an early return leaves an empty collection and the caller
        ' opens nothing.
        mobjScripts = New ScriptCollection

        ' Only the first entry of each array is tested for Nothing; later entries are trimmed in
        ' the loop.
        If strExchange(0) Is Nothing OrElse strMarket(0) Is Nothing OrElse strToken(0) Is Nothing Then
            ShowMessage(Me, GetCustomResourceString("MSG_SEL_VALID_REC"), UserMessage, Text, MessageBoxIcon.Information)
            Return
        End If

        For i As Integer = 0 To strExchange.Length - 1
            If strExchange(i).Trim().Length > 0 AndAlso strMarket(i).Trim().Length > 0 AndAlso strToken(i).Trim().Length > 0 Then
                strScriptExchange = strExchange(i)
                strScriptMarket = strMarket(i)
                strScriptToken = strToken(i)
                Dim strTXT As String = strScriptToken & Constants.General.TKN_SPLITTER & strScriptExchange & Constants.General.TKN_SPLITTER & strScriptMarket
                If Not strListNP.Contains(strTXT) Then
                    strListNP.Add(strTXT)
                    Dim objTS As IScript
                    ' Token ranges override the row's market: above 50,000,000 up to 70,000,000
                    ' uses 200, above 70,000,000 uses 400, else the row's market. Example: token
                    ' 60000000 looks up market 200.
                    If CDbl(strScriptToken) > 50000000 AndAlso CDbl(strScriptToken) <= 70000000 Then
                        objTS = gobjUtilityScript.GetScript(CInt(strScriptExchange), CLng(strScriptToken), 200)
                    ElseIf CDbl(strScriptToken) > 70000000 Then
                        objTS = gobjUtilityScript.GetScript(CInt(strScriptExchange), CLng(strScriptToken), 400)
                    Else
                        objTS = gobjUtilityScript.GetScript(CInt(strScriptExchange), CLng(strScriptToken), CInt(strScriptMarket))
                    End If
                    If objTS IsNot Nothing Then
                        mobjScripts.Add(objTS)
                    End If
                End If
            End If
        Next
    End Sub


#End Region

#End Region

#Region "Protected Methods"
    ''' <summary>
    ''' BeginInvoke queues LoadNetPositions on the form's UI thread and returns without waiting;
    ''' only failures to queue are caught here.
    ''' </summary>
    Private Sub LoadListNetPositioms()
        Try
            Dim objHandle As New ListNetPositionsCallback(AddressOf LoadNetPositions)
            MyBase.BeginInvoke(objHandle)
        Catch ex As Exception
            Logger.WriteLog(GetCustomResourceString("IN_LOAD_LIST_NET_POSITIONS") + ex.Message)
        End Try
    End Sub

    Private Sub LoadNetPositions()
        ' Lists positions with all three flags True, empty filter strings and no object argument.
        ListNetPositions(True, True, True, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Nothing, Constants.General.EMPTY_STRING)
    End Sub

    ''' <summary>
    ''' When visible, the form is raised and activated and the activated flag set before the
    ''' overload runs with every filter empty. Form.Opacity accepts 0 to 1 and clamps larger values,
    ''' so 100 gives full opacity.
    ''' </summary>
    Public Sub OpenNetPosition(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        Me.DoubleBuffered = True
        If Me.Visible Then
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
            blnNetPositionActivated = True
        End If
        OpenNetPosition(Constants.General.EMPTY_STRING, "", "", "", Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING)
    End Sub
#End Region

End Class
