' Adds contracts chosen in a search or option-chain view as rows of a multi-leg market watch grid,
' and builds the field-separated text that describes those rows. Each add method loops over a
' script collection and, for a single-leg watch, refuses scripts already listed. On one path it
' records MarketWatchToken objects in the local controller, saves them and reads them back through
' GetMessageDataString; on the other it collects field data and positions for SendMessage61.
' Either way the resulting text goes to the helper's AddRow. The fields mobjSearchedScript,
' mintMaxRow and marketWatchTokensList carry state between these methods, so each add call resets
' or advances them.
Imports Infrastructure.Interfaces
Imports Utilities
Imports Search
Imports System.Text
Imports MultiLegMW
Imports Infrastructure
Imports Constants
Imports UserConfiguration.clsConfig
Imports UserConfiguration
Imports CommonDialog
Imports Infrastructure.Utilities
Imports Constants.General
Imports Constants.MessageIdentifiers

Partial Public Class frmMultiLegMW_1
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Search form whose gblnAlreadyAddedAdvSearch flag AddSearchedScrips sets to report whether
    ''' the script it stopped on was a duplicate; left untouched when Nothing.
    ''' </summary>
    Private mTSearch As Search.frmSearchContracts

    ''' <summary>
    ''' Supplies the grid's leg count, the set of script keys already shown (MW_Datahash) and the
    ''' AddRow method that receives the finished row text.
    ''' </summary>
    Private mobjOptionMWHelper As MultiLegMW.MarketWatchHelper

    '**** Code to prevent duplicate scripts
    Private mblnFromSearchControl As Boolean
    ''' <summary>
    ''' Decremented before each blank row in AddRowToMarketWatch, so each blank row gets a token
    ''' lower than the last; once below zero, Get61MessageFromLocal treats that token as a blank
    ''' row.
    ''' </summary>
    Private mlngMaxRow As Long
    ''' <summary>
    ''' Next row number on the path that neither runs on the local database nor came from the search
    ''' control; both add methods advance it with their local row counter, so a later call continues
    ''' numbering where this one stopped.
    ''' </summary>
    Private mintMaxRow As Integer

    ''' <summary>
    ''' When set, both add methods show a cannot-add message and return before any state changes.
    ''' </summary>
    Private mblnPreventUpdation As Boolean
    ''' <summary>
    ''' Local market watch store: gives the watch Id, the token collection that
    ''' SaveMarketWatchTokens persists, the row-wise token array and the screen field layout used to
    ''' build row text.
    ''' </summary>
    Private mobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController
    ''' <summary>
    ''' Tokens of the current batch only; recreated at the start of each local-path add, filled by
    ''' the loop or by AddScriptToken, then handed to MarketWatchToken.AddTokens with the symbol
    ''' info server.
    ''' </summary>
    Private marketWatchTokensList As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection


    'TFS 3199 - code to handle AddScript in OptionChain view for each sibling to rebind scripts - cross MarketWatch handling

    'only in option chain multiple script in single click comes here
    Public Sub AddScriptsToOptionChain(ByVal e As ISearchEventArgs,
                                               Optional ByVal pobjContracts As Utilities.ScriptCollection = Nothing,
                                               Optional ByVal pblnScripAddedFromAlert As Boolean = False)
        Dim lobjScriptCollection As Utilities.ScriptCollection
        Dim nPosition As Integer
        If mblnPreventUpdation Then
            MessageBox.Show(My.Resources.CannotAddData, STR_CONSTANT_MARKET_WATCH, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        ' Filled in step for the remote path only; on the local path both lists stay empty.
        Dim larrData As New ArrayList
        Dim larrPosition As New ArrayList
        Dim lintRecIDCounter As Integer
        Dim lstrFieldData As String
        Dim lintCount As Integer

        Dim lintPosition As Integer

        ' Receives the same new tokens as marketWatchTokensList, but this collection is the one
        ' added to the controller and saved.
        Dim larrNewRowWatchTokens As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
        ' An explicit collection wins over the search event's scripts, so e may be Nothing only
        ' when pobjContracts is given.
        If pobjContracts IsNot Nothing Then
            lobjScriptCollection = pobjContracts
        Else
            lobjScriptCollection = e.Script
        End If

        ' An empty collection does nothing: no message, no save and no AddRow.
        If lobjScriptCollection.Count > 0 Then

            Dim lobjMarketWatchToken As ZALRORO.LocalMarketWatch.MarketWatchToken

            Dim lintMaxRow As Integer

            Dim lStrOut As String = ""

            ' The local path numbers rows from the grid's current MaxRow and builds token objects;
            ' the other path continues from mintMaxRow and builds message field arrays.
            If gblnOperatesOnLocalDB OrElse Me.mblnFromSearchControl Then

                marketWatchTokensList = New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
                lintMaxRow = GetGUI().MaxRow
            Else
                lintMaxRow = Me.mintMaxRow
            End If

            For lintCount = 0 To lobjScriptCollection.Count - 1

                mobjSearchedScript = lobjScriptCollection.Item(lintCount)

                ' For a single-leg watch, a script whose Id_ExchangeId_MarketId key is already in
                ' MW_Datahash is not added; the user is told and the existing row is selected
                ' instead. Multi-leg watches skip this check and the loop goes on.
                If (mobjOptionMWHelper.MaxLegs = 1 AndAlso mobjSearchedScript IsNot Nothing AndAlso Me.mobjOptionMWHelper.MW_Datahash.Contains(String.Concat(mobjSearchedScript.Id, STR_CONSTANT_UNDERSCORE, mobjSearchedScript.ExchangeId, STR_CONSTANT_UNDERSCORE, mobjSearchedScript.MarketId))) Then
                    MessageBox.Show(STR_CONSTANT_THE_SCRIPT & mobjSearchedScript.Symbol & STR_CONSTANT_ALREADY_ADDED_FROM & gobjExchangeToDisplayExchange.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) & STR_CONSTANT_EXCHANGE, MainApplication.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The grid key used to find the existing row is built from Token, ExchangeId
                    ' and MarketId.
                    nPosition = GetGUI().GetRowPositionOfKey(String.Concat(mobjSearchedScript.Token, STR_CONSTANT_UNDERSCORE, mobjSearchedScript.ExchangeId, STR_CONSTANT_UNDERSCORE, mobjSearchedScript.MarketId), 1)
                    GetGUI().OnItemClicked(nPosition, GetGUI().CurCol)
                Else
                    ' A script from an alert bypasses checkForMaxScrips; any other script is added
                    ' only while that check returns False.
                    If pblnScripAddedFromAlert OrElse Not checkForMaxScrips() Then

                        If gblnOperatesOnLocalDB OrElse Me.mblnFromSearchControl Then

                            lobjMarketWatchToken = New ZALRORO.LocalMarketWatch.MarketWatchToken
                            lobjMarketWatchToken.MarketWatchId = Me.mobjMarketWatchController.MarketWatch.Id
                            ' An option type containing the CE constant goes to leg 1 and any
                            ' other type to leg 0, so two contracts of different type can share
                            ' one row. CType throws if a script is not a ContractBase.
                            If CType(mobjSearchedScript, ContractBase).OptionType.Contains(STR_CONSTANT_CE) Then
                                lobjMarketWatchToken.LegId = 1
                            Else
                                lobjMarketWatchToken.LegId = 0
                            End If
                            lobjMarketWatchToken.ExchangeId = mobjSearchedScript.ExchangeId
                            lobjMarketWatchToken.SegmentId = mobjSearchedScript.MarketId
                            lobjMarketWatchToken.Token = mobjSearchedScript.Id
                            lobjMarketWatchToken.RowNumber = lintMaxRow

                            lobjMarketWatchToken.RowState = 1
                            larrNewRowWatchTokens.Add(lobjMarketWatchToken)
                            marketWatchTokensList.Add(lobjMarketWatchToken)
                        Else
                            ' lintPosition counts the scripts taken on this path and is passed to
                            ' GetScriptData; the positions come from GetFormatPositions for the
                            ' current row.
                            larrData.AddRange(GetScriptData(lintPosition))
                            larrPosition.AddRange(GetFormatPositions(0, False, lintMaxRow))
                            lintPosition += 1
                        End If

                        ' Rows advance only after an odd loop index, so scripts 0 and 1 share row
                        ' N, scripts 2 and 3 share row N+1, and a batch of 3 moves the counters by
                        ' 1. The parity is of the loop index, so a skipped script changes which
                        ' scripts pair up.
                        If lintCount Mod 2 <> 0 Then
                            lintMaxRow += 1
                            mintMaxRow += 1
                            lintRecIDCounter += 1
                        End If
                    End If

                End If
                ' Cleared at the end of every iteration, so after the loop the shared field is
                ' Nothing.
                mobjSearchedScript = Nothing

            Next

            ' Saving comes before GetMessageDataString because that method reads the controller's
            ' row-wise tokens, starting from the grid's MaxRow as read before AddRow adds
            ' anything.
            If gblnOperatesOnLocalDB OrElse Me.mblnFromSearchControl Then
                mobjMarketWatchController.MarketWatchTokens.Add(larrNewRowWatchTokens)
                mobjMarketWatchController.SaveMarketWatchTokens()

                lstrFieldData = GetMessageDataString(GetGUI().MaxRow)

                ' Only this batch's tokens are registered with the symbol info server.
                ZALRORO.LocalMarketWatch.MarketWatchToken.AddTokens(gclsSymbolInfoServer, marketWatchTokensList)
            Else
                ' Four trailer pairs follow the script data: the add-script command with the
                ' accepted row count as its position, a data marker, and two empty pairs; each Add
                ' to larrData is matched by one to larrPosition.
                larrData.Add(STR_CONSTANT_ADD_MARKET_WATCH_SCRIPT)
                larrPosition.Add(CStr(lintRecIDCounter))

                larrData.Add(STR_CONSTANT_LSTRDATA)
                larrPosition.Add(STR_CONSTANT_STRDATA)

                larrData.Add(STR_CONSTANT_EMPTY)
                larrPosition.Add(STR_CONSTANT_EMPTY)

                larrData.Add(STR_CONSTANT_EMPTY)
                larrPosition.Add(STR_CONSTANT_EMPTY)

                ' ToArray(GetType(String)) throws if any element is not a String, so everything
                ' added to either list must be text.
                lstrFieldData = SendMessage61(DEFAULT_61_ROW_INDICATOR,
                         larrData.ToArray(GetType(System.String)), larrPosition.ToArray(GetType(System.String)), False, Nothing, False, STR_CONSTANT_EMPTY)

            End If

            ''ADD ROW
            mobjOptionMWHelper.AddRow(lstrFieldData)

        End If

    End Sub

    ''' <summary>
    ''' Handles search results only when the event's Caller is a Form whose handle matches this
    ''' form's, so results for other open watch windows are ignored; a Caller that is not a Form
    ''' throws and is shown as an error.
    ''' </summary>
    Public Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)

        Try

            If e IsNot Nothing AndAlso e.Caller IsNot Nothing AndAlso CType(e.Caller, System.Windows.Forms.Form).Handle.GetHashCode.Equals(Me.Handle.GetHashCode) Then
                If e.Script IsNot Nothing Then
                    Me.AddSearchedScrips(e)
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, MainApplication.ApplicationName, Me.Text, CommonDialog.CustomDialogIcons.CriticalError)
        End Try
        ' Reached after success and after the Catch, which also resets the cursor before showing
        ' its message box.
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Same two-path add as AddScriptsToOptionChain, except every script gets leg 0 and its own
    ''' row, the loop stops at the first duplicate or at the instrument limit, and the keys of
    ''' accepted scripts are announced through OnScriptsAdded.
    ''' </summary>
    Public Sub AddSearchedScrips(ByVal e As ISearchEventArgs, Optional ByVal pobjContracts As Utilities.ScriptCollection = Nothing, Optional ByVal pblnScripAddedFromAlert As Boolean = False)
        Dim lobjScriptCollection As Utilities.ScriptCollection
        Dim nPosition As Integer
        If mblnPreventUpdation Then
            MessageBox.Show(My.Resources.CannotAddData, STR_CONSTANT_MARKET_WATCH, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        Dim larrData As New ArrayList
        Dim larrPosition As New ArrayList
        Dim lintRecIDCounter As Integer
        Dim lstrFieldData As String
        Dim lintCount As Integer

        Dim lintPosition As Integer

        ' Starts at the grid's current rows and grows with each accepted script. Example: MaxRow
        ' 98 and a limit of 100 let two scripts in and end the loop at the third.
        Dim lintRowCount As Integer = GetGUI().MaxRow
        Dim larrNewRowWatchTokens As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

        If pobjContracts IsNot Nothing Then
            lobjScriptCollection = pobjContracts
        Else
            lobjScriptCollection = e.Script
        End If

        If lobjScriptCollection.Count > 0 Then

            Dim lobjMarketWatchToken As ZALRORO.LocalMarketWatch.MarketWatchToken

            Dim lintMaxRow As Integer

            Dim lStrOut As String = ""

            If gblnOperatesOnLocalDB OrElse Me.mblnFromSearchControl Then

                marketWatchTokensList = New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
                lintMaxRow = GetGUI().MaxRow
            Else
                lintMaxRow = Me.mintMaxRow
            End If

            ' Collects Id_ExchangeId_MarketId keys of accepted scripts, each followed by
            ' ROW_SEPARATOR_FOR_MSG61, for the OnScriptsAdded event.
            Dim sbTempScriptDataString As New StringBuilder
            For lintCount = 0 To lobjScriptCollection.Count - 1

                mobjSearchedScript = lobjScriptCollection.Item(lintCount)

                If (mobjOptionMWHelper.MaxLegs = 1 AndAlso mobjSearchedScript IsNot Nothing AndAlso Me.mobjOptionMWHelper.MW_Datahash.Contains(String.Concat(mobjSearchedScript.Id, STR_CONSTANT_UNDERSCORE, mobjSearchedScript.ExchangeId, STR_CONSTANT_UNDERSCORE, mobjSearchedScript.MarketId))) Then
                    MessageBox.Show(STR_CONSTANT_THE_SCRIPT & mobjSearchedScript.Symbol & STR_CONSTANT_ALREADY_ADDED_FROM & gobjExchangeToDisplayExchange.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) & STR_CONSTANT_EXCHANGE, MainApplication.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    nPosition = GetGUI().GetRowPositionOfKey(String.Concat(mobjSearchedScript.Token, STR_CONSTANT_UNDERSCORE, mobjSearchedScript.ExchangeId, STR_CONSTANT_UNDERSCORE, mobjSearchedScript.MarketId), 1)
                    GetGUI().OnItemClicked(nPosition, GetGUI().CurCol)

                    If mTSearch IsNot Nothing Then
                        Me.mTSearch.gblnAlreadyAddedAdvSearch = True
                    End If
                    ' A duplicate ends the loop. Scripts already gathered earlier in this
                    ' batch are still saved, sent, announced and added to the grid.
                    Exit For
                Else
                    ' Reset for every non-duplicate script, so the flag reflects only the script
                    ' at which the loop ended.
                    If mTSearch IsNot Nothing Then
                        Me.mTSearch.gblnAlreadyAddedAdvSearch = False
                    End If
                    If pblnScripAddedFromAlert OrElse Not checkForMaxScrips() Then

                        ' Checked after the max-scrips test and before anything is recorded, so
                        ' the script that meets the limit is neither announced nor stored.
                        If lintRowCount >= gdblMaxWatchInstruments Then
                            Exit For
                        End If

                        sbTempScriptDataString.Append(mobjSearchedScript.Id)
                        sbTempScriptDataString.Append(STR_CONSTANT_UNDERSCORE)
                        sbTempScriptDataString.Append(mobjSearchedScript.ExchangeId)
                        sbTempScriptDataString.Append(STR_CONSTANT_UNDERSCORE)
                        sbTempScriptDataString.Append(mobjSearchedScript.MarketId)
                        sbTempScriptDataString.Append(ROW_SEPARATOR_FOR_MSG61)

                        If gblnOperatesOnLocalDB OrElse Me.mblnFromSearchControl Then

                            lobjMarketWatchToken = New ZALRORO.LocalMarketWatch.MarketWatchToken
                            lobjMarketWatchToken.MarketWatchId = Me.mobjMarketWatchController.MarketWatch.Id
                            ' Unlike the option-chain method, every script here goes on leg 0.
                            lobjMarketWatchToken.LegId = 0
                            lobjMarketWatchToken.ExchangeId = mobjSearchedScript.ExchangeId
                            lobjMarketWatchToken.SegmentId = mobjSearchedScript.MarketId
                            lobjMarketWatchToken.Token = mobjSearchedScript.Id
                            lobjMarketWatchToken.RowNumber = lintMaxRow
                            lobjMarketWatchToken.RowState = 1
                            larrNewRowWatchTokens.Add(lobjMarketWatchToken)
                            marketWatchTokensList.Add(lobjMarketWatchToken)
                        Else
                            larrData.AddRange(GetScriptData(lintPosition))
                            larrPosition.AddRange(GetFormatPositions(0, False, lintMaxRow))
                            lintPosition += 1
                        End If

                        ' Each accepted script moves all four counters by one, giving it a row of
                        ' its own.
                        lintMaxRow += 1

                        mintMaxRow += 1
                        lintRecIDCounter += 1
                        lintRowCount += 1
                    End If

                End If
                mobjSearchedScript = Nothing

            Next

            ' Raised only when some key text was collected, and before tokens are saved or the
            ' message is sent.
            If sbTempScriptDataString.ToString.Trim.Length > 0 Then
                RaiseEvent OnScriptsAdded(sbTempScriptDataString.ToString)
            End If

            If gblnOperatesOnLocalDB OrElse Me.mblnFromSearchControl Then
                mobjMarketWatchController.MarketWatchTokens.Add(larrNewRowWatchTokens)
                mobjMarketWatchController.SaveMarketWatchTokens()

                lstrFieldData = GetMessageDataString(GetGUI().MaxRow)

                ZALRORO.LocalMarketWatch.MarketWatchToken.AddTokens(gclsSymbolInfoServer, marketWatchTokensList)
            Else
                larrData.Add(STR_CONSTANT_ADD_MARKET_WATCH_SCRIPT)
                larrPosition.Add(CStr(lintRecIDCounter))

                larrData.Add(STR_CONSTANT_LSTRDATA)
                larrPosition.Add(STR_CONSTANT_STRDATA)

                larrData.Add(STR_CONSTANT_EMPTY)
                larrPosition.Add(STR_CONSTANT_EMPTY)

                larrData.Add(STR_CONSTANT_EMPTY)
                larrPosition.Add(STR_CONSTANT_EMPTY)

                lstrFieldData = SendMessage61(DEFAULT_61_ROW_INDICATOR,
                         larrData.ToArray(GetType(System.String)), larrPosition.ToArray(GetType(System.String)), False, Nothing, False, STR_CONSTANT_EMPTY)
            End If

            ' On the local path the text is empty if GetMessageDataString caught an error.
            mobjOptionMWHelper.AddRow(lstrFieldData)

        End If

    End Sub

    ''' <summary>
    ''' Adds the current mobjSearchedScript as a leg-0 token at pintRowNumber to
    ''' marketWatchTokensList and advances the caller's row number, returning the empty constant.
    ''' For a single-leg watch whose MW_Datahash already holds the script's key it returns message
    ''' text instead, adds nothing and leaves pintRowNumber unchanged.
    ''' </summary>
    Private Function AddScriptToken(ByRef pintRowNumber As Integer) As String
        Dim lstrMessage As String = STR_CONSTANT_EMPTY
        Dim lobjMarketWatchToken As New ZALRORO.LocalMarketWatch.MarketWatchToken

        If mobjOptionMWHelper.MaxLegs = 1 Then
            If mobjSearchedScript IsNot Nothing AndAlso mobjOptionMWHelper.MW_Datahash.Contains(mobjSearchedScript.Id & STR_CONSTANT_UNDERSCORE & mobjSearchedScript.ExchangeId & STR_CONSTANT_UNDERSCORE & mobjSearchedScript.MarketId) Then
                lstrMessage = STR_CONSTANT_THE_SCRIPT_MSG & mobjSearchedScript.Symbol & STR_CONSTANT_ALREADY_ADDED_FROM & gobjExchangeToDisplayExchange.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) & STR_CONSTANT_EXCHANGE_MSG
                Return lstrMessage
            End If
        End If

        ' This token goes only to marketWatchTokensList, not to the controller's
        ' MarketWatchTokens. mobjSearchedScript must be set here, or the property reads below
        ' throw.
        lobjMarketWatchToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
        lobjMarketWatchToken.LegId = 0
        lobjMarketWatchToken.ExchangeId = mobjSearchedScript.ExchangeId
        lobjMarketWatchToken.SegmentId = mobjSearchedScript.MarketId
        lobjMarketWatchToken.Token = mobjSearchedScript.Id
        lobjMarketWatchToken.RowNumber = pintRowNumber
        marketWatchTokensList.Add(lobjMarketWatchToken)
        pintRowNumber += 1
        Return STR_CONSTANT_EMPTY
    End Function

    ''' <summary>
    ''' Adds and saves one token at the grid's current MaxRow: either for mobjSearchedScript or,
    ''' with pblnAddBlankRow, a placeholder with exchange and segment -1. It then returns that row's
    ''' text from GetRowMessage through pstrFieldData.
    ''' </summary>
    Private Sub AddRowToMarketWatch(ByRef pstrFieldData As String, Optional ByVal pblnAddBlankRow As Boolean = False)
        Dim lintMaxRow As Integer
        Dim lobjTokens As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
        Dim lblnSaveTokens As Boolean = True
        Dim lobjMarketWatchToken As New ZALRORO.LocalMarketWatch.MarketWatchToken

        lintMaxRow = GetGUI().MaxRow
        If pblnAddBlankRow Then
            lobjMarketWatchToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
            lobjMarketWatchToken.LegId = 0
            lobjMarketWatchToken.ExchangeId = -1
            lobjMarketWatchToken.SegmentId = -1
            ' Decrementing before use gives each blank row a distinct token, and CInt throws if
            ' the Long counter leaves Integer range.
            mlngMaxRow -= 1
            lobjMarketWatchToken.Token = CInt(mlngMaxRow)
            lobjMarketWatchToken.RowNumber = lintMaxRow
        Else
            lobjMarketWatchToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
            lobjMarketWatchToken.LegId = 0
            lobjMarketWatchToken.ExchangeId = mobjSearchedScript.ExchangeId
            lobjMarketWatchToken.SegmentId = mobjSearchedScript.MarketId
            lobjMarketWatchToken.Token = mobjSearchedScript.Id
            lobjMarketWatchToken.RowNumber = lintMaxRow
        End If

        lobjTokens.Add(lobjMarketWatchToken)
        If lblnSaveTokens Then
            mobjMarketWatchController.MarketWatchTokens.Add(lobjTokens)
        End If
        mobjMarketWatchController.SaveMarketWatchTokens()

        ' GetRowMessage gets the same row number stored on the token, plus the blank-row flag.
        pstrFieldData = GetRowMessage(lintMaxRow, pblnAddBlankRow)
    End Sub

#Region "61 Methods"
    ''' <summary>
    ''' Builds two blocks for rows pintStartRow onward of the controller's row-wise token array. The
    ''' first header holds rows times legs and the highest screen-field position, followed by one
    ''' Get61MessageFromLocal line per non-null leg token. The second header holds the row count and
    ''' 5 times the legs, followed by one line per row of GetMarketWatchTokenInfo groups.
    ''' </summary>
    Private Function GetMessageDataString(ByVal pintStartRow As Integer) As String
        Dim lintRowCount, lintLegs As Integer
        Dim sbData As New StringBuilder
        Dim lintTotalRows As Integer
        Dim larrTokens()() As ZALRORO.LocalMarketWatch.MarketWatchToken = Nothing

        Try
            larrTokens = mobjMarketWatchController.MWTokensRowWise
            lintTotalRows = larrTokens.GetLength(0)
            ' Example: 12 rows in MWTokensRowWise and a start row of 10 give a row count of 2, and
            ' with 2 legs the first header announces 4. A start row past the end gives a negative
            ' count and loops that do not run.
            lintRowCount = mobjMarketWatchController.MWTokensRowWise.GetLength(0) - pintStartRow
            lintLegs = mobjMarketWatchController.MarketWatch.NoOfLegs

            sbData.Append(MSG61_HEADER_INDICATOR)
            sbData.Append(lintRowCount * lintLegs)
            sbData.Append(FIELD_SEPARATOR_FOR_MSG61)

            Dim lintMaxPosition As Integer
            ' The array is sized from ScreenFieldsHash but filled from ScreenFieldsArray, so the
            ' array must hold at least as many entries as there are screen fields. With no fields
            ' at all, the index below throws and an empty string is returned.
            Dim larrPositionHash(mobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer
            For lintPosCount As Integer = 0 To mobjMarketWatchController.ScreenFieldsArray.Count - 1
                larrPositionHash(lintPosCount) = CType(mobjMarketWatchController.ScreenFieldsArray(lintPosCount), ZALRORO.LocalDb.Screen.ScreenField).Position
            Next
            ' Sorting puts the highest position last, so lintMaxPosition is the largest
            ' screen-field position, which is written into the first header.
            Array.Sort(larrPositionHash)
            lintMaxPosition = larrPositionHash(larrPositionHash.Length - 1)

            sbData.Append(lintMaxPosition)
            sbData.Append(ROW_SEPARATOR_FOR_MSG61)

            ' The loop bound includes lintTotalRows itself, and the lintTotalRows > lintRow test
            ' skips that last index, which is one past the array's end.
            For lintRow As Integer = pintStartRow To lintTotalRows
                For lintLeg As Integer = 0 To lintLegs - 1
                    If lintTotalRows > lintRow Then
                        ' Empty legs are skipped, so there can be fewer detail lines than the
                        ' header's rows times legs.
                        If larrTokens(lintRow)(lintLeg) IsNot Nothing Then
                            sbData.Append(Get61MessageFromLocal(mobjMarketWatchController, larrTokens(lintRow)(lintLeg), False))
                            sbData.Append(ROW_SEPARATOR_FOR_MSG61)
                        End If
                    End If
                Next
            Next

            sbData.Append(MSG61_HEADER_INDICATOR)
            sbData.Append(lintRowCount)
            sbData.Append(FIELD_SEPARATOR_FOR_MSG61)
            sbData.Append(5 * lintLegs)
            sbData.Append(ROW_SEPARATOR_FOR_MSG61)

            For lintRow As Integer = pintStartRow To lintTotalRows
                If lintTotalRows > lintRow Then
                    For lintLeg As Integer = 0 To lintLegs - 1
                        If larrTokens(lintRow)(lintLeg) IsNot Nothing Then
                            sbData.Append(GetMarketWatchTokenInfo(larrTokens(lintRow)(lintLeg)))
                            ' lintLeg never reaches lintLegs inside this loop, so a field
                            ' separator follows every leg token, including the last in the row.
                            If Not lintLeg = lintLegs Then
                                sbData.Append(FIELD_SEPARATOR_FOR_MSG61)
                            End If
                        End If
                    Next
                    sbData.Append(ROW_SEPARATOR_FOR_MSG61)
                End If
            Next
        Catch ex As Exception
            ' Any error discards the partly built text, so callers get an empty string rather than
            ' a truncated message.
            Logger.WriteLog("Error while constructing market watch message: " & ex.Message)
            sbData.Length = 0
        End Try

        Return sbData.ToString
    End Function

    ''' <summary>
    ''' Flattens a market watch's 19 properties into a 20-slot array joined by the field separator.
    ''' Slots are set by index, so leg count and sort settings sit at 16 to 18 after the audit and
    ''' spare fields, and slot 19 stays Nothing, which Join writes as empty. Returns the empty
    ''' constant if any read or conversion fails.
    ''' </summary>
    Private Shared Function GetMarketWatchInfo(ByRef pobjMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch) As String
        Dim strData As String
        Dim lstrData(19) As String

        Try
            lstrData(0) = pobjMarketWatch.Id
            lstrData(1) = pobjMarketWatch.UserId
            lstrData(2) = pobjMarketWatch.Name
            lstrData(3) = pobjMarketWatch.SegmentId
            lstrData(4) = pobjMarketWatch.Format
            lstrData(16) = pobjMarketWatch.NoOfLegs
            lstrData(17) = pobjMarketWatch.SortType
            lstrData(18) = pobjMarketWatch.SortFrequency
            lstrData(5) = pobjMarketWatch.CreatedBy
            lstrData(6) = pobjMarketWatch.CreatedAt
            lstrData(7) = pobjMarketWatch.LastUpdatedBy
            lstrData(8) = pobjMarketWatch.LastUpdatedAt
            lstrData(9) = pobjMarketWatch.Field1
            lstrData(10) = pobjMarketWatch.Field2
            lstrData(11) = pobjMarketWatch.Field3
            lstrData(12) = pobjMarketWatch.Field4
            lstrData(13) = pobjMarketWatch.RowState
            lstrData(14) = pobjMarketWatch.Type
            lstrData(15) = pobjMarketWatch.Admin
            strData = String.Join(FIELD_SEPARATOR_FOR_MSG61, lstrData)
        Catch ex As Exception
            strData = STR_CONSTANT_EMPTY
        End Try

        Return strData
    End Function

    ''' <summary>
    ''' Builds one grid row for a token as a 78-field string. Each configured screen field first
    ''' gets a type default: empty for string or date, zero for long, the float default for double.
    ''' Slots 0 to 4 get the message marker and the token's exchange, segment and token. If the task
    ''' manager knows the script, descriptive fields are filled at fixed positions.
    ''' </summary>
    Public Shared Function Get61MessageFromLocal(ByRef pobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController, ByRef pobjMWToken As ZALRORO.LocalMarketWatch.MarketWatchToken, Optional ByVal pblnAddBlankRow As Boolean = False) As String
        Dim strData As String = ""
        Dim lobjScreenField As ZALRORO.LocalDb.Screen.ScreenField
        Dim lintPosition As Integer
        Dim lstrDataArray() As String
        Dim larrPositionHash() As Integer

        ' The highest configured position limits which fixed script fields are written below.
        ' Example: with a largest position of 45, slots 46 and up stay unfilled.
        ReDim larrPositionHash(pobjMarketWatchController.ScreenFieldsHash.Count - 1)
        Dim lintPosCount As Integer = 0
        For Each lobjScreenField In pobjMarketWatchController.ScreenFieldsArray
            larrPositionHash(lintPosCount) = lobjScreenField.Position
            lintPosCount += 1
        Next

        Array.Sort(larrPositionHash)
        lintPosition = larrPositionHash(larrPositionHash.Length - 1)

        ' Seventy-eight slots, indexes 0 to 77, matching the 1 to 77 range checked for screen
        ' fields.
        ReDim lstrDataArray(77)

        Try

            ' Any negative token marks a blank row, as made by AddRowToMarketWatch, forcing empty
            ' defaults even when the caller passed False.
            If pobjMWToken.Token < 0 Then
                pblnAddBlankRow = True
            End If

            For Each lobjScreenField In pobjMarketWatchController.ScreenFieldsArray
                ' For blank rows every field position is blanked without the 1 to 77 check, so a
                ' position outside 0 to 77 throws and the method returns an empty string.
                If pblnAddBlankRow Then
                    lstrDataArray(lobjScreenField.Position) = STR_CONSTANT_EMPTY
                Else
                    ' Position 0 and positions above 77 get no default here; fields of other data
                    ' types stay Nothing, which Join writes as empty.
                    If lobjScreenField.Position > 0 AndAlso lobjScreenField.Position <= 77 Then
                        If lobjScreenField.DataType = enuDataType.ENM_DISPLAY_TYPE_STRING OrElse lobjScreenField.DataType = enuDataType.ENM_DISPLAY_TYPE_DATE Then
                            lstrDataArray(lobjScreenField.Position) = STR_CONSTANT_EMPTY
                        ElseIf lobjScreenField.DataType = enuDataType.ENM_DISPLAY_TYPE_LONG Then
                            lstrDataArray(lobjScreenField.Position) = STR_CONSTANT_ZERO
                        ElseIf lobjScreenField.DataType = enuDataType.ENM_DISPLAY_TYPE_DOUBLE Then
                            lstrDataArray(lobjScreenField.Position) = FLOAT_DEFAULT_VALUE
                        End If
                    End If
                End If
            Next

            ' Set after the defaults, so these override any screen field placed at positions 0 to
            ' 4.
            lstrDataArray(0) = MESSAGE_MARKET_WATCH_TEXT
            lstrDataArray(1) = STR_CONSTANT_EMPTY
            lstrDataArray(2) = pobjMWToken.ExchangeId
            lstrDataArray(3) = pobjMWToken.SegmentId
            lstrDataArray(4) = pobjMWToken.Token

            ' If the script is not found, the row keeps only the defaults and the identity slots.
            Dim lobjScript As IScript = MainApplication.ApplicationTaskManager.GetScript(pobjMWToken.ExchangeId, pobjMWToken.Token, pobjMWToken.SegmentId)

            If lobjScript IsNot Nothing Then

                If lintPosition >= 37 Then
                    ' Currency-segment rows show the script's Name in the symbol slot; other
                    ' segments show Symbol.
                    If pobjMWToken.SegmentId = MKT_CURRENCY_VALUE Then
                        lstrDataArray(37) = lobjScript.Name
                    Else
                        lstrDataArray(37) = lobjScript.Symbol
                    End If
                End If

                If lintPosition >= 48 Then
                    lstrDataArray(48) = gobjExchangeToDisplayExchange.GetExchangeString(lobjScript.ExchangeId.ToString)
                End If

                If lintPosition >= 49 Then
                    lstrDataArray(49) = gobjExchangeToDisplayExchange.GetMarketString(lobjScript.MarketId)
                End If

                If lintPosition >= 57 Then
                    ' For key slot 57, markets above the equity value, except the EGR value, use
                    ' Token; all other markets use Id. Both forms join the parts with underscores.
                    If lobjScript.MarketId > MKT_EQUITY_VALUE AndAlso lobjScript.MarketId <> MKT_EGR_VALUE Then
                        lstrDataArray(57) = lobjScript.Token & STR_CONSTANT_UNDERSCORE & lobjScript.ExchangeId & STR_CONSTANT_UNDERSCORE & lobjScript.MarketId
                    Else
                        lstrDataArray(57) = lobjScript.Id & STR_CONSTANT_UNDERSCORE & lobjScript.ExchangeId & STR_CONSTANT_UNDERSCORE & lobjScript.MarketId
                    End If
                End If
                ' A subclass of SecurityBase or ContractBase gets the same fields as its base
                ' class.
                If TypeOf lobjScript Is SecurityBase Then
                    Dim lobjSecurityData As SecurityBase = lobjScript
                    If lintPosition >= 38 Then
                        lstrDataArray(38) = lobjSecurityData.Series
                    End If
                    ' Group is shown only for a ZALVITROSecurity on the ZALVITRO exchange; every
                    ' other security gets an empty slot 44.
                    If pobjMWToken.ExchangeId = EX_ZALVITRO_VALUE AndAlso TypeOf lobjSecurityData Is ZALVITROSecurity Then
                        If lintPosition >= 44 Then
                            lstrDataArray(44) = CType(lobjSecurityData, ZALVITROSecurity).Group
                        End If
                    Else
                        If lintPosition >= 44 Then
                            lstrDataArray(44) = STR_CONSTANT_EMPTY
                        End If
                    End If


                    If lintPosition >= 45 Then
                        lstrDataArray(45) = lobjSecurityData.Name
                    End If
                ElseIf TypeOf lobjScript Is ContractBase Then
                    Dim lobjSecurityData As ContractBase = lobjScript

                    ' Each contract field has its own position test, so the blocks can be
                    ' reordered without changing the output.
                    If lintPosition >= 39 Then
                        lstrDataArray(39) = lobjSecurityData.InstrumentName
                    End If

                    If lintPosition >= 40 Then
                        lstrDataArray(40) = lobjSecurityData.ExpiryDate
                    End If

                    If lintPosition >= 41 Then
                        lstrDataArray(41) = lobjSecurityData.DisplayStrikePrice
                    End If

                    If lintPosition >= 42 Then
                        lstrDataArray(42) = lobjSecurityData.OptionType
                    End If

                    If lintPosition >= 46 Then
                        lstrDataArray(46) = lobjSecurityData.BoardLotQuantity
                    End If

                    If lintPosition >= 53 Then
                        lstrDataArray(53) = lobjSecurityData.DisplayExpiryDate
                    End If

                    If lintPosition >= 51 Then
                        lstrDataArray(51) = lobjSecurityData.PQFactor
                    End If

                    If lintPosition >= 52 Then
                        lstrDataArray(52) = lobjSecurityData.TradingUnit
                    End If

                End If


            End If

            strData = String.Join(FIELD_SEPARATOR_FOR_MSG61, lstrDataArray)

        Catch ex As Exception
            ' strData is assigned only by the final Join, so an error logs and returns an empty
            ' string.
            Logger.WriteLog("Error while constructing 61 message")
        End Try

        Return strData
    End Function

    ''' <summary>
    ''' Joins a token's Id, exchange, segment, token and row state plus one empty slot into six
    ''' fields; on error it logs and returns the empty constant.
    ''' </summary>
    Private Shared Function GetMarketWatchTokenInfo(ByRef pobjMWToken As ZALRORO.LocalMarketWatch.MarketWatchToken) As String
        Dim strData As String = STR_CONSTANT_EMPTY
        Dim lstrData(5) As String

        Try
            For i As Integer = 0 To lstrData.Length - 1
                lstrData(i) = STR_CONSTANT_EMPTY
            Next

            lstrData(0) = pobjMWToken.Id
            lstrData(1) = pobjMWToken.ExchangeId
            lstrData(2) = pobjMWToken.SegmentId
            lstrData(3) = pobjMWToken.Token
            lstrData(4) = pobjMWToken.RowState
            lstrData(5) = STR_CONSTANT_EMPTY
            strData = String.Join(FIELD_SEPARATOR_FOR_MSG61, lstrData)
        Catch ex As Exception
            Logger.WriteLog("Error while constructing market watch token data: " & ex.Message)
        End Try

        Return strData
    End Function

#End Region

    ''' <summary>
    ''' Describes one grid column as 14 values in a 15-slot array joined by the field separator.
    ''' Every slot starts at conNULL_TEXT, so the unused last slot and any unfilled field carry that
    ''' text.
    ''' </summary>
    Public Shared Function GetColumnInfo(ByRef pobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController, ByRef pobjMWField As ZALRORO.LocalMarketWatch.MarketWatchField, ByRef pobjScreenField As ZALRORO.LocalDb.Screen.ScreenField, ByVal pintPosition As Integer) As String
        Dim strData As String
        Dim lstrData() As String
        Dim i As Integer
        Dim lobjFormulaData As FormulaData

        ReDim lstrData(14)
        Try
            For i = 0 To lstrData.Length - 1
                lstrData(i) = conNULL_TEXT
            Next

            lstrData(0) = pobjMWField.Id
            lstrData(1) = pobjMWField.FieldId
            lstrData(2) = pobjMWField.LegId
            lstrData(3) = pintPosition

            ' A positive FormulaID takes its name and formula from the matching user formula and
            ' sets Selected on the caller's field object. If several formulas share the Id the
            ' last wins, and if none matches, slots 4 and 5 keep conNULL_TEXT.
            If pobjMWField.FormulaID > 0 Then
                For Each lobjFormulaData In pobjMarketWatchController.MarketWatchUserFormulas
                    If lobjFormulaData.Id = pobjMWField.FormulaID Then
                        lstrData(4) = lobjFormulaData.FormulaName
                        lstrData(5) = lobjFormulaData.Formula
                        pobjMWField.Selected = True
                    End If
                Next
            Else
                lstrData(4) = pobjMWField.DisplayName
                lstrData(5) = conNULL_TEXT
            End If
            lstrData(6) = pobjMWField.Field3
            lstrData(7) = pobjScreenField.Alignment
            lstrData(8) = STR_CONSTANT_ZERO
            lstrData(9) = pobjScreenField.DataType
            lstrData(10) = pobjScreenField.Position
            lstrData(11) = pobjMWField.SortOrder
            lstrData(12) = pobjMWField.SortSequence
            lstrData(13) = pobjMWField.RowState
            strData = String.Join(FIELD_SEPARATOR_FOR_MSG61, lstrData)
        Catch ex As Exception
            ' On any error the whole column text becomes conNULL_TEXT.
            Logger.WriteLog("GetColumnInfo() " & ex.StackTrace & ex.Message)
            strData = conNULL_TEXT
        End Try

        Return strData
    End Function

End Class
