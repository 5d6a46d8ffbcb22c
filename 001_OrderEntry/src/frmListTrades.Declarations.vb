' Declares the filter and trade-list enumerations, the delegates and the state for the trade list
' form, and implements how the form answers key-map value queries, gathers scripts from selected
' rows, and handles keyboard shortcuts, focus and window messages. GetValue maps a requested key
' to a list column through the base form's FormColumnMap. It then turns the selected cell into an
' exchange, market or segment id, a composite key or a last-row value, calling itself for
' composite values. GetSelectedScripts calls CollectScripts, which fills _objScriptCollection with
' one script per distinct token, exchange and market, and then wraps that collection in search
' parameters. The shared FORM_EXPLICIT_CLOSE flag is set True by activation and by most key
' presses, and set False by Escape, Delete and loss of focus. Ctrl+F attaches the ItemsChanged
' handler only while the list is filtered, so totals are recomputed as the filter changes.
Option Explicit On

Imports CommonDialog
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports GUI.GUI
Imports RecordSplitter
Imports KeyMaps
Imports InheritedList
Imports UserConfiguration.UserConfiguration
Imports MagicLibrary
Imports Constants.Constants
Imports Constants.General
Imports Infrastructure
Imports Utilities
Imports FasTradeListview

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Enumerations"
    ''' <summary>
    ''' Values are fixed explicitly from 0 to 8. Their order differs from TradeList: Symbol is 2 in
    ''' both, but Account is 1 here and 8 there, so the two enums cannot be used for each other.
    ''' </summary>
    Public Enum FilterIndex
        Exchange = 0
        Account = 1
        Symbol = 2
        Expiry = 3
        StrikePrice = 4
        Segment = 5
        Market = 6
        OptionType = 7
        UserAdmin = 8
    End Enum

    ''' <summary>
    ''' Members carry no explicit values, so they number from 0 in declaration order: Exchange is 0,
    ''' Segment is 1, and so on.
    ''' </summary>
    Public Enum TradeList
        ''' <summary>
        ''' ExchangeId data member
        ''' </summary>
        ''' <remarks></remarks>
        Exchange
        ''' <summary>
        ''' SegmentId data member
        ''' </summary>
        ''' <remarks></remarks>
        Segment
        ''' <summary>
        ''' InstrumentID data member
        ''' </summary>
        ''' <remarks></remarks>
        Symbol
        ''' <summary>
        ''' MarketID data member
        ''' </summary>
        ''' <remarks></remarks>
        Market
        ''' <summary>
        ''' SeriesCode data member
        ''' </summary>
        ''' <remarks></remarks>
        Series
        ''' <summary>
        ''' InstrumentType data member
        ''' </summary>
        ''' <remarks></remarks>
        InstrumentType
        ''' <summary>
        ''' OptionType data member
        ''' </summary>
        ''' <remarks></remarks>
        OptionType
        ''' <summary>
        ''' UserId data member
        ''' </summary>
        ''' <remarks></remarks>
        User
        ''' <summary>
        ''' AccountNumber data member
        ''' </summary>
        ''' <remarks></remarks>
        Account
        ''' <summary>
        ''' IntraDay is 9 and BuySellIndicator is 10, counting from Exchange at 0.
        ''' </summary>
        IntraDay
        BuySellIndicator
        ''' <summary>
        ''' GroupID data member
        ''' </summary>
        ''' <remarks></remarks>
        Group
        ''' <summary>
        ''' BookType is 12 and Aggregate is 13.
        ''' </summary>
        BookType
        Aggregate
        ''' <summary>
        ''' Token data member
        ''' </summary>
        ''' <remarks></remarks>
        Token
        ''' <summary>
        ''' ExpiryDate data member
        ''' </summary>
        ''' <remarks></remarks>
        ExpiryDate
        ''' <summary>
        ''' OrderNumber data member
        ''' </summary>
        ''' <remarks></remarks>
        OrderNumber
        ''' <summary>
        ''' TradeNumber data member
        ''' </summary>
        ''' <remarks></remarks>
        TRNumber
        ''' <summary>
        ''' TradeTime data member
        ''' </summary>
        ''' <remarks></remarks>
        TradeTime
        ''' <summary>
        ''' ToTradeTime data member
        ''' </summary>
        ''' <remarks></remarks>
        ToTradeTime
        ''' <summary>
        ''' StrikePrice data member
        ''' </summary>
        ''' <remarks></remarks>
        StrikePrice
        MaxID
        LoginWise
        ''' <summary>
        ''' SIZE comes out as 23, the count of the members declared before it. Inserting a member
        ''' above it shifts SIZE and every later value.
        ''' </summary>
        SIZE
    End Enum
#End Region

#Region "--Delegate Initialisations--"
    ''' <summary>
    ''' Takes a RecordHelper, matching the RecordHelper argument that ScreenSQL.ProcessHeaderData
    ''' receives.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)

    ''' <summary>
    ''' The RecordHelper is passed ByRef, so the target can replace the caller's reference, not just
    ''' change the object.
    ''' </summary>
    Public Delegate Sub del_FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordHelper)

    Public Delegate Sub del_SetTotalBuySellQty()
#End Region


#Region " --Member Variables-- "
    ''' <summary>
    ''' Private delegate pairing a text value with a RecordHelper.
    ''' </summary>
    Private Delegate Sub SetDelegatedMember(ByVal pstrText As String, ByVal pobjRecordHelper As RecordHelper)

    Private Delegate Sub SetStatusTextDelegate(ByVal pstrStatusText As String)

    Private Delegate Sub SetTotalBuySellQtyDelegate()

    ''' <summary>
    ''' Carries a single enabled flag, matching the Boolean that SetFindTradesEnabled computes.
    ''' </summary>
    Private Delegate Sub SetFindTradesDelegate(ByVal blnIsEnabled As Boolean)

    ''' <summary>
    ''' Passed to the dock toggle on F5. Its value after that call decides whether focus goes to the
    ''' left panel's exchange selector or back to the form.
    ''' </summary>
    Private _blnFindTrades As Boolean

    ''' <summary>
    ''' Column index read by the TOTALQTY case of GetValue. A negative value makes that case return
    ''' an empty string instead of a cell.
    ''' </summary>
    Private _shrSellRate As Short

    ''' <summary>
    ''' Column index read by the TOTALVALUE case of GetValue, with the same negative-means-empty
    ''' rule as _shrSellRate.
    ''' </summary>
    Private _shrBuyRate As Short

    ''' <summary>
    ''' Built by GetSelectedScripts only when at least one script was collected. Otherwise it keeps
    ''' whatever value it held before.
    ''' </summary>
    Private _objSearchParams As TemporaryMW

    Private _objSearchEventArgs As Search.SearchEventArgs

    ''' <summary>
    ''' Replaced by a new collection on every CollectScripts call, so scripts from earlier
    ''' selections never carry over.
    ''' </summary>
    Private _objScriptCollection As ScriptCollection

    ''' <summary>
    ''' Set True when WndProc sees the minimize system command, and cleared at the end of the 161
    ''' message handling.
    ''' </summary>
    Private _blnAltF4 As Boolean

    ''' <summary>
    ''' Set True when WndProc restores the form from the minimized state.
    ''' </summary>
    Private _blnIsRestored As Boolean

#End Region

#Region "--Win API Initialisations--"
#End Region

#Region " --Implemented Class Methods-- "
    ''' <summary>
    ''' Returns the value of the given key for the selected row.
    ''' </summary>
    ''' <param name="pstrName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim lobjFormColumnMap As FormColumnMap
        Dim lobjReturnObject As Object = Nothing
        ' Stays False unless p_objKeyMapReason exists and the base form returns a FormColumnMap
        ' for the key. In that case the method returns Nothing.
        Dim lblnIsColumnPresent As Boolean = False
        Dim lstrColumnName As String = EMPTY_STRING
        Try
            ' A Nothing or blank key name skips all lookups and returns Nothing.
            If pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0 Then
                If p_objKeyMapReason IsNot Nothing Then
                    lobjFormColumnMap = CType(MyBase.GetValue(pstrName, EMPTY_STRING), FormColumnMap)
                    If lobjFormColumnMap IsNot Nothing Then
                        lstrColumnName = lobjFormColumnMap.ActualColumnName
                        lblnIsColumnPresent = True
                    End If
                End If
                If lblnIsColumnPresent Then
                    ' The first four cases compare the trimmed, upper-cased name with upper-cased
                    ' constants. The later cases compare with the constants as they are, so those
                    ' cases match only when the constant already equals the upper-cased name.
                    Select Case pstrName.Trim().ToUpper
                        Case KeyMapConstants.EXCHANGE.ToUpper
                            Dim lstrExchangeNumber As String = lstOrders.GetSelectedValue(lstrColumnName)
                            ' The list shows an exchange number, and GetExchangeId converts it to
                            ' the exchange id that script lookups need.
                            lobjReturnObject = gobjUtilityEMS.GetExchangeId(lstrExchangeNumber)
                        Case KeyMapConstants.MARKET.ToUpper
                            ' Looks the cell up by the key name itself rather than by the mapped
                            ' column name. An empty result sends control to the segment-based
                            ' fallback below.
                            Dim lstrMarketNumber As String = lstOrders.GetSelectedValue(pstrName)
                            If Not String.IsNullOrEmpty(lstrMarketNumber) Then
                                lobjReturnObject = gobjUtilityEMS.GetMarketId(lstrMarketNumber)
                            Else
                                'CASE: MARKET Column is invisible. so problem while searching in scripts.
                                Dim lstrSegmentNo As String = lstOrders.GetSelectedValue(lstrColumnName)
                                lstrSegmentNo = gobjUtilityEMS.GetSegmentId(lstrSegmentNo)
                                If lstrSegmentNo IsNot Nothing AndAlso lstrSegmentNo.Trim.Length > 0 Then
                                    ' FilterIndex.OptionType.ToString() yields the member name
                                    ' "OptionType", which is used here as the column key.
                                    Dim lstrInstType As String = lstOrders.GetSelectedValue(FilterIndex.OptionType.ToString())
                                    lobjReturnObject = CType(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegmentNo, lstrInstType), String)
                                End If
                            End If
                        Case KeyMapConstants.SEGMENT.ToUpper
                            Dim lstrSegmentNumber As String = lstOrders.GetSelectedValue(lstrColumnName)
                            lobjReturnObject = gobjUtilityEMS.GetSegmentId(lstrSegmentNumber)
                        Case KeyMapConstants.TOKEN.ToUpper
                            Dim lstrTokenNumber As String = lstOrders.GetSelectedValue(lstrColumnName)
                            lobjReturnObject = lstrTokenNumber
                        Case FunctionKeysIDs.ID_118
                            Try
                                ' Calls GetValue recursively for MARKET, and below for EXCHANGE
                                ' and TOKEN. Each of those keys therefore needs its own
                                ' FormColumnMap entry.
                                Dim lstrSelectedMarketId As String = CStr(GetValue(KeyMapConstants.MARKET))
                                If lstrSelectedMarketId > MKT_EQUITY_VALUE AndAlso lstrSelectedMarketId <> MKT_EGR_VALUE Then
                                    ' The script lookup needs the exchange and market as Integer
                                    ' and the token as Long. A failed conversion throws and lands
                                    ' in the Catch, which returns the raw cell instead.
                                    Dim irs As IScript = gobjUtilityScript.GetScript(CInt(GetValue(KeyMapConstants.EXCHANGE)), CLng(GetValue(KeyMapConstants.TOKEN)), CInt(GetValue(KeyMapConstants.MARKET)))
                                    If irs IsNot Nothing Then
                                        lobjReturnObject = irs.Symbol
                                    End If
                                Else
                                    lobjReturnObject = lstOrders.GetSelectedValue(lstrColumnName)
                                End If
                            Catch ex As Exception
                                ' Any failure in resolving the symbol falls back to the plain text
                                ' of the mapped column.
                                lobjReturnObject = lstOrders.GetSelectedValue(lstrColumnName)
                            End Try
                        Case KeyMapConstants.KEY
                            Dim lstrToken As String = CStr(GetValue(KeyMapConstants.TOKEN))
                            Dim lstrExchange As String = CStr(GetValue(KeyMapConstants.EXCHANGE))
                            Dim lstrMarket As String = CStr(GetValue(KeyMapConstants.MARKET))
                            ' All three parts must be non-blank. Otherwise the result stays
                            ' Nothing rather than becoming a partial key.
                            If lstrToken IsNot Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso lstrExchange IsNot Nothing AndAlso lstrExchange.Trim.Length > 0 AndAlso lstrMarket IsNot Nothing AndAlso lstrMarket.Trim.Length > 0 Then
                                ' For example, token 1234, exchange 1 and market 2 give those
                                ' three values joined by UNDERSCORE. CollectScripts builds the
                                ' same shape of key for its duplicate check.
                                lobjReturnObject = lstrToken & UNDERSCORE & lstrExchange & UNDERSCORE & lstrMarket
                            End If
                        Case KeyMapConstants.TOTALVALUE
                            lobjReturnObject = 0
                            If lstOrders.GetItemCount > 0 Then
                                If _shrBuyRate >= 0 Then
                                    ' Reads the last row. With 10 items this is row index 9, at
                                    ' column _shrBuyRate.
                                    lobjReturnObject = lstOrders.GetItemAt(lstOrders.GetItemCount - 1, _shrBuyRate)
                                Else
                                    lobjReturnObject = EMPTY_STRING
                                End If
                            End If
                        Case KeyMapConstants.TOTALQTY
                            ' Starts at 0, so an empty list yields 0. A list with rows but a
                            ' negative column index yields an empty string.
                            lobjReturnObject = 0
                            If lstOrders.GetItemCount > 0 Then
                                If _shrSellRate >= 0 Then
                                    lobjReturnObject = lstOrders.GetItemAt(lstOrders.GetItemCount - 1, _shrSellRate)
                                Else
                                    lobjReturnObject = EMPTY_STRING
                                End If
                            End If
                        Case Else
                            ' Any other mapped key returns the selected row's text in the mapped
                            ' column unchanged.
                            lobjReturnObject = lstOrders.GetSelectedValue(lstrColumnName)
                    End Select
                End If
            End If
        Catch ex As Exception
            ' Errors are logged, and the method still returns whatever lobjReturnObject held when
            ' the exception occurred.
            Logger.WriteLog("Error Msg in GetValue(): " & ex.Message)
        End Try
        Return lobjReturnObject
    End Function

    Private Sub frmListTrades_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Activation marks this window as the last active pop-up screen, used together with
        ' FORM_EXPLICIT_CLOSE.
        LAST_FORM_TYPE = FormName.PopUpScreen

        If ENABLE_USER_TYPE_SELECTION Then
            ' When user-type selection is enabled, the left panel's account filter is cleared each
            ' time the form is activated.
            mLeftPnlCtrl.SelectedAccount = EMPTY_STRING
        End If

        lstOrders.Focus()

        ' Selects and focuses the first row only when rows exist and none is selected, so an
        ' existing selection survives reactivation.
        If lstOrders.GetItemCount > 0 AndAlso lstOrders.SelectedItems.Count = 0 Then
            lstOrders.SetFocusNSelection(0, True)
        End If

        Try
            If Not Me.dockmanger Is Nothing Then
                ' Only the first dock content is handled. An auto-hidden panel that is not shown
                ' is restored to the left dock, and one that is shown is brought into view. Either
                ' way IS_AUTOHIDDEN is cleared.
                If IS_AUTOHIDDEN AndAlso Not IS_AUTOSHOWN Then
                    Dim objRestoreAutoHideState As New Crownwood.Magic.Docking.RestoreAutoHideState(Crownwood.Magic.Docking.State.DockLeft, Me.dockmanger.Contents.Item(0))
                    objRestoreAutoHideState.PerformRestore(Me.dockmanger)
                    IS_AUTOHIDDEN = False

                ElseIf IS_AUTOHIDDEN AndAlso IS_AUTOSHOWN Then
                    Me.dockmanger.BringAutoHideIntoView(Me.dockmanger.Contents.Item(0))
                    IS_AUTOHIDDEN = False
                End If
                ' After any restore, the content is docked unless it is auto-shown, in which case
                ' it is only brought into view again.
                If Not IS_AUTOSHOWN Then
                    Me.dockmanger.Contents.Item(0).Docked = True
                Else
                    Me.dockmanger.BringAutoHideIntoView(Me.dockmanger.Contents.Item(0))
                End If
            End If
        Catch ex As Exception

        End Try
        ' Set last, so activation always leaves the explicit-close flag True, even if the docking
        ' steps threw.
        FORM_EXPLICIT_CLOSE = True
    End Sub

    Private Sub GetSelectedScripts()

        ' An empty list skips collection entirely, leaving _objScriptCollection and
        ' _objSearchParams as they were.
        If lstOrders.GetItemCount > 0 Then
            CollectScripts()

            ' Search parameters are built only when CollectScripts found at least one script.
            If _objScriptCollection IsNot Nothing AndAlso _objScriptCollection.Count > 0 Then
                _objSearchEventArgs = New Search.SearchEventArgs(_objScriptCollection, Nothing, EMPTY_STRING)
                _objSearchParams = New TemporaryMW(FormName.ListTrades, _objSearchEventArgs, FirstLevelParent.SearchScripts, False, False, True)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Creates a scriptcollection which contains the scripts of the selected rows
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CollectScripts()
        ' The three arrays are read from the same selected rows and indexed together, so index i
        ' in each refers to the same row.
        Dim lstrExchanges() As String
        Dim lstrMarkets() As String
        Dim lstrTokens() As String
        Dim irs As IScript
        Dim lobjArrayList As New ArrayList
        Dim lstrExchange, lstrMarket, ltoken, lstrKey As String

        ' Needs a FormColumnMap for EXCHANGE, MARKET and TOKEN. If one is missing,
        ' ActualColumnName is read from Nothing and throws, and this method does not catch it.
        lstrExchanges = lstOrders.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, EMPTY_STRING), FormColumnMap).ActualColumnName)
        lstrMarkets = lstOrders.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.MARKET, EMPTY_STRING), FormColumnMap).ActualColumnName)
        lstrTokens = lstOrders.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, EMPTY_STRING), FormColumnMap).ActualColumnName)

        _objScriptCollection = New ScriptCollection

        ' Only the first element of each array is tested to detect an empty selection, which shows
        ' the no-script message and leaves the collection empty.
        If lstrExchanges(0) Is Nothing OrElse lstrMarkets(0) Is Nothing OrElse lstrTokens(0) Is Nothing Then
            MyMessage.Show(STRING_NO_SCRIPT_SELECTED, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Else
            For lintCounter As Integer = 0 To lstrExchanges.Length - 1
                ' Rows where the exchange, market or token cell is blank are skipped without a
                ' message.
                If lstrExchanges(lintCounter).Trim.Length > 0 AndAlso lstrMarkets(lintCounter).Trim.Length > 0 AndAlso lstrTokens(lintCounter).Trim.Length > 0 Then
                    lstrExchange = gobjUtilityEMS.GetExchangeId(lstrExchanges(lintCounter).Trim)
                    lstrMarket = gobjUtilityEMS.GetMarketId(lstrMarkets(lintCounter).Trim)
                    ltoken = lstrTokens(lintCounter).Trim

                    lstrKey = ltoken & UNDERSCORE & lstrExchange & UNDERSCORE & lstrMarket

                    ' The key list removes duplicates. For example, three selected rows where two
                    ' share token, exchange and market add two scripts, not three.
                    If Not lobjArrayList.Contains(lstrKey) Then
                        lobjArrayList.Add(lstrKey)
                        irs = gobjUtilityScript.GetScript(CInt(lstrExchange), CLng(ltoken), CInt(lstrMarket))
                        ' A key whose script cannot be found is still recorded as seen, so it is
                        ' not looked up again for later rows.
                        If Not irs Is Nothing Then
                            _objScriptCollection.Add(irs)
                        End If
                    End If

                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' On characters set FORM_EXPLICIT_CLOSE to be true
    ''' Esc key closes the screen
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                        Handles Me.KeyDown

        ' Both Escape and Delete clear the explicit-close flag, but only Escape goes on to close
        ' the form.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            FORM_EXPLICIT_CLOSE = False
            If e.KeyCode = Keys.Escape Then
                ' Escape closes the form only when SetMultiFrmOnwer is Nothing. A normal form is
                ' removed from SECONDARY_FORMS before closing, while a minimized one goes through
                ' CloseMinimizedScreen.
                If SetMultiFrmOnwer Is Nothing Then
                    If Not IS_SCREEN_IN_MINIMIZED_STATE Then
                        SECONDARY_FORMS.Remove(Me)
                        Me.Close()
                    Else
                        CloseMinimizedScreen(True)
                    End If
                    ' After closing, focus goes to ATP when ATPSearch is off. Otherwise it goes to
                    ' the visible workspace, then to a visible active MDI child with a handle, and
                    ' finally to the main MDI window.
                    If Not ATPSearch Then
                        GoToATP(True)
                    Else
                        If AppWorkSpace IsNot Nothing AndAlso AppWorkSpace.Visibility = System.Windows.Visibility.Visible Then
                            AppWorkSpace.Focus()
                        Else
                            If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                SetFocus(CType(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64, IntPtr))
                                If gfrmMDIMain.ActiveMdiChild.Name = FormName.MultiLegMW Then
                                    ' A multi-leg market watch child also gets focus moved into
                                    ' its data grid, since focusing the window handle alone does
                                    ' not reach it.
                                    CType(gfrmMDIMain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                                End If
                            Else
                                SetFocus(gfrmMDIMain.Handle)
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' Arrow keys leave the flags untouched. Any other key marks the form as explicitly
            ' open and as the last pop-up screen.
            If Not (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Right) Then
                FORM_EXPLICIT_CLOSE = True
                LAST_FORM_TYPE = FormName.PopUpScreen
            End If
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                CloseMinimizedScreen(True)
            ElseIf e.KeyCode = Keys.F5 Then
                ' TO DISPLAY F5 SCREEN
                큕.퀭.ToggleDockPin(dockmanger, _blnFindTrades)
                ' The value of _blnFindTrades after the toggle call picks the focus target.
                If _blnFindTrades Then
                    mLeftPnlCtrl.setFocusOnExchange()
                Else
                    Me.Activate()
                End If
                ' Marks F5 as handled so it is not processed further as a key press.
                e.Handled = True

                'CTRL + F toggles to filter
            ElseIf (e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.F) Then
                ' Filtering is toggled between BeginUpdate and EndUpdate so the list redraws once.
                lstOrders.BeginUpdate()
                If Not CType(lstOrders, ObjectListView).Filtered Then
                    CType(lstOrders, ObjectListView).Filtered = True
                    CType(lstOrders, ObjectListView).setTimeOut = MAXIMUM_SELECTED_ITEM_COUNT
                    ' The ItemsChanged handler is attached only while filtering is on and removed
                    ' when it is turned off. This keeps at most one subscription for each toggle
                    ' cycle.
                    AddHandler CType(lstOrders, ObjectListView).ItemsChanged, AddressOf frmListTrades_ItemsChanged
                Else
                    CType(lstOrders, ObjectListView).Filtered = False
                    CType(lstOrders, ObjectListView).setTimeOut = MAXIMUM_SELECTED_ITEM_COUNT
                    RemoveHandler CType(lstOrders, ObjectListView).ItemsChanged, AddressOf frmListTrades_ItemsChanged
                End If
                lstOrders.EndUpdate()

                lstOrders.Invalidate(True)

                If CType(lstOrders, ObjectListView).Filtered Then
                    ' When filtering has just been switched on, a message is sent to the list's
                    ' handleForTab window.
                    SendMessage(CType(lstOrders, ObjectListView).handleForTab, 4631, 0, 0)
                End If
            Else

                ' Alt with the Menu key is ignored. Other keys without Shift are forwarded to the
                ' MDI key map, so shifted keys are never forwarded.
                If e.Alt AndAlso e.KeyCode = Keys.Menu Then
                ElseIf Not e.Shift Then

                    gfrmMDIMain.CallKeyMappedFunction(e)

                End If


            End If
        End If


    End Sub

    ''' <summary>
    ''' On Gotfocus moves the focus to the list
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Private Sub frmListTrades_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Focus on the form is passed straight on to the list so keyboard navigation works at
        ' once.
        lstOrders.Focus()
    End Sub

    ''' <summary>
    ''' Adds the labels to the status strip
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeStatusBar()
        ' Initialize value for placeholders for Label on StatusStrip.

        sbarStatusStrip.Items.Add(sbarTotal)

        ' Items appear in the order they are added, so sbpForRightAlignment sits between the
        ' filter labels and sbarDate.
        sbarStatusStrip.Items.Add(ssblblUserType)

        sbarStatusStrip.Items.Add(sbarUserId)
        sbarStatusStrip.Items.Add(ssblblAccountNumber)

        sbarStatusStrip.Items.Add(sbarSymbol)
        sbarStatusStrip.Items.Add(sbarExpiry)
        sbarStatusStrip.Items.Add(sbarStrikePrice)
        sbarStatusStrip.Items.Add(ssblblSegment)
        sbarStatusStrip.Items.Add(ssblblMarket)

        sbarStatusStrip.Items.Add(sbpForRightAlignment)

        sbarStatusStrip.Items.Add(sbarDate)

        ' The user-type selector in the left panel is hidden for this form.
        mLeftPnlCtrl.ShowUserTypeSelection = False
    End Sub

    ''' <summary>
    ''' Handles the onclick event on the system menu
    ''' Resets the column filtering of lstFilters
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AutoFilterClicked(ByVal sender As Object, ByVal e As EventArgs)
        ' After the column filters are cleared, Filtered is set to the opposite value and back. It
        ' ends where it started, but its setter runs for both states.
        CType(lstOrders, ObjectListView).ResetColumnFiltering()
        If CType(lstOrders, ObjectListView).Filtered Then
            CType(lstOrders, ObjectListView).Filtered = False
            CType(lstOrders, ObjectListView).Filtered = True
        Else
            CType(lstOrders, ObjectListView).Filtered = True
            CType(lstOrders, ObjectListView).Filtered = False
        End If
        Logger.WriteLog("ClearFilterclicked successfully in ListTrades")
    End Sub

    ''' <summary>
    ''' Creates Status Message while filtering ListView.
    ''' Handles the ItemsChanged event.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmListTrades_ItemsChanged(ByVal sender As Object, ByVal e As ItemsChangedEventArgs)
        ' Runs only while filtering is on, because the handler is attached by Ctrl+F. Both totals
        ' are recomputed for the items now visible.
        ShowTotals(Nothing)
        SetTotalBuySellQty()
    End Sub

    ''' <summary>
    ''' Returns whether FindTrades is enabled
    ''' </summary>
    ''' <param name="pstrListFilter">
    ''' Sets the FindTrades Enabled Property
    ''' </param>
    ''' <remarks></remarks>
    Private Function SetFindTradesEnabled(Optional ByVal pstrListFilter As String = "0") As Boolean

        ' The default argument "0" takes this branch. It returns True only when buy/sell is "S" or
        ' SELECTED and the day selection is empty or SELECTED.
        If pstrListFilter <> "S" AndAlso pstrListFilter <> EMPTY_STRING Then
            If Not (mLeftPnlCtrl.SelectedBuySell = "S" OrElse mLeftPnlCtrl.SelectedBuySell = SELECTED) OrElse (mLeftPnlCtrl.SelectDay <> EMPTY_STRING AndAlso mLeftPnlCtrl.SelectDay <> SELECTED) Then

                Return False
            Else

                Return True

            End If
        Else

            ' For "S" or an empty filter, every instrument, series, symbol, expiry, strike and
            ' option-type selection must be empty or SELECTED, and buy/sell must be "S" or
            ' SELECTED.
            If (mLeftPnlCtrl.SelectedInstrumentName = EMPTY_STRING OrElse mLeftPnlCtrl.SelectedInstrumentName = SELECTED) AndAlso (mLeftPnlCtrl.SelectedSeries = EMPTY_STRING OrElse mLeftPnlCtrl.SelectedSeries = SELECTED) AndAlso (mLeftPnlCtrl.SelectedSymbol = EMPTY_STRING OrElse mLeftPnlCtrl.SelectedSymbol = SELECTED) AndAlso (mLeftPnlCtrl.SelectedDisplayExpiryDate = EMPTY_STRING OrElse mLeftPnlCtrl.SelectedDisplayExpiryDate = SELECTED) AndAlso (mLeftPnlCtrl.SelectedStrikePrice = EMPTY_STRING OrElse mLeftPnlCtrl.SelectedStrikePrice = SELECTED) AndAlso (mLeftPnlCtrl.SelectedOptionType = EMPTY_STRING OrElse mLeftPnlCtrl.SelectedOptionType = SELECTED) AndAlso (mLeftPnlCtrl.SelectedBuySell = "S" OrElse mLeftPnlCtrl.SelectedBuySell = SELECTED) Then
                ' For example, with all selections empty, buy/sell "S" and day empty, the result
                ' is True. Any specific day value makes it False.
                Return Not (mLeftPnlCtrl.SelectDay <> EMPTY_STRING AndAlso mLeftPnlCtrl.SelectDay <> SELECTED)

            Else

                Return False

            End If
        End If



    End Function

    ''' <summary>
    ''' Sets the LastTrade Time
    ''' </summary>
    ''' <param name="str"></param>
    ''' <param name="str1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetLastTime(Optional ByVal str As String = EMPTY_STRING, Optional ByVal str1 As String = EMPTY_STRING) As Boolean
        ' Both arguments are ignored. The MDI form's SetLastTime always receives empty strings,
        ' and the function always returns True.
        gfrmMDIMain.SetLastTime(EMPTY_STRING, EMPTY_STRING)
        Return True
    End Function

#Region "--Framework Initiated Call--"
    ''' <summary>
    ''' Handles the window messages
    ''' </summary>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base handler runs first, so every message is processed normally before the checks
        ' below. The Exit Sub further down skips only this method's extra handling.
        MyBase.WndProc(m)

        Select Case m.Msg
            Case WM_SYSCOMMAND
                'Intercept System Command
                If m.WParam.ToInt32() = 61472 Then
                    'Intercept Minimize
                    _blnAltF4 = True
                    ' The border switches to a tool-window style when minimizing. The 161 branch
                    ' for WParam 2 sets it back to Sizable on restore.
                    MyBase.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
                End If

            ' The first branch applies only when _blnAltF4 is False and WParam is neither 2 nor
            ' 20. WParam 20 closes the form, and WParam 2 restores it only when it is minimized.
            Case 161
                'This check is to handle the restoring Form
                If Not _blnAltF4 AndAlso m.WParam <> New IntPtr(2) AndAlso m.WParam <> New IntPtr(20) Then
                    'Intercept System Menu in between restoring Form.
                    If m.WParam.ToInt32() >= 10 AndAlso m.WParam.ToInt32() <= 17 Then
                        ' Leaving here skips the _blnAltF4 reset, but this branch is reached only
                        ' when that flag is already False.
                        Exit Sub
                    End If
                ElseIf m.WParam = New IntPtr(20) Then
                    If Not IS_FORM_MINIMIZED Then
                        SECONDARY_FORMS.Remove(Me)
                        Me.Close()
                    Else
                        CloseMinimizedScreen(True)
                    End If
                ElseIf m.WParam = New IntPtr(2) AndAlso Me.WindowState = FormWindowState.Minimized Then
                    ' Restore from minimized state.
                    _blnIsRestored = True
                    Me.WindowState = FormWindowState.Normal
                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                    Me.Focus()
                End If
                ' Cleared after every 161 message that does not exit early, so the minimize flag
                ' affects only the next such message.
                _blnAltF4 = False
            Case 279
                ' The shift binds tighter than the comparison, so this tests whether the high word
                ' of LParam equals 1.
                If m.LParam.ToInt32 >> 16 = 1 Then
                    ' The message is sent to this window only when the mouse is farther from the
                    ' form's left edge than one menu button width.
                    If Windows.Forms.Control.MousePosition.X - Me.Bounds.X > SystemInformation.MenuButtonSize.Width Then
                        SendMessage(Me.Handle, 31, 0, 0)
                    End If
                End If
                m.Result = IntPtr.Zero


        End Select
    End Sub
#End Region

    Private Sub frmListTrades_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' Losing focus clears the explicit-close flag, which activation and most key presses set
        ' back to True.
        FORM_EXPLICIT_CLOSE = False
    End Sub

#End Region

End Class
