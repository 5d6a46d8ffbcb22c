' Handles the menu commands and form lifecycle events of a market watch window. Most menu handlers
' read the selected contract through GetValue, the key helpers or the global FNO/CM fields, then
' open or refresh a related window: alerts, option aid, order book, trade book, net position,
' charts or the column editor. The derivative watch path first makes sure a field row exists in
' the SQLite MarketWatchFields tables, then builds related contracts in PopulateScripColl and
' passes them to NewTemporaryMW. Activation, deactivation and two shared timers coordinate
' broadcast subscriptions, so that only the active watch keeps its open subscription.
Imports ZALRORO
Imports Finisar.SQLite
Imports Infrastructure
Imports CommonDialog

Partial Public Class frmNewMW
    Inherits GUI.cmpForm
    Implements IBaseForm
    Private mblnHasColumnReOrdered As Boolean = False
    Private mobjMWCols As New ArrayList
    Private mHashMWCols As New Hashtable()
    Private mHashScripCode As New Hashtable
    Private mHashExcelScripCode As New Hashtable
    Private mlngBlankRowImageIndex As Long = 0
    ''' <summary>
    ''' Declares an array of arrays with a single outer slot (index 0) whose inner array starts as
    ''' Nothing.
    ''' </summary>
    Private mobjMWTokensRowWise(0)() As LocalMarketWatch.MarketWatchToken
    Public mstrSearchColumn As String = "SYMBOL"
    Public mMarketList As New ArrayList()
    Public mExchangeList As New ArrayList()
    Public mNameList As New ArrayList()
    ''' <summary>
    ''' Rebuilt on every PopulateScripColl call and read right afterwards by OpenMarketWatch.
    ''' </summary>
    Private mobjScripColl As Utilities.ScriptCollection
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Holds the most recent temporary watch; each OpenMarketWatch call with a non-empty collection
    ''' overwrites it.
    ''' </summary>
    Private mobjTempMW As NewTemporaryMW
    ''' <summary>
    ''' Its Text is switched between "Hide Header" and "Show Header" by HeaderDisplayHandler.
    ''' </summary>
    Friend WithEvents mntHeaderDisplay As System.Windows.Forms.ToolStripMenuItem

    Private Sub mntAddAlert_Click(sender As Object, e As EventArgs)
        Dim strKeyToAlert As String
        Dim strAlertKey As String
        ' The selected market watch key is translated into the alert controller's own key format
        ' before the alert form receives it.
        strKeyToAlert = GetSelectedKeys()
        strAlertKey = gobjUserAlertController.ConvertMWKeyTo_AlertKey(strKeyToAlert)
        Dim myfrmUserAlerts As New frmUserAlerts
        myfrmUserAlerts.UserAlertId = Constants.General.ADD_MODE
        myfrmUserAlerts.Key = strAlertKey
        ' An owner is set only in MDI child mode, which keeps the alert window tied to this form.
        If gblnMDIChild = True Then myfrmUserAlerts.Owner = Me
        myfrmUserAlerts.Show()
    End Sub

    Private Sub mntOpenOptionAid_Click(sender As Object, e As EventArgs)
        Dim objTmpContract As Utilities.ContractBase = Nothing
        ' Only markets whose value is greater than the equity value qualify. The contract is
        ' resolved from the global FNO exchange, token and segment rather than from the grid row.
        If GetValue("MARKET") > Constants.General.MKT_EQUITY_VALUE Then
            objTmpContract = gobjUtilityScript.GetScript(CInt(gobjUtilityEMS.GetExchangeId(gstrFNOExchange)), glngFNOToken, gintCurrentSegment)
            ' A missing contract, an empty OptionType or "XX" is treated as not an option and
            ' leads to the prompt below.
            If Not objTmpContract Is Nothing AndAlso objTmpContract.OptionType <> "" AndAlso objTmpContract.OptionType <> "XX" Then
                ' Only one option aid window is shared. A later click brings the existing window
                ' forward and does not pass it the newly selected contract.
                If gfrmOptionAid Is Nothing Then
                    gfrmOptionAid = New frmOptionAid
                    If gblnMDIChild = True Then
                        gfrmOptionAid.Owner = Me
                        gfrmOptionAid.IS_OpenInTab = False
                    End If
                    gfrmOptionAid.Show()
                    ' The key has the form Id^ExchangeId^MarketId, the same order that is split in
                    ' mntChartForZALVITRO_Click.
                    gfrmOptionAid.setExchangeMarket(objTmpContract.Id & "^" & objTmpContract.ExchangeId & "^" & objTmpContract.MarketId, objTmpContract)
                Else
                    gfrmOptionAid.BringToFront()
                End If
            Else
                MyMessage.Show("Please select an Option Contract.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            End If
        Else
            MyMessage.Show("Option Aid Only Works For Option Derivative Contracts.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
        End If
    End Sub


    Private Sub mntOpenMarketWatch_Click(sender As Object, e As EventArgs) Handles mntOpenMarketWatch.Click
        Dim myConnectionSqlite As SQLiteConnection
        Dim myCommandSqlite As SQLiteCommand
        ' Starts True, so a failed read of the global table counts as "row missing" and leads to
        ' the insert attempts below.
        Dim blnNoValueInDB = True

        Try
            Dim MyConnection As New SQLiteConnection

            UserSettings.OpenGlobalTable(MyConnection)
            Dim MyCommand As SQLiteCommand = MyConnection.CreateCommand
            ' Checks the global settings table for the row with the fixed watch and field ids that
            ' the inserts below add.
            MyCommand.CommandText = "SELECT * FROM [MarketWatchFields] WHERE MWFMWID=12 AND MWFFieldId=2313"
            Dim MyDatareader As SQLiteDataReader = MyCommand.ExecuteReader()
            While MyDatareader.Read
                ' Any row read with a first column that is not Nothing marks the row as present,
                ' and both inserts are then skipped.
                If Not MyDatareader.GetValue(0) Is Nothing Then
                    blnNoValueInDB = False
                End If
            End While
            MyConnection.Close()
            Logger.WriteLog("")
        Catch ex As Exception
            'nothing to do
        End Try
        myConnectionSqlite = New SQLiteConnection()
        If blnNoValueInDB = True Then
            ' The new MWFID is computed inside the statement as the current maximum plus one. The
            ' remaining columns are fixed values, with DATE('now') for the three date columns.
            Dim strInsertTable As String = "INSERT INTO [MarketWatchFields] VALUES((SELECT MAX(MWFID) FROM [MarketWatchFields])+1,12,2313,0,0,0,0,13,0,DATE('now'),0,DATE('now'),0,DATE('now'),200,null,8)"

            Try
                ' The user-specific table is written first, keyed by the login UserId. Its own Try
                ' means a failure here, logged as "row already present", does not stop the global
                ' insert.
                UserSettings.OpenTable(myConnectionSqlite, gobjUtilityLoginDetails.UserId)
                myCommandSqlite = myConnectionSqlite.CreateCommand
                myCommandSqlite.CommandText = strInsertTable
                myCommandSqlite.ExecuteScalar()
                myConnectionSqlite.Close()
                myCommandSqlite = Nothing
            Catch ex As Exception
                Logger.WriteLog("Error in mntOpenMarketWatch.Click insert user specific database row already present " & ex.StackTrace & ex.Message)
                myConnectionSqlite.Close()
            End Try

            ' A fresh connection is used for the global table, because the user-table connection
            ' was closed above.
            myConnectionSqlite = New SQLiteConnection()
            Try
                UserSettings.OpenGlobalTable(myConnectionSqlite)
                myCommandSqlite = myConnectionSqlite.CreateCommand
                ' Uses the same statement text as strInsertTable, run against the global table.
                myCommandSqlite.CommandText = "INSERT INTO [MarketWatchFields] VALUES((SELECT MAX(MWFID) FROM [MarketWatchFields])+1,12,2313,0,0,0,0,13,0,DATE('now'),0,DATE('now'),0,DATE('now'),200,null,8)"
                myCommandSqlite.ExecuteScalar()
                myConnectionSqlite.Close()
                myCommandSqlite = Nothing
            Catch ex As Exception
                Logger.WriteLog("Error in mntOpenMarketWatch.Click insert global database row already present " & ex.StackTrace & ex.Message)
                myConnectionSqlite.Close()
            End Try
        End If

        ' Only markets above the equity value open the derivative watch. Every other market gets
        ' the same "not a valid Contract" message, whichever branch below is taken.
        If GetValue("MARKET") > Constants.General.MKT_EQUITY_VALUE Then
            OpenMarketWatch()
            Exit Sub
        Else
            If GetValue("MARKET") = Constants.General.MKT_SLB_VALUE Then
                MyMessage.Show("This is not a valid Contract To open derivative Watch.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Else
                MyMessage.Show("This is not a valid Contract To open derivative Watch.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            End If
        End If
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ''Start of- Handlers
        RemoveHandler Close_BroadcastControllerTimer.Elapsed, AddressOf Close_BroadcastControllerHandler
        ' Removing each shared handler before adding it keeps a single subscription per timer,
        ' even though every new form runs this constructor.
        AddHandler Close_BroadcastControllerTimer.Elapsed, AddressOf Close_BroadcastControllerHandler
        RemoveHandler Open_BroadcastControllerTimer.Elapsed, AddressOf Open_BroadcastControllerHandler
        AddHandler Open_BroadcastControllerTimer.Elapsed, AddressOf Open_BroadcastControllerHandler

    End Sub

    Private Sub OpenMarketWatch()
        PopulateScripColl()
        ' The temporary watch is created only when at least one contract was found. An empty or
        ' null collection opens nothing.
        If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
            mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
            ' The window title is built from the selected row's symbol. The trailing flags are
            ' passed as fixed values.
            mobjTempMW = New NewTemporaryMW("MarketWatch For Symbol " & GetValue("SYMBOL"), mobjSearchEventArg, "Default", False, False, True)
        End If

        ' The SLB market check runs after the temporary watch has already been created.
        If GetValue("MARKET") = Constants.General.MKT_SLB_VALUE Then
            MyMessage.Show("This is not a valid Contract To open derivative Watch.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
    End Sub

    Private Sub PopulateScripColl()
        Dim strExchange, strInstrument, strSymbol As String
        Dim lngExpiryDate As Long
        Dim strSeries As String

        Try

            strExchange = GetValue("EXCHANGE")
            strInstrument = GetValue("MARKET")
            strSymbol = GetValue("SYMBOL")
            ' The expiry value from the grid is converted to Long and used only by the currency
            ' and derivative lookups.
            lngExpiryDate = GetValue("DERIVATIVEEXPIRY")
            ' A new collection replaces the previous one, so results never carry over between
            ' calls. If an exception occurs, whatever was added before the failure stays in the
            ' collection.
            mobjScripColl = New Utilities.ScriptCollection
            If strExchange = Constants.General.EX_ZALVITRO_VALUE OrElse strExchange = Constants.General.EX_NSE_VALUE Then
                If strInstrument = Constants.General.MKT_EQUITY_VALUE Then
                    ' For ZALVITRO or NSE equity, the order in the collection is futures, then the
                    ' equity contract, then options. A failed equity lookup is logged and options
                    ' are still added.
                    gobjUtilityScript.GetScrips(strExchange, Constants.General.MKT_DERIVATIVE_VALUE, strSymbol, mobjScripColl, "FUT", True)
                    Try
                        strSeries = GetValue("SERIES")
                        mobjScripColl.Add(gobjUtilityScript.GetScript(strExchange, strInstrument, strSymbol, strSeries))
                    Catch ex As Exception
                        Logger.WriteLog("Error While Fetching Equity Script : " & ex.Message)
                    End Try
                    gobjUtilityScript.GetScrips(strExchange, Constants.General.MKT_DERIVATIVE_VALUE, strSymbol, mobjScripColl, "OPT", True)
                Else
                    ' Any other ZALVITRO or NSE instrument leaves the collection empty. Currency and
                    ' derivative lookups are filtered by expiry.
                    If strInstrument = Constants.General.MKT_CURRENCY_VALUE OrElse strInstrument = Constants.General.MKT_DERIVATIVE_VALUE Then
                        gobjUtilityScript.GetScrips(strExchange, strInstrument, strSymbol, lngExpiryDate, mobjScripColl, "", False)
                    End If
                End If
            Else
                ' Exchanges other than ZALVITRO and NSE use the instrument as it stands, with no
                ' expiry filter.
                gobjUtilityScript.GetScrips(strExchange, strInstrument, strSymbol, mobjScripColl, "", False)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error While PopulateScripColl : " & ex.Message)
        End Try
    End Sub

    Private Sub mntViewOrderDetails_Click(sender As Object, e As EventArgs) Handles mntViewOrderDetails.Click
        Me.Cursor = Cursors.WaitCursor
        Dim myfrmListOrder As frmListOrders
        Try
            ' When there is no multi-form owner, or the owner is a frmMultipleMW, the shared popup
            ' collection is used. Any other owner delegates to frmMasters.OpenOrd with the current
            ' CM and FNO fields.
            If IsNothing(MyBase.SetMultiFrmOnwer) OrElse CType(MyBase.SetMultiFrmOnwer, Object).GetType() Is GetType(frmMultipleMW) Then

                ' An existing order book is reused. Otherwise the MDI main form is asked to open
                ' one, and the next line reads it from the collection under the same key.
                If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListOrders") Then
                    myfrmListOrder = CType(gfrmPopupWinColl("frmListOrders"), frmListOrders)
                Else
                    gfrmMDIMain.OpenOrderList(Nothing)
                    myfrmListOrder = CType(gfrmPopupWinColl("frmListOrders"), frmListOrders)
                End If

                ' Filters are reset before the new contract is applied. Segment 1 filters by CM
                ' series and symbol, other segments by FNO instrument and symbol, and the SLB
                ' segment also sets the exchange.
                myfrmListOrder.RefreshControls()
                If gintCurrentSegment = 1 Then
                    myfrmListOrder.SetSeries = gstrCMSeries
                    myfrmListOrder.SetSymbol = gstrCMSymbol
                Else
                    myfrmListOrder.SetInstrumentName = gstrFNOInstrumentName
                    myfrmListOrder.SetSymbol = gstrFNOSymbol
                    If gintCurrentSegment = Constants.General.MKT_SLB_VALUE Then myfrmListOrder.SetExchange = gstrFNOExchange
                End If

                ' Reloads the order list with the filters just set. The blank arguments add no
                ' further criteria.
                myfrmListOrder.ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
                myfrmListOrder.Focus()

                If Not myfrmListOrder.Visible Then
                    ' Opacity is set so the window is fully opaque before it is shown, because a
                    ' reused popup may have been hidden or faded.
                    myfrmListOrder.Opacity = 100
                    myfrmListOrder.Visible = True
                    myfrmListOrder.BringToFront()
                    myfrmListOrder.Activate()
                Else
                    myfrmListOrder.Opacity = 100
                    myfrmListOrder.BringToFront()
                    myfrmListOrder.Activate()
                End If

                myfrmListOrder.Visible = True
            Else
                frmMasters.OpenOrd("frmListOrders", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error: while opening order book from MW " + ex.Message.ToString)
        End Try
        ' Restored after the Try block, so the cursor resets even when an exception was caught and
        ' logged.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mntViewTradeDetails_Click(sender As Object, e As EventArgs) Handles mntViewTradeDetails.Click
        Me.Cursor = Cursors.WaitCursor
        Dim myfrmListTrade As frmListTrades
        Try
            If IsNothing(MyBase.SetMultiFrmOnwer) OrElse CType(MyBase.SetMultiFrmOnwer, Object).GetType() Is GetType(frmMultipleMW) Then

                If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListTrades") Then
                    myfrmListTrade = CType(gfrmPopupWinColl("frmListTrades"), frmListTrades)
                Else
                    gfrmMDIMain.OpenTradeBook(Nothing)
                    myfrmListTrade = CType(gfrmPopupWinColl("frmListTrades"), frmListTrades)
                End If

                ' When the book already shows the same symbol with the exchange filter EX_ALL, the
                ' reset and reload are skipped and its current view is kept. In the SLB segment no
                ' match is ever found, so the book always reloads with the exchange set.
                Dim sameContractFound As Boolean = False
                If gintCurrentSegment = 1 Then
                    If gstrCMSymbol = myfrmListTrade.GetSymbol AndAlso myfrmListTrade.GetExchange = Constants.General.EX_ALL Then
                        sameContractFound = True
                    End If

                    If sameContractFound = False Then
                        myfrmListTrade.RefreshControls()
                        myfrmListTrade.SetSymbol = gstrCMSymbol
                        myfrmListTrade.SetSeries = gstrCMSeries
                    End If
                Else
                    If gintCurrentSegment <> Constants.General.MKT_SLB_VALUE Then
                        If gstrFNOSymbol = myfrmListTrade.GetSymbol AndAlso myfrmListTrade.GetExchange = Constants.General.EX_ALL Then
                            sameContractFound = True
                        End If
                    End If

                    If sameContractFound = False Then
                        myfrmListTrade.RefreshControls()
                        myfrmListTrade.SetSymbol = gstrFNOSymbol
                        myfrmListTrade.SetInstrumentName = gstrFNOInstrumentName
                        If gintCurrentSegment = Constants.General.MKT_SLB_VALUE Then myfrmListTrade.SetExchange = gstrFNOExchange

                    End If
                End If

                If sameContractFound = False Then
                    ' FindTrade reloads only when the filters changed. The window is still shown
                    ' and brought forward either way.
                    myfrmListTrade.FindTrade(True, True, "", "", "", "", "", Nothing)
                End If
                myfrmListTrade.Show()
                myfrmListTrade.Focus()

                If Not myfrmListTrade.Visible Then
                    myfrmListTrade.Opacity = 100
                    myfrmListTrade.Visible = True
                    myfrmListTrade.BringToFront()
                    myfrmListTrade.Activate()
                Else
                    myfrmListTrade.Opacity = 100
                    myfrmListTrade.BringToFront()
                    myfrmListTrade.Activate()
                End If

                myfrmListTrade.Visible = True
            Else
                frmMasters.OpenTrd("frmListTrades", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error: while opening trade book from MW " + ex.Message.ToString)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mntViewNetPosition_Click(sender As Object, e As EventArgs) Handles mntViewNetPosition.Click
        Me.Cursor = Cursors.WaitCursor
        Dim myfrmListNetPosition As frmListNetPosition
        Try
            If IsNothing(MyBase.SetMultiFrmOnwer) OrElse CType(MyBase.SetMultiFrmOnwer, Object).GetType() Is GetType(frmMultipleMW) Then

                If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                    myfrmListNetPosition = CType(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition)
                Else
                    gfrmMDIMain.OpenNetPosition(Nothing)
                    myfrmListNetPosition = CType(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition)
                End If

                ' Unlike the trade book, the net position view is always reset and reloaded, even
                ' for the same contract.
                myfrmListNetPosition.RefreshControls()
                If gintCurrentSegment = 1 Then
                    myfrmListNetPosition.SetSymbol = gstrCMSymbol
                    myfrmListNetPosition.SetSeries = gstrCMSeries
                Else
                    myfrmListNetPosition.SetSymbol = gstrFNOSymbol
                    myfrmListNetPosition.SetInstrumentName = gstrFNOInstrumentName
                    If gintCurrentSegment = Constants.General.MKT_SLB_VALUE Then myfrmListNetPosition.SetExchange = gstrFNOExchange
                End If
                ' Reloads net positions using the symbol, series, instrument and exchange filters
                ' set above.
                myfrmListNetPosition.ListNetPositions(True, True, True, "", "", "", Nothing, "")

                If Not myfrmListNetPosition.Visible Then
                    myfrmListNetPosition.Opacity = 100
                    myfrmListNetPosition.Visible = True
                    myfrmListNetPosition.BringToFront()
                    myfrmListNetPosition.Activate()
                Else
                    myfrmListNetPosition.Opacity = 100
                    myfrmListNetPosition.BringToFront()
                    myfrmListNetPosition.Activate()
                End If
                myfrmListNetPosition.Focus()
            Else
                frmMasters.OpenNet("frmListNetPosition", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error: while opening net position from MW " + ex.Message.ToString)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mntEditColumns_Click(sender As Object, e As EventArgs)
        EditMWColumns(Nothing, Nothing)
    End Sub

    Private Sub EditMWColumns(sender As Object, e As EventArgs)
        Try
            ' The column editor is modal and works on this watch's id. The temporary flag is
            ' passed so the editor can treat a temporary watch differently.
            Dim MaintainMW As New frmMaintainArbritrageMarketWatch()
            MaintainMW.MarketWatchId = mlngMarketWatchId

            If mblnIsTemporaryMarketWatch = True Then
                MaintainMW.IsTemporaryMarketWatch = True
            End If
            ' Subscribed before ShowDialog, so updates raised while the dialog is open reload the
            ' multi-leg watch at once.
            AddHandler MaintainMW.MarketWatchUpdated, AddressOf LoadMultiLegMW
            MaintainMW.ShowDialog()
            ' If the editor reports it never finished loading after the dialog returns, it is
            ' closed explicitly.
            If Not MaintainMW.mLoaded Then
                MaintainMW.Close()
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub mntEditMWColorSettings_Click(sender As Object, e As EventArgs)
        ' Opens the MDI main form's user settings, where the colour settings are edited.
        gfrmMDIMain.OpenUserSettings(Nothing, True)
    End Sub

    ''' <summary>
    ''' Returns True on every path. The only side effect is recording Now in gdteLastTime, and that
    ''' happens only when the lock timer exists and is enabled.
    ''' </summary>
    Public Function SetLastTime(Optional ByVal str As String = "", Optional ByVal str1 As String = "") As Boolean
        If Not gfrmMDIMain.tmrLock Is Nothing Then
            If gfrmMDIMain.tmrLock.Enabled Then
                gdteLastTime = Now
                Return True
            Else
                Return True
            End If
        End If
        Return True
    End Function

    Private Sub FrmNewMW_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Blocks the UI thread for 600 ms on every activation, before this form becomes the active
        ' watch.
        System.Threading.Thread.Sleep(600)
        gfrmActiveMW = Me

        ''********** Reset Queue As Well As Dictionary When MW Is Activated ************
        While (SubscribeList.SubscribeScripMemory.SubscribeScripQueue.Count <> 0)
            Dim objBaseStructure As BroadcastReceiver.ScripDetails
            ' Drains the pending subscription queue one item at a time until it is empty. Dequeued
            ' items are discarded.
            SubscribeList.SubscribeScripMemory.SubscribeScripQueue.TryDequeue(objBaseStructure)
        End While
        ' The lock on the shared scrip dictionary makes the clear and the retargeting of the
        ' scrip-add window happen together, relative to other code that locks the same dictionary.
        SyncLock BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict
            BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Clear()
            If gfrmScripAddNew IsNot Nothing Then
                ' Points the shared scrip-add window and its control at this watch, so scrips
                ' added from it go here.
                gfrmScripAddNew.setActiveMW = Me
                ''*********Add MarketWatchId When MW Is Activated************
                gfrmScripAddNew.ctlScriptAdd.MarketWatchId = Me.MarketWatchId
            End If
        End SyncLock

        ' gfrmActiveMW was just set to this form, so the open broadcast is sent for this watch.
        If gfrmActiveMW IsNot Nothing Then
            gfrmActiveMW.SendOpenBroadcastMsgOnLogin()
        End If
    End Sub


    Private Shared Sub Open_BroadcastControllerHandler(sender As Object, e As System.Timers.ElapsedEventArgs)
        ' Stopping first makes each Start produce a single send. A later activation restarts the
        ' cycle.
        Open_BroadcastControllerTimer.Stop()
        If gfrmActiveMW IsNot Nothing Then
            gfrmActiveMW.SendOpenBroadcastMsgOnLogin()
        End If
    End Sub
    Private Shared Sub Close_BroadcastControllerHandler(sender As Object, e As System.Timers.ElapsedEventArgs)
        ' Stopped before work begins, so a deactivation sends its close messages once, after the
        ' timer delay.
        Close_BroadcastControllerTimer.Stop()
        'Analysis disable NotUsedParameter
        'Analysis disable UsageOfInconsistentCase
        HandleCloseOfActiveMW()
        'Analysis enable UsageOfInconsistentCase
        'Analysis enable NotUsedParameter
    End Sub

    ''' <summary>
    ''' Sends a close broadcast for every non-null market watch except the one held in gfrmActiveMW,
    ''' compared by reference. For example, with watches A, B and C and B active, only A and C send
    ''' close messages. A watch that becomes active before the timer elapses is therefore spared.
    ''' </summary>
    Private Shared Sub HandleCloseOfActiveMW()
        If Not gfrmMarketWatch Is Nothing Then
            For i As Integer = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch.Item(i) Is Nothing Then
                    If Not ReferenceEquals(gfrmActiveMW, gfrmMarketWatch.Item(i)) Then
                        gfrmMarketWatch.Item(i).SendCloseBroadcastMsg(gfrmMarketWatch.Item(i).MarketWatchId)
                    End If
                End If
            Next
        End If
    End Sub
    Private Sub mntChartForZALVITRO_Click(sender As Object, e As EventArgs)
        ' Uses the first key from getCurrentKeys. A key such as "101^A^B" splits into "101" (the
        ' id, parsed with CLng), "A" (the exchange) and "B" (the market).
        Dim strKeys As String = getCurrentKeys()(0)
        If Not strKeys Is Nothing Then
            If Not strKeys Is Nothing Then
                Dim arrKey() As String = strKeys.Split("^"c)
                ' ZALVITRO equity contracts open the dedicated chart form as an MDI child, with
                ' symbol and token taken from the script lookup. Every other key goes to
                ' OpenChartWindow unchanged.
                If arrKey(1) = Constants.General.EX_ZALVITRO_VALUE AndAlso arrKey(2) = Constants.General.MKT_EQUITY_VALUE Then
                    Dim objScript As Utilities.SecurityBase
                    Dim frmZalvitro As New frmZALVITROCharts
                    frmZalvitro.MdiParent = gfrmMDIMain
                    objScript = gobjUtilityScript.GetScript(arrKey(1), CLng(arrKey(0)), arrKey(2))
                    frmZalvitro.Symbol = objScript.Symbol
                    frmZalvitro.ScripCode = objScript.Token
                    frmZalvitro.Show()
                    frmZalvitro.OpenReport()
                Else
                    OpenChartWindow(strKeys)
                End If
            End If
        End If
    End Sub

    Public Sub HeaderDisplayHandler(pblnShowHeader As Boolean)
        ' Applies the visibility first, then sets the menu text to name the opposite action.
        ShowHeader(pblnShowHeader)
        If pblnShowHeader Then
            mntHeaderDisplay.Text = "Hide Header"
        Else
            mntHeaderDisplay.Text = "Show Header"
        End If

    End Sub

    Public Sub ShowHeader(pblnShowHeader As Boolean)
        If pblnShowHeader Then
            ' All shows both row and column headers of the WPF grid, and None hides both.
            mainWindow.dataGridViewInVM.HeadersVisibility = System.Windows.Controls.DataGridHeadersVisibility.All
        Else
            mainWindow.dataGridViewInVM.HeadersVisibility = System.Windows.Controls.DataGridHeadersVisibility.None
        End If
    End Sub


    'Analysis disable NotImplementedInterfaceMember
    Private Sub frmNewMW_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Subscribes to the form's HeaderDisplay event, so a raised header setting reaches both
        ' the grid and the menu text.
        AddHandler Me.HeaderDisplay, AddressOf HeaderDisplayHandler
    End Sub
    'Analysis enable NotImplementedInterfaceMember

    Private Sub mntHeaderDisplay_Click(sender As Object, e As EventArgs)
        ' The shared flag is flipped before it is saved, so the stored value is the new state.
        SHOW_HEADER = Not SHOW_HEADER
        ' The SQLite user store is used unless both gblnZALROROSelf and gblnZALROROAll are True, in which
        ' case the SQL store is used.
        If Not (gblnZALROROSelf) OrElse Not (gblnZALROROAll) Then
            ' The SQLite user table is opened before every write. The SQL store below is opened
            ' only when its connection is Nothing or closed.
            UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowHeader, SHOW_HEADER)
        Else
            If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            End If
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowHeader, SHOW_HEADER)
        End If

    End Sub

    Private Sub frmNewMW_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
    End Sub


    Private Sub frmNewMW_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        ''*********Send Broadcast Close Message To Server When MW Is Deactive************
        Close_BroadcastControllerTimer.Start()
    End Sub

    Private Sub mntAddScrips_Click(sender As Object, e As EventArgs) Handles mntAddScrips.Click
        ''*********Moving Add ScripToMW Control Into New Panel************
        If Not checkForMaxScrips() Then
            ShowScripAddControl(1, Nothing, Nothing, Nothing, mlngMarketWatchId, Me, Constants.General.MKT_EQUITY)
        End If
    End Sub

    Private Sub mntOpenAutoOrderExcel_Click(sender As Object, e As EventArgs) Handles mntOpenAutoOrderExcel.Click
        OpenAutoOrderExcel()
    End Sub

End Class
