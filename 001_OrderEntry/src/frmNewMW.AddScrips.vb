' Adds scrips to a multi-leg market watch form from three sources: a user-chosen text file, a
' search result, or the next-month contract of the selected row. Every path builds a
' ScriptCollection and passes it to AddSearchedScrips. That method either stores MarketWatchToken
' rows through mobjTempMarketWatchController (local or temporary watch) or posts paired name/value
' arrays to the server. It then raises OnScriptsAdded and splits the resulting record string into
' single-row messages for AddRowToMW. For local watches, GetAddedTokensForLocal builds that record
' string itself, using Get61MessageFromLocal for each row's field values and GetTokenInfo for each
' row's token description. SaveMarketWatchTokens rebuilds the form's token and field state from
' the local store, calling GenerateMWFieldList and then FillRowWiseTokens.
Imports System.ComponentModel
Imports GUI.m_Form
Imports System.IO
Imports CommonFrontEnd.Controls.Commands
Imports RecordSplitter
Imports Utilities
Imports Constants
Imports System.Globalization
Imports System.Text
Imports CommonFrontEnd.Controls.Others
Imports Authenticate
Imports CommonFrontEnd.BusinessLogic
Imports ZALRORO.LocalDb
Imports KeyMaps
Imports Search
Imports System.Web
Imports CommonFrontEnd.Common
Imports Infrastructure
Imports CommonFrontEnd.Controls
Imports CommonDialog

Partial Public Class frmNewMW
    Inherits GUI.cmpForm

#Region "Declaration"

    ''' <summary>
    ''' Search form whose gblnAlreadyAddedAdvSearch flag AddSearchedScrips resets for every scrip it
    ''' processes; it may be Nothing, in which case the reset is skipped.
    ''' </summary>
    Private mobjSearchedScriptSearchForm As Search.frmSearchContracts
    ''' <summary>
    ''' Raised at most once per AddSearchedScrips call, carrying "Id^ExchangeId^MarketId~" entries
    ''' for the scrips taken in that call; because the event is Shared, handlers receive additions
    ''' from every instance of the form.
    ''' </summary>
    Public Shared Event OnScriptsAdded As OnScriptsAddedEventHandler

    ''' <summary>
    ''' Used only by mntAddScripsFromFile_Click, which forces single selection and presets the
    ''' default file name before each showing.
    ''' </summary>
    Friend WithEvents opfOpenScripFile As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Tokens of the current market watch as last re-read by SaveMarketWatchTokens;
    ''' FillRowWiseTokens lays them out by row and leg.
    ''' </summary>
    Dim mobjMWTokens As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
    ''' <summary>
    ''' Screen definition whose ScreenFieldsArray drives GenerateMWFieldList; it must be set before
    ''' that method runs, because the method reads it without a Nothing check.
    ''' </summary>
    Dim mobjScreens As LocalDb.Screen
    ''' <summary>
    ''' Rebuilt from scratch on each GenerateMWFieldList call, with one entry per
    ''' exchange-independent screen field.
    ''' </summary>
    Dim mobjMWFields As ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
    ''' <summary>
    ''' Stored field settings looked up by watch index and SFId; GenerateMWFieldList updates the
    ''' matching objects in place rather than copying them.
    ''' </summary>
    Dim mobjMWActualFields As ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
    ''' <summary>
    ''' GenerateMWFieldList does nothing while this is Nothing.
    ''' </summary>
    Dim mobjMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch

    ''' <summary>
    ''' Handed to MarketWatchToken.AddTokens after a local-watch addition.
    ''' </summary>
    Dim mobjMWTokenCollection As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
#End Region

#Region ""

    'Added to add scrips from file
    Private Sub mntAddScripsFromFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each non-blank line is comma-split and resolved to a script in one of three layouts
        ' (eight, three or one field); lines that resolve are collected and added together only
        ' after the whole file has been read.
        Dim lstrScrip() As String = Nothing
        Dim lobjScrip As IScript = Nothing
        Dim lstrReader As StreamReader = Nothing
        Dim lobjScripCollection As New ScriptCollection
        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer
        Dim llngExpiryDate As Long

        ' The default name is reset on every click, so the dialog does not reopen on the
        ' previously chosen file.
        opfOpenScripFile.Multiselect = False
        opfOpenScripFile.FileName = "ScripsFile.txt"
        If opfOpenScripFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                lstrReader = New StreamReader(opfOpenScripFile.FileName)
                ' Peek returns -1 at end of stream, so the loop stops after the last line,
                ' including a final line without a newline.
                While (lstrReader.Peek() <> -1)
                    Dim lstrLine As String = lstrReader.ReadLine()
                    ' Blank or whitespace-only lines are skipped, so they neither add a scrip nor
                    ' abort the import.
                    If lstrLine IsNot Nothing AndAlso lstrLine.Trim().Length > 0 Then
                        ' The split has no quoting, so no field in the file may itself contain a
                        ' comma.
                        lstrScrip = lstrLine.Split(","c)
                        lobjScrip = Nothing
                        If Not lstrScrip Is Nothing Then
                            ' Eight fields: exchange text, market text, then fields 2 to 7, which
                            ' feed GetScript in the order 2, 4, expiry (from 5), strike (from 6),
                            ' 7, 3.
                            If lstrScrip.Length = 8 Then
                                lintExchangeId = gobjUtilityEMS.GetExchangeId(lstrScrip(0))
                                ' An exchange that resolves to an id of 0 or less leaves lobjScrip
                                ' Nothing, which ends the import at the check below.
                                If lintExchangeId > 0 Then
                                    lintMarketId = gobjUtilityEMS.GetMarketId(lstrScrip(1))
                                    ' The expiry text is converted to the long form GetScript
                                    ' expects, using the resolved exchange and the market id as a
                                    ' string.
                                    llngExpiryDate = gobjUtilityScript.GetLongExpiryDateForScript(lintExchangeId, _
                                     lstrScrip(5), CStr(lintMarketId))
                                    Dim lstrStrikePrice As String = UtilitiesHelper.UtilityScript.GetActualStrikePrice(lstrScrip(6), lintMarketId)

                                    ' A strike that resolves to blank is passed as "-1", so
                                    ' contracts without a strike can still be matched.
                                    If lstrStrikePrice.Trim().Length = 0 Then
                                        lstrStrikePrice = "-1"
                                    End If
                                    ' A ZALVITRO equity line with an empty field 3 is looked up by the
                                    ' ZALVITRO scrip code in field 2.
                                    If lintExchangeId = General.EX_ZALVITRO_VALUE AndAlso lintMarketId = General.MKT_EQUITY_VALUE AndAlso lstrScrip(3).Trim.Length = 0 Then
                                        ' The path taken depends on both ids and the blank field
                                        ' 3.
                                        lobjScrip = gobjBusinessLogic.ScriptDetails.GetSecurityWithZalvitroScripCode(lstrScrip(2))
                                    Else
                                        lobjScrip = gobjBusinessLogic.ScriptDetails.GetScript(lintExchangeId, lintMarketId, lstrScrip(2), _
                                            lstrScrip(4), llngExpiryDate.ToString(), lstrStrikePrice, lstrScrip(7), _
                                            lstrScrip(3))
                                    End If
                                End If
                            ElseIf lstrScrip.Length = 3 Then
                                ' Three fields are exchange, market and numeric token; a
                                ' non-numeric token makes CLng throw, and the outer Catch then
                                ' aborts the whole import.
                                lintExchangeId = gobjUtilityEMS.GetExchangeId(lstrScrip(0))
                                lintMarketId = gobjUtilityEMS.GetMarketId(lstrScrip(1))
                                ' The final False is passed unchanged to GetScriptByToken.
                                lobjScrip = gobjBusinessLogic.ScriptDetails.GetScriptByToken(lintExchangeId, CLng(lstrScrip(2)), lintMarketId, False)
                            ElseIf lstrScrip.Length = 1 Then
                                ' A single field is looked up as a ZALVITRO scrip code; any other
                                ' field count leaves lobjScrip Nothing.
                                lobjScrip = gobjBusinessLogic.ScriptDetails.GetSecurityWithZalvitroScripCode(lstrScrip(0))
                            End If

                            ' One unresolved line stops everything: Return skips the add step, so
                            ' scrips already collected from earlier lines are discarded as well.
                            If lobjScrip IsNot Nothing Then
                                lobjScripCollection.Add(lobjScrip)
                            Else
                                MyMessage.Show("Unable to add scrip.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                                Return
                            End If
                        End If
                    End If
                End While
            Catch ex As Exception
                ' Read or lookup failures are logged and shown with the same message as an
                ' unresolved line, and nothing from the file is added.
                Logger.WriteLog("Error in mntAddScripsFromFile_Click" & ex.Message)
                MyMessage.Show("Unable to add scrip.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Return
            Finally
                ' Runs on every exit from the Try, including both Return paths, so the file handle
                ' is always released.
                If lstrReader IsNot Nothing Then
                    lstrReader.Close()
                    lstrReader = Nothing
                End If
            End Try

            ' A separate Try keeps add failures apart from read failures, and this step is reached
            ' only when every line resolved; an empty or all-blank file yields an empty
            ' collection, which AddSearchedScrips ignores.
            Try

                ' Errors while adding the file's scrips are logged and reported.
                Me.AddSearchedScrips(Nothing, lobjScripCollection, False)
                lobjScripCollection.Clear()
                lobjScripCollection = Nothing

            Catch ex As Exception
                Logger.WriteLog("Error in mntAddScripsFromFile_Click" & ex.Message)
                MyMessage.Show("Unable to add scrip.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End Try


        End If

    End Sub

#End Region

#Region "AddScrips"

    ''' <summary>
    ''' Adds the Searched and Selected Scrips to the Market Watch
    ''' </summary>
    ''' <param name="e">The <see cref="ISearchEventArgs"/> containing the search event</param>
    ''' <remarks>The selected and searched Scrip object is added to the VM and to the database and is given a ROW NO.
    ''' If the same scrip already exists in the Database or VM then the selected scrip is not added to the Database
    ''' and VM and the error message is prompted to the user.</remarks>
    Public Sub AddSearchedScrips(ByVal e As Search.ISearchEventArgs, Optional ByVal pobjContracts As Utilities.ScriptCollection = Nothing, Optional ByVal pblnScripAddedFromAlert As Boolean = False)
        ' pobjContracts takes precedence; e.Script is read only when no collection is passed, so
        ' callers that pass a collection may pass Nothing for e.
        Dim lobjScripCollection As Utilities.ScriptCollection
        Dim lintRowNo As Integer
        Dim llngCount As Integer
        Dim lstrResult As String
        Dim larrFieldNames As New ArrayList
        Dim larrFieldValues As New ArrayList
        Dim lintTotalScrips As Integer = 0
        Dim lobjRecordHelper As RecordHelper
        Dim lobjLocalMWTokens As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
        Dim lobjMWToken As ZALRORO.LocalMarketWatch.MarketWatchToken
        ' pobjContracts takes precedence; e is read only when no collection is passed, so callers
        ' that pass a collection may pass Nothing for e.
        If Not pobjContracts Is Nothing Then
            lobjScripCollection = pobjContracts
        Else
            lobjScripCollection = e.Script
        End If
        ' An empty batch returns before any broadcast, save or server call.
        If lobjScripCollection.Count <= 0 Then
            Exit Sub
        End If

        Dim lstrSymbol As String = ""

        ' Local and temporary watches number new rows from 0, while server watches start numbering
        ' at MAX_MARKET_WATCH_TOKENS_PER_MW.
        If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
            lintRowNo = 0
        Else
            lintRowNo = MAX_MARKET_WATCH_TOKENS_PER_MW
        End If

        ' Collects the broadcast payload for OnScriptsAdded, one entry per accepted scrip.
        Dim lstrScripAddedForBroadCast As New System.Text.StringBuilder
        For lintCounter As Integer = 0 To lobjScripCollection.Count - 1

            ' mobjSearchedScript is form-level state, set for each item and cleared at the end of
            ' each iteration.
            mobjSearchedScript = lobjScripCollection.Item(lintCounter)

            ' A scrip whose Id is already in mHashScripCode aborts the whole batch; the broadcast
            ' and the save run only after the loop, so scrips accepted earlier in this batch are
            ' dropped too.
            If mobjSearchedScript IsNot Nothing AndAlso mHashScripCode.ContainsKey(mobjSearchedScript.Id) Then
                MessageBox.Show("Scrip " & mobjSearchedScript.Symbol & " for Exchange " & " " & gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId.ToString()) & " is already present in leg 1 ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            If mobjSearchedScriptSearchForm IsNot Nothing Then
                mobjSearchedScriptSearchForm.gblnAlreadyAddedAdvSearch = False
            End If

            ' Scrips coming from an alert skip checkForMaxScrips; any other scrip is taken only
            ' when that check returns False, and a rejected scrip is skipped while the loop
            ' continues.
            If pblnScripAddedFromAlert OrElse Not checkForMaxScrips() Then
                ' llngCount caps a single batch; for example, with a cap of 3 and five scrips, the
                ' fourth iteration exits the loop and only three are added.
                If Not llngCount < MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    'To Break the For loop on reaching the maximum number of Scripts
                    Exit For
                End If

                ' Each entry has the form Id^ExchangeId^MarketId~, the same key layout
                ' Get61MessageFromLocal writes into slot 57.
                lstrScripAddedForBroadCast.Append(mobjSearchedScript.Id)
                lstrScripAddedForBroadCast.Append("^")
                lstrScripAddedForBroadCast.Append(mobjSearchedScript.ExchangeId)
                lstrScripAddedForBroadCast.Append("^")
                lstrScripAddedForBroadCast.Append(mobjSearchedScript.MarketId)
                lstrScripAddedForBroadCast.Append("~")
                ' Local tokens are built with leg 0 and RowState Add, and are saved in one batch
                ' after the loop; CInt(mstrID) throws if the form id is not numeric.
                If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                    lobjMWToken = New ZALRORO.LocalMarketWatch.MarketWatchToken
                    lobjMWToken.MarketWatchId = CInt(mstrID)
                    lobjMWToken.LegId = 0
                    lobjMWToken.ExchangeId = mobjSearchedScript.ExchangeId
                    lobjMWToken.SegmentId = mobjSearchedScript.MarketId
                    lobjMWToken.Token = mobjSearchedScript.Id
                    lobjMWToken.RowNumber = lintRowNo
                    lobjMWToken.RowState = DBRowState.Add

                    lobjLocalMWTokens.Add(lobjMWToken)
                Else
                    ' Names are indexed by the scrip's position in the request and values carry
                    ' its row number; the two lists are paired by index, so they must grow
                    ' together.
                    larrFieldNames.AddRange(GetNamesArray(lintTotalScrips))
                    larrFieldValues.AddRange(GetValueArray(0, False, CStr(lintRowNo)))
                    lintTotalScrips += 1
                End If
                ' Row number, the form's highest-row counter and the batch count all advance once
                ' for each accepted scrip.
                lintRowNo += 1
                mintMaxRowEver += 1

                llngCount += 1
            End If

            'Scrip Added

            mobjSearchedScript = Nothing
        Next
        ' The event fires only when at least one scrip was accepted.
        If lstrScripAddedForBroadCast.ToString.Trim.Length > 0 Then
            RaiseEvent OnScriptsAdded(lstrScripAddedForBroadCast.ToString)
        End If

        If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
            ' The new tokens are appended to the controller before the save, so MWTokensRowWise
            ' includes them when GetAddedTokensForLocal reads it.
            mobjTempMarketWatchController.MarketWatchTokens.Add(lobjLocalMWTokens)
            mobjTempMarketWatchController.SaveMarketWatchTokens()

            ' The grid's current item count marks where the new rows begin; for example, with 4
            ' rows shown and 6 in the controller, the message covers rows 4 and 5.
            lstrResult = GetAddedTokensForLocal(mainWindow.dataGridViewInVM.Items.Count)
            ZALRORO.LocalMarketWatch.MarketWatchToken.AddTokens(gobjSQLLiteUserScreenFieldsCon, mobjMWTokenCollection)
            If lstrSymbol.Trim() <> "" Then
                MessageBox.Show(lstrSymbol, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' The server request ends with the accepted count, a MultiSelect flag and two empty
            ' name/value pairs, appended after all per-scrip pairs.
            larrFieldNames.Add("rowcount")
            larrFieldValues.Add(CStr(llngCount))

            larrFieldNames.Add("MultiSelect")
            larrFieldValues.Add("Y")

            larrFieldNames.Add("")
            larrFieldValues.Add("")

            larrFieldNames.Add("")
            larrFieldValues.Add("")


            ' The reply string is split into rows below, in the same layout GetAddedTokensForLocal
            ' builds for local watches.
            lstrResult = GetDataFromServer("/AddArbitrageMarketWatchTokens", larrFieldNames.ToArray(GetType(String)), larrFieldValues.ToArray(GetType(String)), False, Nothing, False, "")
        End If

        ' A search that reports ReceiveSelectedScript gets a close broadcast and a full reload
        ' instead of row-by-row insertion.
        If e IsNot Nothing AndAlso Not e.ReceiveScripFuncName Is Nothing AndAlso e.ReceiveScripFuncName = "ReceiveSelectedScript" Then
            SendCloseBroadcastMsg(-1)
            ReloadMarketWatchFromServer()
        Else
            ' Record 0 is a header: field 0 "0" means rows follow, and field 2 holds the row count
            ' n. Rows are lRecords(1..n), and each row's token record sits at the same row index
            ' plus n plus 1. For example, with n = 2, rows are at 1 and 2, the second header at 3,
            ' and token records at 4 and 5.
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
            If lobjRecordHelper.records(0)(0) = "0" Then
                Dim lintCount As Integer = lobjRecordHelper.records(0)(2)
                For lintRowCounter As Integer = 1 To lintCount
                    ' Each row and its token record are rewrapped as a one-row, two-section
                    ' message so that AddRowToMW handles one row at a time.
                    Me.AddRowToMW("0||1|48~" & lobjRecordHelper.lRecords(lintRowCounter) _
                                & "~0||1|5~" & lobjRecordHelper.lRecords(lintRowCounter + lobjRecordHelper.records(0)(2) + 1))


                Next
                ' The full reply is kept on the form in mobjRecordHelper only when the header
                ' reported rows.
                mobjRecordHelper = New RecordHelper(lstrResult)

            End If

        End If
    End Sub


#End Region
    ''' <summary>
    ''' Rebuilds the watch through LoadMultiLegMW for mlngMarketWatchId; failures are only logged,
    ''' so the grid keeps whatever it showed before.
    ''' </summary>
    Private Sub ReloadMarketWatchFromServer()
        Try
            LoadMultiLegMW(mlngMarketWatchId)
        Catch ex As Exception
            Logger.WriteLog("Error in ReloadMarketWatchFromServer:" & ex.StackTrace & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes mobjMWTokens with EditTokens, re-reads them for mlngMarketWatchId, then rebuilds the
    ''' field list and the row-wise layout. The order matters because FillRowWiseTokens reads the
    ''' re-read tokens. The EditTokens result is returned, and any exception returns False even when
    ''' the edit itself went through.
    ''' </summary>
    Public Function SaveMarketWatchTokens() As Boolean
        Dim lblnResult As Boolean = False

        Try
            lblnResult = ZALRORO.LocalMarketWatch.MarketWatchToken.EditTokens(gobjSQLLiteUserScreenFieldsCon, mobjMWTokens)

            mobjMWTokens = ZALRORO.LocalMarketWatch.MarketWatchToken.GetTokens(gobjSQLLiteUserScreenFieldsCon, mlngMarketWatchId)
            GenerateMWFieldList()
            FillRowWiseTokens()
        Catch ex As Exception
            Return False
        End Try
        Return lblnResult
    End Function

    'function to add the Next Month of Selected script
#Region "Add Next Month"

    ''' <summary>
    ''' Finds the first selected row's contract, picks from its expiry list the first entry naming
    ''' the following month, and adds the contract with the same symbol, instrument, strike and
    ''' option type at that expiry. Lookups use the SQL utility when either ZALRORO flag is set and
    ''' the plain utility otherwise.
    ''' </summary>
    Private Sub mntAddNextMonthScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strExID As String = Nothing
        Dim strMarketID As String = Nothing
        Dim lstrToken As String = Nothing
        Dim llongNextExpiryDate As Long
        Dim larrExpiryDate As String()
        Dim mStrNextMonthYear As String = Nothing
        Dim ObjScript As ContractBase

        ' Nothing means no row is selected; getCurrentKeys is called again below, and its first
        ' key is used.
        If getCurrentKeys() Is Nothing Then Return
        Try
            Dim lstrFirstKey As String = getCurrentKeys()(0)
            If (Not lstrFirstKey Is Nothing AndAlso lstrFirstKey.Trim.Length > 0) Then
                strExID = GetExchangeIdFromSelectedLegKey(lstrFirstKey)
                strMarketID = GetMarketIdFromSelectedLegKey(lstrFirstKey)
                lstrToken = GetTokenFromSelectedLegKey(lstrFirstKey)

                ' Equity rows have no expiry and are ignored without any message.
                If Not CInt(strMarketID) = General.MKT_EQUITY_VALUE Then

                    If (gblnZALROROSelf OrElse gblnZALROROAll) Then
                        ObjScript = gobjUtilitySQLScript.GetScript(Integer.Parse(strExID), Long.Parse(lstrToken), Integer.Parse(strMarketID))
                    Else
                        ObjScript = gobjUtilityScript.GetScript(Integer.Parse(strExID), Long.Parse(lstrToken), Integer.Parse(strMarketID))
                    End If

                    If (Not ObjScript Is Nothing) Then
                        Dim lstrSymbol As String

                        ' For ZALVITRO derivatives the last GetExpiryDates argument is True. Every
                        ' other exchange passes False.
                        If strExID = General.EX_ZALVITRO_VALUE And strMarketID = General.MKT_DERIVATIVE_VALUE Then
                            lstrSymbol = ObjScript.Symbol

                            If (gblnZALROROSelf OrElse gblnZALROROAll) Then
                                larrExpiryDate = gobjUtilitySQLScript.GetExpiryDates(ObjScript.ExchangeId, ObjScript.MarketId, lstrSymbol, ObjScript.InstrumentName, False, True)
                            Else
                                larrExpiryDate = gobjUtilityScript.GetExpiryDates(ObjScript.ExchangeId, ObjScript.MarketId, lstrSymbol, ObjScript.InstrumentName, False, True)
                            End If
                        Else
                            lstrSymbol = ObjScript.Symbol

                            If (gblnZALROROSelf OrElse gblnZALROROAll) Then
                                larrExpiryDate = gobjUtilitySQLScript.GetExpiryDates(ObjScript.ExchangeId, ObjScript.MarketId, lstrSymbol, ObjScript.InstrumentName, False, False)
                            Else
                                larrExpiryDate = gobjUtilityScript.GetExpiryDates(ObjScript.ExchangeId, ObjScript.MarketId, lstrSymbol, ObjScript.InstrumentName, False, False)
                            End If

                        End If

                        ' The month is taken from DisplayExpiryDate parsed in the current culture.
                        ' For example, a November expiry gives the name December and the prefix
                        ' "Dec"; a December expiry wraps to January. A value that does not parse
                        ' throws and is only logged.
                        Dim mStrNextMonthName As String = CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(DateAdd(DateInterval.Month, 1, DateTime.Parse(ObjScript.DisplayExpiryDate)).Month)
                        If Not larrExpiryDate Is Nothing AndAlso larrExpiryDate.Length > 0 Then
                            For count As Integer = 0 To larrExpiryDate.Length - 1
                                ' Matching is a plain substring test on the first three letters of
                                ' the localized month name, so the first listed expiry containing
                                ' them wins.
                                If larrExpiryDate(count).ToString.Contains(mStrNextMonthName.Substring(0, 3)) Then
                                    mStrNextMonthYear = larrExpiryDate(count).ToString
                                    Exit For
                                End If

                            Next

                            ' When no expiry matched, the value is still Nothing, and VB compares
                            ' Nothing as equal to "", so the not-found message is shown.
                            If (mStrNextMonthYear <> "") Then

                                Dim lobjScripCollection As New Utilities.ScriptCollection

                                If (gblnZALROROSelf OrElse gblnZALROROAll) Then
                                    ' The found expiry text is converted to the long form, then
                                    ' the contract is resolved with the original strike and option
                                    ' type, so an option is added only if that exact strike exists
                                    ' in the next month.
                                    llongNextExpiryDate = gobjUtilitySQLScript.GetLongExpiryDateForScript(ObjScript.ExchangeId, mStrNextMonthYear, CStr(ObjScript.MarketId))
                                    Dim ObjScriptFound As Utilities.IScript = gobjUtilitySQLScript.GetScript(ObjScript.ExchangeId, ObjScript.MarketId, lstrSymbol, ObjScript.InstrumentName, CStr(llongNextExpiryDate), CStr(ObjScript.StrikePrice), ObjScript.OptionType)
                                    If ObjScriptFound IsNot Nothing Then
                                        lobjScripCollection.Add(ObjScriptFound)
                                    End If
                                Else
                                    llongNextExpiryDate = gobjUtilityScript.GetLongExpiryDateForScript(ObjScript.ExchangeId, mStrNextMonthYear, CStr(ObjScript.MarketId))
                                    Dim ObjScriptFound As Utilities.IScript = gobjUtilityScript.GetScript(ObjScript.ExchangeId, ObjScript.MarketId, lstrSymbol, ObjScript.InstrumentName, CStr(llongNextExpiryDate), CStr(ObjScript.StrikePrice), ObjScript.OptionType)
                                    If ObjScriptFound IsNot Nothing Then
                                        lobjScripCollection.Add(ObjScriptFound)
                                    End If

                                End If

                                If (Not lobjScripCollection Is Nothing AndAlso lobjScripCollection.Count > 0) Then
                                    ' The next-month contract goes through the same duplicate
                                    ' check and limits as any other addition.
                                    AddSearchedScrips(Nothing, lobjScripCollection, False)
                                Else
                                    MyMessage.Show("No Contract Found For Next Month.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                                End If

                            Else
                                MyMessage.Show("No Contract Found For Next Month.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                            End If
                        End If

                    Else
                        MyMessage.Show("No Contract Found For This Script...", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors here are only logged; the user sees no message.
            Logger.WriteLog("Error In AddNextMonthScript : " & ex.Message)
        End Try

    End Sub
#End Region


#Region "Sending Messages"

    ''' <summary>
    ''' Gets the copied or added tokens messages.
    ''' </summary>
    ''' <param name="pintRowNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetAddedTokensForLocal(ByVal pintRowNo As Integer) As String
        ' Builds a two-section record string for the rows from pintRowNo onward. The first section
        ' is a header "0||rows|last position~" followed by one field-value row per token. The
        ' second is a header "0||rows|5~" followed by one token-info row per token.
        ' AddSearchedScrips splits this string by position.
        Dim llngRowCount As Integer
        Dim lintFieldsCount As Integer
        Dim lstrMessage As New StringBuilder
        Dim larrFieldPositions() As Integer
        Dim lintRowCount As Integer
        Dim lobjAllMWToken()() As ZALRORO.LocalMarketWatch.MarketWatchToken = Nothing

        Try
            lobjAllMWToken = mobjTempMarketWatchController.MWTokensRowWise
            lintRowCount = lobjAllMWToken.GetLength(0)
            ' New-row count is total rows minus the starting row; for example, 6 rows from row 4
            ' gives 2.
            llngRowCount = mobjTempMarketWatchController.MWTokensRowWise.GetLength(0) - pintRowNo
            ' One leg per row, so every count below equals the row count.
            lintFieldsCount = 1
            lstrMessage.Append("0||")
            lstrMessage.Append(llngRowCount * lintFieldsCount)
            lstrMessage.Append("|")

            'Position should be the last position of fields according to Field Order
            ReDim larrFieldPositions(mobjTempMarketWatchController.ScreenFieldsHash.Count - 1)
            ' The array is sized from ScreenFieldsHash but filled from ScreenFieldsArray, so both
            ' must hold the same number of fields; after sorting, the last element is the highest
            ' configured position.
            For lintCounter As Integer = 0 To mobjTempMarketWatchController.ScreenFieldsArray.Count - 1
                larrFieldPositions(lintCounter) = CType(mobjTempMarketWatchController.ScreenFieldsArray(lintCounter), ZALRORO.LocalDb.Screen.ScreenField).Position
            Next
            Array.Sort(larrFieldPositions)
            Dim lintArrayLastIndex As Integer = larrFieldPositions(larrFieldPositions.Length - 1)
            lstrMessage.Append(lintArrayLastIndex)
            lstrMessage.Append("~")

            ' The loop runs one past the last row and the guard skips that index; empty leg slots
            ' write nothing.
            For lintRowCounter As Integer = pintRowNo To lintRowCount
                For lintFieldCounter As Integer = 0 To lintFieldsCount - 1
                    If lintRowCount > lintRowCounter Then
                        If Not lobjAllMWToken(lintRowCounter)(lintFieldCounter) Is Nothing Then
                            lstrMessage.Append(Get61MessageFromLocal(mobjTempMarketWatchController, lobjAllMWToken(lintRowCounter)(lintFieldCounter), False))
                            lstrMessage.Append("~")
                        End If
                    End If

                Next
            Next
            lstrMessage.Append("0||")
            lstrMessage.Append(llngRowCount)
            lstrMessage.Append("|")
            lstrMessage.Append(5 * lintFieldsCount)
            lstrMessage.Append("~")
            ' With one field per row, the counter never equals lintFieldsCount, so each token-info
            ' entry is followed by "|" before the row's "~".
            For lintRowCounter As Integer = pintRowNo To lintRowCount
                If lintRowCount > lintRowCounter Then
                    For lintFieldCounter As Integer = 0 To lintFieldsCount - 1
                        If Not lobjAllMWToken(lintRowCounter)(lintFieldCounter) Is Nothing Then
                            lstrMessage.Append(GetTokenInfo(lobjAllMWToken(lintRowCounter)(lintFieldCounter)))
                            If lintFieldCounter <> lintFieldsCount Then
                                lstrMessage.Append("|")
                            End If
                        End If
                    Next
                    lstrMessage.Append("~")
                End If
            Next
        Catch ex As Exception
        End Try
        ' Exceptions are swallowed, so a failure returns whatever was built up to that point.
        Return lstrMessage.ToString()
    End Function

    ''' <summary>
    ''' Returns a 78-slot "|"-joined row (indices 0 to 77). Slots 0 to 5 identify the token, screen
    ''' fields get type defaults or blanks, and descriptive slots are filled from the script only up
    ''' to the highest configured field position.
    ''' </summary>
    Public Shared Function Get61MessageFromLocal(ByRef pobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController, ByRef pobjMWToken As ZALRORO.LocalMarketWatch.MarketWatchToken, Optional ByVal pblnAddBlankRow As Boolean = False) As String
        Dim lstrMessage As String = ""
        Dim lintArrayLastIndex As Integer
        Dim larrFieldValues As String()
        Dim larrFieldPositions(pobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer
        Dim lobjScrrenField As ZALRORO.LocalDb.Screen.ScreenField
        For lintCounter As Integer = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
            larrFieldPositions(lintCounter) = CType(pobjMarketWatchController.ScreenFieldsArray(lintCounter), ZALRORO.LocalDb.Screen.ScreenField).Position
        Next
        Array.Sort(larrFieldPositions)
        lintArrayLastIndex = larrFieldPositions(larrFieldPositions.Length - 1)
        ' ReDim with upper bound 77 gives 78 slots; any slot left unset is Nothing, which
        ' String.Join writes as empty.
        ReDim larrFieldValues(77)

        Try
            ' A negative token marks a blank row, even when the caller passed False.
            If pobjMWToken.Token < 0 Then
                pblnAddBlankRow = True
            End If
            For lintFieldCounter As Integer = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
                lobjScrrenField = pobjMarketWatchController.ScreenFieldsArray(lintFieldCounter)
                ' Blank rows clear every screen field position without a range check; otherwise
                ' only positions 1 to 77 get defaults: "" for ArrayList and DateTime, "0" for
                ' Integer, "0.00" for Decimal, and other types stay unset.
                If pblnAddBlankRow Then
                    larrFieldValues(lobjScrrenField.Position) = ""
                Else
                    If lobjScrrenField.Position > 0 AndAlso lobjScrrenField.Position <= 77 Then
                        If lobjScrrenField.DataType = DataTypes.ArrayList OrElse lobjScrrenField.DataType = DataTypes.DateTime Then
                            larrFieldValues(lobjScrrenField.Position) = ""
                        ElseIf lobjScrrenField.DataType = DataTypes.Integer Then
                            larrFieldValues(lobjScrrenField.Position) = "0"
                        ElseIf lobjScrrenField.DataType = DataTypes.Decimal Then
                            larrFieldValues(lobjScrrenField.Position) = "0.00"
                        End If
                    End If
                End If

            Next

            ' Slots 0 to 5 are always written, after the defaults, and the token appears in both
            ' slot 4 and slot 5.
            larrFieldValues(0) = MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT
            larrFieldValues(1) = ""
            larrFieldValues(2) = pobjMWToken.ExchangeId
            larrFieldValues(3) = pobjMWToken.SegmentId
            larrFieldValues(4) = pobjMWToken.Token
            larrFieldValues(5) = pobjMWToken.Token

            ' This lookup always uses gobjUtilityScript, whatever the ZALRORO flags; a missing
            ' script leaves only the defaults and slots 0 to 5.
            Dim lobjScript As Utilities.IScript = gobjUtilityScript.GetScript(pobjMWToken.ExchangeId, pobjMWToken.Token, pobjMWToken.SegmentId)

            If Not lobjScript Is Nothing Then
                ' Each descriptive slot is written only when its index is not past the highest
                ' configured position; for example, with a highest position of 45, slots 46 and
                ' above keep their defaults.
                If Not 37 > lintArrayLastIndex Then
                    ' Currency rows show the script Name in slot 37; every other market shows the
                    ' Symbol.
                    If pobjMWToken.SegmentId = General.MKT_CURRENCY_VALUE Then
                        larrFieldValues(37) = lobjScript.Name
                    Else
                        larrFieldValues(37) = lobjScript.Symbol
                    End If
                End If

                If Not 48 > lintArrayLastIndex Then
                    larrFieldValues(48) = gobjUtilityEMS.GetExchangeString(lobjScript.ExchangeId.ToString())
                End If

                If Not 49 > lintArrayLastIndex Then
                    larrFieldValues(49) = gobjUtilityEMS.GetMarketString(lobjScript.MarketId)
                End If
                'For identifying script

                If Not 57 > lintArrayLastIndex Then
                    ' Markets numbered above equity are keyed by Token and the rest by Id, in the
                    ' same "key^exchange^market" form used for the OnScriptsAdded broadcast.
                    If lobjScript.MarketId > General.MKT_EQUITY_VALUE Then
                        larrFieldValues(57) = lobjScript.Token & "^" & lobjScript.ExchangeId & "^" & lobjScript.MarketId
                    Else
                        larrFieldValues(57) = lobjScript.Id & "^" & lobjScript.ExchangeId & "^" & lobjScript.MarketId
                    End If
                End If
                ' Securities fill series, group (for ZALVITRO only, through a cast to
                ' ZALVITROSecurity) and name; anything else is cast to ContractBase. A script of
                ' neither type throws, and the method returns "".
                If TypeOf lobjScript Is Utilities.SecurityBase Then
                    Dim lobjSecutiry As Utilities.SecurityBase = CType(lobjScript, Utilities.SecurityBase)
                    If Not 38 > lintArrayLastIndex Then
                        larrFieldValues(38) = lobjSecutiry.Series
                    End If

                    If pobjMWToken.ExchangeId = General.EX_ZALVITRO_VALUE Then
                        If Not 44 > lintArrayLastIndex Then
                            larrFieldValues(44) = CType(lobjSecutiry, ZALVITROSecurity).Group
                        End If
                    Else
                        If Not 44 > lintArrayLastIndex Then
                            larrFieldValues(44) = ""
                        End If
                    End If

                    If Not 45 > lintArrayLastIndex Then
                        larrFieldValues(45) = lobjSecutiry.Name
                    End If

                Else
                    Dim lobjContract As Utilities.ContractBase = CType(lobjScript, Utilities.ContractBase)
                    If Not 39 > lintArrayLastIndex Then
                        larrFieldValues(39) = lobjContract.InstrumentName
                    End If
                    If Not 40 > lintArrayLastIndex Then
                        larrFieldValues(40) = lobjContract.ExpiryDate
                    End If
                    If Not 41 > lintArrayLastIndex Then
                        larrFieldValues(41) = lobjContract.DisplayStrikePrice

                    End If
                    If Not 42 > lintArrayLastIndex Then
                        larrFieldValues(42) = lobjContract.OptionType

                    End If

                    If Not 46 > lintArrayLastIndex Then
                        larrFieldValues(46) = lobjContract.BoardLotQuantity
                    End If
                    If Not 53 > lintArrayLastIndex Then
                        larrFieldValues(53) = lobjContract.DisplayExpiryDate
                    End If
                    If Not 51 > lintArrayLastIndex Then
                        larrFieldValues(51) = lobjContract.PQFactor
                    End If
                    If Not 52 > lintArrayLastIndex Then
                        larrFieldValues(52) = lobjContract.TradingUnit
                    End If
                End If
            End If
            lstrMessage = String.Join("|", larrFieldValues)
        Catch ex As Exception
            Logger.WriteLog("Error in Get61MessageFromLocal ")
        End Try
        Return lstrMessage
    End Function

    ''' <summary>
    ''' Returns six "|"-joined slots: token Id, exchange, segment, token, row state and a trailing
    ''' empty slot; on error it returns "".
    ''' </summary>
    Private Shared Function GetTokenInfo(ByRef pobjMWToken As ZALRORO.LocalMarketWatch.MarketWatchToken) As String
        Dim lstrMessage As String = ""
        ' MW Token list field info
        Dim larrFieldValues As String()
        ReDim larrFieldValues(5)

        Try

            For lintFieldCounter As Integer = 0 To larrFieldValues.Length - 1
                larrFieldValues(lintFieldCounter) = ""
            Next

            larrFieldValues(0) = pobjMWToken.Id
            larrFieldValues(1) = pobjMWToken.ExchangeId
            larrFieldValues(2) = pobjMWToken.SegmentId
            larrFieldValues(3) = pobjMWToken.Token

            larrFieldValues(4) = pobjMWToken.RowState
            larrFieldValues(5) = ""

            lstrMessage = String.Join("|", larrFieldValues)
        Catch ex As Exception
            Logger.WriteLog("GetTokenInfo : " & ex.Message)
        End Try

        Return lstrMessage
    End Function

#End Region

#Region "Generate MW Fields from screen fields"
    ''' <summary>
    ''' Builds mobjMWFields with one entry per screen field whose ExchangeId is 0, refreshing the
    ''' matching stored field (watch index 0, same SFId) with the screen's metadata and marking it
    ''' selected. When no stored field matches, Nothing is still added, so positions line up with
    ''' the screen fields.
    ''' </summary>
    Public Sub GenerateMWFieldList()
        If Not Me.mobjScreens.ScreenFieldsArray Is Nothing AndAlso Not mobjMarketWatch Is Nothing Then
            Me.mobjMWFields = New ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
            Dim lobjMWField As ZALRORO.LocalMarketWatch.MarketWatchField
            ' Only watch index 0 is visited.
            For lintMarketWatchIndex As Integer = 0 To 0
                For Each lobjField As LocalDb.Screen.ScreenField In Me.mobjScreens.ScreenFieldsArray
                    If (Not lobjField Is Nothing AndAlso lobjField.ExchangeId = 0) Then
                        lobjMWField = Nothing
                        If Not Me.mobjMWActualFields Is Nothing Then
                            lobjMWField = Me.mobjMWActualFields.MarketWatchField(lintMarketWatchIndex, lobjField.SFId)
                            If Not lobjMWField Is Nothing Then
                                lobjMWField.Selected = True
                                lobjMWField.Removeable = lobjField.IsRemovable()
                                lobjMWField.Name = lobjField.Name
                                lobjMWField.DisplayName = lobjField.DisplayName
                                lobjMWField.FormatInfo = lobjField.FormatInfo
                                lobjMWField.DefaultField = lobjField.IsDefault()
                                lobjMWField.ExchangeId = lobjField.ExchangeId
                                lobjMWField.MarketWatchType = lobjField.MarketWatchType

                            End If
                        End If

                        Me.mobjMWFields.Add(lobjMWField)
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lays out mobjMWTokens as a jagged array with one row per token and one leg slot per row,
    ''' then places each token at RowNumber and LegId. For example, three tokens with rows 0 to 2
    ''' and leg 0 fill all three rows.
    ''' </summary>
    Private Sub FillRowWiseTokens()
        If Not Me.mobjMWTokens Is Nothing AndAlso Not Me.mainWindow Is Nothing Then
            ' The division yields a Double that is converted back to the Integer token count.
            Dim lintRowCount As Integer = Me.mobjMWTokens.Count / 1
            Try
                ' With no tokens, the array is not reallocated, so the previous layout stays in
                ' place.
                If lintRowCount > 0 Then
                    Me.mobjMWTokensRowWise = New ZALRORO.LocalMarketWatch.MarketWatchToken(lintRowCount - 1)() {}
                End If
                For lintCounter1 As Integer = 0 To lintRowCount - 1
                    Me.mobjMWTokensRowWise(lintCounter1) = New ZALRORO.LocalMarketWatch.MarketWatchToken(0) {}
                Next
                ' A RowNumber at or beyond the token count, or a LegId other than 0, throws; the
                ' empty Catch then leaves the remaining tokens unplaced.
                For Each lobjMWToken As ZALRORO.LocalMarketWatch.MarketWatchToken In Me.mobjMWTokens
                    Me.mobjMWTokensRowWise(lobjMWToken.RowNumber)(lobjMWToken.LegId) = lobjMWToken
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region


End Class
