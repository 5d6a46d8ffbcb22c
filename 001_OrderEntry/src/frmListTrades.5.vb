Imports System.IO
Imports Constants
Imports Infrastructure

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Private Variables"
    Private arrParamValue() As String
    Private ScreenShown As Boolean
    Private manualTogglingFindKey As Boolean
    Private mBlnDockProperly As Boolean

#End Region

#Region "EVENT HANDLING"

    ''' <summary>
    ''' Any key press clears manual toggling and reruns the search with no filters.
    ''' </summary>
    Private Sub frmListTrades_KeyDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.KeyDown
        manualTogglingFindKey = False
        FindTrade(True, False, "", "", "", "", "", Nothing)
    End Sub

    Private Sub frmListTrades_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        frmMain.g_blnListTradesActive = False
    End Sub

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            objLVwTradeList.MultiSelect = False
            objLVwTradeList.HideSelection = True
            ' The background image is replaced only when the file is present; otherwise the
            ' default stays.
            If File.Exists(Application.StartupPath & ClsConstants.PATH_JPG_CTCL_ALL) Then
                Me.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & ClsConstants.PATH_JPG_CTCL_ALL)
            End If
            ' This assumes two columns per row, so Length / 2 is the row count. For example, a 3x2
            ' array has Length 6 and i runs 0 to 2. Column 1 holds the text shown in the combo.
            For i As Integer = 0 To CInt(mStrBookType.Length / 2 - 1)
                cmbBook.Items.Add(mStrBookType(i, 1))
            Next
            'To display All books by default
            cmbBook.SelectedIndex = 0
            arrParamValue(0) = UserConstants.PARAMUSERLOGINID
            objLVwTradeList.ScreenId = ScreenConstants.SCREEN_LIST_TRADES
            objFromControls.LoginDetails = frmMain.g_globalLoginDetails
            frmMain.InitializeControl(objFromControls)
            objFromControls.Focus()
            Me.AcceptButton = cmdFindTrade
            lblClientCode.Visible = False
            LoadInterface()
            sbarStatusStrip.Visible = True
            objLVwTradeList.FetchNSaveToZALRORO = frmMain.GetFetchById(frmMain.g_globalLoginDetails.UserId, frmMain.g_globalLoginDetails.UserBackOfficeId)
            objLVwTradeList.RetainListViewEvenAfterClosingForm = True
            objLVwTradeList.MaxIdColumnName = TradeBookConstants.PARAMID
            RemoveHandler txtClientCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress
            AddHandler txtClientCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress
            ' Removing before adding keeps a single subscription when Load runs again.
            ' RemoveHandler on a handler that is not attached does nothing.
            RemoveHandler frmMain.MDIParent.RefreshTradeBookAfterPartialDownload, AddressOf RefreshTradeBookAfterDownloadAsOpened
            AddHandler frmMain.MDIParent.RefreshTradeBookAfterPartialDownload, AddressOf RefreshTradeBookAfterDownloadAsOpened
            frmMain.FrmMainDockingSetting_New(Me, pnlMain, "ListTrades", 3, pnlListTrade, dockmanger)
            Dim appSettings As New System.Configuration.AppSettingsReader
            Try
                ' Each setting has its own Try, so a missing key (GetValue throws
                ' InvalidOperationException) skips only that setting and not the ones after it.
                Try
                    If CBool(appSettings.GetValue("HideBookFromListTrade", GetType(Boolean))) Then cmbBook.Visible = False
                Catch ' In case key is not present
                End Try
                Try
                    If CBool(appSettings.GetValue("HideSegmentFromListTrade", GetType(Boolean))) Then cmbSegment.Visible = False
                Catch ' In case key is not present
                End Try
                Try
                    If CBool(appSettings.GetValue("HideBookAndSegmentForListTrade", GetType(Boolean))) Then
                        cmbBook.Visible = False
                        lblSegment.Visible = False
                    End If
                Catch err As Exception
                    Logger.WriteLog("Error : frmListTrades, hiding Book and Segment :" & err.Message)
                End Try
                Try
                    objFromControls.PopulateZALVITROSymbolInSearch()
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
            ' CloseFormOnDock runs only outside docking-setting mode.
            If Not frmMain.Setting_Docking Then
                frmMain.CloseFormOnDock(dockmanger, mBlnDockProperly)
            End If
            ' Remove then add, so repeated loads do not attach ResizeComplete twice.
            RemoveHandler objLVwTradeList.ColumnResizePositionComplete, AddressOf ResizeComplete
            AddHandler objLVwTradeList.ColumnResizePositionComplete, AddressOf ResizeComplete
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
        If frmMain.g_blnImportModeColChanged OrElse frmMain.g_blnExportModeColChanged Then objScreenSQL.ColumnSettingChanged() 'This should be called before Find Trade
        FindTrade(True, True, "", "", "", "", "", Nothing)
    End Sub

    Private Sub frmListTrades_Escape(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Escape is routed through the KeyDown handler, so it also starts a new FindTrade.
        Me.frmListTrades_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))
    End Sub


    Private Sub frmListTrades_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The list removal, the filter reset and the focus change all happen under one lock on the
        ' list view.
        SyncLock objLVwTradeList
            frmMain.g_arrNotepads.Remove(Me)
            mBlnDockProperly = False
            e.Cancel = True 'This is done since we do not really close this form
            ' We need to reset the filters from the columns of this list so that the toggle button get unchecked
            objLVwTradeList.ResetColumnFiltering()
            ' BeginInvoke posts Hide to run after this handler returns. With Cancel set, the form
            ' is only hidden and stays reusable.
            objLVwTradeList.BeginInvoke(New MethodInvoker(Sub() Hide()))
            If frmMain.g_blnMaximised Then
                If frmMain.MDIParent.ActiveMdiChild IsNot Nothing AndAlso frmMain.MDIParent.ActiveMdiChild.Visible AndAlso frmMain.MDIParent.ActiveMdiChild.Handle <> IntPtr.Zero Then ' This condition is to check Child Form has second last ,positive index
                    ' The handle is passed through Int64 and back to IntPtr unchanged.
                    frmMain.SetWindowFocus(CType(frmMain.MDIParent.ActiveMdiChild.Handle.ToInt64(), IntPtr))
                    ' If second last MDI form is Multileg then set the Focus to Order Grid
                    If frmMain.MDIParent.ActiveMdiChild.Name = ScreenNames.SCREEN_MULTI_LEG_MW Then
                        CType(frmMain.MDIParent.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                    End If
                Else
                    frmMain.SetWindowFocus(frmMain.MDIParent.Handle)
                End If
            Else
                frmMain.ActivateMDIMain(True)
            End If

        End SyncLock
    End Sub

    ''' <summary>
    ''' Get the current item selected in the list view and return the value of key
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCurrentKey() As String
        Dim numSelected As Integer
        Dim lviItemSelected As ListViewItem = Nothing
        Dim lstSelectedTrades As System.Collections.IList
        Dim strKey As String = ""
        ' The check below treats -999 as a column that is not present. A key is built only when
        ' all four columns are found.
        Dim headerIndexExchange As Short = -999
        Dim headerIndexMarket As Short = -999
        Dim headerIndexAccNo As Short = -999
        Dim headerIndexUnderlying As Short = -999
        headerIndexExchange = objLVwTradeList.GetColumnIndex(ExchangeConstants.PARAMEXCHANGEID)
        headerIndexMarket = objLVwTradeList.GetColumnIndex(MarketConstants.PARAMMARKETID)
        headerIndexAccNo = objLVwTradeList.GetColumnIndex(TradeBookConstants.URL_ACCTNO)
        headerIndexUnderlying = objLVwTradeList.GetColumnIndex(SearchConstants.PARAMSYMBOL)

        If headerIndexUnderlying <> -999 AndAlso headerIndexExchange <> -999 AndAlso headerIndexMarket <> -999 AndAlso headerIndexAccNo <> -999 Then
            numSelected = objLVwTradeList.SelectedItems.Count
            If objLVwTradeList.SelectedItems.Count > 0 Then
                ' Only the first selected row is used for the key.
                lviItemSelected = objLVwTradeList.SelectedItems(0)
            End If
            lstSelectedTrades = objLVwTradeList.SelectedItems
            If lstSelectedTrades.Count > 0 Then
                ' The key has the form account~exchange id~market id. The symbol column must
                ' exist, but it is not part of the key. An empty string is returned when nothing
                ' is selected or a column is missing.
                strKey = lviItemSelected.SubItems(headerIndexAccNo).Text.Trim
                strKey &= CHAR_TILDA
                strKey &= frmMain.g_objEnums.GetExchangeId(lviItemSelected.SubItems(headerIndexExchange).Text.Trim)
                strKey &= CHAR_TILDA
                strKey &= frmMain.g_objEnums.GetMarketId(lviItemSelected.SubItems(headerIndexMarket).Text.Trim)
            End If
        End If
        Return strKey
    End Function
    Private Sub cmdSaveToFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        objLVwTradeList.SaveToTextFile(False)
    End Sub

#End Region


End Class
