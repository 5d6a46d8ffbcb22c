' Keeps a multi-leg market watch in step with the trading back end and the desktop shell. New rows
' are handed to the WPF window, their first record is queued for broadcast, and a pipe request is
' written that carries the user, the login key, ReqID and the exchange message taken from each
' leg. Exchange-specific contract windows share one slot on frmMain, which is reused when it
' already holds the right kind of window and replaced otherwise. Key presses are routed to tab
' cycling, order entry, deletion or blank-row insertion. The column layout and the per-row leg
' tokens are sent to the server as parallel key/value arrays through
' frmMain.readResponseForRequest.
#Region "Imports"

Imports System.Data.OleDb

Imports CommonFrontEnd
Imports Constant.StringConstants
Imports DataObjects
Imports System.Web.HttpUtility
Imports Search
Imports Constants.MarketwatchConstants
Imports Response.Touchline
Imports Infrastructure
Imports Infrastructure.Interface
Imports RecordSplitter
Imports BroadcastReceiver
Imports MultiLegMW
Imports ContractSelector.SearchConstants

#End Region

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm
#Region "Variables"
    ''' <summary>
    ''' Request identifier sent in every row pipe request. RefreshMe reloads with it through CInt,
    ''' so it must fit in an Int32.
    ''' </summary>
    Dim ReqID As Long

    ' Parser

    '' Parser
    Private mobjsktRecords As ArrayList
    ''' <summary>
    ''' Maps column name to MWColumn. ChangeMaxLegs looks columns up here by grid header text, so
    ''' each visible header must match a stored name. It is rebuilt from the server response.
    ''' </summary>
    Private mobjHashColumns As Hashtable
    ''' <summary>
    ''' Cleared by RefreshMe before the market watch is reloaded.
    ''' </summary>
    Private hashIDWiseSeqRemainingTokensString As Hashtable
    ''' <summary>
    ''' RefreshMe nulls each slot but keeps the array length, so later code must handle Nothing
    ''' entries until the reload fills them.
    ''' </summary>
    Private mColumnsHeader() As MWColumn
    ''' <summary>
    ''' Cleared together with the other caches in RefreshMe.
    ''' </summary>
    Private mhashRecordIDWiseRecords As Hashtable

    ''' <summary>
    ''' Legs per market watch row. A value of 1 makes the token upload send one token set per row.
    ''' Any other value sends Items.Count * marketWatchLegs token sets, read per leg through
    ''' reflection.
    ''' </summary>
    Private marketWatchLegs As Int32

#End Region

#Region "Form and Control Events"

#Region "Others"

    ''' <summary>
    ''' Single-leg row add. When no WPF Application exists, it only clears Label4 through the
    ''' MarketWatch dispatcher. Otherwise it marshals the row into mainWindow. It then queues record
    ''' 1 for the broadcast listener and sends a request built from field 57 of record 1. Any
    ''' failure, such as a short record, is logged and never reaches the caller.
    ''' </summary>
    Public Sub AddRowToMW(ByVal pstrMessage As String)
        Try

            If Windows.Application.Current Is Nothing Then CommonFrontEnd.View.Touchline.MarketWatch.mainApplication.Dispatcher.Invoke(Sub() Label4.Content = "")
            If Windows.Application.Current IsNot Nothing Then Windows.Application.Current.Dispatcher.Invoke(Sub() mainWindow.AddRowToMW(pstrMessage))
            Dim orderstatusstring As String
            Dim objRecordHelper As New RecordHelper(pstrMessage)
            BroadcastListener.InsertDataInQueue(objRecordHelper.lRecords(1))
            ' Field 57 of the first record is the exchange message. When it is absent,
            ' REQUEST_NUMBER_ZERO is sent so the request keeps its fixed shape.
            Dim stockExchangeMessage As String = objRecordHelper.records(1)(57)
            If stockExchangeMessage Is Nothing Then stockExchangeMessage = REQUEST_NUMBER_ZERO

            Dim pConnParams As Utilities.UtilitiesHelper.UtilityConnParameters = frmMain.connUtil

            ' Request layout: code and user id, then login key, ReqID and exchange message, each
            ' separated by SOCKET_EOL.
            orderstatusstring = MULTI_MW_REQUEST_CODE & frmMain.LoggedInUserInfo.UserId & SOCKET_EOL & pConnParams.LoginKeyValue & SOCKET_EOL & ReqID & SOCKET_EOL & stockExchangeMessage

            frmMain.WriteToPipe(orderstatusstring)
            pConnParams = Nothing

        Catch ex As Exception
            Logger.WriteLog(ERROR_WHILE_UPDATING_UI & ex.Message + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Multi-leg row add. It works like the single-leg overload, but it joins field 57 of records 1
    ''' through legcount into one message, while only record 1 is queued for broadcast. For example,
    ''' legcount 3 with messages a, b and c gives "a", SOCKET_MINI_COLON_DELIMETER, "b",
    ''' SOCKET_MINI_COLON_DELIMETER, "c".
    ''' </summary>
    Public Sub AddRowToMW(ByVal pstrMessage As String, ByVal legcount As Integer)
        Dim orderstatusstring As String
        Dim stockExchangeMessage As String = Nothing
        Try

            If Windows.Application.Current Is Nothing Then CommonFrontEnd.View.Touchline.MarketWatch.mainApplication.Dispatcher.Invoke(Sub() Label4.Content = "")
            If Windows.Application.Current IsNot Nothing Then Windows.Application.Current.Dispatcher.Invoke(Sub() mainWindow.AddRowToMW(pstrMessage, legcount))
            Dim objRecordHelper As New RecordHelper(pstrMessage)

            BroadcastListener.InsertDataInQueue(objRecordHelper.lRecords(1))

            Dim i As Short
            ' Records are 1-based here. If legcount is below 1 the loop never runs, the message
            ' stays Nothing, and the zero fallback below is used.
            For i = 1 To legcount

                If i = 1 Then
                    stockExchangeMessage = objRecordHelper.records(i)(57)
                Else
                    stockExchangeMessage += SOCKET_MINI_COLON_DELIMETER + objRecordHelper.records(i)(57)
                End If

            Next


            ' Covers the case where no leg was read, so the request always has a fourth part.
            If stockExchangeMessage Is Nothing Then stockExchangeMessage = REQUEST_NUMBER_ZERO

            Dim pConnParams As Utilities.UtilitiesHelper.UtilityConnParameters = frmMain.connUtil

            orderstatusstring = MULTI_MW_REQUEST_CODE & frmMain.LoggedInUserInfo.UserId & SOCKET_EOL & pConnParams.LoginKeyValue & SOCKET_EOL & ReqID & SOCKET_EOL & stockExchangeMessage

            frmMain.WriteToPipe(orderstatusstring)

            pConnParams = Nothing


        Catch ex As Exception
            Logger.WriteLog(ERROR_WHILE_UPDATING_UI & ex.Message + ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Open Contract Method"
    ''' <summary>
    ''' frmMain.frmCntExchange holds at most one exchange contract window. If a live window of the
    ''' NSE commodity kind (matched by Name) is already there, its contracts are reloaded and it is
    ''' brought forward. Otherwise any existing window is closed and a new one is created, parented,
    ''' shown and then loaded.
    ''' </summary>
    Public Sub ShowNSECOMMContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If frmMain.frmCntExchange IsNot Nothing Then
            If frmMain.frmCntExchange.IsDisposed = False AndAlso frmMain.frmCntExchange.Name = FORMNAME_CONTRACT_NSECOMM Then
                DirectCast(frmMain.frmCntExchange, frmContractNSEComm).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                frmMain.frmCntExchange.Show()
                frmMain.frmCntExchange.Activate()
                Exit Sub
            End If
            frmMain.frmCntExchange.Close()
        End If

        frmMain.frmCntExchange = New frmContractNSEComm()

        ' With multiple order forms enabled and no multi-form owner set, the new window joins this
        ' form's MDI parent. In every other case it is parented to the market watch.
        If frmMain.gblnMultipleOrderForm = True AndAlso Me.SetMultiFrmOnwer Is Nothing Then
            frmMain.frmCntExchange.MdiParent = Me.MdiParent
        Else
            frmMain.frmCntExchange.MdiParent = frmMain.frmMarketWatch
        End If

        ' Show errors are swallowed so that ShowContracts still runs on the new window.
        Try
            frmMain.frmCntExchange.Show()
        Catch ex As Exception
        End Try

        DirectCast(frmMain.frmCntExchange, frmContractNSEComm).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Same reuse-or-replace flow as the NSE commodity method, for MCX contract windows matched by
    ''' FORMNAME_CONTRACT_MCX.
    ''' </summary>
    Public Sub ShowMCXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If frmMain.frmCntExchange IsNot Nothing Then
            If frmMain.frmCntExchange.IsDisposed = False AndAlso frmMain.frmCntExchange.Name = FORMNAME_CONTRACT_MCX Then
                DirectCast(frmMain.frmCntExchange, frmContractMCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                frmMain.frmCntExchange.Show()
                frmMain.frmCntExchange.Activate()
                Exit Sub
            End If
            frmMain.frmCntExchange.Close()
        End If

        frmMain.frmCntExchange = New frmContractMCX()

        If frmMain.gblnMultipleOrderForm = True AndAlso Me.SetMultiFrmOnwer Is Nothing Then
            frmMain.frmCntExchange.MdiParent = Me.MdiParent
        Else
            frmMain.frmCntExchange.MdiParent = frmMain.frmMarketWatch
        End If

        Try
            frmMain.frmCntExchange.Show()
        Catch ex As Exception
        End Try

        DirectCast(frmMain.frmCntExchange, frmContractMCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Same reuse-or-replace flow, for MCX currency contract windows matched by
    ''' FORMNAME_CONTRACT_MCXCurrency.
    ''' </summary>
    Public Sub ShowMCXCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If frmMain.frmCntExchange IsNot Nothing Then
            If frmMain.frmCntExchange.IsDisposed = False AndAlso frmMain.frmCntExchange.Name = FORMNAME_CONTRACT_MCXCurrency Then
                DirectCast(frmMain.frmCntExchange, frmContractMCXCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                frmMain.frmCntExchange.Show()
                frmMain.frmCntExchange.Activate()
                Exit Sub
            End If
            frmMain.frmCntExchange.Close()
        End If

        frmMain.frmCntExchange = New frmContractMCXCurrency()

        If frmMain.gblnMultipleOrderForm = True AndAlso Me.SetMultiFrmOnwer Is Nothing Then
            frmMain.frmCntExchange.MdiParent = Me.MdiParent
        Else
            frmMain.frmCntExchange.MdiParent = frmMain.frmMarketWatch
        End If

        Try
            frmMain.frmCntExchange.Show()
        Catch ex As Exception
        End Try

        DirectCast(frmMain.frmCntExchange, frmContractMCXCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Same reuse-or-replace flow, for DGCX contract windows matched by FORMNAME_CONTRACT_DGCX.
    ''' </summary>
    Public Sub ShowDGCXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If frmMain.frmCntExchange IsNot Nothing Then
            If frmMain.frmCntExchange.IsDisposed = False AndAlso frmMain.frmCntExchange.Name = FORMNAME_CONTRACT_DGCX Then
                DirectCast(frmMain.frmCntExchange, frmContractDGCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                frmMain.frmCntExchange.Show()
                frmMain.frmCntExchange.Activate()
                Exit Sub
            End If
            frmMain.frmCntExchange.Close()
        End If

        frmMain.frmCntExchange = New frmContractDGCX()

        If frmMain.gblnMultipleOrderForm = True AndAlso Me.SetMultiFrmOnwer Is Nothing Then
            frmMain.frmCntExchange.MdiParent = Me.MdiParent
        Else
            frmMain.frmCntExchange.MdiParent = frmMain.frmMarketWatch
        End If

        Try
            frmMain.frmCntExchange.Show()
        Catch ex As Exception
        End Try

        DirectCast(frmMain.frmCntExchange, frmContractDGCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Same reuse-or-replace flow, for BSEEGR windows. It takes a symbol and two strings, which are
    ''' passed unchanged to frmContractBSEEGR.ShowContracts.
    ''' </summary>
    Public Sub ShowBSEEGRContracts(ByVal pstrSymbol As String, ByVal glngCMToken As String, ByVal gstrCMExchange As String)
        If frmMain.frmCntExchange IsNot Nothing Then
            If frmMain.frmCntExchange.IsDisposed = False AndAlso frmMain.frmCntExchange.Name = FORMNAME_CONTRACT_BSEEGR Then
                DirectCast(frmMain.frmCntExchange, frmContractBSEEGR).ShowContracts(pstrSymbol, glngCMToken, gstrCMExchange)
                frmMain.frmCntExchange.Show()
                frmMain.frmCntExchange.Activate()
                Exit Sub
            End If
            frmMain.frmCntExchange.Close()
        End If

        frmMain.frmCntExchange = New frmContractBSEEGR()

        If frmMain.gblnMultipleOrderForm = True AndAlso Me.SetMultiFrmOnwer Is Nothing Then
            frmMain.frmCntExchange.MdiParent = Me.MdiParent
        Else
            frmMain.frmCntExchange.MdiParent = frmMain.frmMarketWatch
        End If

        Try
            frmMain.frmCntExchange.Show()
        Catch ex As Exception
        End Try

        DirectCast(frmMain.frmCntExchange, frmContractBSEEGR).ShowContracts(pstrSymbol, glngCMToken, gstrCMExchange)
    End Sub

#End Region

#Region "Key Board Shortcuts Handler"
    ''' <summary>
    ''' With Shift held, it moves to the next market watch tab (Tag equal to FORMNAME_MARKETWATCH),
    ''' wrapping around. Without Shift, a Tab key first tries to show a hidden contract form, and
    ''' only if that returns False does it advance to the next tab and activate the market watch's
    ''' active MDI child.
    ''' </summary>
    Private Sub HandleKeyboardShortcuts(ByVal e As KeyEventArgs)
        Dim i As Int16
        Dim gotFocus As Boolean = False
        Try
            If e.Shift Then
                ' Start index is the tab after the current one, or 0 after the last. For example,
                ' with 5 tabs and index 4 selected, the search starts at 0.
                i = IIf(frmMain.frmMarketWatch.tbcMarketWatch.SelectedIndex = frmMain.frmMarketWatch.tbcMarketWatch.TabPages.Count - 1, 0, frmMain.frmMarketWatch.tbcMarketWatch.SelectedIndex + 1)
                For k As Int16 = i To frmMain.frmMarketWatch.tbcMarketWatch.TabCount - 1
                    If frmMain.frmMarketWatch.tbcMarketWatch.TabPages(k).Tag = FORMNAME_MARKETWATCH Then
                        frmMain.frmMarketWatch.tbcMarketWatch.SelectedIndex = k
                        gotFocus = True
                        Exit For
                    End If
                Next
                ' Second pass from tab 0 covers tabs before the start point. It can land back on
                ' the current tab when it is the only market watch tab.
                If gotFocus = False Then
                    For k As Int16 = 0 To frmMain.frmMarketWatch.tbcMarketWatch.TabCount - 1
                        If frmMain.frmMarketWatch.tbcMarketWatch.TabPages(k).Tag = FORMNAME_MARKETWATCH Then
                            frmMain.frmMarketWatch.tbcMarketWatch.SelectedIndex = k
                            gotFocus = True
                            Exit For
                        End If
                    Next
                End If
            Else
                If e.KeyCode = Keys.Tab Then
                    Dim blnFlag As Boolean
                    blnFlag = False

                    ' ShowContractForm is only tried when the contract form exists and is hidden.
                    ' A True result stops the tab from advancing.
                    If frmMain.frmCntContract IsNot Nothing Then
                        If frmMain.frmCntContract.Visible = False Then
                            blnFlag = frmMain.ShowContractForm(False)
                        End If
                    End If
                    If blnFlag = False Then
                        frmMain.frmMarketWatch.tbcMarketWatch.SelectedIndex = IIf(frmMain.frmMarketWatch.tbcMarketWatch.SelectedIndex = frmMain.frmMarketWatch.tbcMarketWatch.TabPages.Count - 1, 0, frmMain.frmMarketWatch.tbcMarketWatch.SelectedIndex + 1)
                        If Not frmMain.frmMarketWatch.ActiveMdiChild Is Nothing Then
                            frmMain.SetActiveWindow(frmMain.frmMarketWatch.ActiveMdiChild.Handle)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(ERROR_WHILE_HANDLING_KEY_BOARD_SHORTCUTS & ex.Message)
            Logger.WriteLog(ERROR_WHILE_HANDLING_KEY_BOARD_SHORTCUTS & ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Refresh Me"
    ''' <summary>
    ''' Empties the per-record caches and column slots before reloading from ReqID, so the reload
    ''' does not mix old entries with new ones.
    ''' </summary>
    Public Sub RefreshMe()
        hashIDWiseSeqRemainingTokensString.Clear()
        mhashRecordIDWiseRecords.Clear()
        For Index As Integer = 0 To mColumnsHeader.Length - 1
            mColumnsHeader(Index) = Nothing
        Next
        LoadMultiLegMW(CInt(ReqID))

    End Sub
#End Region

#Region "Form Key Down Event"
    ''' <summary>
    ''' Converts the WPF key event to WinForms form. Every key except Ctrl+W is forwarded to the
    ''' main window's key-mapped functions, then handled locally.
    ''' </summary>
    Private Sub frmMultiLegMW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs)
        Dim clse As KeyEventArgs = frmMain.CastKeyEvent(e)
        If clse IsNot Nothing AndAlso clse.Modifiers = Keys.Control AndAlso clse.KeyCode = Keys.W Then
        Else
            gfrmMDIMain.CallKeyMappedFunction(clse)
        End If

        ' Delete pressed while a child control has focus is left unhandled so that control
        ' performs its own deletion.
        If clse.KeyCode = Keys.Delete AndAlso Me.ActiveControl.GetHashCode() <> Me.GetHashCode() Then
            e.Handled = False
            Return
        End If
        ' Control combinations other than cut, copy and paste go to tab switching. Ctrl+X, Ctrl+C
        ' and Ctrl+V reach the Else branch and match none of its keys.
        If clse.Control AndAlso Not (clse.KeyCode = Keys.X OrElse clse.KeyCode = Keys.V OrElse clse.KeyCode = Keys.C) Then
            HandleKeyboardShortcuts(clse)
        ElseIf clse.KeyCode = Keys.Tab Then
            Me.ProcessTabKey(True)
            e.Handled = False
        Else
            ' Plain F4 opens the multi-leg order form with its current leg count, exchange, market
            ' and name lists and market watch id, owned by this form. This happens only when
            ' checkForMaxScrips returns False and a multi-leg form exists. The key is marked
            ' handled either way.
            If clse.KeyCode = Keys.F4 And clse.Alt = False And clse.Shift = False Then
                If Me.checkForMaxScrips() = False Then
                    If Not frmMain.frmMultiLeg Is Nothing Then
                        frmMain.OpenForm(CType(frmMain.frmMultiLeg.NoOfLegs, Int16), frmMain.frmMultiLeg.mExchangeList, frmMain.frmMultiLeg.mMarketList, frmMain.frmMultiLeg.mNameList, frmMain.frmMultiLeg.MarketWatchId, Me, Constants.General.MKT_EQUITY, True)
                    End If
                End If
                e.Handled = True
            ElseIf clse.KeyCode = Keys.Delete Then
                DeleteMethod()
                e.Handled = True
            End If
            ' IMEModeChange inserts a blank row. This check sits outside the F4/Delete chain, so
            ' it runs after it.
            If clse.KeyCode = Keys.IMEModeChange Then
                AddBlankRow(False)
            End If
        End If
    End Sub

#End Region

#Region "Maxlegs"

    ''' <summary>
    ''' Saves the visible column layout to URL_EDIT_ARBITRAGE_MARKET_WATCH. It does nothing without
    ''' a window or for a temporary market watch. Keys and values are appended in pairs so that
    ''' index n of each list forms one parameter.
    ''' </summary>
    Private Sub ChangeMaxLegs(Optional ByVal pblnReturnResult As Boolean = False, Optional ByVal pblnSave As Boolean = True)
        Dim strTemplateStructure As String = ""
        Try
            If mainWindow Is Nothing OrElse IsTemporaryMarketWatch Then
                Exit Sub
            End If
            Dim lstKey As New ArrayList
            Dim lstValue As New ArrayList
            Dim strResponse As String
            Dim URL_NAME As String = URL_EDIT_ARBITRAGE_MARKET_WATCH
            lstKey.Add(MW_ID)
            lstValue.Add(mstrID)

            lstKey.Add(TEMPLATE_NAME)
            lstValue.Add(mstrSortType.ToString)

            lstKey.Add(LABEL)
            lstValue.Add(mstrSortFrequency)

            lstKey.Add(ROWSTATE)
            lstValue.Add(mstrROWSTATE)

            lstKey.Add(TOTAL_COLUMNS)
            Dim TotalDisplayableColumns As Integer = 0
            Dim displayableColumnIndex As Integer
            Dim columnIndex As Integer
            ' First pass only counts visible columns, so TOTAL_COLUMNS is sent before the
            ' per-column entries.
            For columnIndex = 0 To mainWindow.dataGridViewInVM.Columns.Count - 1
                If mainWindow.dataGridViewInVM.Columns(columnIndex).Visibility = Windows.Visibility.Visible Then
                    TotalDisplayableColumns += 1
                End If
            Next
            lstValue.Add(TotalDisplayableColumns.ToString)

            displayableColumnIndex = 0
            ' Hidden columns are skipped without using a suffix, so suffixes stay contiguous. For
            ' example, visible grid columns 0, 2 and 3 are sent as suffixes 0, 1 and 2 with
            ' TOTAL_COLUMNS "3".
            For columnIndex = 0 To mainWindow.dataGridViewInVM.Columns.Count - 1
                If mainWindow.dataGridViewInVM.Columns(columnIndex).Visibility = Windows.Visibility.Visible Then

                    Dim objMWcol As MWColumn
                    objMWcol = CType(mobjHashColumns(mainWindow.dataGridViewInVM.Columns(columnIndex).Header), MWColumn)

                    lstKey.Add(COLUMN_ID & displayableColumnIndex)
                    lstValue.Add(objMWcol.ID.ToString)

                    lstKey.Add(SEQUENCE & displayableColumnIndex)
                    lstValue.Add(objMWcol.SortSequence.ToString)

                    lstKey.Add(DIRECTION & displayableColumnIndex)
                    lstValue.Add(objMWcol.SortDirection.ToString)

                    lstKey.Add(DISPLAY_INDEX & displayableColumnIndex)
                    lstValue.Add(mainWindow.dataGridViewInVM.Columns(columnIndex).DisplayIndex.ToString)

                    lstKey.Add(WIDTH & displayableColumnIndex)
                    ' An Auto width is sent as str_Empty rather than as the text "Auto".
                    If mainWindow.dataGridViewInVM.Columns(columnIndex).Width.ToString.ToUpper = "AUTO" Then
                        lstValue.Add(str_Empty)
                    Else
                        lstValue.Add(mainWindow.dataGridViewInVM.Columns(columnIndex).Width.ToString)
                    End If

                    lstKey.Add(COLUMN_ROWSTATE & displayableColumnIndex)
                    lstValue.Add(objMWcol.RowState.ToString)
                    displayableColumnIndex += 1
                End If
            Next

            ' Request number and exchange message are both sent as REQUEST_NUMBER_ZERO.
            lstKey.Add(REQUEST_NUMBER)
            lstValue.Add(REQUEST_NUMBER_ZERO)

            lstKey.Add(STOCK_EXCHANGE_MESSAGE)
            lstValue.Add(REQUEST_NUMBER_ZERO)

            '' Read response and Parse Customized MKTW String.
            strResponse = frmMain.readResponseForRequest(URL_NAME, (lstKey.ToArray(Type.GetType(STR_String))), (lstValue.ToArray(Type.GetType(STR_String))), False, Nothing, False, "")
            ' When the first character equals FAILURE_FLAG, the column caches are rebuilt. Field 2
            ' of record 2 gives the column count, and records 3 through count+2 each become an
            ' MWColumn. For example, a count of 4 reads records 3 to 6.
            If strResponse.Substring(0, 1) = FAILURE_FLAG Then
                Dim objRecordHelper As New RecordHelper(strResponse)
                mobjsktRecords.Clear()
                mobjHashColumns.Clear()
                Dim MaxRecords As Integer = Convert.ToInt32(objRecordHelper.records(2)(2)) + 2
                For recID As Integer = 3 To MaxRecords
                    Dim objColumn As New MWColumn(objRecordHelper.records(recID), mNameList)
                    mobjsktRecords.Add(objColumn)
                    ' Hashtable.Add throws on a duplicate column name. The Catch below then logs
                    ' it, leaving both caches partly filled.
                    mobjHashColumns.Add(objColumn.Name, objColumn)
                Next
                ' Row state for the next save comes from field 13 of record 1.
                mstrROWSTATE = objRecordHelper.getField(1, 13)
            End If

            ' Any other leading character either keeps field 1 of record 0 when pblnReturnResult
            ' is set, or raises an error that the Catch logs. Nothing is shown to the user.
            If strResponse.Substring(0, 1) <> FAILURE_FLAG Then
                If pblnReturnResult Then
                    strTemplateStructure = New RecordHelper(strResponse).getField(0, 1)
                Else
                    strTemplateStructure = Nothing
                    Throw New Exception(ERRORMSG_MW_LAYOUT_CREATION_FAILED & mobjRecordHelper.getField(0, 1))
                End If
            Else
                strTemplateStructure = strResponse
            End If

        Catch ex As Exception
            strTemplateStructure = Nothing
            Logger.WriteLog(ERRORMSG_WHILE_CREATING_MW_LAYOUT & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on Closing and KeyDown. It uploads each row's request and stock tokens to
    ''' URL_EDIT_ARBITRAGE_MARKET_WATCH_TOKENS on a background task. The continuation runs on the
    ''' synchronization context captured when the event fired, and shows a failure dialog unless
    ''' field 0 of record 0 equals SUCCESS_FLAG.
    ''' </summary>
    Private Sub ChangeMaxLegs(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closing, Me.KeyDown
        If mainWindow Is Nothing OrElse IsTemporaryMarketWatch Then
            Exit Sub
        End If
        ' Single-leg path: one token set per grid row. index and index1 advance together, so each
        ' key suffix equals the row number.
        If marketWatchLegs = 1 Then

            Task.Factory.StartNew(Function()
                                      Dim responseString As String = Nothing
                                      Dim lstKey As New ArrayList
                                      Dim lstValue As New ArrayList
                                      Dim URL_NAME As String = URL_EDIT_ARBITRAGE_MARKET_WATCH_TOKENS

                                      lstKey.Add(MW_ID)
                                      lstValue.Add(mstrID)

                                      lstKey.Add(ROWSTATE)
                                      lstValue.Add(mstrROWSTATE)


                                      lstKey.Add(TOTAL_ROWS)
                                      lstValue.Add(mainWindow.dataGridViewInVM.Items.Count.ToString)

                                      Dim index As Int16 = 0
                                      For index1 As Short = 0 To mainWindow.dataGridViewInVM.Items.Count - 1
                                          lstKey.Add(REQUEST_TOKEN & index)
                                          lstValue.Add(mainWindow.dataGridViewInVM.Items(index1).ReqToken)

                                          lstKey.Add(ROW_ID & index)
                                          lstValue.Add(index1.ToString)

                                          lstKey.Add(STOCK_TOKEN & index)
                                          lstValue.Add(mainWindow.dataGridViewInVM.Items(index1).StockToken)

                                          index += 1
                                      Next
                                      lstKey.Add(REQUEST_NUMBER)
                                      lstValue.Add(REQUEST_NUMBER_ZERO)
                                      lstKey.Add(STOCK_EXCHANGE_MESSAGE)
                                      lstValue.Add(REQUEST_NUMBER_ZERO)

                                      responseString = frmMain.readResponseForRequest(URL_NAME, (lstKey.ToArray(Type.GetType(STR_String))), (lstValue.ToArray(Type.GetType(STR_String))), False, Nothing, False, "")
                                      Return responseString
                                  End Function).ContinueWith(
                Sub(x)
                    ' A blank result ends silently. A non-numeric status field makes CInt throw
                    ' inside the continuation.
                    If Not String.IsNullOrWhiteSpace(x.Result) Then
                        Dim objRecordHelper As New RecordHelper(x.Result)
                        If CInt(objRecordHelper.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                        Else

                            CommonDialog.MyMessage.Show(ERRORMSG_MW_LAYOUT_CREATION_FAILED & objRecordHelper.getField(0, 1), frmMain.clsGlobal, Text, CommonDialog.CustomDialogIcons.Failure)
                        End If
                    End If
                End Sub, TaskScheduler.FromCurrentSynchronizationContext)

        Else

            ' Multi-leg path: the rows are flattened into rows × legs entries, and TOTAL_ROWS
            ' reports that product.
            Task.Factory.StartNew(Function()
                                      Dim responseString As String = Nothing
                                      Dim lstKey As New ArrayList
                                      Dim lstValue As New ArrayList
                                      Dim URL_NAME As String = URL_EDIT_ARBITRAGE_MARKET_WATCH_TOKENS

                                      lstKey.Add(MW_ID)
                                      lstValue.Add(mstrID)

                                      lstKey.Add(ROWSTATE)
                                      lstValue.Add(mstrROWSTATE)
                                      lstKey.Add(TOTAL_ROWS)
                                      lstValue.Add((mainWindow.dataGridViewInVM.Items.Count * marketWatchLegs).ToString)

                                      Dim index As Int16 = 0

                                      For legIndex As Int16 = 0 To (mainWindow.dataGridViewInVM.Items.Count * marketWatchLegs) - 1
                                          ' Flat index i maps to row i \ legs and leg i Mod legs.
                                          ' With 3 legs, index 7 gives row 2 and leg 1, so ROW_ID
                                          ' is "2" and the keys end in 7.
                                          Dim rowcount As Integer = index \ marketWatchLegs

                                          ' Assumes the touchline collection has the same order
                                          ' and length as the grid items.
                                          Dim marketWatchModelCol As CommonFrontEnd.Model.MarketWatchModel = mainWindow.objMKtWatchVM.ObjTouchlineDataCollection(rowcount)

                                          Dim modelType As Type = marketWatchModelCol.GetType()
                                          ' Reflection needs the model to expose request and stock
                                          ' token properties suffixed 0 through legs-1. A missing
                                          ' one leaves the PropertyInfo as Nothing, and the
                                          ' GetValue call below then fails.
                                          Dim reqtoken As Reflection.PropertyInfo = modelType.GetProperty(REQUEST_TOKEN_PROPERTY & (index Mod marketWatchLegs).ToString)
                                          Dim stktoken As Reflection.PropertyInfo = modelType.GetProperty(STOCK_TOKEN_PROPERTY & (index Mod marketWatchLegs).ToString)

                                          lstKey.Add(REQUEST_TOKEN & legIndex.ToString)
                                          lstValue.Add(reqtoken.GetValue(marketWatchModelCol).ToString)
                                          lstKey.Add(ROW_ID & legIndex.ToString)
                                          lstValue.Add((index \ marketWatchLegs).ToString)
                                          lstKey.Add(STOCK_TOKEN & legIndex.ToString)
                                          lstValue.Add(stktoken.GetValue(marketWatchModelCol).ToString)
                                          index += 1
                                      Next
                                      lstKey.Add(REQUEST_NUMBER)
                                      lstValue.Add(REQUEST_NUMBER_ZERO)
                                      lstKey.Add(STOCK_EXCHANGE_MESSAGE)
                                      lstValue.Add(REQUEST_NUMBER_ZERO)

                                      responseString = frmMain.readResponseForRequest(URL_NAME, (lstKey.ToArray(Type.GetType(STR_String))), (lstValue.ToArray(Type.GetType(STR_String))), False, Nothing, False, "")
                                      Return responseString
                                  End Function).ContinueWith(
                Sub(x)
                    ' Same result handling as the single-leg continuation.
                    If Not String.IsNullOrWhiteSpace(x.Result) Then
                        Dim objRecordHelper As New RecordHelper(x.Result)
                        If CInt(objRecordHelper.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                        Else

                            CommonDialog.MyMessage.Show(ERRORMSG_MW_LAYOUT_CREATION_FAILED & objRecordHelper.getField(0, 1), frmMain.clsGlobal, Text, CommonDialog.CustomDialogIcons.Failure)
                        End If
                    End If
                End Sub, TaskScheduler.FromCurrentSynchronizationContext)
        End If

    End Sub

#End Region

#End Region

End Class
