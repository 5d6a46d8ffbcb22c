' Adds searched scripts to a multi-leg market watch and builds the text messages that describe its
' rows. It also reads bid and ask prices for the selected row and adds the next-expiry contract of
' a selected leg. On the depth or sorted path, new scripts become MarketWatchToken records. These
' are saved through the controller and then formatted by LoadDataGrid, which uses
' Get61MessageFromLocal and FormatMW5LegStatus for each row. On the other path, the scripts go out
' through SendGenericMessage. SaveMarketWatchTokens persists edits, reloads tokens from the local
' database, and then rebuilds the field list and the row-wise token array, in that order.
Imports Utilities
Imports Infrastructure
Imports MiteVia

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Keyed by script Id; AddSearchedScripsFromFile checks it to refuse a script already in the
    ''' watch.
    ''' </summary>
    Dim mobjScriptList As System.Collections.Hashtable
    ''' <summary>
    ''' When True, additions take the token path, and the MaxRowCount limit no longer stops the add
    ''' loop.
    ''' </summary>
    Private mblnIsMWSorted As Boolean

    ''' <summary>
    ''' When above 1, ViewPrice_Click treats the selected cell key as "~"-joined parts, one per
    ''' column.
    ''' </summary>
    Private mintColumnCount As Integer

    'this will be helpful in adding scrips from the frmSearchContraxcts

    Private mobjMarketWatchTokens As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

    'TO STORE ALL MILTILEG DATA
    Private mMWTokensRowWise()() As ZALRORO.LocalMarketWatch.MarketWatchToken
    ''' <summary>
    ''' Rebuilt from scratch by each GenerateMWFieldList call that passes its guard.
    ''' </summary>
    Private mobjMarketWatchFields As ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
    ''' <summary>
    ''' When set, this supplies the MarketWatchField objects that GenerateMWFieldList refreshes from
    ''' the screen definition, looked up by index and screen field id.
    ''' </summary>
    Private mobjMarketWatchFieldsCustom As ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection

    Private mobjMarketWatchTokensIn As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
    Private mlngMarketWatchType As Long


    ''' <summary>
    ''' Adds scripts either to local tokens or through a generic message, depending on depth and
    ''' sort state. Before either, it raises OnScriptsAdded with one "Id,ExchangeId,MarketId" line
    ''' per accepted script.
    ''' </summary>
    Public Sub AddSearchedScripsFromFile(ByVal e As Search.ISearchEventArgs, Optional ByVal pobjContracts As ScriptCollection = Nothing, Optional pblnScripAddedFromAlert As Boolean = False)

        Dim pobjScripts As ScriptCollection
        Dim lngScripId = 0

        Dim arrayStaticFields As ArrayList
        Dim arrayFieldValues As ArrayList
        arrayStaticFields = New ArrayList
        arrayFieldValues = New ArrayList

        Dim strStatus As String
        Dim intCount As Integer
        Dim intRowNumber As Integer
        Dim blnAddedToFeedScriptHash As Boolean
        Dim i As Integer = 0
        Dim objRecord As RecordSplitter.RecordHelper
        Dim objNewTokens As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

        ' Contracts passed in take precedence; e is only read when pobjContracts is Nothing.
        If pobjContracts IsNot Nothing Then
            pobjScripts = pobjContracts
        Else
            pobjScripts = e.Script
        End If


        If pobjScripts.Count > 0 Then


            Dim strErrorDescription As String
            strErrorDescription = ""

            ' New rows start at 0 when depth or multi-leg is on. Otherwise they continue after the
            ' grid's highest row; a highest row of 7 gives 8 for the first new script.
            If (Util.IsDepthEnabled OrElse Util.IsMultiLegEnabled) Then
                intRowNumber = 0
            Else
                intRowNumber = mainWindow.GetMaxFoundRowNumber + 1
            End If

            Dim objMultiLegScripts As New System.Text.StringBuilder
            For Each mobjSearchedScript In pobjScripts

                If mobjSearchedScript IsNot Nothing Then

                    ' A duplicate returns from the whole method, so scripts accepted earlier in
                    ' this call are neither raised, saved nor sent.
                    If (mobjScriptList.ContainsKey(mobjSearchedScript.Id)) Then
                        MessageBox.Show($"{My.Resources.RES_MKT_WATCH_SCRIP_ALREADY_EXISTS}{Environment.NewLine}{mobjSearchedScript.Symbol},{[Global].Connection.ExchangeManamagerObj.GetExchangeString(CStr(mobjSearchedScript.ExchangeId))}{Environment.NewLine}{My.Resources.RES_MKT_WATCH_TRY_OTHER_DIFFERENT_SCRIP}", [Global].mobjResMgr.GetString("RES_APPLICATION_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    End If
                End If

                If Not mfrmSearchContracts Is Nothing Then
                    mfrmSearchContracts.gblnAlreadyAddedAdvSearch = False
                End If
                ' A script is taken if it came from an alert, which skips checkForMaxScrips, or if
                ' checkForMaxScrips returns False. Once i reaches MaxRowCount the loop ends unless
                ' the watch is sorted; with MaxRowCount 50, the 51st script ends it.
                If pblnScripAddedFromAlert OrElse checkForMaxScrips() = False Then
                    Dim intMaxRowCount = [Global].MaxRowCount
                    If i >= intMaxRowCount AndAlso mblnIsMWSorted = False Then Exit For
                    ' Each accepted script adds one line to the builder, ending in a line feed.
                    ' The whole builder is raised as a single string below.
                    objMultiLegScripts.Append(mobjSearchedScript.Id)
                    objMultiLegScripts.Append(COMMA_SEPARATOR)
                    objMultiLegScripts.Append(mobjSearchedScript.ExchangeId)
                    objMultiLegScripts.Append(COMMA_SEPARATOR)
                    objMultiLegScripts.Append(mobjSearchedScript.MarketId)
                    objMultiLegScripts.Append(vbLf)

                    If (Util.IsDepthEnabled() OrElse mblnIsMWSorted) Then
                        Dim objRecordTemp As New ZALRORO.LocalMarketWatch.MarketWatchToken
                        With objRecordTemp
                            ' mstrID must parse as an integer; Integer.Parse throws otherwise, and
                            ' nothing here catches it.
                            .MarketWatchId = Integer.Parse(mstrID)
                            .LegId = 0
                            .ExchangeId = mobjSearchedScript.ExchangeId
                            .SegmentId = mobjSearchedScript.MarketId
                            .Token = mobjSearchedScript.Id
                            .RowNumber = intRowNumber
                            .RowState = ZALRORO.LocalMarketWatch.MarketWatchToken.ROW_STATE_ADDED
                        End With
                        objNewTokens.Add(objRecordTemp)
                    Else
                        ' intCount advances only on this path, so it numbers scripts within the
                        ' message separately from intRowNumber.
                        arrayStaticFields.AddRange(GetNamesArray(intCount))
                        arrayFieldValues.AddRange(GetValueArray(0, False, intRowNumber))
                        intCount = intCount + 1
                    End If

                    ' These counters move only for accepted scripts; lngScripId later becomes the
                    ' MSGID value of the sent message.
                    intRowNumber = intRowNumber + 1
                    mintLegCount += 1
                    lngScripId += 1
                    i = i + 1
                End If
                ' Cleared on every pass, so after the loop the field holds Nothing.
                mobjSearchedScript = Nothing
            Next

            ' The event is raised only when at least one script was accepted.
            If objMultiLegScripts.ToString.Trim.Length > 0 Then
                RaiseEvent OnScriptsAdded(objMultiLegScripts.ToString)
            End If

            If Util.IsDepthEnabled() OrElse mblnIsMWSorted Then
                ' Tokens must be added and saved before LoadDataGrid reads the controller's
                ' row-wise tokens. The grid's item count is passed as the number of rows existing
                ' before the add, so only new rows are formatted.
                mobjMarketWatchController.MarketWatchTokens.Add(objNewTokens)
                mobjMarketWatchController.SaveMarketWatchTokens()
                strStatus = LoadDataGrid(mainWindow.dataGridViewInVM.Items.Count())
                ZALRORO.LocalMarketWatch.MarketWatchToken.AddTokens(LocalDbCollection, mobjMarketWatchTokens)
                If strErrorDescription.Trim() <> [String].Empty Then
                    MessageBox.Show(strErrorDescription, [Global].mobjResMgr.GetString("RES_APPLICATION_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' Trailer fields follow the per-script fields. MSGID carries the accepted count,
                ' for example "3" for three scripts; request id and response code go out empty.
                arrayStaticFields.Add(Constants.Field.FIELD_MSGID)
                arrayFieldValues.Add(CStr(lngScripId))
                arrayStaticFields.Add(Constants.Field.FIELD_MSGCODE)
                arrayFieldValues.Add(Constants.MessageIdentifiers.MESSAGE_OUT_MARKET_WATCH_TEXT)
                arrayStaticFields.Add(Constants.Field.FIELD_REQ_ID)
                arrayFieldValues.Add([String].Empty)
                arrayStaticFields.Add(Constants.Field.FIELD_RESPONSE_CODE)
                arrayFieldValues.Add([String].Empty)
                strStatus = [Global].Connection.SendGenericMessage(Constants.MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT, CType(arrayStaticFields.ToArray(GetType(String)), String()), CType(arrayFieldValues.ToArray(GetType(String)), String()), False, Nothing, False)

            End If

        End If
    End Sub


    Public Property MarketWatchType() As Long
        Get
            ' The value is only stored and returned here; no other logic runs.
            Return mlngMarketWatchType
        End Get
        Set(ByVal Value As Long)
            mlngMarketWatchType = Value
        End Set
    End Property


#Region "Retrieve latest price for Arbitrage Group"

    ''' <summary>
    ''' 'This function is used for returning the price to FrmArbitrageOrder
    ''' </summary>
    ''' <param name="pstrType"></param>
    ''' <param name="pstrLegId"></param>
    ''' <param name="pstrFindRowForKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetArbitragPrice(ByVal pstrType As String, ByVal pstrLegId As String, Optional ByVal pstrFindRowForKey As String = "") As String

        Try
            ' Only the first selected key is used. It is split on "^" and its first three parts
            ' go, in order, to the depth map.
            Dim strCurrentKey() As String = getCurrentKeys()
            If strCurrentKey.Length > 0 Then
                Dim stKey() As String = strCurrentKey(0).Split("^"c)
                ' Only the bid action code reads the bid price; any other pstrType reads the ask
                ' price.
                If pstrType = Constants.General.ACTION_CODE_BID Then
                    Return [Global].CStreamerDepthMap.GetBidPriceFromHash(stKey(0), stKey(1), stKey(2))
                Else
                    Return [Global].CStreamerDepthMap.GetAskPriceFromHash(stKey(0), stKey(1), stKey(2))
                End If
            Else
                'We don't want to show any prices before streaming and snapshot starts.
                Return String.Empty
            End If
        Catch ex As Exception
            ' A key with fewer than three parts throws here, so the method returns an empty
            ' string.
            Logger.WriteLog("Exception in GetArbitragePrice:" & ex.StackTrace & ex.Message)
        End Try
        Return String.Empty
    End Function
#End Region

#Region "Futures MW - Blank price column"
    ''' <summary>
    ''' Reloads the multi-leg watch for the current id. The LayoutUpdated handler is detached first
    ''' and is not reattached in this method; failures are only logged.
    ''' </summary>
    Private Sub FetchSubscription()
        Try
            RemoveHandler mainWindow.objMKtWatchVM.dataGrid.LayoutUpdated, AddressOf dataGrid_LayoutUpdated
            LoadMultiLegMW(CInt(mlngMarketWatchId))
        Catch ex As Exception
            Logger.WriteLog("Exception in Refresh: " & ex.StackTrace & ex.Message)
        End Try
    End Sub
#End Region

    Public Function GetPrice(ByVal pstrType As String, ByVal pstrExchangeString As String, Optional ByVal pstrKey As String = "") As String
        Try
            ' Nothing and empty exchange strings are treated alike. Only then is a price read, the
            ' same way as GetArbitragPrice. Every other path ends at the final empty-string
            ' return.
            If pstrExchangeString Is Nothing OrElse (pstrExchangeString IsNot Nothing AndAlso pstrExchangeString = String.Empty) Then
                Dim strCurrentKey() As String = getCurrentKeys()
                If strCurrentKey.Length > 0 Then
                    Dim stKey() As String = strCurrentKey(0).Split("^"c)
                    If pstrType = Constants.General.ACTION_CODE_BID Then
                        Return [Global].CStreamerDepthMap.GetBidPriceFromHash(stKey(0), stKey(1), stKey(2))
                    Else
                        Return [Global].CStreamerDepthMap.GetAskPriceFromHash(stKey(0), stKey(1), stKey(2))
                    End If
                End If
            Else
                Dim strView As String
                If pstrType = Constants.General.ACTION_CODE_BID Then
                    strView = pstrExchangeString & [Global].RES_BID_VIEWPRICE
                Else
                    strView = pstrExchangeString & [Global].RES_ASK_VIEWPRICE
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception in GetPrice:" & ex.StackTrace & ex.Message)
        End Try
        Return String.Empty
    End Function

#Region "Tokens"
    ''' <summary>
    ''' To Save MW Tokens
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveMarketWatchTokens() As Boolean
        ' The order matters: persist edits, reload the stored tokens, regenerate fields, then
        ' rebuild the row-wise array from the reloaded tokens.
        Dim blnResult As Boolean = False
        Try
            ' The EditTokens result is what the method returns. An exception in any later step
            ' still makes it return False, even after a successful edit.
            blnResult = ZALRORO.LocalMarketWatch.MarketWatchToken.EditTokens([Global].LocalDbCollection, mobjMarketWatchTokens)
            ' Reloading replaces the in-memory collection, so LoadTokens indexes rows by the row
            ' numbers as stored.
            mobjMarketWatchTokens = ZALRORO.LocalMarketWatch.MarketWatchToken.GetTokens([Global].LocalDbCollection, CInt(mlngMarketWatchId))
            GenerateMWFieldList()
            LoadTokens()
            Return blnResult
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds the contract of the next expiry for the selected scrip
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ViewPrice_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' A Nothing selection returns quietly; an empty key array fails at index 0 below and is
        ' only logged.
        If getCurrentKeys() Is Nothing Then Return
        Try
            Dim strSelectedCellKey As String = getCurrentKeys()(0)
            Dim strSymbol As String
            Dim objScript As Utilities.ContractBase
            ' The column index is the last character of SortMemberPath. For example, a path ending
            ' in "2" selects keys(2). A non-digit last character throws and is logged.
            If mintColumnCount > 1 Then
                Dim keys() As String = strSelectedCellKey.Split("~"c)
                Dim strSortMemberPath As String = Me.mainWindow.objMKtWatchVM.dataGrid.CurrentCell.Column.SortMemberPath.ToString
                strSelectedCellKey = keys(Convert.ToInt32(Convert.ToDecimal(strSortMemberPath.Chars(strSortMemberPath.Length - 1).ToString())))
            End If
            If strSelectedCellKey IsNot Nothing AndAlso strSelectedCellKey.Trim.Length > 0 Then
                Dim strExchange As String = GetExchangeIdFromSelectedLegKey(strSelectedCellKey)
                Dim strMarket As String = GetMarketIdFromSelectedLegKey(strSelectedCellKey)
                Dim strToken As String = GetTokenFromSelectedLegKey(strSelectedCellKey)
                'If market is equity no need to add expiry scrip
                If CInt(strMarket) = Constants.General.MKT_EQUITY_VALUE Then Return

                ' Scripts come from the FO contract manager when either flag is set, and from
                ' SQLite otherwise. DirectCast throws for a non-contract result, and the catch
                ' only logs it.
                If [Global].pblnIsFOEnabled OrElse [Global].pblnIsMCXSXEnabled Then
                    objScript = DirectCast([Global].FOContractManagerObject.GetScript(Integer.Parse(strExchange), Long.Parse(strToken), Integer.Parse(strMarket)), ContractBase)
                Else
                    objScript = DirectCast([Global].SQLITEConnection.GetScript(Integer.Parse(strExchange), Long.Parse(strToken), Integer.Parse(strMarket)), ContractBase)
                End If

                If objScript IsNot Nothing Then
                    Dim arrStrExpiryDates() As String
                    Dim strActNextExpiry As String
                    ' The last GetExpiryDates argument is True only for the EX_ZALVITRO_VALUE
                    ' exchange with the derivative market. "And" evaluates both comparisons.
                    If strExchange = Constants.General.EX_ZALVITRO_VALUE And strMarket = Constants.General.MKT_DERIVATIVE_VALUE Then
                        strSymbol = objScript.Symbol
                        If [Global].pblnIsFOEnabled OrElse [Global].pblnIsMCXSXEnabled Then
                            arrStrExpiryDates = [Global].FOContractManagerObject.GetExpiryDates(objScript.ExchangeId, objScript.MarketId, strSymbol, objScript.InstrumentName, False, True)
                        Else
                            arrStrExpiryDates = [Global].SQLITEConnection.GetExpiryDates(objScript.ExchangeId, objScript.MarketId, strSymbol, objScript.InstrumentName, False, True)
                        End If
                    Else
                        strSymbol = objScript.Symbol
                        If [Global].pblnIsFOEnabled OrElse [Global].pblnIsMCXSXEnabled Then
                            arrStrExpiryDates = [Global].FOContractManagerObject.GetExpiryDates(objScript.ExchangeId, objScript.MarketId, strSymbol, objScript.InstrumentName, False, False)
                        Else
                            arrStrExpiryDates = [Global].SQLITEConnection.GetExpiryDates(objScript.ExchangeId, objScript.MarketId, strSymbol, objScript.InstrumentName, False, False)
                        End If
                    End If

                    Dim strNextExpiry As String = String.Empty
                    ' The target month is the one after the displayed expiry, named in the current
                    ' culture. A January expiry gives February, matched below by its first three
                    ' letters, "Feb". A December expiry rolls over to January.
                    strActNextExpiry = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(DateAdd(DateInterval.Month, 1, DateTime.Parse(objScript.DisplayExpiryDate)).Month)
                    ' The first expiry string containing those letters wins. An empty or Nothing
                    ' expiry list returns with no message.
                    If arrStrExpiryDates IsNot Nothing AndAlso arrStrExpiryDates.Length > 0 Then
                        For i As Int32 = 0 To arrStrExpiryDates.Length - 1
                            If arrStrExpiryDates(i).ToString().Contains(strActNextExpiry.Substring(0, 3)) Then
                                strNextExpiry = arrStrExpiryDates(i).ToString()
                                Exit For
                            End If
                        Next
                    Else
                        Return
                    End If


                    ' The matched expiry is turned into its long form. Then a script with the same
                    ' symbol, instrument, strike and option type is looked up and added as a new
                    ' row.
                    If strNextExpiry <> String.Empty Then
                        Dim objScriptToAdd As New Utilities.ScriptCollection
                        Dim strLongExpiry As Long
                        Dim objScriptNext As Utilities.IScript
                        If [Global].pblnIsFOEnabled OrElse [Global].pblnIsMCXSXEnabled Then
                            strLongExpiry = [Global].FOContractManagerObject.GetLongExpiryDateForScript(objScript.ExchangeId, strNextExpiry, CStr(objScript.MarketId))
                            objScriptNext = [Global].FOContractManagerObject.GetScript(objScript.ExchangeId, objScript.MarketId, strSymbol, objScript.InstrumentName, CStr(strLongExpiry), CStr(objScript.StrikePrice), objScript.OptionType)
                            If objScriptNext IsNot Nothing Then
                                objScriptToAdd.Add(objScriptNext)
                            End If
                        Else
                            strLongExpiry = [Global].SQLITEConnection.GetLongExpiryDateForScript(objScript.ExchangeId, strNextExpiry, CStr(objScript.MarketId))
                            objScriptNext = [Global].SQLITEConnection.GetScript(objScript.ExchangeId, objScript.MarketId, strSymbol, objScript.InstrumentName, CStr(strLongExpiry), CStr(objScript.StrikePrice), objScript.OptionType)
                            If objScriptNext IsNot Nothing Then
                                objScriptToAdd.Add(objScriptNext)
                            End If
                        End If
                        ' objScriptToAdd is always created above, so only its Count decides
                        ' between adding and the message.
                        If objScriptToAdd IsNot Nothing AndAlso objScriptToAdd.Count > 0 Then
                            AddSearchedScrips(Nothing, objScriptToAdd, False)
                        Else
                            CommonDialog.MyMessage.Show(My.Resources.RES_MKTWATCH_CANNOT_ADD_SCRIPT, [Global].ApplicationTitle, Text, CommonDialog.CustomDialogIcons.Info)
                        End If
                    Else
                        CommonDialog.MyMessage.Show(My.Resources.RES_MKTWATCH_CANNOT_ADD_SCRIPT, [Global].ApplicationTitle, Text, CommonDialog.CustomDialogIcons.Info)
                    End If
                Else
                    CommonDialog.MyMessage.Show(My.Resources.RES_MKTWATCH_CANNOT_ADD_SCRIPT, [Global].ApplicationTitle, Text, CommonDialog.CustomDialogIcons.Info)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception in ViewPrice_Click: " & ex.Message)
        End Try
    End Sub

#End Region


#Region "Token Methods"


    ''' <summary>
    ''' Builds two sections for rows from countBeforeAdd onward. The first has one full field row
    ''' per token; the second has one leg-status row per token. Each section starts with an "MSGID"
    ''' header line. Any exception returns an empty string.
    ''' </summary>
    Private Function LoadDataGrid(ByVal countBeforeAdd As Integer) As String
        Dim intTokenCount As Integer
        Dim objMessagebuilder As New System.Text.StringBuilder
        Dim intRowCount As Integer
        Dim linCount As Integer

        Try
            Dim MWTokensRowWise()() As ZALRORO.LocalMarketWatch.MarketWatchToken = mobjMarketWatchController.MWTokensRowWise
            intRowCount = MWTokensRowWise.GetLength(0)
            ' With 5 rows after the add and countBeforeAdd 3, intTokenCount is 2.
            intTokenCount = mobjMarketWatchController.MWTokensRowWise.GetLength(0) - countBeforeAdd

            'added for making group based
            linCount = 1

            ' First header: "MSGID ", the new-row count, a delimiter, and the highest field
            ' position, followed by a line feed.
            objMessagebuilder.Append(Constants.Field.FIELD_MSGID & SPACE)
            objMessagebuilder.Append((intTokenCount * linCount))
            objMessagebuilder.Append(RESPONSE_DELIMITER)


            ' This is sized from ScreenFieldsHash but filled from ScreenFieldsArray, so both must
            ' hold the same number of fields. With no fields, indexArray(-1) throws and the catch
            ' returns an empty message.
            Dim indexArray(mobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer
            For count As Integer = 0 To mobjMarketWatchController.ScreenFieldsArray.Count - 1
                indexArray(count) = DirectCast(mobjMarketWatchController.ScreenFieldsArray(count), ZALRORO.LocalDb.Screen.ScreenField).Position
            Next
            ' After sorting, the last element is the highest Position; positions 57, 2 and 37 give
            ' 57.
            Array.Sort(indexArray)
            Dim intTotalFieldCount As Integer = indexArray(indexArray.Length - 1)

            objMessagebuilder.Append(intTotalFieldCount)
            objMessagebuilder.Append(vbLf)

            Dim r As Integer

            ' The bound is inclusive, but the guard skips r = intRowCount, so rows 3 and 4 are
            ' emitted in the example above. linCount is 1, so only leg slot 0 is read.
            For r = countBeforeAdd To intRowCount Step 1
                For x As Integer = 0 To linCount - 1 Step 1
                    If intRowCount > r Then
                        If MWTokensRowWise(r)(x) IsNot Nothing Then
                            objMessagebuilder.Append(Get61MessageFromLocal(mobjMarketWatchController, MWTokensRowWise(r)(x), False))
                            objMessagebuilder.Append(vbLf)
                        End If
                    End If
                Next
            Next


            'Start MW Streaming
            objMessagebuilder.Append(Constants.Field.FIELD_MSGID & SPACE)
            ' Second header: the same new-row count and 5 × linCount. After it comes one status
            ' line per new row.
            objMessagebuilder.Append(intTokenCount)
            objMessagebuilder.Append(RESPONSE_DELIMITER)
            objMessagebuilder.Append((5 * linCount))
            objMessagebuilder.Append(vbLf)

            For count As Integer = countBeforeAdd To intRowCount
                If intRowCount > count Then
                    For r = 0 To linCount - 1 Step 1
                        If MWTokensRowWise(count)(r) IsNot Nothing Then
                            objMessagebuilder.Append(FormatMW5LegStatus(MWTokensRowWise(count)(r)))
                            ' Each leg's status is followed by a delimiter before the row's line
                            ' feed.
                            If r <> linCount Then
                                objMessagebuilder.Append(RESPONSE_DELIMITER)
                            End If
                        End If
                    Next
                    objMessagebuilder.Append(vbLf)
                End If
            Next

        Catch ex As Exception
            Logger.WriteLog("Exception in LoadDataGrid: " & ex.StackTrace & ex.Message)
            ' The builder is cleared so the caller gets an empty string, not a partial message.
            objMessagebuilder.Length = 0
        End Try
        Return objMessagebuilder.ToString
    End Function
    ''' <summary>
    ''' Builds one delimited row of up to 78 values for a token. Positions are filled with type
    ''' defaults, then fixed header slots, then script details. Details are written only where the
    ''' screen's highest position reaches that slot.
    ''' </summary>
    Public Shared Function Get61MessageFromLocal(ByRef pobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController, ByRef pobjMWToken As ZALRORO.LocalMarketWatch.MarketWatchToken, Optional ByVal pblnAddBlankRow As Boolean = False) As String
        Dim strReturnString As String = [String].Empty
        Dim totalFieldCount As Integer
        ' Holds 78 slots, 0 to 77. Slots that are never assigned stay Nothing, and String.Join
        ' writes them as empty text.
        Dim arrValues(77) As String

        ' Sized and filled exactly as in LoadDataGrid, and it must stay consistent with it.
        Dim indexArray(pobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer

        Dim objScreenField As ZALRORO.LocalDb.Screen.ScreenField
        For count As Integer = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
            indexArray(count) = DirectCast(pobjMarketWatchController.ScreenFieldsArray(count), ZALRORO.LocalDb.Screen.ScreenField).Position
        Next

        Array.Sort(indexArray)
        totalFieldCount = indexArray(indexArray.Length - 1)
        Try
            ' A negative token forces a blank row even when the caller passed False: every listed
            ' position is set empty.
            If pobjMWToken.Token < 0 Then
                pblnAddBlankRow = True
            End If
            Dim objScript As IScript
            For count As Integer = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1 Step 1
                objScreenField = DirectCast(pobjMarketWatchController.ScreenFieldsArray(count), ZALRORO.LocalDb.Screen.ScreenField)
                If pblnAddBlankRow Then
                    arrValues(objScreenField.Position) = [String].Empty
                Else
                    ' Position 0 is skipped because slot 0 is set below. DataType 1 or 6 gives
                    ' empty, 2 gives "0", and 3 gives the default double; other types leave the
                    ' slot untouched.
                    If objScreenField.Position > 0 Then
                        If objScreenField.Position <= 77 Then
                            If objScreenField.DataType = 1 OrElse objScreenField.DataType = 6 Then
                                arrValues(objScreenField.Position) = [String].Empty
                            ElseIf objScreenField.DataType = 2 Then
                                arrValues(objScreenField.Position) = "0"
                            ElseIf objScreenField.DataType = 3 Then
                                arrValues(objScreenField.Position) = Constants.General.DEFAULT_DOUBLE_VALUE
                            End If
                        End If
                    End If
                End If
            Next

            ' The header slots are written after the defaults, so they override any field placed
            ' at positions 0 to 5.
            arrValues(0) = Constants.MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT
            arrValues(1) = [String].Empty
            arrValues(2) = CStr(pobjMWToken.ExchangeId)
            arrValues(3) = CStr(pobjMWToken.SegmentId)
            arrValues(4) = CStr(pobjMWToken.Token)
            arrValues(5) = CStr(pobjMWToken.Token)


            ' Details always come from SQLite here, unlike ViewPrice_Click. Each slot is filled
            ' only when totalFieldCount reaches its index; with a highest position of 45, slots 46
            ' and above stay as set earlier.
            objScript = [Global].SQLITEConnection.GetScript(pobjMWToken.ExchangeId, CType(pobjMWToken.Token, Long), pobjMWToken.SegmentId)
            If objScript IsNot Nothing Then
                If 37 <= totalFieldCount Then
                    ' Currency rows show the script Name in slot 37; all others show the Symbol.
                    If pobjMWToken.SegmentId = Constants.General.MKT_CURRENCY_VALUE Then
                        arrValues(37) = objScript.Name
                    Else
                        arrValues(37) = objScript.Symbol
                    End If
                End If
                If 48 <= totalFieldCount Then arrValues(48) = [Global].ExchangeManamagerObj.GetExchangeString(objScript.ExchangeId.ToString)
                If 49 <= totalFieldCount Then arrValues(49) = [Global].ExchangeManamagerObj.GetMarketString(CStr(objScript.MarketId))
                If 57 <= totalFieldCount Then
                    ' Markets numbered above MKT_EQUITY_VALUE key on Token, and others on Id.
                    ' Exchange and market ids follow, joined by ID_DELIMITER.
                    If objScript.MarketId > Constants.General.MKT_EQUITY_VALUE Then
                        'new tokens 
                        arrValues(57) = objScript.Token & SharedFunctions.ID_DELIMITER & objScript.ExchangeId & SharedFunctions.ID_DELIMITER & objScript.MarketId
                    Else
                        'we will be preserving the zalvitro scrip code
                        arrValues(57) = objScript.Id & SharedFunctions.ID_DELIMITER & objScript.ExchangeId & SharedFunctions.ID_DELIMITER & objScript.MarketId
                    End If

                End If

                ' The type comparison is exact, and only a contract reaches the ContractBase cast.
                If objScript.GetType Is GetType(Utilities.SecurityBase) Then
                    ' For an exact SecurityBase, this fills series in 38, group or empty in 44,
                    ' and name in 45.
                    Dim objEQScript As Utilities.SecurityBase = CType(objScript, Utilities.SecurityBase)
                    If 38 <= totalFieldCount Then arrValues(38) = objEQScript.Series
                    If pobjMWToken.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                        If 44 <= totalFieldCount Then
                            Dim objZalScript As Utilities.ZALVITROSecurity = TryCast(objScript, Utilities.ZALVITROSecurity)
                            If objZalScript IsNot Nothing Then arrValues(44) = objZalScript.Group Else arrValues(44) = [String].Empty
                        End If
                    Else
                        If 44 <= totalFieldCount Then arrValues(44) = [String].Empty
                    End If
                    If 45 <= totalFieldCount Then arrValues(45) = objEQScript.Name

                ElseIf objScript.GetType Is GetType(Utilities.ZALVITROSecurity) Then
                    Dim objEQScript As Utilities.ZALVITROSecurity = CType(objScript, Utilities.ZALVITROSecurity)
                    If 46 <= totalFieldCount Then arrValues(46) = CStr(objEQScript.BoardLotQuantity)
                ElseIf objScript.GetType Is GetType(Utilities.NSESecurity) Then
                    Dim objNSESecurity As Utilities.NSESecurity = CType(objScript, Utilities.NSESecurity)
                    If 46 <= totalFieldCount Then arrValues(46) = CStr(objNSESecurity.BoardLotQuantity)
                ElseIf TypeOf objScript Is Utilities.ContractBase Then
                    Dim objContract As Utilities.ContractBase = CType(objScript, Utilities.ContractBase)
                    If 39 <= totalFieldCount Then arrValues(39) = objContract.InstrumentName
                    If 40 <= totalFieldCount Then arrValues(40) = CStr(objContract.ExpiryDate)
                    If 41 <= totalFieldCount Then arrValues(41) = CStr(objContract.DisplayStrikePrice)
                    If 42 <= totalFieldCount Then arrValues(42) = objContract.OptionType
                    If 46 <= totalFieldCount Then arrValues(46) = CStr(objContract.BoardLotQuantity)
                    If 53 <= totalFieldCount Then arrValues(53) = objContract.DisplayExpiryDate
                    If 51 <= totalFieldCount Then arrValues(51) = objContract.PQFactor
                    If 52 <= totalFieldCount Then arrValues(52) = objContract.TradingUnit
                End If
            End If

            ' On an exception, the message is logged without detail and an empty string is
            ' returned.
            strReturnString = String.Join(RESPONSE_DELIMITER, arrValues)
        Catch ex As Exception
            Logger.WriteLog("Exception in Get61MessageFromLocal:")
        End Try
        Return strReturnString
    End Function


    ''' <summary>
    ''' Formats one leg's status as six delimited fields: Id, exchange, segment, token, row state,
    ''' and an empty last field. The caller adds a further delimiter after it.
    ''' </summary>
    Private Shared Function FormatMW5LegStatus(ByRef pobjMWTokenLeg As ZALRORO.LocalMarketWatch.MarketWatchToken) As String
        Dim strReturnString As String = String.Empty
        Dim arrValues(5) As String
        Try
            For count As Integer = 0 To arrValues.Length - 1 Step 1
                arrValues(count) = [String].Empty
            Next

            arrValues(0) = CStr(pobjMWTokenLeg.Id)
            arrValues(1) = CStr(pobjMWTokenLeg.ExchangeId)
            arrValues(2) = CStr(pobjMWTokenLeg.SegmentId)
            arrValues(3) = CStr(pobjMWTokenLeg.Token)
            arrValues(4) = CStr(pobjMWTokenLeg.RowState)
            arrValues(5) = [String].Empty 'It will have userdata in future

            strReturnString = String.Join(RESPONSE_DELIMITER, arrValues)
        Catch ex As Exception
            Logger.WriteLog("Exception in FormatMW5LegStatus: " & ex.Message)
        End Try
        Return strReturnString
    End Function

#End Region  'Token Methods




#Region "GenerateMWFieldList"

    ''' <summary>
    ''' Rebuilds mobjMarketWatchFields from the screen fields whose ExchangeId is 0. When custom
    ''' fields exist, each matching custom entry is refreshed from the screen definition. If the
    ''' screen field array or mobjMarketWatch is Nothing, the previous collection is kept.
    ''' </summary>
    Public Sub GenerateMWFieldList()

        If mobjScreen.ScreenFieldsArray Is Nothing = False AndAlso Not mobjMarketWatch Is Nothing Then

            mobjMarketWatchFields = New ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection

            ' A single pass with iIndex 0, used as the first lookup key into the custom
            ' collection.
            For iIndex As Int16 = 0 To 0 Step 1

                For Each objScreenField As LocalDb.Screen.ScreenField In mobjScreen.ScreenFieldsArray

                    If Not objScreenField Is Nothing AndAlso objScreenField.ExchangeId = 0 Then

                        Dim objMarketWatchField As ZALRORO.LocalMarketWatch.MarketWatchField = Nothing
                        If Not mobjMarketWatchFieldsCustom Is Nothing Then ''use customized array
                            objMarketWatchField = mobjMarketWatchFieldsCustom.MarketWatchField(iIndex, objScreenField.SFId)
                            If Not objMarketWatchField Is Nothing Then
                                ' A matched custom entry is marked selected and takes its name,
                                ' display name, format, flags, exchange and watch type from the
                                ' screen field.
                                objMarketWatchField.Selected = True
                                objMarketWatchField.Removeable = objScreenField.IsRemovable()
                                objMarketWatchField.Name = objScreenField.Name
                                objMarketWatchField.DisplayName = objScreenField.DisplayName
                                objMarketWatchField.FormatInfo = objScreenField.FormatInfo
                                objMarketWatchField.DefaultField = objScreenField.IsDefault()
                                objMarketWatchField.ExchangeId = objScreenField.ExchangeId
                                objMarketWatchField.MarketWatchType = objScreenField.MarketWatchType
                            End If
                        End If

                        ' Added whether or not an entry was found, so an entry is Nothing when
                        ' there is no custom collection or no match.
                        mobjMarketWatchFields.Add(objMarketWatchField)
                    End If
                Next

            Next

        End If

    End Sub

#End Region


#Region "LoadTokens"
    ''' <summary>
    ''' Rebuilds mMWTokensRowWise with one row per token and a single leg slot per row, placing each
    ''' token by RowNumber and LegId.
    ''' </summary>
    Private Sub LoadTokens()
        If mobjMarketWatchTokens IsNot Nothing AndAlso mainWindow IsNot Nothing Then
            Dim intLegCount As Integer
            intLegCount = CInt(mobjMarketWatchTokens.Count / 1)
            Try
                ' With zero tokens, the array is not resized and keeps its previous contents.
                If intLegCount > 0 Then
                    ' With 4 tokens, this gives rows 0 to 3.
                    ReDim mMWTokensRowWise(intLegCount - 1)
                End If
                For rc As Integer = 0 To intLegCount - 1 Step 1
                    mMWTokensRowWise(rc) = New ZALRORO.LocalMarketWatch.MarketWatchToken(0) {}
                Next
                For Each objMWTokens As ZALRORO.LocalMarketWatch.MarketWatchToken In mobjMarketWatchTokens
                    ' RowNumber must lie between 0 and count − 1, and LegId must be 0. Otherwise
                    ' the exception is swallowed and tokens later in the collection are left
                    ' unplaced.
                    mMWTokensRowWise(objMWTokens.RowNumber)(objMWTokens.LegId) = objMWTokens
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region

End Class
