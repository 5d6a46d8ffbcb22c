' Builds SQL filter text for the order-book and trade lists from the form's filter and search
' arrays. It also sends order-book requests, fills the list from their responses and keeps the
' total labels up to date. GetWhereClauseForZALRORO starts from the base condition in
' GetOrdersToDisplay and adds one AND term for each filled filter slot. Values go through
' ToSqlLiteral or are quoted with doubled apostrophes. SendRequest clears _isScreenShown and
' registers a callback; RefreshForm then parses the reply, stores totals in Shared fields, fills
' the list and sets the flag again. Because the totals are Shared, every instance of the form
' reads and resets the same values.
Imports RecordSplitter
Imports System.Data.SqlClient
Imports System.Text
Imports System.Runtime.InteropServices

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Filter slots read by GetWhereClauseForZALRORO: 0 to 6, 8 to 10 and 16 to 20. The array
    ''' therefore needs at least 21 entries, or the index error is rethrown to the caller.
    ''' </summary>
    Private _arrFilterValues() As String
    ''' <summary>
    ''' Search slots read by GetWhereClauseForTrades: 0 to 6, 8, 10, 15 and 16. The array needs at
    ''' least 17 entries; a shorter one is caught there and yields an empty string.
    ''' </summary>
    Private _arrSearchValues() As String
    ''' <summary>
    ''' Supplies the user's screen fields that checkIfMirageOrderIsPresent scans by display name.
    ''' </summary>
    Private _screen As LocalDb.ScreenSQL

    ''' <summary>
    ''' SendRequest clears this flag and RefreshForm sets it once the list is filled. While it is
    ''' True, RefreshForm ignores incoming replies.
    ''' </summary>
    Private _isScreenShown As Boolean
    ''' <summary>
    ''' Shared by every instance of the form. Maps an upper-cased display name to the field position
    ''' that checkIfMirageOrderIsPresent reads from record 5.
    ''' </summary>
    Private Shared _htControlsAndIndex As Hashtable

    Private _records As System.Collections.Generic.Dictionary(Of String, RecordSplitter.RecordHelper)
    ''' <summary>
    ''' Message code passed to the list view's SetMessageForOrderBook when a reply is loaded.
    ''' </summary>
    Private _strMessageCodeForOrdBook As String

    ''' <summary>
    ''' Set True by RefreshForm whenever a reply whose status field is not positive is loaded into
    ''' the list.
    ''' </summary>
    Private _mirageOrderPresent As Boolean

    ''' <summary>
    ''' These totals are Shared across instances. RefreshForm fills them from the reply's trailer
    ''' record, and SetLabelsWithoutValues zeroes them when the order list is empty.
    ''' </summary>
    Private Shared _longTotalLTQ As Long
    Private Shared _longTotalValue As Long
    Private Shared _decTotalLTP As Decimal
    ''' <summary>
    ''' Local-book total; ResetLabelsWithoutValuesLocalBook zeroes it when lvTransaction has no
    ''' items.
    ''' </summary>
    Private Shared _decTotalValue As Decimal

    Private Function checkIfMirageOrderIsPresent(pRecObject As RecordHelper) As Boolean
        Dim session As LocalDb.ScreenSQL.ScreenField
        Dim offset As String
        For counter As Integer = 0 To _screen.GetUserScreenFields.Count - 1
            session = CType(_screen.GetUserScreenFields(counter), LocalDb.ScreenSQL.ScreenField)
            If session.DisplayName.Trim.ToUpper() = Constants.OrderBean.f_Field9.Trim.ToUpper Then
                ' The key is the untrimmed upper-case display name, so the hashtable must be
                ' filled with keys in the same form for the lookup to succeed.
                offset = _htControlsAndIndex(session.DisplayName.ToUpper)
                If pRecObject.getField(5, offset) = Constants.StockConstants.ORDER_MIRAGE OrElse Convert.ToDouble(pRecObject.getField(5, offset)) = 0 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Showing the branch and user selectors docks the list to Top, so it no longer fills the whole
    ''' area and they have room. Hiding them returns the list to Fill.
    ''' </summary>
    Private Sub showHideBranchAndUserId(pblnValue As Boolean)
        If pblnValue Then
            lvOrders.Dock = DockStyle.Top
            msgBranchAndUserId.Visible = True
            cmbBranchIds.Visible = True
            cmbUserIds.Visible = True
        Else
            msgBranchAndUserId.Visible = False
            cmbBranchIds.Visible = False
            cmbUserIds.Visible = False
            lvOrders.Dock = DockStyle.Fill
        End If
    End Sub

    ''' <summary>
    ''' Public entry point that only forwards the flag to showHideBranchAndUserId.
    ''' </summary>
    Public Sub showCombinedBook(pblnvalue As Boolean)
        showHideBranchAndUserId(pblnvalue)
    End Sub

    ''' <summary>
    ''' Builds the base condition that every order-book query starts from. It works under a lock on
    ''' tblOrder, so other code that locks the same table waits while the table is opened and its
    ''' ids are read. The result has this shape: (f_Id IN (ids)) AND f_TransactionCode IN (c1, c2,
    ''' c3, c4) AND f_VolumeRemaining IS NOT NULL. It is Overridable, so a derived form can replace
    ''' the base condition that GetWhereClauseForZALRORO prepends.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String
        Dim strbuf As StringBuilder = New StringBuilder
        Try
            SyncLock insCaller.PresentScreenInWatchItem.tblOrder
                Dim objOrder As ZALRORO.Order = New ZALRORO.Order()
                ZALRORO.Order.OpenTable(insCaller.PresentScreenInWatchItem.tblOrder, insCaller.PresentScreenInWatchItem.objUserConfiguration.UserId, Application.StartupPath, False)
                ' The id list comes back as one string and is placed inside the IN parentheses
                ' exactly as returned.
                Dim strOrderId As String = ZALRORO.Order.GetOrderIdsToBeDisplayed(insCaller.PresentScreenInWatchItem.tblOrder)

                strbuf.Append("(")
                strbuf.Append(Constants.OrderBean.f_Id)
                strbuf.Append(" IN (").Append(strOrderId).Append("))")
                strbuf.Append(" AND ")
                strbuf.Append(Constants.OrderBean.f_TransactionCode)
                ' The four transaction-code constants are appended without quotes, so their text
                ' must already be valid SQL literals.
                strbuf.Append(" IN (")
                strbuf.Append(Constants.StockConstants.ORDER_ENTRY_CONFIRMATION)
                strbuf.Append(", ")
                strbuf.Append(Constants.StockConstants.ORDER_PRICE_CONFIRMATION)
                strbuf.Append(", ")
                strbuf.Append(Constants.StockConstants.ORDER_MODIFICATION_CONFIRMATION)
                strbuf.Append(", ")
                strbuf.Append(Constants.StockConstants.ORDER_MIRAGE)
                strbuf.Append(")")
                strbuf.Append(" AND ")
                strbuf.Append(Constants.OrderBean.f_VolumeRemaining)
                strbuf.Append(" IS NOT NULL ")
            End SyncLock
            Return strbuf.ToString()
        Catch ex As Exception
            Throw
        End Try
        ' Failures are passed on to the caller, so the base condition is never left out of the
        ' user's filters.
        Return ""
    End Function

    ''' <summary>
    ''' Leaves a value bare when it parses as a plain number under the invariant culture with only a
    ''' sign and a decimal point allowed. For example "-12.5" stays -12.5. Anything else, including
    ''' "1,000" or a value with surrounding spaces, is quoted with apostrophes doubled: O'Neil
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Shared Function ToSqlLiteral(ByVal pstrValue As String) As String
        Dim decValue As Decimal
        If Decimal.TryParse(pstrValue, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, decValue) Then
            Return pstrValue
        End If
        Return "'" & pstrValue.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Builds the AND-joined condition for the trades list from _arrSearchValues. Each filled slot
    ''' adds one term, and "All" choices in the drop-down slots add nothing. Any exception is
    ''' caught, and the method then returns an empty string.
    ''' </summary>
    Private Function GetWhereClauseForTrades(Optional pstrTradeNum As String = "", Optional pstrUsId As String = "",
                                             Optional pstrExch As String = "", Optional pstrToken As String = "",
                                             Optional pstrOrdNum As String = "") As String
        Dim strbuf As StringBuilder = New StringBuilder
        Try
            ' Slot 0 (source) is skipped when it is empty or equals either the ALL or the
            ' ALL_IN_CAPS resource.
            If Not _arrSearchValues(0) Is Nothing AndAlso
                                    _arrSearchValues(0) <> "" AndAlso
                                    _arrSearchValues(0) <> My.Resources.ALL AndAlso
                                    _arrSearchValues(0) <> My.Resources.ALL_IN_CAPS Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_Source)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrSearchValues(0)))
            End If

            ' Slot 1 (segment) is compared only with ALL, so an ALL_IN_CAPS value would be sent as
            ' a real segment value.
            If Not _arrSearchValues(1) Is Nothing AndAlso
                                    _arrSearchValues(1) <> "" And
                                    _arrSearchValues(1) <> My.Resources.ALL Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_Segment)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrSearchValues(1)))
            End If

            ' Slot 2 is a prefix match on the upper-cased symbol; "inf" becomes f_Symbol LIKE
            ' 'INF%'.
            If Not _arrSearchValues(2) Is Nothing AndAlso
                                    _arrSearchValues(2) <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_Symbol)
                strbuf.Append(" LIKE ")
                strbuf.Append("'")
                strbuf.Append(_arrSearchValues(2).ToUpper().Replace("'", "''"))
                strbuf.Append("%")
                strbuf.Append("'")
            End If

            If Not _arrSearchValues(3) Is Nothing AndAlso
                                    _arrSearchValues(3) <> "" AndAlso
                                    _arrSearchValues(3) <> My.Resources.ALL AndAlso
                                    _arrSearchValues(3) <> My.Resources.ALL_IN_CAPS Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_Market)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrSearchValues(3)))
            End If

            ' Slot 4 matches the series exactly after upper-casing.
            If Not _arrSearchValues(4) Is Nothing AndAlso
                                    _arrSearchValues(4) <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_Series)
                strbuf.Append(" = ")
                strbuf.Append("'")
                strbuf.Append(_arrSearchValues(4).ToUpper().Replace("'", "''"))
                strbuf.Append("'")
            End If

            ' Slot 5 is a prefix match on instrument type, while the order-book query matches it
            ' exactly.
            If Not _arrSearchValues(5) Is Nothing AndAlso
                                    _arrSearchValues(5) <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_InstrumentType)
                strbuf.Append(" LIKE ")
                strbuf.Append("'")
                strbuf.Append(_arrSearchValues(5).ToUpper().Replace("'", "''"))
                strbuf.Append("%")
                strbuf.Append("'")
            End If

            ' Slot 6 matches option type exactly and keeps the user's letter case.
            If Not _arrSearchValues(6) Is Nothing AndAlso
                                    _arrSearchValues(6) <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_OptionType)
                strbuf.Append(" = ")
                strbuf.Append("'")
                strbuf.Append(_arrSearchValues(6).Replace("'", "''"))
                strbuf.Append("'")
            End If

            If Not _arrSearchValues(8) Is Nothing AndAlso
                                    _arrSearchValues(8) <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_Field2)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrSearchValues(8)))
            End If

            ' Slots 15 and 16 are always quoted as text, even when they are all digits.
            If Not _arrSearchValues(15) Is Nothing AndAlso
                                    _arrSearchValues(15) <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_ExpiryDate)
                strbuf.Append(" = ")
                strbuf.Append("'")
                strbuf.Append(_arrSearchValues(15).Replace("'", "''"))
                strbuf.Append("'")
            End If

            If Not _arrSearchValues(16) Is Nothing AndAlso
                                    _arrSearchValues(16) <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_OrderNumber)
                strbuf.Append(" = ")
                strbuf.Append("'")
                strbuf.Append(_arrSearchValues(16).Replace("'", "''"))
                strbuf.Append("'")
            End If

            ' Slot 10 (buy/sell) is skipped for ALL; otherwise the value goes through
            ' ToSqlLiteral.
            If Not _arrSearchValues(10) Is Nothing AndAlso
                                    _arrSearchValues(10) <> "" And
                                    _arrSearchValues(10) <> My.Resources.ALL Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_BuySellindicator)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrSearchValues(10)))
            End If

            ' A trade number switches on a single-trade lookup. The other four parameters are then
            ' appended too, even when they are left at their defaults.
            If pstrTradeNum.Length > 0 Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.TradeBean.f_Number & " = " & ToSqlLiteral(pstrTradeNum))
                strbuf.Append(" AND " & Constants.TradeBean.f_OrderNumber & " = " & ToSqlLiteral(pstrOrdNum))
                strbuf.Append(" AND " & Constants.TradeBean.f_UsId & " = " & ToSqlLiteral(pstrUsId.Trim))
                strbuf.Append(" AND " & Constants.TradeBean.f_Source & " = " & ToSqlLiteral(pstrExch.Trim))
                strbuf.Append(" AND " & Constants.TradeBean.f_Token & " = " & ToSqlLiteral(pstrToken.Trim))
            End If
            Return strbuf.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the order-book condition. It begins with GetOrdersToDisplay, so each filter below is
    ''' added after an " AND ". Each slot is trimmed both when it is tested and when its value is
    ''' written. The optional parameters add a lookup of one order, keyed by number, exchange and
    ''' token.
    ''' </summary>
    Public Overridable Function GetWhereClauseForZALRORO(Optional pstrOrdNum As String = "", Optional pstrUsId As String = "",
                                                     Optional pstrExch As String = "", Optional pstrToken As String = "") As String
        Dim strbuf As StringBuilder = New StringBuilder
        Try
            strbuf.Append(GetOrdersToDisplay())

            ' Slots 0 and 3 are skipped for either the ALL or the ALL_IN_CAPS resource; slot 1 and
            ' slot 10 are skipped only for ALL.
            If Not _arrFilterValues(0) Is Nothing AndAlso
                                    _arrFilterValues(0).Trim <> "" AndAlso
                                    _arrFilterValues(0).Trim <> My.Resources.ALL AndAlso
                                    _arrFilterValues(0).Trim <> My.Resources.ALL_IN_CAPS Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If

                strbuf.Append(Constants.OrderBean.f_Source)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrFilterValues(0).Trim()))
            End If

            If Not _arrFilterValues(1) Is Nothing AndAlso
                                    _arrFilterValues(1).Trim <> "" AndAlso
                                    _arrFilterValues(1).Trim <> My.Resources.ALL Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If

                strbuf.Append(Constants.OrderBean.f_Segment)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrFilterValues(1).Trim()))
            End If

            ' The symbol text is matched as a prefix of either the symbol or the identifier. The
            ' pair is wrapped in parentheses so the OR stays inside the surrounding ANDs; "abc"
            ' gives (f_Symbol LIKE 'ABC%' OR f_Identifier LIKE 'ABC%').
            If Not _arrFilterValues(2) Is Nothing AndAlso
                                    _arrFilterValues(2).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append("(" & Constants.OrderBean.f_Symbol)
                strbuf.Append(" LIKE ")
                strbuf.Append("'")
                strbuf.Append(_arrFilterValues(2).Trim().ToUpper().Replace("'", "''"))
                strbuf.Append("%")
                strbuf.Append("'")
                strbuf.Append(" OR ")
                strbuf.Append(Constants.OrderBean.f_Identifier)
                strbuf.Append(" LIKE ")
                strbuf.Append("'")
                strbuf.Append(_arrFilterValues(2).Trim().ToUpper().Replace("'", "''"))
                strbuf.Append("%")
                strbuf.Append("')")
            End If

            If Not _arrFilterValues(3) Is Nothing AndAlso
                                    _arrFilterValues(3).Trim <> "" AndAlso
                                    _arrFilterValues(3).Trim <> My.Resources.ALL AndAlso
                                    _arrFilterValues(3).Trim <> My.Resources.ALL_IN_CAPS Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.OrderBean.f_Market)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrFilterValues(3).Trim()))
            End If

            If Not _arrFilterValues(4) Is Nothing AndAlso
                                    _arrFilterValues(4).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.OrderBean.f_Series)
                strbuf.Append(" = ")
                strbuf.Append("'")
                strbuf.Append(_arrFilterValues(4).Trim().Replace("'", "''"))
                strbuf.Append("'")
            End If

            ' Instrument type is an exact, upper-cased match here.
            If Not _arrFilterValues(5) Is Nothing AndAlso
                                    _arrFilterValues(5).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.OrderBean.f_InstrumentType)
                strbuf.Append(" = ")
                strbuf.Append("'")
                strbuf.Append(_arrFilterValues(5).Trim().ToUpper().Replace("'", "''"))
                strbuf.Append("'")
            End If

            ' Slot 20 (strike price) goes through ToSqlLiteral, so "105.5" is written bare and
            ' other text is quoted.
            If Not _arrFilterValues(20) Is Nothing AndAlso
                                    _arrFilterValues(20).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.OrderBean.f_StrikePrice)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrFilterValues(20).Trim().ToUpper()))
            End If

            ' For the OTHERS_IN_CAPS choice, the term also accepts an empty or NULL option type
            ' and is wrapped in parentheses. Any other choice is an exact, upper-cased match.
            If Not _arrFilterValues(6) Is Nothing AndAlso
                                    _arrFilterValues(6).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                ' This test upper-cases the untrimmed value, so leading or trailing spaces make
                ' the value fall through to the exact-match branch.
                If _arrFilterValues(6).ToUpper = My.Resources.OTHERS_IN_CAPS Then
                    strbuf.Append("(")
                    strbuf.Append(Constants.OrderBean.f_OptionType)
                    strbuf.Append(" = ")
                    strbuf.Append("'")
                    strbuf.Append(_arrFilterValues(6).ToUpper().Replace("'", "''"))
                    strbuf.Append("'")
                    strbuf.Append(" OR ")
                    strbuf.Append(Constants.OrderBean.f_OptionType)
                    strbuf.Append(" = ")
                    strbuf.Append("'")
                    strbuf.Append("'")
                    strbuf.Append(" OR ")
                    strbuf.Append(Constants.OrderBean.f_OptionType)
                    strbuf.Append(" IS")
                    strbuf.Append(" NULL")
                    strbuf.Append(")")
                Else
                    strbuf.Append(Constants.OrderBean.f_OptionType)
                    strbuf.Append(" = ")
                    strbuf.Append("'")
                    strbuf.Append(_arrFilterValues(6).ToUpper().Replace("'", "''"))
                    strbuf.Append("'")
                End If
            End If

            If Not _arrFilterValues(8) Is Nothing AndAlso
                                    _arrFilterValues(8).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.OrderBean.f_Field2)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrFilterValues(8).Trim().ToUpper()))
            End If

            If Not _arrFilterValues(9) Is Nothing AndAlso
                                   _arrFilterValues(9).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.OrderBean.f_Field3)
                strbuf.Append(" = ")
                strbuf.Append("'")
                strbuf.Append(_arrFilterValues(9).Trim().Replace("'", "''"))
                strbuf.Append("'")
            End If

            ' Slots 16 and 17 go through ToSqlLiteral, so an all-digit value is written without
            ' quotes and anything else is quoted.
            If Not _arrFilterValues(16) Is Nothing AndAlso
                                             _arrFilterValues(16).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.OrderBean.f_ExpiryDate)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrFilterValues(16).Trim()))
            End If

            If Not _arrFilterValues(17) Is Nothing AndAlso
                                     _arrFilterValues(17).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.OrderBean.f_OrderNumber)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrFilterValues(17).Trim()))
            End If

            ' Slots 18 and 19 bound the log time strictly on each side, with both ends excluded.
            ' The values are compared as quoted text.
            If Not _arrFilterValues(18) Is Nothing AndAlso
                            _arrFilterValues(18).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(" ").Append(Constants.OrderBean.f_LogTime).Append(" > '").Append(_arrFilterValues(18).Trim.Replace("'", "''")).Append("'")
            End If

            If Not _arrFilterValues(19) Is Nothing AndAlso
                            _arrFilterValues(19).Trim <> "" Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(" ").Append(Constants.OrderBean.f_LogTime).Append(" < '").Append(_arrFilterValues(19).Trim.Replace("'", "''")).Append("'")
            End If

            If Not _arrFilterValues(10) Is Nothing AndAlso
                                 _arrFilterValues(10).Trim <> "" AndAlso
                                 _arrFilterValues(10).Trim <> My.Resources.ALL Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If

                strbuf.Append(Constants.OrderBean.f_BuySellIndicator)
                strbuf.Append(" = ")
                strbuf.Append(ToSqlLiteral(_arrFilterValues(10).Trim()))
            End If

            ' An order number adds exact matches on order number, exchange and token. Exchange and
            ' token are appended even when empty.
            If pstrOrdNum.Length > 0 Then
                If strbuf.Length > 0 Then
                    strbuf.Append(" AND ")
                End If
                strbuf.Append(Constants.OrderBean.f_OrderNumber & " = " & ToSqlLiteral(pstrOrdNum.Trim))
                strbuf.Append(" AND " & Constants.OrderBean.f_Source & " = " & ToSqlLiteral(pstrExch.Trim))
                strbuf.Append(" AND " & Constants.OrderBean.f_Token & " = " & ToSqlLiteral(pstrToken.Trim))
            End If
            Return strbuf.ToString()
        Catch ex As Exception
            ' Any exception is passed on to the caller instead of yielding an unrestricted condition.
            Throw
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reuses the shared transaction connection on the watch item while it is open. Otherwise it
    ''' drops the stale reference and reopens the user's database. The result is returned through
    ''' the ByRef argument, so the caller and the watch item hold the same connection.
    ''' </summary>
    Private Sub GetLocalDbReference(ByRef pConTransaction As SqlConnection, ByVal pintBranchId As Integer)
        If insCaller.PresentScreenInWatchItem.tblTransaction Is Nothing OrElse insCaller.PresentScreenInWatchItem.tblTransaction.State <> System.Data.ConnectionState.Open Then
            If insCaller.PresentScreenInWatchItem.tblTransaction Is Nothing = False Then
                insCaller.PresentScreenInWatchItem.tblTransaction = Nothing
            End If
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(insCaller.PresentScreenInWatchItem.tblTransaction, insCaller.PresentScreenInWatchItem.objUserConfiguration.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pConTransaction = insCaller.PresentScreenInWatchItem.tblTransaction
    End Sub

    ''' <summary>
    ''' Same open-or-reopen pattern for the default-settings connection on the watch item, handed
    ''' back through pCon.
    ''' </summary>
    Private Sub OpenDefaultSettingsTable(ByRef pCon As SqlConnection, ByVal pintBranchId As Integer)
        If insCaller.PresentScreenInWatchItem.tblDefaultSettings Is Nothing OrElse insCaller.PresentScreenInWatchItem.tblDefaultSettings.State <> System.Data.ConnectionState.Open Then
            If insCaller.PresentScreenInWatchItem.tblDefaultSettings Is Nothing = False Then
                insCaller.PresentScreenInWatchItem.tblDefaultSettings = Nothing
            End If
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(insCaller.PresentScreenInWatchItem.tblDefaultSettings, insCaller.PresentScreenInWatchItem.objUserConfiguration.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pCon = insCaller.PresentScreenInWatchItem.tblDefaultSettings
    End Sub

    ''' <summary>
    ''' Picks a callback for the request type and sends the request through the watch item. It
    ''' returns True only when a callback was chosen and sending did not throw. callBackForOrderbook
    ''' is True only for a first, non-resend request, which goes to RefreshForm.
    ''' </summary>
    Private Function SendRequest(pstrMessageCode As String, pArrSearchValues() As String, pArrFilterValues() As String, pblnResend As Boolean, Optional pstrRequestType As String = "", Optional strRequestIDandIsTabSearch As String = "") As Boolean
        Try
            Dim blnStreaming As Boolean = False
            Dim dlg As Object = Nothing
            Dim callBackForOrderbook As Boolean = False
            ' RefreshForm fills the list while this flag is False and sets it once filled. If no
            ' delegate is chosen below, the method returns False with the flag still cleared.
            SetIsScreenShown(False)

            ' Only the empty type (the program's own empty text, as the book's callers pass it) and
            ' "STREAMING" pick a callback. An empty type uses RefreshForm for a first request and
            ' RefreshScreen for a resend, and any other value sends nothing.
            Select Case pstrRequestType
                Case a.fn.퀈()
                    If Not pblnResend Then
                        dlg = New HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder(AddressOf RefreshForm)
                        callBackForOrderbook = True
                    Else
                        dlg = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshScreen)
                    End If
                Case "STREAMING"
                    blnStreaming = True
                    dlg = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf ResendReq)
            End Select

            If Not dlg Is Nothing Then
                ' The streaming call is used only when the type is STREAMING and the watch item
                ' has streaming loading enabled. Otherwise a STREAMING request goes through the
                ' plain SendRequest, still with ResendReq as its callback.
                If blnStreaming AndAlso insCaller.PresentScreenInWatchItem.blnLoadStreaming Then
                    insCaller.PresentScreenInWatchItem.SendStreamingRequest(pstrMessageCode, pArrSearchValues, pArrFilterValues, False, CType(dlg, System.Delegate), callBackForOrderbook, strRequestIDandIsTabSearch)
                Else
                    insCaller.PresentScreenInWatchItem.SendRequest(pstrMessageCode, pArrSearchValues, pArrFilterValues, False, CType(dlg, System.Delegate), callBackForOrderbook, strRequestIDandIsTabSearch)
                End If

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' pblnResend only chooses which log message is written; the result is False either
            ' way.
            If pblnResend = False Then
                Infrastructure.Logger.WriteLog(My.Resources.RESEND_ERROREXCEPTION & ex.Message)
            Else
                Infrastructure.Logger.WriteLog(My.Resources.REFRESH_ORDERS_DATA_ERR_EXCEPTION & ex.Message)
            End If
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Handles an order-book reply. Calls from other threads are re-posted to the UI thread with
    ''' BeginInvoke, and the re-posted call checks the flag again. Everything after that runs under
    ''' a lock on the form. An error status shows the message and empty records. A good status loads
    ''' the records into the list, reads the totals from the trailer and then refreshes the labels.
    ''' </summary>
    Public Sub RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)
        ' SendRequest clears this flag before sending and it is set again only after the list is
        ' filled. A response that comes after the list already shows the last one is dropped here.
        If _isScreenShown Then Exit Sub

        If Me.InvokeRequired Then
            Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), New Object() {pstrResult, pstrOrdNumber})
        Else

            SyncLock Me
                Infrastructure.Logger.WriteLog(My.Resources.BUD_REFREFRESH_FALSH, True)

                Dim _rec As RecordSplitter.RecordHelper

                Try
                    ' Text after the last field separator is the totals trailer, so it is cut off
                    ' before parsing the main records. When the separator is missing or at
                    ' position 0, the whole reply is parsed.
                    If pstrResult.LastIndexOf(Constants.General.FIELDSEPARATOR) > 0 Then
                        _rec = New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf(Constants.General.FIELDSEPARATOR)))
                    Else
                        _rec = New RecordHelper(pstrResult)
                    End If
                    ' This exits the whole method before SetIsScreenShown(True) below.
                    ' _isScreenShown therefore stays False, as SendRequest left it, and a later
                    ' callback still fills the list.
                    If _rec.getField(0, 0).ToString.Contains(Constants.ErrCodes.NOT_SET) Then Exit Sub

                    ' A positive first status field marks an error reply. Zero or a negative value
                    ' falls through to the loading branch.
                    If CInt(_rec.getField(0, 0)) > 0 Then
                        insCaller.PresentScreenInWatchItem.ShowErrorMessage(Me, _rec.getField(0, 1), insCaller.PresentScreenInWatchItem.MsgBoxTitle, Text, MessageBoxIcon.Exclamation)
                        showEmptyRecords(_rec)
                    Else
                        ' Field 4 of record 0 is overwritten with -1 before the record is passed
                        ' to the list view.
                        _rec.setField(0, 4, CStr(-1))
                        ' The trailer is read only when the reply has more than five records. The
                        ' text from the last separator on is wrapped as its own record set. Record
                        ' 1 is taken from the main reply, and record 2 is copied into slot 5,
                        ' where the name lookups below read it.
                        If _rec.records.Length > 5 Then
                            Try
                                Dim strcode As String = Constants.General.FIELDSEPARATOR & pstrResult.Substring(pstrResult.LastIndexOf(Constants.General.FIELDSEPARATOR), pstrResult.Length - pstrResult.LastIndexOf(Constants.General.FIELDSEPARATOR)) & Constants.General.RECORDSEPARATOR

                                Dim objRecordHelper As RecordHelper = New RecordHelper(strcode)
                                objRecordHelper.records(1) = _rec.getRecord(1)
                                objRecordHelper.records(5) = objRecordHelper.records(2)
                                ' An empty field counts as 0; for example a blank traded quantity
                                ' sets _longTotalLTQ to 0.
                                _longTotalLTQ = CLng(IIf(objRecordHelper.getFieldByName(5, Constants.StockConstants.FLD_TOTAL_TRADED_QTY_IN_ORDERBOOK, 1) <> "", objRecordHelper.getFieldByName(5, Constants.StockConstants.FLD_TOTAL_TRADED_QTY_IN_ORDERBOOK, 1), 0))

                                _longTotalValue = CLng(IIf(objRecordHelper.getFieldByName(5, Constants.StockConstants.FLD_VALUE, 1) <> "", objRecordHelper.getFieldByName(5, Constants.StockConstants.FLD_VALUE, 1), 0))
                                _decTotalLTP = CDec(IIf(objRecordHelper.getFieldByName(5, Constants.StockConstants.FLD_TOTAL_PENDING_QTY, 1) <> "", objRecordHelper.getFieldByName(5, Constants.StockConstants.FLD_TOTAL_PENDING_QTY, 1), 0))
                            Catch ex As Exception
                            End Try
                        End If
                        퀡큯.Clear()

                        Infrastructure.Logger.WriteLog("Start-- Adding Bulk records", True)
                        getOrdersListView().SetMessageForOrderBook(_rec, insCaller.PresentScreenInWatchItem.tblOrderBook, _strMessageCodeForOrdBook)
                        Infrastructure.Logger.WriteLog("End-- Adding Bulk records", True)

                        _mirageOrderPresent = True
                    End If
                    ' Clears the total labels before they are refilled. SetLabelsWithoutValues
                    ' also zeroes the shared totals when the list is empty.
                    If CType(getOrdersListView(), RenmeRioListview.VirtualObjectListView).GetItemCount >= 0 Then
                        SetLabelsWithoutValues()
                    End If
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Exception in popualting values Order BOOK: " & ex.Message)
                End Try

                ' The cache is filled before the flag is set. If virtualListFillDataCache throws,
                ' the flag stays False and a later reply can still fill the list.
                Try
                    virtualListFillDataCache()
                    _rec = Nothing
                    SetIsScreenShown(True)
                    showTotalQuantities(_rec)

                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Exception in Update: " & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Blanks all four total labels. The shared totals are zeroed only when the order list has no
    ''' items, so non-empty lists keep totals for the next display.
    ''' </summary>
    Private Sub SetLabelsWithoutValues()
        Me.msgPendingQty.Text = String.Empty
        Me.msgTotalQty.Text = String.Empty
        sbarTotal.Text = String.Empty
        Me.msgTotalValue.Text = String.Empty
        If CType(getOrdersListView(), RenmeRioListview.VirtualObjectListView).GetItemCount <= 0 Then
            _longTotalLTQ = 0
            _longTotalValue = 0
            _decTotalLTP = 0
        End If
    End Sub

    ''' <summary>
    ''' Local-book counterpart: it blanks the value and status labels and zeroes _decTotalValue only
    ''' when lvTransaction is empty.
    ''' </summary>
    Private Sub ResetLabelsWithoutValuesLocalBook()
        msgTransTotalValue.Text = String.Empty
        lblStatus.Text = String.Empty
        If CType(lvTransaction, RenmeRioListview.VirtualObjectListView).GetItemCount <= 0 Then
            _decTotalValue = 0
        End If
    End Sub

    ''' <summary>
    ''' Shows the order count in the status bar, fills the total labels and selects the first row.
    ''' When the list is empty nothing is changed, so the labels stay as SetLabelsWithoutValues left
    ''' them.
    ''' </summary>
    Private Sub showTotalQuantities(ByVal pRec As RecordHelper)
        If CType(getOrdersListView(), RenmeRioListview.VirtualObjectListView).GetItemCount > 0 Then
            sbarTotal.Text = My.Resources.TOTAL_NUMBER_OF_ORDERS_FOR_DISPLAY & CType(getOrdersListView(), RenmeRioListview.VirtualObjectListView).GetItemCount
            sbarTotal.ForeColor = Color.Black
            SetLabelsWithValues()
            CType(getOrdersListView(), RenmeRioListview.ObjectListView).Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Local-book counterpart: it shows the record count for lvTransaction, fills its labels and
    ''' selects the first row, but only when the list has items.
    ''' </summary>
    Private Sub showTotalQuantitiesForLocalBook(ByVal pRec As RecordHelper)
        If CType(lvTransaction, RenmeRioListview.VirtualObjectListView).GetItemCount > 0 Then
            lblStatus.Text = My.Resources.TOTAL_NUMBER_OF_RECORDS_FOR_DISPLAY & CType(lvTransaction, RenmeRioListview.VirtualObjectListView).GetItemCount
            SetLctBlabelsWithValues()
            CType(lvTransaction, RenmeRioListview.ObjectListView).Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Each label is a resource prefix followed by the value returned by GetValue for the matching
    ''' key map constant. Any failure is only logged, so labels already set keep their text.
    ''' </summary>
    Private Sub SetLabelsWithValues()
        Try
            If CType(getOrdersListView(), RenmeRioListview.VirtualObjectListView).GetItemCount > 0 Then

                Me.msgTotalQty.Text = My.Resources.NET_TOTAL_QTY & Me.GetValue(KeyMaps.KeyMapConstants.TOTALQTY)
                Me.msgPendingQty.Text = My.Resources.NET_PENDING_QTY & Me.GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY)
                Me.msgTotalValue.Text = My.Resources.NET_TOTAL_VALUE & Me.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE)

            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in show Total Qty: " & ex.Message)
        End Try

    End Sub
End Class
