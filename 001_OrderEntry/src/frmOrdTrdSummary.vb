' Shows an order and trade summary list filtered through a search control, fetching rows either
' from a server over HTTP or from a local database. SetOrderTradesSummary copies search values
' into arrstrParam, whose slots pair by index with the parameter names in arrstrDBParam.
' ListOrdTrdSummary then either sends both arrays through ctxMain.HTTP_GetData or turns
' arrstrParam into a where clause for LocalDb.ScreenSQL. HTTP replies reach HTTP_ResponseReturned,
' which moves onto the UI thread, fills the list or shows an error, and re-enables Find. Load must
' run first: it fills arrstrDBParam and sets mblnIsOpened, and replies are ignored until that flag
' is set.
Option Explicit On
Imports Constants
Imports System.Text

Public Class frmOrdTrdSummary
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Delegates "
    ''' <summary>
    ''' Bound at run time by Delegate.CreateDelegate to a method named by fn.SetMessageMethod on
    ''' this form, or by fn.ListSetMessageMethod on ctlInheritedList, and called with the parsed
    ''' reply.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    ''' <summary>
    ''' Lets HTTP_ResponseReturned re-post itself through BeginInvoke when a reply arrives on a
    ''' worker thread.
    ''' </summary>
    Private Delegate Sub HTTPResponseDelegate(ByVal pstrResponse As String)
#End Region

#Region " Enumerations "
    ''' <summary>
    ''' Slot positions shared by arrstrDBParam and arrstrParam. The literal indexes 0 to 14 used
    ''' elsewhere match these values, while Token (15), ExpiryDate (16) and OrderNumber (17) are
    ''' always addressed by name.
    ''' </summary>
    Public Enum OrderList
        Exchange                        '0
        Segment                         '1
        Symbol                          '2
        Market                          '3
        Series                          '4
        InstrumentType                  '5
        OptionType                      '6
        User                            '7
        Account                         '8
        IntraDay                        '9
        BuySellIndicator                '10
        Group                           '11
        BookType                        '12
        Aggregate                       '13
        Status                          '14
        Token                           '15
        ExpiryDate                      '16
        OrderNumber                     '17
        ''' <summary>
        ''' Marks the count of named slots, but both arrays are declared larger (indexes 0 to 22),
        ''' so slots 18 and up stay unused.
        ''' </summary>
        SIZE                            '18
    End Enum
#End Region

#Region " Form Variables "
    ''' <summary>
    ''' Parameter names sent with each HTTP request, filled once by SetParameterDbString in Load;
    ''' slot i names the value in arrstrParam(i).
    ''' </summary>
    Private arrstrDBParam(22) As String
    ''' <summary>
    ''' Current filter values. SetOrderTradesSummary rebuilds the array, and it is read by
    ''' HTTP_GetData and by GetWhereClauseForZALRORO.
    ''' </summary>
    Private arrstrParam(22) As String
    ''' <summary>
    ''' Created lazily by the first local-database listing and kept for the life of the form, so its
    ''' connection handler is attached only once.
    ''' </summary>
    Private mobjScreenSQL As LocalDb.ScreenSQL
    ''' <summary>
    ''' Set in Load and never cleared, because closing only hides the form. HTTP_ResponseReturned
    ''' drops any reply that arrives while it is still False.
    ''' </summary>
    Private mblnIsOpened As Boolean
    ''' <summary>
    ''' Passed to ctxMain.Base_SetHeaderFromDB and read afterwards on F5 to choose between focusing
    ''' the exchange box and activating the form. Closing resets it to False.
    ''' </summary>
    Private mblnShowDialog As Boolean

#End Region

    ''' <summary>
    ''' Each of these setters writes the value to the search control and also makes the matching
    ''' field visible.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedSymbol = value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property
    Public WriteOnly Property SetSeries() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedSeries = value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedInstrumentName = value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property
    ''' <summary>
    ''' Returns the requested name itself, not a value looked up by it.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return (pstrName)
    End Function
    ''' <summary>
    ''' The key arguments are ignored. Exchange, market and segment are passed as fn.Null so they
    ''' show as fn.All, and every other filter is passed as fn.Empty.
    ''' </summary>
    Public Sub OpenOrdTrdSummary(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        OpenOrderTradeSummary(fn.[Empty], fn.[Null], fn.[Null], fn.[Null], fn.[Empty], fn.[Empty], fn.[Empty], fn.[Empty], fn.[Empty], fn.[Empty], fn.[Empty], fn.[Empty], fn.[Empty])
    End Sub

    ''' <summary>
    ''' Opens the form pre-filtered. It sets the control first, fixes the account, stores the given
    ''' values directly with SetOrderTradesSummary, and then lists with pblnGetValuesFromControl
    ''' False so those stored values are used instead of a fresh read of the control.
    ''' </summary>
    Public Sub OpenOrderTradeSummary(ByVal pstrBackOfficeId As String, _
                                 ByVal pstrExchangeId As String, _
                                 ByVal pstrMarketId As String, _
                                 ByVal pstrSegmentId As String, _
                                 ByVal pstrToken As String, _
                                 ByVal pstrSymbol As String, _
                                 ByVal pstrSeries As String, _
                                 ByVal pstrInstrumentType As String, _
                                 ByVal pstrExpiryDate As String, _
                                 ByVal pstrStrikePrice As String, _
                                 ByVal pstrOptionType As String, _
                                 ByVal pstrBuySellIndicator As String, _
                                 ByVal pstrIntraDay As String)
        ' Id arguments equal to fn.Null select fn.All in the control; other ids are converted to
        ' display strings through ctxMain.objUtilities.
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries
        If pstrExchangeId = fn.[Null] Then
            ctlSearchControl.selectedExchange = fn.All
        Else
            ctlSearchControl.selectedExchange = ctxMain.objUtilities.GetExchangeString(pstrExchangeId)
        End If
        If pstrMarketId = fn.[Null] Then
            ctlSearchControl.selectedMarket = fn.All
        Else
            ctlSearchControl.selectedMarket = ctxMain.objUtilities.GetMarketString(pstrMarketId)
        End If
        If pstrSegmentId = fn.[Null] Then
            ctlSearchControl.selectedSegment = fn.All
        Else
            ctlSearchControl.selectedSegment = ctxMain.objUtilities.GetSegmentString(pstrSegmentId)
        End If
        ctlSearchControl.SelectedSymbol = pstrSymbol
        ctlSearchControl.SelectedDisplayExpiryDate = pstrExpiryDate
        ctlSearchControl.LoginDetails = ctxMain.LoginDetails

        ' Normalises a Nothing or blank id to fn.Empty, so the Trim calls below cannot meet
        ' Nothing.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim().Length = 0 Then
            pstrBackOfficeId = fn.[Empty]
        End If

        ctlSearchControl.SelectedAccount = pstrBackOfficeId

        ' A blank id shows the login account prefix when one exists. A given id is read back from
        ' the control, so the value stored next matches what the control holds.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        ' Book type, status and order number are passed as fn.Empty and group and aggregate as
        ' fn.Empty, so they get the fn.D3 and fn.D4 defaults. The expiry value is the control's
        ' long expiry date, not pstrExpiryDate.
        SetOrderTradesSummary(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrBuySellIndicator, pstrIntraDay, fn.[Empty], fn.[Empty], fn.[Empty], fn.[Empty], ctlSearchControl.SelectedLongExpiryDate, Nothing)

        Me.Visible = True
        Me.Invalidate()
        ' This uses the default pblnSetPrefix True, so a non-blank account prefix replaces the
        ' account in the control before the save-to-DB check reads it.
        Me.ListOrdTrdSummary(False)
    End Sub

    ''' <summary>
    ''' The background image is loaded only when that file exists under the startup path. Setting
    ''' AcceptButton lets Enter trigger Find.
    ''' </summary>
    Private Sub frmOrdTrdSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IO.File.Exists(Application.StartupPath & fn.S_Star) Then
            Me.plnSearchControlExtraControls.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & fn.S_Star)
        End If

        Me.AcceptButton = Me.cmdFind
        ctlSearchControl.LoginDetails = ctxMain.LoginDetails

        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY
        ' This decides the list's own save mode from the login's back-office id, while
        ' ListOrdTrdSummary decides its data path from the account selected at search time.
        ctlInheritedList.FetchNSaveToZALRORO = ctxMain.base_IsSaveToDB(ctxMain.LoginDetails.UserId, ctxMain.LoginDetails.UserBackOfficeId)
        ctxMain.InitializeControls(Me, Me.pnlSearch, fn.EmptyTitle, 3, Me.pnlSearchResult, dockmanger)

        ' Must be set before any reply is handled; HTTP_ResponseReturned ignores replies while
        ' this is False.
        mblnIsOpened = True
        ctxMain.Base_SetHeaderFromDB(dockmanger, mblnShowDialog)
        SetParameterDbString()
        ' Attached after the first layout so column moves made from here on trigger a re-listing.
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf ctlInheritedList_ColumnResizePositionComplete
    End Sub

    ''' <summary>
    ''' When local exchange or market lists are on and a ScreenSQL exists, it is told the columns
    ''' changed. In every case the list is fetched again with values re-read from the control.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete()
        If (ctxMain.LocalDBExchnageList = True OrElse ctxMain.LocalDBMarketList = True) AndAlso mobjScreenSQL IsNot Nothing Then
            mobjScreenSQL.ColumnSettingChanged()
        End If
        ListOrdTrdSummary(True)
    End Sub

    ''' <summary>
    ''' Fills the name for each slot used by the HTTP request. Slots 18 to 22 stay Nothing.
    ''' </summary>
    Private Sub SetParameterDbString()
        arrstrDBParam(0) = SearchConstants.PARAMEXCHANGE
        arrstrDBParam(1) = SearchConstants.PARAMSEGMENT
        arrstrDBParam(2) = SearchConstants.PARAMSYMBOL
        arrstrDBParam(Convert.ToInt32(OrderList.Token)) = SearchConstants.PARAMTOKEN
        arrstrDBParam(3) = SearchConstants.PARAMMARKET
        arrstrDBParam(4) = SearchConstants.PARAMSERIES
        arrstrDBParam(5) = SearchConstants.PARAMINSTRUMENTTYPE
        arrstrDBParam(6) = SearchConstants.PARAMOPTIONTYPE
        arrstrDBParam(7) = SearchConstants.PARAMUSER
        arrstrDBParam(8) = SearchConstants.PARAMACCOUNT
        arrstrDBParam(9) = SearchConstants.PARAMINTRADAY
        arrstrDBParam(10) = SearchConstants.PARAMBUYSELLINDICATOR
        arrstrDBParam(11) = SearchConstants.PARAMGROUP
        arrstrDBParam(12) = OrderBean.f_BookType
        arrstrDBParam(13) = SearchConstants.PARAMAGGREGATE
        arrstrDBParam(14) = OrderBean.f_Status
        arrstrDBParam(Convert.ToInt32(OrderList.ExpiryDate)) = SearchConstants.PARAMEXPIRYDATE
        arrstrDBParam(Convert.ToInt32(OrderList.OrderNumber)) = SearchConstants.PARAMORDERNUMBER
    End Sub

    ' This sub sets the pending qty and total labels to blank...
    Private Sub ClearStatusMessages()
        ' sbpExecQty is not cleared here and keeps its old text until SetStatusInfo writes it
        ' again.
        sbpPendingQty.Text = fn.[Empty]
        sbarTotal.Text = fn.[Empty]
    End Sub

    ''' <summary>
    ''' Picks the data path per call from ctxMain.base_IsSaveToDB for the current user and the
    ''' selected account. If it is False, the request goes to the server and the list is filled
    ''' later by the reply. Otherwise rows come synchronously from the local database and the status
    ''' bar is updated at once.
    ''' </summary>
    Public Sub ListOrdTrdSummary(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True)

        SetPrefix(pblnSetPrefix)
        ClearStatusMessages()

        Dim lstrAccount As String = ctlSearchControl.SelectedAccount

        If Not ctxMain.base_IsSaveToDB(ctxMain.LoginDetails.UserId, lstrAccount) Then
            ' The lock on the form is the same one HTTP_ResponseReturned takes, so rebuilding
            ' arrstrParam cannot interleave with handling a reply on the UI thread.
            SyncLock Me
                If pblnGetValuesFromControl Then
                    SetOrderTradesSummary()
                End If
                HTTP_GetData(Constants.OrderConstants.URL_ORDER_TRADE_SUMMARY, arrstrDBParam, arrstrParam)
            End SyncLock
        Else
            If mobjScreenSQL Is Nothing Then
                ' Built once with the user, screen, back office and instance; its
                ' GetDatabaseConnection event is answered by GetOpenDBTransactionConnection.
                mobjScreenSQL = New LocalDb.ScreenSQL(ctxMain.LoginDetails.UserId, Constants.ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY, ctxMain.BackOfficeId, ctxMain.InstanceId)
                AddHandler mobjScreenSQL.GetDatabaseConnection, AddressOf GetOpenDBTransactionConnection
            End If
            ' The local path re-reads the search control only when asked. Otherwise its filter
            ' comes from whatever arrstrParam held after the last SetOrderTradesSummary.
            If pblnGetValuesFromControl Then
                SetOrderTradesSummary()
            End If
            ' The where clause is handed to ScreenSQL, whose FullData string is then passed
            ' straight to the list.
            Dim record = GetWhereClauseForZALRORO()
            mobjScreenSQL.ProcessHeaderData(record, Nothing)
            Dim lstrRecords As String = mobjScreenSQL.FullData
            ctlInheritedList.SetMessage(lstrRecords)
            SetStatusInfo()
        End If
    End Sub

    ''' <summary>
    ''' Builds the base condition of every local query under a lock on ctxMain.ctxData. The first
    ''' part compares the Id column against a subselect of Ids from the orders table whose
    ''' transaction code is one of the modification or cancellation request and rejection codes,
    ''' joined by fn.SqlOrClause to the order number column. The second part, joined with
    ''' fn.AndOperator, tests the transaction code against the entry, price, modification and
    ''' cancellation confirmation codes and the mirage code.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String
        Dim strComplete As New Text.StringBuilder
        Try
            SyncLock ctxMain.ctxData
                Dim _strValues As New StringBuilder
                _strValues.Append(fn.SqlBracketStart).Append(OrderBean.f_Id).Append(fn.SqlBracketEnd)
                _strValues.Append(fn.SqlSelectFrom).Append(Constants.General.TABLE_ORDERS).Append(fn.SqlWhere).Append(OrderBean.f_TransactionCode).Append(fn.SqlInStart)
                _strValues.Append(Constants.StockConstants.ORDER_MODIFICATION_REQUEST).Append(fn.SqlSeparator).Append(Constants.StockConstants.ORDER_MODIFICATION_REJECTION).Append(fn.SqlSeparator).Append(Constants.StockConstants.ORDER_CANCELLATION_REQUEST).Append(fn.SqlSeparator)
                _strValues.Append(Constants.StockConstants.ORDER_CANCELLATION_REJECTION).Append(fn.SqlOrClause).Append(OrderBean.f_OrderNumber)

                strComplete.Append(fn.BracketStart)
                strComplete.Append(OrderBean.f_Id)
                strComplete.Append(fn.SqlOperator).Append(_strValues.ToString()).Append(fn.SqlBracketEnd)

                strComplete.Append(fn.AndOperator)
                strComplete.Append(OrderBean.f_TransactionCode)
                strComplete.Append(fn.SqlOperator)
                strComplete.Append(Constants.StockConstants.ORDER_ENTRY_CONFIRMATION)
                strComplete.Append(fn.SqlSeparator)
                strComplete.Append(Constants.StockConstants.ORDER_PRICE_CONFIRMATION)
                strComplete.Append(fn.SqlSeparator)
                strComplete.Append(Constants.StockConstants.ORDER_MODIFICATION_CONFIRMATION)
                strComplete.Append(fn.SqlSeparator)
                strComplete.Append(Constants.StockConstants.ORDER_CANCELLATION_CONFIRMATION)
                strComplete.Append(fn.SqlSeparator)
                strComplete.Append(Constants.StockConstants.ORDER_MIRAGE)
                strComplete.Append(fn.BracketEnd)
            End SyncLock
            Return strComplete.ToString()
        Catch ex As Exception
            'Do nothing
        End Try
        ' Any exception while building gives fn.Empty, and GetWhereClauseForZALRORO then starts
        ' its clause with no base condition.
        Return fn.[Empty]
    End Function

    ''' <summary>
    ''' Doubles each fn.SingleQuote inside the value so it can sit between two of them in the
    ''' clause; the value comes back unchanged when that constant is null or empty.
    ''' </summary>
    Private Function EscapeZALROROValue(ByVal pstrValue As String) As String
        If String.IsNullOrEmpty(fn.SingleQuote) Then
            Return pstrValue
        End If
        Return pstrValue.Replace(fn.SingleQuote, fn.SingleQuote & fn.SingleQuote)
    End Function

    ''' <summary>
    ''' Text that parses as a plain decimal under invariant culture is kept bare. For example
    ''' "-12.5" stays -12.5, while "1,000" (no thousands flag), "1e3" (no exponent flag) and " 5"
    ''' (no leading white) are escaped and quoted. Callers trim first, so surrounding spaces do not
    ''' reach this check.
    ''' </summary>
    Private Function FormatZALRORONumber(ByVal pstrValue As String) As String
        Dim ldecValue As Decimal
        If Decimal.TryParse(pstrValue, Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, ldecValue) Then
            Return pstrValue
        End If
        Return fn.SingleQuote & EscapeZALROROValue(pstrValue) & fn.SingleQuote
    End Function

    ''' <summary>
    ''' Appends one equality per non-blank filter slot after the base condition, putting
    ''' fn.AndOperator before each only when the clause already has text, and ends with fn.ClauseEnd
    ''' when anything was added. Slots 7 and 11 to 15 are never used here, so user, group, book
    ''' type, aggregate, status and token only reach the HTTP path. Any exception gives an empty
    ''' clause.
    ''' </summary>
    Public Overridable Function GetWhereClauseForZALRORO() As String
        Dim strClause As New StringBuilder
        Try
            strClause.Append(GetOrdersToDisplay())
            ' Exchange is skipped for fn.Empty, fn.Null or fn.NullString. Segment and buy/sell
            ' skip only the first two, market skips all three, and the other slots skip only
            ' fn.Empty.
            If Not arrstrParam(0) Is Nothing AndAlso arrstrParam(0).Trim <> fn.[Empty] AndAlso arrstrParam(0).Trim <> fn.[Null] AndAlso arrstrParam(0).Trim <> fn.NullString Then
                'Exchange Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                strClause.Append(OrderBean.f_Source).Append(fn.SingleEqual).Append(FormatZALRORONumber(arrstrParam(0).Trim))
            End If
            If Not arrstrParam(1) Is Nothing AndAlso arrstrParam(1).Trim <> fn.[Empty] AndAlso arrstrParam(1).Trim <> fn.Null Then
                'Segment Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                strClause.Append(OrderBean.f_Segment).Append(fn.SingleEqual).Append(FormatZALRORONumber(arrstrParam(1).Trim))
            End If
            If Not arrstrParam(2) Is Nothing AndAlso arrstrParam(2).Trim <> fn.[Empty] Then
                'Symbol Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                ' Symbol is upper-cased and matched with the like operator followed by
                ' fn.SinglePercent, giving a prefix match instead of an equality.
                strClause.Append(OrderBean.f_Symbol).Append(fn.LikeOperator).Append(fn.SingleQuote).Append(EscapeZALROROValue(arrstrParam(2).Trim.ToUpper)).Append(fn.SinglePercent).Append(fn.SingleQuote)
            End If
            If Not arrstrParam(3) Is Nothing AndAlso arrstrParam(3).Trim <> fn.[Empty] AndAlso arrstrParam(3).Trim <> fn.Null AndAlso arrstrParam(3).Trim <> fn.NullString Then
                'Marketized Indicator Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                strClause.Append(OrderBean.f_Market).Append(fn.SingleEqual).Append(FormatZALRORONumber(arrstrParam(3).Trim))
            End If
            If Not arrstrParam(4) Is Nothing AndAlso arrstrParam(4).Trim <> fn.[Empty] Then
                'Series Indicator Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                strClause.Append(OrderBean.f_Series).Append(fn.SingleEqual).Append(fn.SingleQuote).Append(EscapeZALROROValue(arrstrParam(4).Trim)).Append(fn.SingleQuote)
            End If
            If Not arrstrParam(5) Is Nothing AndAlso arrstrParam(5).Trim <> fn.[Empty] Then
                'Instrument Type Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                strClause.Append(OrderBean.f_InstrumentType).Append(fn.SingleEqual).Append(fn.SingleQuote).Append(EscapeZALROROValue(arrstrParam(5).Trim.ToUpper)).Append(fn.SingleQuote)
            End If
            If Not arrstrParam(6) Is Nothing AndAlso arrstrParam(6).Trim <> fn.[Empty] Then
                'Option Type Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                strClause.Append(OrderBean.f_OptionType).Append(fn.SingleEqual).Append(fn.SingleQuote).Append(EscapeZALROROValue(arrstrParam(6).Trim.ToUpper)).Append(fn.SingleQuote)
            End If
            If Not arrstrParam(8) Is Nothing AndAlso arrstrParam(8).Trim <> fn.[Empty] Then
                'Account Number Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                ' Slot 8 holds either an account number or a user id, depending on which branch
                ' SetOrderTradesSummary took.
                strClause.Append(fn.AccountNumberColumn).Append(fn.SingleEqual).Append(FormatZALRORONumber(arrstrParam(8).Trim.ToUpper))
            End If
            If Not arrstrParam(9) Is Nothing AndAlso arrstrParam(9).Trim <> fn.[Empty] Then
                'IntraDay Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                strClause.Append(OrderBean.f_Field3).Append(fn.SingleEqual).Append(fn.SingleQuote).Append(EscapeZALROROValue(arrstrParam(9).Trim)).Append(fn.SingleQuote)
            End If
            If Not arrstrParam(OrderList.ExpiryDate) Is Nothing AndAlso arrstrParam(OrderList.ExpiryDate).Trim <> fn.[Empty] Then
                'ExpiryDate Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                strClause.Append(OrderBean.f_ExpiryDate).Append(fn.SingleEqual).Append(FormatZALRORONumber(arrstrParam(OrderList.ExpiryDate).Trim))
            End If
            If Not arrstrParam(Convert.ToInt32(OrderList.OrderNumber)) Is Nothing AndAlso arrstrParam(Convert.ToInt32(OrderList.OrderNumber)).Trim <> fn.[Empty] Then
                'Order Number Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                strClause.Append(OrderBean.f_OrderNumber).Append(fn.SingleEqual).Append(FormatZALRORONumber(arrstrParam(Convert.ToInt32(OrderList.OrderNumber)).Trim))
            End If
            If Not arrstrParam(10) Is Nothing AndAlso arrstrParam(10).Trim <> fn.[Empty] AndAlso arrstrParam(10).Trim <> fn.Null Then
                'Buy/SellIndicator Filter
                If strClause.Length > 0 Then
                    strClause.Append(fn.AndOperator)
                End If
                strClause.Append(OrderBean.f_BuySellIndicator).Append(fn.SingleEqual).Append(FormatZALRORONumber(arrstrParam(10).Trim))
            End If
            If strClause.Length > 0 Then
                strClause.Append(fn.ClauseEnd)
            End If
            Return strClause.ToString
        Catch ex As Exception
            Return fn.[Empty]
        End Try
    End Function

    ''' <summary>
    ''' Answers ScreenSQL's connection request with the shared connection on ctxMain. A missing or
    ''' not-open connection is dropped and the user-specific transaction database is reopened into
    ''' that shared field before it is returned through the ByRef argument.
    ''' </summary>
    Private Sub GetOpenDBTransactionConnection(ByRef plocOpenDBTransactionConnection As SqlClient.SqlConnection, ByVal pintScreenSQL As Integer)
        If ctxMain.OpenDBTransactionConnection Is Nothing OrElse ctxMain.OpenDBTransactionConnection.State <> ConnectionState.Open Then
            If Not ctxMain.OpenDBTransactionConnection Is Nothing Then
                ctxMain.OpenDBTransactionConnection = Nothing
            End If
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(ctxMain.OpenDBTransactionConnection, ctxMain.LoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, fn.[Empty])
        End If
        plocOpenDBTransactionConnection = ctxMain.OpenDBTransactionConnection
    End Sub

    ''' <summary>
    ''' Reads the current search control into arrstrParam. Token, display expiry, strike price, book
    ''' type, status and order number are passed as fn.Empty, and only the long expiry date carries
    ''' the expiry filter.
    ''' </summary>
    Private Sub SetOrderTradesSummary()
        SetOrderTradesSummary(ctlSearchControl.SelectedAccount,
                            ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId,
                                ctlSearchControl.SelectedSegmentId, fn.[Empty], ctlSearchControl.SelectedSymbol,
                            ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName,
                            fn.[Empty], fn.[Empty], ctlSearchControl.SelectedOptionType,
                            ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, _
                                fn.[Empty], ctlSearchControl.SelectedAggregate, fn.[Empty], ctlSearchControl.SelectedLongExpiryDate, _
                        fn.[Empty])
    End Sub

    ''' <summary>
    ''' Find stays disabled until HTTP_ResponseReturned re-enables it, or until sending fails.
    ''' Exceptions here are logged and shown, not raised.
    ''' </summary>
    Private Sub HTTP_GetData(ByVal strURL As String, ByVal arrstrDBParam() As String, ByVal arrstrParam() As String)
        Try
            Dim blnRefreshing As Boolean = False
            Dim blnProcessCompleted As Boolean = False
            Me.cmdFind.Enabled = False
            ' The callback may run on a worker thread; HTTP_ResponseReturned moves itself onto the
            ' UI thread before touching controls.
            Dim ddOnCallBack As Object = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf HTTP_ResponseReturned)
            ctxMain.HTTP_GetData(strURL, arrstrDBParam, arrstrParam, False, ddOnCallBack, False, fn.[Empty])
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.LogPrefix & ex.Message)
            Me.cmdFind.Enabled = True
            CommonDialog.MyMessage.Show(ex.Message, ctxMain.MessageFont, Me.Text, CommonDialog.CustomDialogIcons.Stop)

        End Try
    End Sub

    ''' <summary>
    ''' Passes the refresh on to the search control only; the list itself is not fetched again.
    ''' </summary>
    Public Sub RefreshControls()
        Me.ctlSearchControl.RefreshControls()
    End Sub

    ''' <summary>
    ''' When called off the UI thread, it posts itself to the form and polls every 5 ms until that
    ''' call finishes, so the calling thread stays blocked until the UI side has handled the reply.
    ''' EndInvoke then raises any exception that escaped the UI-side run.
    ''' </summary>
    Private Sub HTTP_ResponseReturned(ByVal pstrResponse As String)
        If Me.InvokeRequired Then
            Dim lobjResult As IAsyncResult = Me.BeginInvoke(New HTTPResponseDelegate(AddressOf HTTP_ResponseReturned), New Object() {pstrResponse})
            While Not lobjResult.IsCompleted
                Threading.Thread.Sleep(5) 'Wait for some time.
            End While
            Me.EndInvoke(lobjResult)
        Else
            If mblnIsOpened Then
                SyncLock Me
                    Dim objRecordHelper As RecordSplitter.RecordHelper
                    Try
                        objRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)
                        Dim lobjDelegate As [Delegate]

                        ' A first field above zero means an error: its message (field 0,1) is
                        ' shown and the record goes to the form's own handler. Otherwise the
                        ' record goes to the list's handler. A non-numeric first field makes CInt
                        ' throw, which is only logged.
                        If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                            Me.Cursor = Cursors.Default
                            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), ctxMain.MessageFont, Me.Text, CommonDialog.CustomDialogIcons.Stop)
                            lobjDelegate = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, fn.SetMessageMethod)
                            If lobjDelegate IsNot Nothing Then
                                Dim ssdm As SetDelegatedMessage = DirectCast(lobjDelegate, SetDelegatedMessage)
                                ssdm.Invoke(objRecordHelper)
                            End If
                        Else
                            lobjDelegate = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, fn.ListSetMessageMethod)
                            If lobjDelegate IsNot Nothing Then
                                Dim ssdm As SetDelegatedMessage = DirectCast(lobjDelegate, SetDelegatedMessage)
                                ssdm.Invoke(objRecordHelper)
                            End If
                        End If
                        ' The finally block re-enables Find even when parsing or the handlers
                        ' fail, so a bad reply cannot leave the button disabled.
                        SetStatusInfo()
                        lobjDelegate = Nothing
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog(fn.LogPrefix & ex.Message)
                    Finally
                        objRecordHelper = Nothing
                        Me.cmdFind.Enabled = True
                    End Try
                    Me.Cursor = Cursors.Default
                End SyncLock
            End If

        End If
    End Sub

    ''' <summary>
    ''' Treats the last list row as a summary row. With 5 items the total shows 4, and both quantity
    ''' labels are read from row 4 in the columns found by fn.S_Column and fn.S_Delimeter. The first
    ''' row is then selected. Any exception, such as a column index out of range, leaves the labels
    ''' as they were.
    ''' </summary>
    Private Sub SetStatusInfo()
        Try
            If ctlInheritedList.Items.Count > 0 Then
                Dim lintIndex As Short
                Dim lintDecimalPos As Short
                sbarTotal.Text = fn.TotalCaption & CStr(ctlInheritedList.Items.Count - 1)
                lintIndex = ctlInheritedList.GetColumnIndex(fn.S_Column)
                lintDecimalPos = ctlInheritedList.GetColumnIndex(fn.S_Delimeter)
                sbpExecQty.Text = fn.S_At & ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lintIndex).Text
                sbpPendingQty.Text = fn.S_Special & ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lintDecimalPos).Text
                ctlInheritedList.Items(0).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Create Query String"
    ''' <summary>
    ''' Clears every slot to fn.Empty first, so slots not assigned below never keep values from an
    ''' earlier search. Blank group and aggregate fall back to fn.D3 and fn.D4.
    ''' </summary>
    Private Sub SetOrderTradesSummary(ByVal pstrAccountNumber As String, _
            ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, _
            ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, _
            ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
            ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal plngExpiryDate As String, ByVal pstrOrderNumber As String)
        For lintIndex As Integer = 0 To arrstrParam.Length - 1
            Me.arrstrParam(lintIndex) = fn.[Empty]
        Next

        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = fn.D3
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = fn.D4
        End If

        If Not arrstrParam(0) Is Nothing Then
            If arrstrParam(0).Length = 0 Then
                arrstrParam(0) = pstrExchangeId
            End If
        Else
            arrstrParam(0) = pstrExchangeId
        End If
        arrstrParam(1) = pstrSegmentId
        arrstrParam(2) = pstrSymbol
        arrstrParam(Convert.ToInt32(OrderList.Token)) = pstrToken
        arrstrParam(3) = pstrMarketId
        arrstrParam(4) = pstrSeries
        arrstrParam(5) = pstrInstrumentType
        ' With local exchange or market lists on, slot 8 becomes a user id: the login's own id
        ' when it has no sub-users, otherwise the id looked up from the account. A blank account
        ' leaves the slot cleared. Without local lists the slot takes the account number as given.
        If ctxMain.LocalDBMarketList OrElse ctxMain.LocalDBExchnageList Then
            If Not pstrAccountNumber Is Nothing Then
                If Not pstrAccountNumber.Trim.Length = 0 Then
                    If Not ctxMain.LoginDetails.HasSubUsers Then
                        arrstrParam(8) = ctxMain.LoginDetails.UserId
                    Else
                        arrstrParam(8) = ZALRORO.User.GetUserId(pstrAccountNumber)
                    End If
                End If
            End If
        Else
            If Not arrstrParam(8) Is Nothing Then
                If arrstrParam(8).Length = 0 Then
                    arrstrParam(8) = pstrAccountNumber
                End If
            Else
                arrstrParam(8) = pstrAccountNumber
            End If
        End If
        arrstrParam(9) = pstrIntraDay
        arrstrParam(10) = pstrBuySellIndicator
        arrstrParam(11) = pstrGroup
        arrstrParam(12) = pstrBookType
        arrstrParam(13) = pstrAggregate
        arrstrParam(14) = pstrStatus
        ' The expiry slot is filled only when plngExpiryDate is not zero; otherwise it stays
        ' cleared and no expiry filter applies.
        If Not plngExpiryDate = 0 Then
            arrstrParam(Convert.ToInt32(OrderList.ExpiryDate)) = plngExpiryDate
        End If
        arrstrParam(Convert.ToInt32(OrderList.OrderNumber)) = pstrOrderNumber
        ' The user slot is always the logged-in user, whatever account was chosen.
        arrstrParam(7) = ctxMain.LoginDetails.UserId
    End Sub
#End Region

    ''' <summary>
    ''' Any non-blank account prefix overwrites what the account box holds, including an account
    ''' typed in full. Callers pass False to keep the box as it is.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            'to make sure prefix will apply to controle without searching
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs with both defaults, so values are re-read from the control and the account prefix is
    ''' applied first.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ListOrdTrdSummary()
    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form only hidden, so the same instance and its mobjScreenSQL,
    ''' arrays and mblnIsOpened survive for the next open.
    ''' </summary>
    Private Sub frmOrdTrdSummary_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Hide()
        mblnShowDialog = False
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Escape closes only when SetMultiFrmOnwer is Nothing. When the form is linked to the market
    ''' watch, Escape moves focus there instead of closing. Delete is swallowed with no action.
    ''' </summary>
    Private Sub frmOrdTrdSummary_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                If Me.SetMultiFrmOnwer Is Nothing Then
                    If Not ctxMain.IsMWLinked Then
                        Me.Close()
                        ctxMain.SetFocusControl(True)
                    Else
                        ctxMain.SetFocusToMWScreen(True)
                    End If
                End If
            End If
        Else
            ' Ctrl+Tab jumps to the market watch. F5 reloads the header and then focuses by
            ' mblnShowDialog. Every other key is passed to the main MDI form's key handler.
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                ctxMain.SetFocusToMWScreen(True)
            ElseIf e.KeyCode = Keys.F5 Then
                ctxMain.Base_SetHeaderFromDB(dockmanger, mblnShowDialog)
                If mblnShowDialog Then
                    ctlSearchControl.setFocusOnExchange()
                Else
                    Me.Activate()
                End If
            Else
                ctxMain.objMDI.frmMDI_KeyDown(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Goes through the Closing handler, so the form is hidden, not disposed.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
