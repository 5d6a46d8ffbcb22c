' Part of a trade-wise net position form: it turns the current selection into a filter, requests
' net positions and fills the list when the reply arrives. ListNetPositions reads the selection
' from m_objSDK and passes it to PrepareRecentFilter, which writes it into recentFilter.
' GetOptions sends recentFilter, paired slot by slot with searchParameters, through
' modVariables.RequestListNetPosition and names RecordSetList as the callback.
' RecordStoredInDbList makes the same request with no callback and returns the reply string.
' RecordSetList moves to the UI thread, parses the reply, shows the rows and optionally stores
' start-of-day figures. It then reads totals from the last record. Closing hides the form instead
' of disposing it, so every field below keeps its value between showings.
Imports System.ComponentModel
Imports Constants
Imports Infrastructure
Imports classGlobal

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm
#Region "Fields"
    ''' <summary>
    ''' Parameter names for the request, filled by prepareSearchParameters at fixed slots 0 to 16.
    ''' Each slot pairs with the same index in recentFilter, so the array needs at least 17 elements
    ''' before either method runs.
    ''' </summary>
    Private searchParameters As String()
    ''' <summary>
    ''' Filter values per slot, rebuilt on every PrepareRecentFilter call. NotAvailable marks a slot
    ''' that getFiltered leaves out. Indices up to 16 are written, so the array needs at least 17
    ''' elements.
    ''' </summary>
    Private recentFilter As String()
    ''' <summary>
    ''' Set by GetOptions to True whenever the intraday combo has any entry past the first selected.
    ''' </summary>
    Private tradeFilter As Boolean
    ''' <summary>
    ''' Told about column layout changes by ColumnSetting, only in back-office or multi-leg mode.
    ''' </summary>
    Private screenSql As LocalDb.ScreenSQL
    ''' <summary>
    ''' Gate for RecordSetList: replies that arrive while this is False are dropped without touching
    ''' the UI.
    ''' </summary>
    Private isListActive As Boolean
    Private listLoaded As Boolean
    ''' <summary>
    ''' Snapshot of nine display values taken from m_objSDK on each PrepareRecentFilter call. It
    ''' needs at least nine elements.
    ''' </summary>
    Private lastSelection As String()
    ''' <summary>
    ''' Handed to ToggleSelectionPanel on F5 and read right after it to choose where focus goes.
    ''' Closing sets it back to False.
    ''' </summary>
    Private isSelectionVisible As Boolean
    ''' <summary>
    ''' Cleared in RecordSetList's Finally, so it is False after every reply handled on the UI
    ''' thread.
    ''' </summary>
    Private selectionFilter As Boolean
#End Region

#Region "Variable Declarations"
    ''' <summary>
    ''' Column widths indexed by ColumnHeader.Index, captured by GetInitialColumnWidth.
    ''' ResetColumnsSize restores them from previousWidth.
    ''' </summary>
    Private originalWidth() As Integer
    Private previousWidth() As Integer

    ''' <summary>
    ''' Field positions inside the totals record. RecordSetList reads firstIndex when it is zero or
    ''' more, but reads secondIndex to fourthIndex only when they are non-zero. So 0 means "skip"
    ''' for the last three, while firstIndex = 0 still reads field 0.
    ''' </summary>
    Private firstIndex As Short
    Private secondIndex As Short
    Private thirdIndex As Short
    Private fourthIndex As Short
    ''' <summary>
    ''' Position of the totals field copied into agpr; the field is read only when this is zero or
    ''' more.
    ''' </summary>
    Private firstIndexColNPW As Short
    Private itemCount As Integer
    ''' <summary>
    ''' Totals passed to OrderSummry. A value whose index is skipped keeps what the previous reply
    ''' left in it.
    ''' </summary>
    Private insBuyAvgSellAvg As Double
    Private insSellQty As Double
    Private insBuyQty As Double
    Private insNetLTP As Double
    Private agpr As Double
#End Region


    ''' <summary>
    ''' Cancels the close and posts Hide, so the instance and its fields survive. The form is
    ''' removed from OpenForms here, so whatever shows it again must add it back.
    ''' </summary>
    Private Sub frmListNetPosition_TradeWise_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)
        ' Client, back-office and multi-leg modes send the close notice before the form hides.
        If (modVariables.ClientMode OrElse modVariables.IsBackOffice) OrElse modVariables.MultiLegMode Then SendCloseMessage()
        modVariables.OpenForms.Remove(Me)
        isSelectionVisible = False
        ' Hide is queued with BeginInvoke, so it runs after the Closing event returns rather than
        ' inside it.
        e.Cancel = True
        Me.BeginInvoke(New MethodInvoker(Sub() Me.Hide()))
        ' Focus goes elsewhere. Outside MDI mode it returns to the main window. In MDI mode it
        ' goes to the active child if that child is visible and has a handle, otherwise to the
        ' main form.
        If Not modVariables.MdiMode Then
            modVariables.ActivateMainWindow(True)
        Else
            If modVariables.MainForm.ActiveMdiChild IsNot Nothing AndAlso modVariables.MainForm.ActiveMdiChild.Visible AndAlso modVariables.MainForm.ActiveMdiChild.Handle <> IntPtr.Zero Then
                modVariables.SetWindowFocus(CType(modVariables.MainForm.ActiveMdiChild.Handle.ToInt64(), IntPtr))
                ' An active child whose Name is empty is treated as frmMultiLegMW, and focus moves
                ' into its market-watch data grid.
                If modVariables.MainForm.ActiveMdiChild.Name = "" Then CType(modVariables.MainForm.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
            Else
                modVariables.SetWindowFocus(modVariables.MainForm.Handle)
            End If
        End If
        ' Column filters are cleared, so the next showing starts with an unfiltered list.
        lvwStocks.ResetColumnFiltering()
        modVariables.FormHasFocus = False
    End Sub

#Region "Functions"
    ''' <summary>
    ''' Runs after a column layout change. Back-office or multi-leg mode first notifies screenSql,
    ''' then the list is always reloaded with the three flags True and every filter argument
    ''' NotAvailable or Nothing.
    ''' </summary>
    Private Sub ColumnSetting()
        If modVariables.IsBackOffice OrElse modVariables.MultiLegMode Then screenSql.ColumnSettingChanged()
        ListNetPositions(True, True, True, NotAvailable, NotAvailable, NotAvailable, Nothing, NotAvailable)
    End Sub
#End Region

    ''' <summary>
    ''' The close menu simulates Escape, so it follows the same close or tab-switch rules as the
    ''' keyboard.
    ''' </summary>
    Private Sub CloseList_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.frmListNetPosition_TradeWise_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>
    ''' On activation the form marks no active screen and may reset the selected account to
    ''' NotAvailable when ClearAccountOnActivate is set. It then puts the caret in the list.
    ''' </summary>
    Private Sub frmListNetPosition_TradeWise_Activated(ByVal sender As Object, ByVal e As EventArgs)
        modVariables.ActiveScreen = ""
        If modVariables.ClearAccountOnActivate Then m_objSDK.SelectedAccount = NotAvailable
        lvwStocks.Focus()
        modVariables.FormHasFocus = True
    End Sub

    ''' <summary>
    ''' Escape and Delete share the first branch, but only Escape acts, and only when
    ''' SetMultiFrmOnwer is Nothing. In tabbed mode Escape switches window instead of closing.
    ''' </summary>
    Private Sub frmListNetPosition_TradeWise_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso Me.SetMultiFrmOnwer Is Nothing Then
                modVariables.FormHasFocus = False
                If Not modVariables.TabbedMode Then
                    Me.Close()
                Else
                    modVariables.SwitchWindow(True)
                End If
            End If
        Else
            ' Arrow keys are left out so that moving through rows does not re-mark the form as
            ' focused and reset ActiveScreen.
            If e.KeyCode <> Keys.Up AndAlso e.KeyCode <> Keys.Down AndAlso e.KeyCode <> Keys.Left AndAlso e.KeyCode <> Keys.Right Then
                modVariables.FormHasFocus = True
                modVariables.ActiveScreen = ""
            End If
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                modVariables.SwitchWindow(True)
            ElseIf e.KeyCode = Keys.F5 Then
                ' F5 shows or hides the selection panel. When the panel is visible, focus goes to
                ' its exchange field; otherwise the form reactivates. Handled stops the key going
                ' further.
                modVariables.ToggleSelectionPanel(dockmanger, isSelectionVisible)
                If isSelectionVisible Then
                    m_objSDK.setFocusOnExchange()
                Else
                    Me.Activate()
                End If
                e.Handled = True
            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.F Then
                lvwStocks.BeginUpdate()
                If Not lvwStocks.Filtered Then
                    lvwStocks.Filtered = True
                    lvwStocks.setTimeOut = modVariables.FilterTimeOut
                    AddHandler lvwStocks.ItemsChanged, AddressOf lvwStocks_ItemsChanged
                Else
                    lvwStocks.Filtered = False
                    RemoveHandler lvwStocks.ItemsChanged, AddressOf lvwStocks_ItemsChanged
                End If
                lvwStocks.EndUpdate()
                lvwStocks.Invalidate(True)
                ' Only after filtering is switched on, a window message is sent to the list's
                ' handleForTab handle.
                If lvwStocks.Filtered Then SendMessage(lvwStocks.handleForTab, 4631UI, 0, 0)
            Else
                ' Any other key goes to the main form's key map. The one exception is the Alt key
                ' on its own, where e.Alt is set and the key code is Menu.
                If Not e.Alt OrElse e.KeyCode <> Keys.Menu Then modVariables.MainForm.CallKeyMappedFunction(e)
            End If
        End If
    End Sub

    Private Sub FocusListView(ByVal sender As Object, ByVal e As EventArgs)
        lvwStocks.Focus()
    End Sub

#Region "Reset Location & Size"
#Region "Functions"
    ''' <summary>
    ''' ReDim with Count as the upper bound gives Count + 1 elements, so every column index fits
    ''' with one spare slot. Both arrays start out equal. Any exception is logged and the arrays
    ''' keep whatever they held.
    ''' </summary>
    Private Sub GetInitialColumnWidth()
        Try
            Dim col As ColumnHeader
            ReDim originalWidth(lvwStocks.Columns.Count)
            ReDim previousWidth(lvwStocks.Columns.Count)

            For Each col In lvwStocks.Columns
                originalWidth(col.Index) = col.Width
                previousWidth(col.Index) = col.Width
            Next
        Catch ex As Exception
            Logger.WriteLog("Exception in GetInitialColumnWidth :" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Widths are restored only when previousWidth holds at least 25 elements, that is when at
    ''' least 24 columns were captured. For example, 24 columns give length 25 and widths are
    ''' restored; 23 columns give length 24 and nothing changes. The list is refreshed in both
    ''' cases, and exceptions are logged.
    ''' </summary>
    Private Sub ResetColumnsSize()
        Try
            lvwStocks.SuspendLayout()
            If (previousWidth Is Nothing OrElse previousWidth.Length < 25) Then
            Else
                Dim col As ColumnHeader
                For Each col In lvwStocks.Columns
                    col.Width = previousWidth(col.Index)
                Next
            End If
            lvwStocks.ResumeLayout()
            lvwStocks.Refresh()
        Catch ex As Exception
            Logger.WriteLog("Exception in ResetColumnsSize :" + ex.Message)
        End Try
    End Sub
#End Region

#End Region

#Region "members"
#Region "Functions"
    ''' <summary>
    ''' The slot order is fixed and is not the order of the assignments: token sits at 11 and strike
    ''' price at 16. Slot 8 takes UserBean.f_BackOfficeId rather than a SearchConstants name. These
    ''' indices must match the ones PrepareRecentFilter writes into recentFilter.
    ''' </summary>
    Private Sub prepareSearchParameters()
        searchParameters(0) = SearchConstants.PARAMEXCHANGE
        searchParameters(1) = SearchConstants.PARAMMARKET
        searchParameters(2) = SearchConstants.PARAMSEGMENT
        searchParameters(11) = SearchConstants.PARAMTOKEN
        searchParameters(3) = SearchConstants.PARAMSYMBOL
        searchParameters(4) = SearchConstants.PARAMSERIES
        searchParameters(5) = SearchConstants.PARAMINTRADAY
        searchParameters(6) = SearchConstants.PARAMINSTRUMENTTYPE
        searchParameters(7) = SearchConstants.PARAMOPTIONTYPE
        searchParameters(8) = UserBean.f_BackOfficeId
        searchParameters(9) = SearchConstants.PARAMGROUP
        searchParameters(10) = SearchConstants.PARAMAGGREGATE
        searchParameters(12) = SearchConstants.PARAMCALENDARTYPE
        searchParameters(13) = SearchConstants.PARAMEXPIRYDATE
        searchParameters(14) = SearchConstants.PARAMDISTANCETOEXPIRY
        searchParameters(15) = SearchConstants.PARAMUSERID
        searchParameters(16) = SearchConstants.PARAMSTRIKEPRICE

    End Sub

    ''' <summary>
    ''' Only prepares recentFilter; nothing is sent here. A non-empty userIdForSubUser uses the
    ''' given exchange, token and user id. Otherwise the selected exchange is used, and token and
    ''' user id are NotAvailable. The intraday combo index goes in as the trade filter text, and
    ''' aggregate and view are Nothing.
    ''' </summary>
    Private Sub ListNetPositions(Optional ByVal userIdForSubUser As String = "", Optional ByVal exchangeId As String = "", Optional ByVal token As String = "")
        If userIdForSubUser.Length > 0 Then
            PrepareRecentFilter(m_objSDK.SelectedAccount, exchangeId, m_objSDK.SelectedMarketId, m_objSDK.SelectedSegmentId, token, m_objSDK.SelectedSymbol, m_objSDK.SelectedSeries, m_objSDK.SelectedInstrumentName, m_objSDK.SelectedDisplayExpiryDate, m_objSDK.SelectedStrikePrice, m_objSDK.SelectedOptionType, m_objSDK.SelectedBuySell, m_objSDK.SelectDay, m_objSDK.SelectedGroup, Nothing, CStr(cboIntradayFilter.SelectedIndex), Nothing, userIdForSubUser)
        Else
            PrepareRecentFilter(m_objSDK.SelectedAccount, m_objSDK.SelectedExchangeId, m_objSDK.SelectedMarketId, m_objSDK.SelectedSegmentId, NotAvailable, m_objSDK.SelectedSymbol, m_objSDK.SelectedSeries, m_objSDK.SelectedInstrumentName, m_objSDK.SelectedDisplayExpiryDate, m_objSDK.SelectedStrikePrice, m_objSDK.SelectedOptionType, m_objSDK.SelectedBuySell, m_objSDK.SelectDay, m_objSDK.SelectedGroup, Nothing, CStr(cboIntradayFilter.SelectedIndex), Nothing, NotAvailable)
        End If

    End Sub

    ''' <summary>
    ''' Every slot is reset to NotAvailable before filling, so slots this method does not write
    ''' (such as 12 to 14) stay NotAvailable. A strike price that fails the check below also stays
    ''' NotAvailable.
    ''' </summary>
    Private Sub PrepareRecentFilter(ByVal pAccount As String, ByVal pExchange As String,
                                ByVal pMarket As String, ByVal pSegment As String,
                                ByVal pToken As String, ByVal pSymbol As String,
                                ByVal pSeries As String, ByVal pInstrument As String, ByVal pExp As String,
                                ByVal pStrikePrice As String, ByVal pOptionType As String, ByVal pBuySell As String,
                                ByVal pIntraday As String, ByVal pGroupBy As String, ByVal pAggregate As String,
                                ByVal pTradeFilter As String, ByVal pView As String, Optional ByVal pUserId As String = "")

        ' lastSelection copies the display values straight from m_objSDK, not from the parameters
        ' passed in.
        lastSelection(0) = m_objSDK.selectedExchange
        lastSelection(1) = m_objSDK.SelectedAccount
        lastSelection(2) = m_objSDK.SelectedSymbol
        lastSelection(3) = m_objSDK.SelectedDisplayExpiryDate
        lastSelection(4) = m_objSDK.SelectedDisplayStrikePrice
        lastSelection(5) = m_objSDK.selectedSegment
        lastSelection(6) = m_objSDK.selectedMarket
        lastSelection(7) = m_objSDK.SelectedOptionType
        lastSelection(8) = m_objSDK.SelectedSeries
        Dim countTemp As Integer = recentFilter.Length - 1

        For i As Integer = 0 To countTemp
            recentFilter(i) = NotAvailable
        Next
        ' A blank or missing group-by becomes SeriesAll, and a blank or missing trade filter
        ' becomes IntraDayAll. This way slots 9 and 10 always get a value.
        If (pGroupBy Is Nothing OrElse pGroupBy.Trim().Length = 0) Then
            pGroupBy = SeriesAll
        End If

        If (pTradeFilter Is Nothing OrElse pTradeFilter.Trim().Length = 0) Then
            pTradeFilter = IntraDayAll
        End If

        ' Slot 0 takes pExchange only while it is Nothing or empty after the reset above.
        If recentFilter(0) IsNot Nothing Then
            If recentFilter(0).Length = 0 Then
                recentFilter(0) = pExchange
            End If
        Else
            recentFilter(0) = pExchange
        End If

        recentFilter(1) = pMarket
        recentFilter(2) = pSegment

        recentFilter(3) = pSymbol
        recentFilter(11) = pToken

        recentFilter(4) = pSeries

        recentFilter(5) = pIntraday
        recentFilter(6) = pInstrument
        recentFilter(7) = pOptionType
        ' Placeholder combo text (ComboText or SelectText) is not a strike price. In that case
        ' slot 16 stays NotAvailable and getFiltered adds no strike clause.
        If pStrikePrice IsNot Nothing AndAlso pStrikePrice <> ComboText AndAlso pStrikePrice <> SelectText Then
            recentFilter(16) = pStrikePrice
        End If

        ' Slot 8 holds the account filter. In back-office or multi-leg mode with a non-blank
        ' account, it is the logged user's id when that user has no sub-users. Otherwise it is the
        ' id ZALRORO.User.GetUserId returns for the account. A blank account, or any other mode,
        ' passes pAccount through unchanged.
        If modVariables.IsBackOffice OrElse modVariables.MultiLegMode Then
            If (pAccount IsNot Nothing AndAlso pAccount.Trim().Length > 0) Then
                If Not modVariables.LoggedUser.HasSubUsers Then
                    recentFilter(8) = CStr(modVariables.LoggedUser.UserId)
                Else
                    recentFilter(8) = ZALRORO.User.GetUserId(pAccount)
                End If

            Else
                recentFilter(8) = pAccount
            End If
        Else
            recentFilter(8) = pAccount
        End If
        recentFilter(9) = pGroupBy
        recentFilter(10) = pTradeFilter
        recentFilter(15) = pUserId

    End Sub


    ''' <summary>
    ''' Hands back the shared transaction connection through the ByRef argument. A non-Nothing
    ''' argument only makes sure cnnTransaction is open. Nothing opens the user-specific transaction
    ''' database into cnnTransaction first.
    ''' </summary>
    Private Sub OpenConnection(ByRef connectionObj As SqlClient.SqlConnection, ByVal dummy As Integer)
        If connectionObj IsNot Nothing Then
            If modVariables.cnnTransaction.State <> ConnectionState.Open Then modVariables.cnnTransaction.Open()
        Else
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(modVariables.cnnTransaction, modVariables.LoggedUser.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, NotAvailable)
        End If
        connectionObj = modVariables.cnnTransaction
    End Sub

    ''' <summary>
    ''' When the shared connection is not open, it is set to Nothing, and
    ''' ZALRORO.MarginPosition.OpenTable sets it up for the logged user. The caller then receives
    ''' the shared instance.
    ''' </summary>
    Private Sub OpenTable(ByRef connectionObj As SqlClient.SqlConnection, ByVal dummy As Integer)
        If modVariables.cnnTransaction.State <> ConnectionState.Open Then
            If modVariables.cnnTransaction IsNot Nothing Then modVariables.cnnTransaction = Nothing
            ZALRORO.MarginPosition.OpenTable(modVariables.cnnTransaction, modVariables.LoggedUser.UserId, False)
        End If
        connectionObj = modVariables.cnnTransaction
    End Sub

    ''' <summary>
    ''' Builds a filter expression from recentFilter, joining clauses with CONSTAND. Each clause is
    ''' added only when its slot is set and not NotAvailable. Exchange, segment and market are also
    ''' skipped for RecentAll. The clause order is exchange, segment, symbol, market, series,
    ''' instrument, strike, option type, back-office id, intraday, buy/sell, then sub-user.
    ''' </summary>
    Private Function getFiltered(Optional ByVal userIdSubUser As String = "", Optional ByVal mExchange As String = "", Optional ByVal SelectedSymbol As String = "") As String
        Dim FilterString As String
        Dim sb As New Text.StringBuilder
        Try
            If recentFilter(0) IsNot Nothing AndAlso recentFilter(0).Trim() <> NotAvailable AndAlso recentFilter(0).Trim() <> RecentAll Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(SearchConstants.PARAMEXCHANGE)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(recentFilter(0).Trim())
            End If

            If recentFilter(2) IsNot Nothing AndAlso recentFilter(2).Trim() <> NotAvailable AndAlso recentFilter(2).Trim() <> RecentAll Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(SearchConstants.PARAMSEGMENT)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(recentFilter(2).Trim())
            End If

            ' The symbol clause is wrapped in CONSTOPEN/CONSTCLOSE and matches either the symbol
            ' field or MarginPositionBean.f_Identifier with CONSTOR. For a symbol "abc", the
            ' upper-cased value ABC is placed between CONSTCOMMA delimiters on both sides.
            If recentFilter(3) IsNot Nothing AndAlso recentFilter(3).Trim() <> NotAvailable Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(SearchConstants.CONSTOPEN + SearchConstants.PARAMSYMBOL)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(SearchConstants.CONSTCOMMA)
                sb.Append(recentFilter(3).Trim().ToUpper())
                sb.Append(SearchConstants.CONSTCOMMA)
                sb.Append(SearchConstants.CONSTCOMMA)
                sb.Append(SearchConstants.CONSTOR)
                sb.Append(MarginPositionBean.f_Identifier)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(SearchConstants.CONSTCOMMA)
                sb.Append(recentFilter(3).Trim().ToUpper())
                sb.Append(SearchConstants.CONSTCOMMA)
                sb.Append(SearchConstants.CONSTCLOSE)
            End If

            If recentFilter(1) IsNot Nothing AndAlso recentFilter(1).Trim() <> NotAvailable AndAlso recentFilter(1).Trim() <> RecentAll Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(SearchConstants.PARAMMARKET)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(recentFilter(1).Trim())
            End If

            ' Series, instrument type, option type and intraday values are enclosed in CONSTCOMMA
            ' delimiters. Strike price and back-office id are appended bare.
            If recentFilter(4) IsNot Nothing AndAlso recentFilter(4).Trim() <> NotAvailable Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(SearchConstants.PARAMSERIES)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(SearchConstants.CONSTCOMMA)
                sb.Append(recentFilter(4).Trim().ToUpper())
                sb.Append(SearchConstants.CONSTCOMMA)
            End If

            If recentFilter(6) IsNot Nothing AndAlso recentFilter(6).Trim() <> NotAvailable Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(OrderBean.f_InstrumentTypeParameterName)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(SearchConstants.CONSTCOMMA)
                sb.Append(recentFilter(6).Trim().ToUpper())
                sb.Append(SearchConstants.CONSTCOMMA)
            End If

            If recentFilter(16) IsNot Nothing AndAlso recentFilter(16).Trim() <> NotAvailable Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(SearchConstants.PARAMSTRIKEPRICE)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(recentFilter(16).Trim().ToUpper())

            End If
            If recentFilter(7) IsNot Nothing AndAlso recentFilter(7).Trim() <> NotAvailable Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(SearchConstants.PARAMOPTIONTYPE)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(SearchConstants.CONSTCOMMA)
                sb.Append(recentFilter(7).Trim().ToUpper())
                sb.Append(SearchConstants.CONSTCOMMA)
            End If

            If recentFilter(8) IsNot Nothing AndAlso recentFilter(8).Trim() <> NotAvailable Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(SearchConstants.PARAMBOID)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(recentFilter(8).Trim().ToUpper())
            End If

            If recentFilter(5) IsNot Nothing AndAlso recentFilter(5).Trim() <> NotAvailable Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(OrderBean.f_Field3)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(SearchConstants.CONSTCOMMA)
                sb.Append(recentFilter(5).Trim())
                sb.Append(SearchConstants.CONSTCOMMA)
            End If

            ' Buy/sell is read live from m_objSDK rather than from recentFilter. It is left out
            ' when it is NotAvailable or RecentAll.
            If m_objSDK.SelectedBuySell IsNot Nothing AndAlso m_objSDK.SelectedBuySell <> NotAvailable AndAlso m_objSDK.SelectedBuySell <> RecentAll Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(OrderBean.f_BuySellIndicator)
                sb.Append(SearchConstants.CONSTEQUAL)
                sb.Append(m_objSDK.SelectedBuySell)
            End If

            ' A non-empty sub-user id adds three clauses together: user id, mExchange and the
            ' token passed as SelectedSymbol. They are added as given, even if mExchange or the
            ' token is empty.
            If userIdSubUser.Length > 0 Then
                If sb.Length > 0 Then sb.Append(SearchConstants.CONSTAND)
                sb.Append(SearchConstants.PARAMUSERID + SearchConstants.CONSTEQUAL + userIdSubUser)
                sb.Append(SearchConstants.CONSTAND + SearchConstants.PARAMEXCHANGE + SearchConstants.CONSTEQUAL + mExchange)
                sb.Append(SearchConstants.CONSTAND + SearchConstants.PARAMTOKEN + SearchConstants.CONSTEQUAL + SelectedSymbol)
            End If
            FilterString = sb.ToString
        Catch ex As Exception
            ' Any failure returns NotAvailable rather than a partly built string.
            FilterString = NotAvailable
        End Try
        Return FilterString
    End Function

    ''' <summary>
    ''' Sends the request asynchronously, with RecordSetList as the reply handler, and returns True
    ''' once it is sent. The wait cursor and disabled controls stay until RecordSetList restores
    ''' them. If the request throws, this method restores them itself, shows the error and returns
    ''' False.
    ''' </summary>
    Private Function GetOptions(ByVal userIdSubUser As String) As Boolean
        Me.Cursor = Cursors.WaitCursor
        Try
            tradeFilter = (cboIntradayFilter.SelectedIndex > 0)
            Dim responseCallBack As HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder = AddressOf RecordSetList
            EnableControls(False)
            modVariables.RequestListNetPosition("NPW", searchParameters, recentFilter, False, responseCallBack, True, userIdSubUser)
            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            EnableControls(True)
            modVariables.ShowErrorMessage(Me, ex.Message, modVariables.showOrderErrorMessage, Me.Text, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Synchronous version of the same request with no callback; it returns the raw reply string.
    ''' It returns NotAvailable if the request throws, and logs only a timestamp. Failures while
    ''' storing start-of-day rows are ignored, so the reply is still returned.
    ''' </summary>
    Private Function RecordStoredInDbList(ByVal userIdSubUser As String) As String
        Dim recordResult As String
        recordResult = NotAvailable
        Try
            recordResult = modVariables.RequestListNetPosition("NPW", searchParameters, recentFilter, False, Nothing, True, userIdSubUser)
            Try
                If modVariables.bShowSOD Then
                    Dim rcdresultHelper As RecordSplitter.RecordHelper
                    rcdresultHelper = New RecordSplitter.RecordHelper(recordResult)
                    ' Header record 0 must not be a login or not-authorized reply. Its field 2
                    ' gives the number of trailing start-of-day records and must not exceed the
                    ' record count. Its field 3 plus 4 is the field count a start-of-day record
                    ' must have.
                    If rcdresultHelper.getField(0, 0) <> LoginId AndAlso rcdresultHelper.getField(0, 1) <> NotAuthorizedMessage AndAlso rcdresultHelper.numberOfRecords >= rcdresultHelper.getField(0, 2) Then
                        Dim MaxNumberOfFieldsForPortfolio As Int16 = Convert.ToInt16(rcdresultHelper.getField(0, 3)) + 4
                        ' Example: 10 records with header field 2 = 3 give sodStart = 7. The loop
                        ' then checks records 7 and 8, since the last record is excluded. With
                        ' field 3 = 20, only 24-field records are stored, and fields 20 to 23 are
                        ' taken as Long values.
                        Dim sodStart As Integer = Convert.ToInt32(rcdresultHelper.numberOfRecords - rcdresultHelper.getField(0, 2))
                        For i As Integer = sodStart To rcdresultHelper.numberOfRecords() - 2
                            If MaxNumberOfFieldsForPortfolio = rcdresultHelper.getRecord(i).Length Then
                                ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(rcdresultHelper.getFieldByName(i, LocalDb.ResultField.EXCHANGE, 1), rcdresultHelper.getFieldByName(i, LocalDb.ResultField.MARKET, 1), rcdresultHelper.getFieldByName(i, LocalDb.ResultField.SEGMENTID, 1), rcdresultHelper.getFieldByName(i, LocalDb.ResultField.TOKEN, 1), CType(rcdresultHelper.getField(i, MaxNumberOfFieldsForPortfolio - 4), Long), CType(rcdresultHelper.getField(i, MaxNumberOfFieldsForPortfolio - 3), Long), CType(rcdresultHelper.getField(i, MaxNumberOfFieldsForPortfolio - 2), Long), CType(rcdresultHelper.getField(i, MaxNumberOfFieldsForPortfolio - 1), Long), rcdresultHelper.getFieldByName(i, LocalDb.ResultField.PRODUCT_TYPE, 1), rcdresultHelper.getFieldByName(i, LocalDb.ResultField.USERID, 1))
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
            Logger.WriteLog("Exception in RecordStoredInDbList : " & Date.Now)
        End Try
        Return recordResult
    End Function
#End Region

#Region "RecordReturned handlers"
    ''' <summary>
    ''' Reply handler for GetOptions; it ignores replies while isListActive is False. Off the UI
    ''' thread it posts itself back through BeginInvoke and polls every 5 ms, so the calling thread
    ''' waits until the UI work finishes. On the UI thread, parsing, display and start-of-day
    ''' storage run inside SyncLock Me, and the totals are read after the lock.
    ''' </summary>
    Private Sub RecordSetList(ByVal pRecordResult As String, ByVal selectedTab As String)
        If isListActive Then
            If Me.InvokeRequired Then
                Dim AsynchRes As IAsyncResult = Me.BeginInvoke(New bg(AddressOf RecordSetList), New Object() {pRecordResult, selectedTab})
                While (Not AsynchRes.IsCompleted)
                    System.Threading.Thread.Sleep(5)
                End While
                Me.EndInvoke(AsynchRes)
            Else
                Try
                    Me.Cursor = Cursors.WaitCursor
                    Dim recordResultHelper As RecordSplitter.RecordHelper = Nothing
                    SyncLock Me
                        Try
                            recordResultHelper = New RecordSplitter.RecordHelper(pRecordResult)
                            Clear()
                            ' A header that is neither a login nor a not-authorized reply loads
                            ' the message into the list. Otherwise clearRecordStoredInDbList gets
                            ' the helper. A parse error is shown to the user, but the display
                            ' block below still runs.
                            If (recordResultHelper.getField(0, 0) <> LoginId And recordResultHelper.getField(0, 1) <> NotAuthorizedMessage) Then
                                lvwStocks.SetMessage(recordResultHelper)
                                LoadMessage()
                            Else
                                clearRecordStoredInDbList(recordResultHelper)
                            End If
                            Dim delRecResult As [Delegate] = Nothing
                        Catch ex As Exception
                            Me.Cursor = Cursors.Default
                            modVariables.ShowErrorMessage(Me, ex.Message, modVariables.showOrderErrorMessage, Me.Text, MessageBoxIcon.Exclamation)
                        End Try

                        Try
                            Me.Cursor = Cursors.Default
                            ' ShowRecords receives the parsed helper. The helper is parsed again
                            ' below when bShowSOD is set, and is then used for the totals block.
                            listLoaded = True
                            ' The list is cleared again before ShowRecords, and controls are
                            ' re-enabled whatever the parse outcome. Client mode also sends the
                            ' close notice and opens the detail view.
                            Clear()
                            EnableControls(True)
                            ShowRecords(recordResultHelper)
                            listReturned()
                            If modVariables.ClientMode Then
                                SendCloseMessage()
                                ShowDetailView()
                            End If
                            lvwStocks.Focus()
                        Catch ex As Exception
                            Logger.WriteLog("Exception in RecordSetList :" + ex.Message)
                        End Try

                        Try
                            ' Same start-of-day storage as RecordStoredInDbList, run on a freshly
                            ' parsed helper. Its exceptions are ignored, so display and totals are
                            ' not affected.
                            If modVariables.bShowSOD Then
                                recordResultHelper = New RecordSplitter.RecordHelper(pRecordResult)
                                If recordResultHelper.getField(0, 0) <> LoginId AndAlso recordResultHelper.getField(0, 1) <> NotAuthorizedMessage AndAlso recordResultHelper.numberOfRecords >= recordResultHelper.getField(0, 2) Then
                                    Dim MaxNumberOfFieldsForPortfolio As Int16 = Convert.ToInt16(recordResultHelper.getField(0, 3)) + 4
                                    Dim sodStart As Integer = Convert.ToInt32(recordResultHelper.numberOfRecords - recordResultHelper.getField(0, 2))
                                    For sodResponseNumber As Integer = sodStart To recordResultHelper.numberOfRecords() - 2
                                        If MaxNumberOfFieldsForPortfolio = recordResultHelper.getRecord(sodResponseNumber).Length Then
                                            ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(recordResultHelper.getFieldByName(sodResponseNumber, LocalDb.ResultField.EXCHANGE, 1), recordResultHelper.getFieldByName(sodResponseNumber, LocalDb.ResultField.MARKET, 1), recordResultHelper.getFieldByName(sodResponseNumber, LocalDb.ResultField.SEGMENTID, 1), recordResultHelper.getFieldByName(sodResponseNumber, LocalDb.ResultField.TOKEN, 1), CType(recordResultHelper.getField(sodResponseNumber, MaxNumberOfFieldsForPortfolio - 4), Long), CType(recordResultHelper.getField(sodResponseNumber, MaxNumberOfFieldsForPortfolio - 3), Long), CType(recordResultHelper.getField(sodResponseNumber, MaxNumberOfFieldsForPortfolio - 2), Long), CType(recordResultHelper.getField(sodResponseNumber, MaxNumberOfFieldsForPortfolio - 1), Long), recordResultHelper.getFieldByName(sodResponseNumber, LocalDb.ResultField.PRODUCT_TYPE, 1), recordResultHelper.getFieldByName(sodResponseNumber, LocalDb.ResultField.USERID, 1))
                                        End If
                                    Next
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End SyncLock

                    ' The totals come from the last record. Field 2 is the end marker, with field
                    ' 3 used when field 2 is NotAvailable. Example: a last record of [x, y,
                    ' NotAvailable, marker, …] takes field 3. A missing helper, or a last record
                    ' with two fields or fewer, clears the summary labels instead.
                    If recordResultHelper IsNot Nothing AndAlso recordResultHelper.records(recordResultHelper.records.Length - 1).Length > 2 Then
                        Dim msgIndicator As String = NotAvailable
                        msgIndicator = recordResultHelper.records(recordResultHelper.records.Length - 1)(2)
                        If msgIndicator = NotAvailable AndAlso recordResultHelper.records(recordResultHelper.records.Length - 1).Length > 3 Then
                            msgIndicator = recordResultHelper.records(recordResultHelper.records.Length - 1)(3)
                        End If
                        ' Totals are read only when the marker equals LastRecordMessageIndicator.
                        ' Otherwise the fields keep their earlier values and OrderSummry is not
                        ' called.
                        If (msgIndicator.Trim() = LastRecordMessageIndicator) Then
                            itemCount = lvwStocks.GetItemCount()
                            If firstIndex >= 0 Then
                                insBuyQty = CType(recordResultHelper.records(recordResultHelper.records.Length - 1)(firstIndex), Double)
                            End If
                            If secondIndex <> 0 Then
                                insBuyAvgSellAvg = CType(recordResultHelper.records(recordResultHelper.records.Length - 1)(secondIndex), Double)
                            End If
                            If thirdIndex <> 0 Then
                                insNetLTP = CType(recordResultHelper.records(recordResultHelper.records.Length - 1)(thirdIndex), Double)
                            End If
                            If fourthIndex <> 0 Then
                                insSellQty = CType(recordResultHelper.records(recordResultHelper.records.Length - 1)(fourthIndex), Double)
                            End If

                            If firstIndexColNPW >= 0 Then
                                agpr = CType(recordResultHelper.records(recordResultHelper.records.Length - 1)(firstIndexColNPW), Double)
                            End If
                            ' temp takes agpr unchanged; it is logged and passed as the last
                            ' OrderSummry argument, then reset to 0.
                            Dim temp As Double = 0 'MTM Calculation
                            temp = agpr
                            Logger.WriteLog("Total AVG is: " & agpr & ". PL is: " & temp & ". Index is: " & CType(firstIndexColNPW, String))

                            OrderSummry(itemCount, insBuyAvgSellAvg, insBuyQty, insSellQty, insNetLTP, temp)
                            temp = 0
                        End If
                    Else
                        clearLabels()
                    End If
                    ' Average price decimals are adjusted after either outcome, unless an
                    ' exception skipped here.
                    AdjustAvgPrcDecimal()
                Catch ex As Exception
                    Logger.WriteLog("Exception in RecordSetList :" + ex.Message)
                Finally
                    ' Finally clears selectionFilter on every UI-thread path, including failures.
                    selectionFilter = False
                End Try
            End If
        End If
    End Sub
#End Region
#End Region

End Class
