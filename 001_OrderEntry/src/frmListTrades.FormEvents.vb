' Sets up and runs the trade list screen: on load it fills the book selector from mStrBookType,
' configures lstOrders and the left panel, reads optional app settings that hide filters or run an
' immediate search, and subscribes to refresh and resize events. Searches go through FindTrade,
' which is triggered by key presses, Escape, column setting changes and the optional load setting.
' Closing is cancelled and the form is hidden, so the same instance and its list survive for
' reuse. GetCurrentKey builds an account~exchange~market key from the first selected row.
Imports System.IO
Imports Constants
Imports Infrastructure

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Private Variables"
    ''' <summary>
    ''' Single-slot parameter array; Load stores the login-id parameter name in slot 0.
    ''' </summary>
    Private arrParamValue(0) As String
    ''' <summary>
    ''' Set to True only after Load has finished every setup step.
    ''' </summary>
    Private ScreenShown As Boolean
    ''' <summary>
    ''' Cleared on every key press before a search starts.
    ''' </summary>
    Private manualTogglingFindKey As Boolean
    ''' <summary>
    ''' Passed to ToggleDockPin during Load and set back to False when the form is hidden on close.
    ''' </summary>
    Private mBlnDockProperly As Boolean

#End Region

#Region "EVENT HANDLING"

    ''' <summary>
    ''' Any key press on the form starts a new search, not only a particular key.
    ''' </summary>
    Private Sub frmListTrades_KeyDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.KeyDown
        manualTogglingFindKey = False
        FindTrade(True, False, "", "", "", "", "", Nothing)
    End Sub

    ''' <summary>
    ''' Clears the global active flag whenever the form loses focus.
    ''' </summary>
    Private Sub frmListTrades_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        gblnIsTrdBkActive = False
    End Sub

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Single selection fits GetCurrentKey, which reads only the first selected row.
            lstOrders.MultiSelect = False
            lstOrders.HideSelection = True
            If File.Exists(Application.StartupPath & ClsConstants.PATH_JPG_CTCL_ALL) Then
                Me.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & ClsConstants.PATH_JPG_CTCL_ALL)
            End If
            ' mStrBookType is two-dimensional with two columns, so Length / 2 is the row count;
            ' with 6 elements the loop runs over rows 0 to 2 and adds column 1 of each row.
            For i As Integer = 0 To CInt(mStrBookType.Length / 2 - 1)
                cmbExchange.Items.Add(mStrBookType(i, 1))
            Next
            'To display All books by default
            cmbExchange.SelectedIndex = 0
            arrParamValue(0) = UserConstants.PARAMUSERLOGINID
            lstOrders.ScreenId = ScreenConstants.SCREEN_LIST_TRADES
            mLeftPnlCtrl.LoginDetails = gobjUtilityLoginDetails
            mLeftPnlCtrl.EnableControls(True)
            mLeftPnlCtrl.Focus()
            Me.AcceptButton = cmdFind
            lblClientCode.Visible = False
            LoadInterface()
            sbarStatusStrip.Visible = True
            lstOrders.FetchNSaveToZALRORO = GetFetchById(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
            ' Matches the closing handler, which hides the form rather than disposing it.
            lstOrders.RetainListViewEvenAfterClosingForm = True
            lstOrders.MaxIdColumnName = TradeBookConstants.PARAMID
            ' Removing before adding keeps exactly one subscription if Load runs more than once;
            ' the same pattern is used for the MDI refresh event and the column resize event.
            RemoveHandler txtClientCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress
            AddHandler txtClientCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress
            RemoveHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf RefreshTradeBookAfterDownloadAsOpened
            AddHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf RefreshTradeBookAfterDownloadAsOpened
            큕.퀭.큕(Me, MakeNewLeftPanel, "ListTrades", 3, pnlTools, dockmanger)
            Dim appSettings As New System.Configuration.AppSettingsReader
            ' Each setting is read in its own Try because AppSettingsReader.GetValue throws when a
            ' key is absent, so a missing key skips only that setting.
            Try
                Try
                    If CBool(appSettings.GetValue("HideBookFromListTrade", GetType(Boolean))) Then cmbExchange.Visible = False
                Catch ' In case key is not present
                End Try
                Try
                    If CBool(appSettings.GetValue("HideSegmentFromListTrade", GetType(Boolean))) Then cmbSegment.Visible = False
                Catch ' In case key is not present
                End Try
                Try
                    If CBool(appSettings.GetValue("HideBookAndSegmentForListTrade", GetType(Boolean))) Then
                        cmbExchange.Visible = False
                        lblSegment.Visible = False
                    End If
                Catch err As Exception
                    Logger.WriteLog("Error : frmListTrades, hiding Book and Segment :" & err.Message)
                End Try
                Try
                    mLeftPnlCtrl.PopulateZALVITROSymbolInSearch()
                    ' The symbol list is filled first so the optional search on load runs against
                    ' a populated left panel.
                    If CBool(appSettings.GetValue("FindTradeOnLoadOfListTrade", GetType(Boolean))) Then
                        FindTrade(True, True, "", "", "", "", "", Nothing)
                    End If
                Catch ' In case key is not present
                End Try
            Catch err As Exception
                Logger.WriteLog("Error : frmListTrades, formLoad :" & err.Message)
            Finally
                appSettings = Nothing
            End Try
            ScreenShown = True
            If Not mblnDockpnlstate Then
                큕.퀭.ToggleDockPin(dockmanger, mBlnDockProperly)
            End If
            RemoveHandler lstOrders.ColumnResizePositionComplete, AddressOf ResizeComplete
            AddHandler lstOrders.ColumnResizePositionComplete, AddressOf ResizeComplete
        Catch err As Exception
            Logger.WriteLog("Error : frmListTrades, FormLoad - " & err.Message)
            Logger.WriteLog("Error : frmListTrades, FormLoad - " & err.StackTrace)
        End Try
    End Sub

    Private Sub TradeColumnSettingsChanged()
        'We need to sort on status column which is a combiantion of TradeNo, Status and order Time
        'This combination is not avaialbe in database, therefore we need ot stores values from databse
        'and all column setting changes the resulting data from database will change
        'Hence the following call
        If gblnIsSettingsChanged OrElse gblnIsSettingsChanged Then objScreenSQL.ColumnSettingChanged() 'This should be called before Find Trade
        ' Refreshes the list with the same arguments as the search on load, so new column settings
        ' take effect at once.
        FindTrade(True, True, "", "", "", "", "", Nothing)
    End Sub

    Private Sub frmListTrades_Escape(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Forwards to the key handler, so Escape also starts a search.
        Me.frmListTrades_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))
    End Sub


    Private Sub frmListTrades_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Locks the list so the close steps do not interleave with other code that locks
        ' lstOrders.
        SyncLock lstOrders
            glstOpenForms.Remove(Me)
            mBlnDockProperly = False
            ' Cancelling the close keeps the instance alive, and Hide is posted through
            ' BeginInvoke so it runs after this handler returns.
            e.Cancel = True 'This is done since we do not really close this form
            ' We need to reset the filters from the columns of this list so that the toggle button get unchecked
            lstOrders.ResetColumnFiltering()
            lstOrders.BeginInvoke(New MethodInvoker(Sub() Hide()))
            If (gfrmMDIMain.WindowState = FormWindowState.Maximized) Then
                ' Focus goes to the remaining active MDI child only if it is visible and has a
                ' window handle; otherwise it goes to the main window.
                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then ' This condition is to check Child Form has second last ,positive index
                    SetFocus(CType(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64(), IntPtr))
                    ' If second last MDI form is Multileg then set the Focus to Order Grid
                    If gfrmMDIMain.ActiveMdiChild.Name = ScreenNames.SCREEN_MULTI_LEG_MW Then
                        CType(gfrmMDIMain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                    End If
                Else
                    SetFocus(gfrmMDIMain.Handle)
                End If
            Else
                ' When the main window is not maximized it is simply activated.
                gfrmMDIMain.Activate()
            End If

        End SyncLock
    End Sub

    ''' <summary>
    ''' Get the current item selected in the list view and return the value of key
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCurrentKey() As String
        ' Returns account~exchangeId~marketId from the first selected row, such as the account
        ' text, then the id GetExchangeId gives for the exchange text, then the id GetMarketId
        ' gives for the market text. It returns an empty string when nothing is selected or any of
        ' the four column lookups gives -999.
        Dim numSelected As Integer
        Dim lviItemSelected As ListViewItem = Nothing
        Dim lstSelectedTrades As System.Collections.IList
        Dim strKey As String = ""
        Dim headerIndexExchange As Short = -999
        Dim headerIndexMarket As Short = -999
        Dim headerIndexAccNo As Short = -999
        Dim headerIndexUnderlying As Short = -999
        headerIndexExchange = lstOrders.GetColumnIndex(ExchangeConstants.PARAMEXCHANGEID)
        headerIndexMarket = lstOrders.GetColumnIndex(MarketConstants.PARAMMARKETID)
        headerIndexAccNo = lstOrders.GetColumnIndex(TradeBookConstants.URL_ACCTNO)
        headerIndexUnderlying = lstOrders.GetColumnIndex(SearchConstants.PARAMSYMBOL)

        ' The symbol column must be present even though its value is not used in the key.
        If headerIndexUnderlying <> -999 AndAlso headerIndexExchange <> -999 AndAlso headerIndexMarket <> -999 AndAlso headerIndexAccNo <> -999 Then
            numSelected = lstOrders.SelectedItems.Count
            If lstOrders.SelectedItems.Count > 0 Then
                lviItemSelected = lstOrders.SelectedItems(0)
            End If
            lstSelectedTrades = lstOrders.SelectedItems
            If lstSelectedTrades.Count > 0 Then
                strKey = lviItemSelected.SubItems(headerIndexAccNo).Text.Trim
                strKey &= CHAR_TILDA
                strKey &= gobjUtilityEMS.GetExchangeId(lviItemSelected.SubItems(headerIndexExchange).Text.Trim)
                strKey &= CHAR_TILDA
                strKey &= gobjUtilityEMS.GetMarketId(lviItemSelected.SubItems(headerIndexMarket).Text.Trim)
            End If
        End If
        Return strKey
    End Function
    Private Sub cmdSaveToFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Writes the list contents out through the list control's own text export.
        lstOrders.SaveToTextFile(False)
    End Sub

#End Region


End Class
