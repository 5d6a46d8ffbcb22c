Imports System.Configuration
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports MiteVia
Imports Constants
Imports Infrastructure
Imports KeyMaps

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
#Region "Declarations"
    Dim mStrOrderHeaderArray() As String                                              ' Stores the Order Header fields in an array
    Dim mStrOrderValueArray() As String                                               ' Stores the Order value fields in an array
    Dim mStrTempOrderHeaderArray() As String                                          ' Stores the Temporary Order Header fields in an array
    Dim mStrTempOrderValueArray() As String                                           ' Stores the Temporary Order value fields in an array
    Dim mStrTradeHeaderArray() As String                                              ' Stores the Trade Header fields in an array
    Dim mStrTradeValueArray() As String                                               ' Stores the Trade value fields in an array

    Public Event EditOrderEvent As EditOrderEventEventHandler                          ' Event to handle Edit order and trade
    Private objGetSplittedRecord As LocalDb.ScreenSQL
    Private objGetTradeRecord As LocalDb.ScreenSQL
    ''' <summary>
    ''' Column 0 holds the book type code compared in ListOrders and column 1 the text shown in the
    ''' combo.
    ''' </summary>
    Public mStrBookType(,) As String
    Public mStrStatus(,) As String                                                  ' Stores the Order Status in an array
    Private mblnDockSearchPanelLeft As Boolean                                      ' Stores whether to dock the filter panel left depending on the dock status of the mdi form
    Private mblnIsFirstTimeLoad As Boolean                                          ' Checking flag used only in the 1st time load of this form
    ''' <summary>
    ''' Shared by every instance of this form; keys are upper-case column names and -1 marks a
    ''' column with no stored field.
    ''' </summary>
    Private Shared hashLocnOrder As Hashtable
    Private Shared hashLocnTrade As Hashtable
    Private hshOrderList As Dictionary(Of String, RecordSplitter.RecordHelper)
    Private mblnAllowordertorefresh As Boolean                                      ' Stores whether to flag for refreshing the order book or not
    Private mblnAllowtradetorefresh As Boolean
    Private mblnIsParentSocketConnected As Boolean
    'Column Keys
    Private srtIndice_Status As Short
    Private srtIndice_PlacedBy As Short
    Private srtIndice_BookType As Short
    Private srtIndice_TotalValue As Short
    Private strIndice_Series As Short
    Private strIndice_OrderType As Short
    Private srtIndice_NotificationID_Message As Short
    Private srtIndice_Symbol As Short
    Private srtIndice_OrderNumber As Short
    Private srtIndice_GTDDate As Short
    Private strrtIndice_RecType As Short
    Private srtIndice_Etta As Short
    Private srtIndice_ENo As Short
    Private srtIndice_TranCde As Short
    Private srtIndice_TotalQty As Short
    Private srtIndice_TotalPendingQty As Short
    Private mStrOrderSortColumn As String

    Private Declare Function SetFocus Lib "user32" (ByVal hWnd As IntPtr) As IntPtr
    <DllImport("user32.dll")> _
    Private Shared Function SendMessageW(ByVal hWnd As IntPtr, ByVal msg As UInt32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    End Function

#End Region

    ''' <summary>
    ''' Column name to SQLite location map of the orders
    ''' </summary>
    Public Shared ReadOnly Property OrderLocationHash() As Hashtable
        Get
            Return hashLocnOrder
        End Get
    End Property

    ''' <summary>
    ''' Column name to SQLite location map of the trades
    ''' </summary>
    Public Shared ReadOnly Property TradeLocationHash() As Hashtable
        Get
            Return hashLocnTrade
        End Get
    End Property

#Region "Key Map Declarations"

    ''' <summary>
    ''' This method will set the index of the columns of the active object list view
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetIndices()
        ' These indices must be set before anything reads a srtIndice field; they change whenever
        ' the list's columns do.
        Dim objVirtualOrderList As InheritedList.InheritedVirtualListfast
        objVirtualOrderList = GetOrderVirtualListView()

        srtIndice_OrderNumber = objVirtualOrderList.GetColumnIndex(enumOrderList.ORDER_NUM_COL_KEY)

        ' The key map entries must be FormColumnMap values, or DirectCast throws
        ' InvalidCastException.
        srtIndice_TotalValue = CShort(objVirtualOrderList.GetColumnIndex(DirectCast(MyBase.GetValue(KeyMapConstants.TOTALVALUE, String.Empty), FormColumnMap).ActualColumnName)) 'Order Value Index
        srtIndice_TotalQty = CShort(objVirtualOrderList.GetColumnIndex(DirectCast(MyBase.GetValue(KeyMapConstants.TOTALQTY, String.Empty), FormColumnMap).ActualColumnName))
        srtIndice_TotalPendingQty = CShort(objVirtualOrderList.GetColumnIndex(DirectCast(MyBase.GetValue(KeyMapConstants.TOTALPENDINGQTY, String.Empty), FormColumnMap).ActualColumnName))
        srtIndice_Status = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.ORDER_STATUS_COL_KEY))
        srtIndice_PlacedBy = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.PLACED_BY_COL_KEY))
        srtIndice_BookType = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.BOOK_COL_KEY))
        srtIndice_GTDDate = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.GOOD_TILL_DATE_COL_KEY))
        srtIndice_Symbol = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.Symbol_COL_KEY))
        strIndice_Series = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.Series_COL_KEY))
        strIndice_OrderType = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.OrderType_COL_KEY))
        srtIndice_NotificationID_Message = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.NOTIF_ID_MESSAGE_COL_KEY))
        strrtIndice_RecType = CShort(GetOrderVirtualListView().GetColumnIndex(enumOrderList.ORDERRECORDTYPE_DISPLAY))
        srtIndice_Etta = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.ENTRYDATETIME_COL_KEY))
        srtIndice_ENo = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.ENONOTIFICATION_COL_KEY))
        srtIndice_TranCde = CShort(objVirtualOrderList.GetColumnIndex(enumOrderList.TRANSACTIONCODE_COL_KEY.ToUpper))
        objVirtualOrderList = Nothing

    End Sub
#End Region                 ''end of KeyMap declarations
    ''' <summary>
    ''' Will set the symbol parameter of the filter control
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            ' Setting a value also makes that filter field visible.
            GetFilterWindowControl.SelectedSymbol = value
            GetFilterWindowControl.ShowSymbol = True
        End Set
    End Property

    ''' <summary>
    ''' Will Set the Series Property of the filter control
    ''' </summary>
    Public WriteOnly Property SetSeries() As String
        Set(ByVal value As String)
            GetFilterWindowControl.SelectedSeries = value
            GetFilterWindowControl.ShowSeries = True
        End Set
    End Property

    ''' <summary>
    ''' Will set the Instrument Name parameter of the filter control 
    ''' </summary>
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            GetFilterWindowControl.SelectedInstrumentName = value
            GetFilterWindowControl.ShowInstrumentType = True
        End Set
    End Property

    ''' <summary>
    ''' getter setter
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DockSearchPanelLeft() As Boolean
        Get
            Return mblnDockSearchPanelLeft
        End Get
        Set(ByVal value As Boolean)
            mblnDockSearchPanelLeft = value
        End Set
    End Property

    ''' <summary>
    ''' Remove the constraint on trader
    ''' </summary>
    ''' <remarks>modification</remarks>
    Private Sub ModifyFormOptions()
        GetFilterDropdownControl.Tag = String.Empty
        GetFilterContainer.Tag = String.Empty
        sbarStatusStrip.Visible = True
        sbarStatusStrip.Items.AddRange(New ToolStripItem() {tsbLoadOrderWindow, tsbltCheckBox, tsbltText, tsbltCheckBoxRefresh, tsbNoBackGroundOrder})
        GetFilterWindowControl.ShowUserTypeSelection = False
    End Sub

    ''' <summary>
    ''' Form load event of the Order Book
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmOrderBook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim st As New StackTrace()
            ' For logging the stack trace
            Logger.WriteLog(OrderBookConstants.FORMLOADSTART)
            Logger.WriteLog(OrderBookConstants.STARTTIME & DateAndTime.Now.ToString & OrderBookConstants.TIMERMILLISEC & DateAndTime.Now.Millisecond)
            Logger.WriteLog(st.ToString)

            'To show image in tick color in upper part of orderbook

            If System.IO.File.Exists(Application.StartupPath & ImageConstants.STR_TICKENABLED) Then
                ' Each list gets its own Bitmap; a Bitmap made from a file keeps that file locked
                ' while it exists.
                lstView.BackgroundImage = New Bitmap(Application.StartupPath & ImageConstants.STR_TICKENABLED)
                lstOrders.BackgroundImage = New Bitmap(Application.StartupPath & ImageConstants.STR_TICKENABLED)
            End If

            ' The table has two columns, so Length / 2 is its row count; with 8 entries rows 0 to
            ' 3 are read, and column 1 holds the display text.
            For intBookTypeCount As Integer = CInt(0) To CInt(mStrBookType.Length / 2 - 1)  'Filling Book type combo with the values
                GetBookTypeCombo.Items.Add(mStrBookType(intBookTypeCount, 1))
            Next

            GetBookTypeCombo.SelectedIndex = 0                                                  ''Setting default value for the Booktype combo box as All

            For intOrderTypeCount As Integer = CInt(0) To CInt(mStrStatus.Length / 2 - 1)
                GetOrderStatusCombo.Items.Add(mStrStatus(intOrderTypeCount, 1))
            Next intOrderTypeCount

            If LoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse _
                   (strBackOfficeLoginId.Trim.ToUpper = BOUSERTYPEADMIN AndAlso _
                    LoginDetails.UserLoginId = strBackOfficeLoginId & strBackOfficeLoginSuffix) OrElse _
                   (LoginDetails.UserType = UserBean.USER_TYPE_NORMAL AndAlso LoginDetails.HasSubUsers AndAlso _
                    LoginDetails.UserBackOfficeId.Trim.ToUpper = BOUSERTYPEDEALER) Then                     '  Condition checks if user type is admin, or has logged into the admin, or is a normal user with sub users
                GetOrderStatusCombo.Items.Add(OMSConstants.STR_BOOKTYPECOMBO)
                ReDim mStrStatus(3, 1)
                ' From here on mStrStatus holds only these two rows, while the status combo was
                ' filled from the array as it was before; every later lookup by combo index reads
                ' this replacement.
                mStrStatus = New String(,) {{StockConstants.savedOrderStatus, CmbConstants.savedOrder}, {ProvisionalPosition.STR_OMS, ExchangeResponseCode.EXCH_RESP_CD_SQ_0}}  ''Initializing array
            End If

            ' Setting index 0 needs at least one item in the combo, otherwise it throws and the
            ' rest of the load is skipped through the outer Catch.
            GetOrderStatusCombo.SelectedIndex = 0

            ' Enter anywhere on the form runs the search.
            AcceptButton = GetSearchButton()
            GetOrderVirtualListView.OwnerForm(MyGlobalDeclarations.formDisplayMDI)
            GetOrderVirtualListView.ScreenId = ScreenConstants.SCREEN_LIST_OFSORDER_BULKMODIFY
            GetTradeVirtualListView.ScreenId = ScreenConstants.SCREEN_LIST_TRADES

            GetOrderVirtualListView.RetainListViewEvenAfterClosingForm = True
            GetTradeVirtualListView.RetainListViewEvenAfterClosingForm = True

            GetFilterWindowControl.LoginDetails = LoginDetails

            SetDockUndockCDD(Me, GetFilterPanel, OrderBookConstants.ORDERMODIFICATION_BOOK, BookType.Order, UserControlTempMDI, dockmanger)

            ' Whether to save fetched data locally is decided by user and back office id here,
            ' while ListOrders decides its source by user and the selected filter account.
            GetOrderVirtualListView.FetchNSaveToZALRORO = HasDatabaseSettings(LoginDetails.UserId, LoginDetails.UserBackOfficeId)
            GetTradeVirtualListView.FetchNSaveToZALRORO = HasDatabaseSettings(LoginDetails.UserId, LoginDetails.UserBackOfficeId)

            hshOrderList = New Dictionary(Of String, RecordSplitter.RecordHelper)

            ' Removing before adding means a repeated load never attaches the same handler twice;
            ' removing one that is not attached does nothing.
            RemoveHandler txtOrderNumber.KeyPress, AddressOf OrderNumberTextBox_KeyPress
            AddHandler txtOrderNumber.KeyPress, AddressOf OrderNumberTextBox_KeyPress

            RemoveHandler Me.EditOrderEvent, AddressOf MyGlobalDeclarations.formDisplayMDI.EditOrder
            AddHandler Me.EditOrderEvent, AddressOf MyGlobalDeclarations.formDisplayMDI.EditOrder

            RemoveHandler txtTotalQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtTotalQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

            RemoveHandler MyGlobalDeclarations.formDisplayMDI.RefreshOrderBookAfterPartialDownload, AddressOf FillAfterPartialDownload
            AddHandler MyGlobalDeclarations.formDisplayMDI.RefreshOrderBookAfterPartialDownload, AddressOf FillAfterPartialDownload

            GetOrderVirtualListView.CheckBoxes = True
            SetIndices()
            ' AppSettingsReader.GetValue throws when a key is missing or its value cannot become
            ' the asked type, so each setting below has its own Try and a bad one only skips that
            ' setting.
            Dim appReader As New AppSettingsReader()
            Try
                If CBool(appReader.GetValue(OrderBookConstants.STRHIDEINTRADAYFLAG, GetType(Boolean))) Then
                    GetFilterWindowControl.ShowIntraDay = False
                    GetFilterWindowControl.ShowOptionType = False
                End If
            Catch ex As Exception
                Logger.WriteLog(OrderBookConstants.INTRADAYSETTINGS & ex.Message)
            End Try
            Try
                If CBool(appReader.GetValue(OrderBookConstants.STRWHICHTABDATALOADATSTART, GetType(Boolean))) Then
                    'By Default today's order should be shown when the order book view is opened for the first time
                    ListOrder(True, True, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing)
                End If
            Catch ex As Exception
                Logger.WriteLog(OrderBookConstants.DEFAULTDATAATSTART & ex.Message)
            End Try
            Try
                If CBool(appReader.GetValue(OrderBookConstants.REFRESHSTATUS, GetType(Boolean))) Then
                    chkAutoRefreshOrderBook.Checked = True
                    AutoOrderRefresh(True)
                Else
                    chkAutoRefreshOrderBook.Checked = False
                    AutoOrderRefresh(False)
                End If
            Catch ex As Exception
                chkAutoRefreshOrderBook.Checked = False
                AutoOrderRefresh(False)
                Logger.WriteLog(OrderBookConstants.REFRESHSETTINGS & ex.Message)
            End Try
            appReader = Nothing
            ' Until this flag is set, ListOrders returns at once without loading anything.
            mblnIsFirstTimeLoad = True
            SetDockUndockDataGrid(dockmanger, mblnIsParentSocketConnected)

            ' The exchange, segment and market are fixed below, so their selectors are hidden and
            ' cannot be changed.
            GetFilterWindowControl.ShowExchange = False
            GetFilterWindowControl.ShowSegment = False
            GetFilterWindowControl.ShowMarket = False
            GetFilterWindowControl.selectedExchange = Constants.General.EX_ZALVITRO
            GetFilterWindowControl.selectedMarket = Constants.General.MKT_OFS
            GetFilterWindowControl.selectedSegment = Constants.General.SGT_EQUITY
        Catch objException As Exception
            Logger.WriteLog(OrderBookConstants.FORMLOADERROR & objException.Message)
            Logger.WriteLog(OrderBookConstants.FORMLOADERROR & objException.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Checking for the valid characters when typing in the order Number textbox 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OrderNumberTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not e.Handled Then
            e.Handled = True                    'All KeyMap keys are handled as are not required for the Text box
            ' ChrW(Keys.Delete) is the "." character, since Keys.Delete is 46, so this test lets
            ' through digits, backspace, tab, "." and "/"; the check below then limits "." to one
            ' per box, while "/" may be typed any number of times.
            If Not (Not IsNumeric(e.KeyChar) And e.KeyChar <> ChrW(Keys.Back) _
                     And e.KeyChar <> ChrW(Keys.Delete) And e.KeyChar <> ChrW(Keys.Tab)) Or e.KeyChar = "/" Then
                '(Enabled all numbers, and back space only for this text box)
                e.Handled = False
                'to accept '.' only once'
                If e.KeyChar = "." Then
                    If InStr(DirectCast(sender, TextBox).Text, ".") > 0 Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private mblnOrderDeleteButtonClick As Boolean
    ''' <summary>
    ''' While the flag is False, Delete is consumed here and never reaches the list or any text box
    ''' on the form.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If (keyData = Keys.Delete) Then
            If mblnOrderDeleteButtonClick = False Then Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' The click Event of the Search Control
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SearchButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ListOrder(True, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing)
    End Sub
    ''' <summary>
    ''' Function to refresh account settings
    ''' </summary>
    ''' <param name="pblnSetPrefix">true means to refresh account settings</param>
    ''' <remarks></remarks>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                GetFilterWindowControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub
    ''' <summary>
    ''' Calls the ListOrders sub
    ''' </summary>
    ''' <param name="pblnGetValuesFromControl"></param>
    ''' <param name="pblnSetPrefix"></param>
    ''' <param name="pstrOrdNum"></param>
    ''' <param name="pstrUsId"></param>
    ''' <param name="pstrExch"></param>
    ''' <param name="pstrToken"></param>
    ''' <param name="pstrTrdNum"></param>
    ''' <param name="pstrOrdTrnsCd"></param>
    ''' <param name="pobjRecordHelper"></param>
    Public Sub ListOrder(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        ListOrders(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
    End Sub
    ''' <summary>
    ''' Makes corresponding calls for order and trades list, prepares for the corresponding ASP calls
    ''' </summary>
    ''' <param name="pblnGetValuesFromControl"></param>
    ''' <param name="pblnSetPrefix"></param>
    ''' <param name="pstrOrdNum"></param>
    ''' <param name="pstrUsId"></param>
    ''' <param name="pstrExch"></param>
    ''' <param name="pstrToken"></param>
    ''' <param name="pstrTrdNum"></param>
    ''' <param name="pstrOrdTrnsCd"></param>
    ''' <param name="pobjRecordHelper"></param>
    ''' <remarks>
    ''' Process flow: Checks if account settings change is required and sets that.
    ''' On initial load, requests the order list (and the trade list if auto refresh is on) from the server unless the data is already in the ZALRORO.
    ''' Otherwise, gets the data from the ZALRORO.
    ''' Shows/hides the delete buttons of the saved orders.
    ''' </remarks>
    Public Sub ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        If Me.mblnIsFirstTimeLoad = False Then Return       'Return without doing anything as the form has not been loaded
        If Me.InvokeRequired Then
            Dim AsyncResult As IAsyncResult
            AsyncResult = Me.BeginInvoke(New del_ListOrders(AddressOf ListOrders), pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
            ' BeginInvoke and then polling every 5 ms blocks the calling thread until the UI
            ' thread has run the call, so the caller must hold nothing the UI thread is waiting
            ' for, or this loop never ends.
            Do While (Not AsyncResult.IsCompleted)
                Thread.Sleep(5)
            Loop
            ' EndInvoke rethrows on this thread any exception raised by the call on the UI thread.
            Me.EndInvoke(AsyncResult)
        Else
            ' Account prefix is applied before the account is read below, so the prefix decides
            ' which account is used.
            SetPrefix(pblnSetPrefix)

            Dim strAccount As String = GetFilterWindowControl.SelectedAccount
            Dim intCurrentBook As Integer = GetOrderStatusCombo.SelectedIndex


            ' -1 means nothing is selected; row 1 is then used, which exists in both forms of
            ' mStrStatus.
            If intCurrentBook = -1 Then
                intCurrentBook = 1
            End If
            ' Saved orders, status code 5, are always fetched from the server, even when local
            ' database settings exist for the selected account.
            If Not HasDatabaseSettings(LoginDetails.UserId, strAccount) OrElse mStrStatus(intCurrentBook, 0) = 5 Then ''To get the saved order till its modified
                ' The combo text matches only the extra admin entry added on load; that entry
                ' fetches the OMS order list into the temporary arrays instead of the order list.
                If GetOrderStatusCombo.Text.Trim.ToUpper <> OMSConstants.STR_BOOKTYPECOMBO.Trim.ToUpper Then
                    If pobjRecordHelper Is Nothing Then
                        ' A saved-order status with an order number given requests nothing.
                        If mStrStatus(intCurrentBook, 0) <> 5 OrElse pstrOrdNum.Trim.Length <= 0 Then
                            If (pblnGetValuesFromControl = True OrElse pstrOrdNum.Length > 0) OrElse pstrTrdNum.Length > 0 Then        ' To call the list popup only if form is loaded 
                                FillListPopups(pstrOrdNum, pstrUsId, pstrExch, pstrToken, String.Empty)
                            End If

                            ' With this flag set the server is asked only when the local database
                            ' lacks the order screen's data.
                            If blnCheckZALROROBeforeASP Then
                                If Not IsScreenDataInZALRORO(GetOrderScreenInfo()) Then GetListFromASP(OrderConstants.URL_LIST_OFSORDER, mStrOrderHeaderArray, mStrOrderValueArray, False, String.Empty, pstrOrdNum)
                            Else
                                GetListFromASP(OrderConstants.URL_LIST_OFSORDER, mStrOrderHeaderArray, mStrOrderValueArray, False, String.Empty, pstrOrdNum)
                            End If

                            ' Trades are fetched along with orders only while auto refresh is
                            ' checked.
                            If (chkAutoRefreshOrderBook.Checked = True) Then
                                GetListFromASP(OrderConstants.URL_LIST_TRADE, mStrTradeHeaderArray, mStrTradeValueArray, True, String.Empty, String.Empty)
                            End If
                        End If
                    Else
                        Dim intCurrentStatusBook As Integer = GetBookTypeCombo.SelectedIndex
                        If intCurrentStatusBook = -1 Then
                            intCurrentStatusBook = 1
                        End If

                        ' Statuses 5 with an order number and 4, and book type 7, are not filled
                        ' from the local database on a record update.
                        If (mStrStatus(intCurrentBook, 0) <> 5 OrElse pstrOrdNum.Trim.Length <= 0) AndAlso mStrStatus(intCurrentBook, 0) <> 4 AndAlso Not (mStrBookType(intCurrentStatusBook, 0) = 7) Then
                            ' FillFromZALRORO takes the same nine values by position, so here
                            ' pblnGetValuesFromControl becomes blnClearList, pblnSetPrefix becomes
                            ' blnSetTradeBook, pstrUsId the order row number, pstrExch the order
                            ' list, pstrToken the trade list and pstrTrdNum the trade row number.
                            FillFromZALRORO(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                            Logger.WriteLog(OrderConstants.SEARCH & pstrOrdNum & OrderConstants.SEARCH_FINISHED_AT & DateTime.Now.ToString(TimeConstants.DateFormatWithHour))
                        End If
                    End If
                Else
                    ' mStrTempOrderValueArray must already hold at least two entries here.
                    mStrTempOrderValueArray(0) = String.Empty
                    mStrTempOrderValueArray(1) = StockConstants.STR_BOOKTYPEUDF
                    GetListFromASP(OMSConstants.URL_LIST_OMSORDER, mStrTempOrderHeaderArray, mStrTempOrderValueArray, False, String.Empty, String.Empty)
                End If
            Else
                FillFromZALRORO(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                Logger.WriteLog(OrderConstants.SEARCH & pstrOrdNum & OrderConstants.SEARCH_FINISHED_AT & DateTime.Now.ToString(TimeConstants.DateFormatWithHour))
            End If

            'To show the delete buttons only for the saved orders
            If (GetOrderStatusCombo.SelectedIndex > 0 AndAlso mStrStatus(GetOrderStatusCombo.SelectedIndex, 0) = 5) Then
                GetDeleteAllSavedOrdersButton.Visible = True
                GetDeleteSavedOrdersButton.Visible = True
            Else
                GetDeleteAllSavedOrdersButton.Visible = False
                GetDeleteSavedOrdersButton.Visible = False
            End If
            ' Focus moves to the list only on a full load, so record updates do not take focus
            ' away.
            If (pobjRecordHelper Is Nothing) Then 'initial load
                If (GetOrderVirtualListView.GetItemCount() > 0) Then GetOrderVirtualListView.Focus()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Builds the request details of the order list screen from the order values
    ''' </summary>
    ''' <returns></returns>
    Private Function GetOrderScreenInfo() As ScreenInfo
        Dim objScreenInfo As New ScreenInfo()
        ' The screen id matches the one the local order reader is created with, so the presence
        ' check and the later read use the same store.
        objScreenInfo.SetScreenId(ScreenConstants.SCREEN_LIST_ORDER)
        ' mStrOrderValueArray must hold at least 21 entries, as index 20 is read; index 7 is not
        ' passed.
        objScreenInfo.SetValue0(mStrOrderValueArray(0))
        objScreenInfo.SetValue1(mStrOrderValueArray(1))
        objScreenInfo.SetValue2(mStrOrderValueArray(2))
        objScreenInfo.SetValue3(mStrOrderValueArray(3))
        objScreenInfo.SetValue4(mStrOrderValueArray(4))
        objScreenInfo.SetValue5(mStrOrderValueArray(5))
        objScreenInfo.SetValue6(mStrOrderValueArray(6))
        objScreenInfo.SetValue8(mStrOrderValueArray(8))
        objScreenInfo.SetUserId(CStr(LoginDetails.UserId))
        objScreenInfo.SetValue9(mStrOrderValueArray(9))
        objScreenInfo.SetValue10(mStrOrderValueArray(10))
        objScreenInfo.SetValue11(mStrOrderValueArray(11))
        objScreenInfo.SetValue12(mStrOrderValueArray(12))
        objScreenInfo.SetValue13(mStrOrderValueArray(13))
        objScreenInfo.SetValue14(mStrOrderValueArray(14))
        objScreenInfo.SetValue15(mStrOrderValueArray(15))
        objScreenInfo.SetValue16(mStrOrderValueArray(16))
        objScreenInfo.SetValue17(mStrOrderValueArray(17))
        objScreenInfo.SetValue18(mStrOrderValueArray(18))
        objScreenInfo.SetValue19(mStrOrderValueArray(19))
        objScreenInfo.SetValue20(mStrOrderValueArray(20))
        objScreenInfo.SetSessionInfo(MyGlobalDeclarations.GetSessionInfo())
        Return objScreenInfo
    End Function

    ''' <summary>
    ''' Fills the listview from the ZALRORO store in SQLite
    ''' </summary>
    ''' <param name="blnClearList"></param>
    ''' <remarks></remarks>
    Private Sub FillFromZALRORO(Optional ByVal blnClearList As Boolean = True, Optional ByVal blnSetTradeBook As Boolean = True, Optional ByVal pstrOrderNum As String = "", Optional ByVal pstrOrderRowNum As String = "", Optional ByVal pstrOrderList As String = "", Optional ByVal pstrTradeList As String = "", Optional ByVal pstrTradeRowNum As String = "", Optional ByVal pstrOrderTranCode As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        'Get the total list of records that needs to be added from SQLite'
        SyncLock (Me)
            Try
                Dim strTotalDataList As String = Nothing
                Dim strTotaltradeList As String = Nothing
                Dim _blnIsFired As Boolean = False
                Dim strWhereClause As String = Nothing
                Dim strTradeWhereClause As String = Nothing
                If blnHasZALROROSettings OrElse blnIsPresetZALROROSettings Then
                    ' The reader is created once and reused, and it shares the class-wide order
                    ' column map.
                    If (objGetSplittedRecord Is Nothing) Then
                        objGetSplittedRecord = New LocalDb.ScreenSQL(LoginDetails.UserId, ScreenConstants.SCREEN_LIST_ORDER, MyGlobalDeclarations.objZALRORO_splitter, MyGlobalDeclarations.objZALRORO_IDX_Config)
                        ''Raised this event to get the Columnname/ColumnLocation as a HashTable from the Sqlite 
                        AddHandler objGetSplittedRecord.GetDatabaseConnection, AddressOf GetDatabaseConnection
                        objGetSplittedRecord.NameLocationMap = hashLocnOrder
                    End If
                End If
                If (blnClearList) Then FillListPopups(String.Empty, String.Empty, String.Empty, String.Empty, String.Empty)
                _blnIsFired = True

                ' A numeric order number of zero or less skips the order part; for example "0" and
                ' "-1" skip it, while "" and "123" go on, because "" is not numeric.
                If Not (IsNumeric(pstrOrderNum) AndAlso CDbl(pstrOrderNum) <= 0) Then
                    ' Trade stream messages and price confirmations are not queried again; they go
                    ' straight to FillFromLDBorASPNavigate with the record itself.
                    If (pobjRecordHelper IsNot Nothing) AndAlso (pobjRecordHelper.getField(0, 0) = MessageIdentifiers.MESSAGE_TRADE_STREAM OrElse pobjRecordHelper.getField(0, 1) = StockConstants.ORDER_PRICE_CONFIRMATION) Then
                        _blnIsFired = False
                    End If
                    If (_blnIsFired) Then
                        If (blnHasZALROROSettings OrElse blnIsPresetZALROROSettings) Then

                            strWhereClause = GetWhereClauseForZALRORO(pstrOrderNum, pstrOrderRowNum, pstrOrderList, pstrTradeList)

                            objGetSplittedRecord.ProcessHeaderData(strWhereClause, pobjRecordHelper)

                            strTotalDataList = objGetSplittedRecord.FullData

                        Else
                            strTotalDataList = ProcessHeaderData(pobjRecordHelper, False)
                        End If

                        ' An empty first result gets exactly one more query with the same where
                        ' clause before being treated as final.
                        If strTotalDataList Is Nothing OrElse strTotalDataList.Trim.Length = 0 Then
                            If (blnHasZALROROSettings OrElse blnIsPresetZALROROSettings) Then

                                objGetSplittedRecord.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                                strTotalDataList = objGetSplittedRecord.FullData
                            Else
                                strTotalDataList = ProcessHeaderData(pobjRecordHelper, False)
                            End If
                        End If


                        ' Returning here leaves the Sub before SetNextValueFlag(True) at the end
                        ' runs, and the trade part below is skipped too.
                        If strTotalDataList Is Nothing Then
                            Return
                        Else
                            ''ZALRORO will give only actually updated list as result
                            If (pstrOrderNum.Length > 0) Then
                                If (ModifyExistingRowInOrder(pobjRecordHelper)) Then
                                    FillFromLDBorASPNavigate(strTotalDataList, pstrOrderNum, pstrOrderTranCode, Nothing)
                                End If
                            Else
                                ' A full load replaces the whole list, and the column indices are
                                ' recomputed so they match the reloaded list.
                                ClearOrderList()
                                GetOrderVirtualListView.SetMessageForOrderBook(strTotalDataList, mEnOrderBookTypeMessage, mStrOrderSortColumn)
                                SetIndices()
                                GetOrderBeanFromLocalDb(Nothing)
                            End If
                        End If
                    Else
                        FillFromLDBorASPNavigate(strTotalDataList, pstrOrderNum, pobjRecordHelper.getField(0, 1), pobjRecordHelper)
                    End If
                End If

                If (chkAutoRefreshOrderBook.Checked = True) Then
                    'Getting the total list of trades to added from SQLite'

                    If (blnHasZALROROSettings OrElse blnIsPresetZALROROSettings) Then
                        If (objGetTradeRecord Is Nothing) Then
                            objGetTradeRecord = New LocalDb.ScreenSQL(LoginDetails.UserId, ScreenConstants.SCREEN_LIST_TRADES, MyGlobalDeclarations.objZALRORO_splitter, MyGlobalDeclarations.objZALRORO_IDX_Config)
                            AddHandler objGetTradeRecord.GetDatabaseConnection, AddressOf GetTradeDatabaseConnection

                            PopulateTradeNameLocationMapColl()
                            objGetTradeRecord.NameLocationMap = hashLocnTrade
                        End If
                    End If

                    If (blnClearList) Then FillListPopups(String.Empty, String.Empty, String.Empty, String.Empty, String.Empty)

                    ' The trade part runs for a full load, where no record is given, or when a
                    ' trade row number is given; a numeric trade row number of zero or less skips
                    ' it.
                    If (pobjRecordHelper Is Nothing OrElse pstrTradeRowNum.Trim.Length <> 0) AndAlso Not (IsNumeric(pstrTradeRowNum) AndAlso CDbl(pstrTradeRowNum) <= 0) Then
                        If (blnHasZALROROSettings OrElse blnIsPresetZALROROSettings) Then
                            strTradeWhereClause = GetTradeWhereClauseFields(pstrTradeRowNum, pstrOrderRowNum, pstrOrderList, pstrTradeList, pstrOrderNum)
                            objGetTradeRecord.ProcessHeaderData(strTradeWhereClause, pobjRecordHelper)
                            strTotaltradeList = String.Empty
                            strTotaltradeList = objGetTradeRecord.FullData
                        Else
                            strTotaltradeList = ProcessHeaderData(pobjRecordHelper, True)
                        End If

                        ' This Return also leaves before SetNextValueFlag(True) runs.
                        If strTotaltradeList Is Nothing Then Return

                        'Get the last read fields for the corresponding trade'
                        If (pstrTradeRowNum.Length > 0) Then
                            If (ModifyExistingRowsInTrade(pobjRecordHelper)) Then
                                RefreshTradeList(strTotaltradeList)
                            End If
                        Else
                            GetTradeVirtualListView.SetMessage(strTotaltradeList)
                            GetTradeBeanFromLocalDB(Nothing)
                        End If
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog(OrderBookConstants.EXCEPTION_FILLFROMLDB & ex.Message)
            End Try
            SetNextValueFlag(True)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds the list data of a single record from the columns of the order or trade list
    ''' </summary>
    ''' <param name="pobjRecordHelper">The record to take the values from</param>
    ''' <param name="pblnIsTrade">True for the trade list, False for the order list</param>
    ''' <returns>Nothing if the list has no column headers</returns>
    Private Function ProcessHeaderData(ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pblnIsTrade As Boolean) As String
        Dim strColumnHeaders() As String
        Dim sbListData As New StringBuilder()
        Dim intColumnCount As Integer
        Dim strHeaderString As String
        If Not pblnIsTrade Then
            strHeaderString = GetOrderVirtualListView.GetHeaderString()
            strColumnHeaders = GetOrderVirtualListView.GetColumnHeaders()
        Else
            strHeaderString = GetTradeVirtualListView.GetHeaderString()
            strColumnHeaders = GetTradeVirtualListView.GetColumnHeaders()
        End If
        ' With no column headers there is nothing to build, and the caller gets Nothing.
        If strColumnHeaders Is Nothing OrElse strHeaderString Is Nothing Then
            Return Nothing
        Else
            intColumnCount = strColumnHeaders.Length
            ' The result is the header count prefix, the column count, a record separator, the
            ' header string, another record separator, then one field per column joined by the
            ' field separator; for 3 columns that is the prefix, "3", separator, headers,
            ' separator, then "a", separator, "b", separator, "c".
            sbListData.Append(OrderBookConstants.STR_HEADER_COUNT_PREFIX)
            sbListData.Append(intColumnCount)
            sbListData.Append(OrderBookConstants.STR_RECORD_SEPARATOR)
            sbListData.Append(strHeaderString)
            sbListData.Append(OrderBookConstants.STR_RECORD_SEPARATOR)
            Dim intLocation As Integer
            For intIndex As Integer = 0 To strColumnHeaders.Length - 1
                If Not pblnIsTrade Then
                    ' A column name missing from the map yields Nothing, which CInt turns into 0,
                    ' so it reads field 0 of the record; only an explicit -1 entry gives an empty
                    ' field.
                    intLocation = CInt(hashLocnOrder(strColumnHeaders(intIndex).Trim.ToUpper))
                Else
                    intLocation = CInt(hashLocnTrade(strColumnHeaders(intIndex).Trim.ToUpper))
                End If
                If intLocation = -1 Then
                    sbListData.Append(String.Empty)
                Else
                    sbListData.Append(pobjRecordHelper.getField(0, intLocation))
                End If
                sbListData.Append(OrderBookConstants.STR_FIELD_SEPARATOR)
            Next
            ' Removing one character drops the trailing separator, which holds only while
            ' STR_FIELD_SEPARATOR is one character long.
            If intColumnCount > 0 Then sbListData.Remove(sbListData.Length - 1, 1)
            Return sbListData.ToString()
        End If
    End Function

#Region "OBAudit"
    Private Sub ThreadProcOrder(ByVal pstrRecord As String, ByRef Inp_bObj As FetchDataFromZALRORO, ByRef pobjThread As Thread)
        Try
            If pstrRecord IsNot Nothing AndAlso pstrRecord.Trim.Length > 0 Then
                mblnAllowordertorefresh = False
                ' The handler is removed after the first non-empty result, so the form is
                ' refreshed from this fetch once; empty results leave it attached.
                RemoveHandler Inp_bObj.ReturnZALROROData, AddressOf ThreadProcOrder
                RefreshForm(pstrRecord, String.Empty)
                Me.Cursor = Cursors.Default
            End If
        Catch objException As Exception
            Logger.WriteLog(objException.Message)
        End Try
    End Sub

    Private Sub ThreadProcTrade(ByVal pstrRecord As String, ByRef Inp_bObj As FetchDataFromZALRORO, ByRef pobjThread As Thread)

        ' Empty results are ignored and leave the handler attached.
        If pstrRecord IsNot Nothing AndAlso pstrRecord.Trim.Length > 0 Then
            mblnAllowtradetorefresh = False
            RemoveHandler Inp_bObj.ReturnZALROROData, AddressOf ThreadProcTrade
            'For Performance:This is called since process date of the form was lost once the tab was closed and opened again
            FillAfterLoad(pstrRecord)
            Me.Cursor = Cursors.Default
        End If

        Try
            If pobjThread IsNot Nothing Then pobjThread.Abort()
        Catch objException As Exception
        End Try
    End Sub

#End Region
End Class
