' Builds the SQL filter text for the locally stored order book, hands out open connections to the
' user's transaction database, sends order-list and order-change requests with the matching
' response callback, and caches parsed order rows for recovery. GetWhereClauseForZALRORO turns the
' strWhere filter slots, plus an optional exact order key, into one condition string and escapes
' quoted text through EscapeSqlLiteral. GetRequestData picks a response handler by function code
' and either queues or processes the request. CheckAndProcessReportWindow splits a delimited
' response into a header and order rows, then files each row in the shared htParent_ChildList by
' scrip key and by order/log-time key.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Constants
Imports GUI
Imports HTTPRequestHelper
Imports Infrastructure
Imports RecordSplitter
Imports Utilities

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Variable Declarations"

    ''' <summary>
    ''' Filter values indexed by slot. GetWhereClauseForZALRORO reads slots 0 to 6, 8 to 10 and 16
    ''' to 20, so the array needs at least 21 elements. A slot that is Nothing or blank adds no
    ''' condition.
    ''' </summary>
    Private strWhere() As String

    ''' <summary>
    ''' The status filter of the book: the code sent (column 0) and the text shown (column 1). Row 0
    ''' lists every order; 4 and 5 are the closed books (rejected, cancelled), which the live
    ''' updates leave alone.
    ''' </summary>
    Public mStrStatus(,) As String = {{Constants.General.FILTER_ANY_VALUE, Constants.General.ALL}, {"1", "PENDING"}, {"2", "PART TRADED"}, {"3", "TRADED"}, {"4", "REJECTED"}, {"5", "CANCELLED"}}
    ''' <summary>
    ''' Key under which CheckAndProcessReportWindow stores the header portion of the response in
    ''' htParent_ChildList. If the key is already present, its value is overwritten.
    ''' </summary>
    Private strHeaderHashKey As String

#End Region 'Variable Declarations

#Region "API Declarations"



#End Region 'API Declarations

#Region "Function"

    'Function to Get Where Clause for Local Database
    Public Overridable Function GetWhereClauseForZALRORO(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String
        ' The builder starts with the text from GetOrdersToDisplay. Each later condition is
        ' preceded by AND_D only when the builder already holds text, so the clause never begins
        ' with a dangling operator.
        Dim strbWhereClauseForZALRORO As New System.Text.StringBuilder

        ' Any exception, for example a strWhere array that is Nothing or shorter than 21 elements,
        ' makes the function return an empty string instead of a partial clause.
        Try
            strbWhereClauseForZALRORO.Append(GetOrdersToDisplay())
            If strWhere(0) IsNot Nothing Then
                ' Source is skipped when it is blank, constGCStr or constGCAll. Otherwise it is
                ' appended unquoted, exactly as trimmed.
                If strWhere(0).Trim <> "" = True AndAlso strWhere(0).Trim <> constGCStr = True AndAlso strWhere(0).Trim <> constGCAll = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    strbWhereClauseForZALRORO.Append(OrderBean.f_Source)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(strWhere(0).Trim)
                End If
            End If
            If strWhere(1) IsNot Nothing Then
                ' Segment skips only blank and constGCStr. Unlike source and market, constGCAll
                ' here would still become a condition.
                If strWhere(1).Trim <> "" = True AndAlso strWhere(1).Trim <> constGCStr = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    strbWhereClauseForZALRORO.Append(OrderBean.f_Segment)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(strWhere(1).Trim)
                End If
            End If
            If strWhere(2) IsNot Nothing Then
                If strWhere(2).Trim <> "" Then
                    ' The search text is tested against both symbol and identifier. The two tests
                    ' are wrapped in brackets, up to RB, so their OR does not mix with the
                    ' surrounding AND terms. This join uses AND_OPERATOR rather than AND_D.
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_OPERATOR)

                    strbWhereClauseForZALRORO.Append(constOpenBracket + OrderBean.f_Symbol)
                    strbWhereClauseForZALRORO.Append(LIKE_OPR)
                    strbWhereClauseForZALRORO.Append(QUOTE)
                    ' The text is trimmed, upper-cased and escaped, then PERCENT is appended, so
                    ' "ab'c" becomes AB''C followed by PERCENT inside the quotes.
                    strbWhereClauseForZALRORO.Append(EscapeSqlLiteral(strWhere(2).Trim.ToUpper))
                    strbWhereClauseForZALRORO.Append(PERCENT)
                    strbWhereClauseForZALRORO.Append(QUOTE)

                    strbWhereClauseForZALRORO.Append(OR_D)

                    strbWhereClauseForZALRORO.Append(OrderBean.f_Identifier)
                    strbWhereClauseForZALRORO.Append(LIKE_OPR)
                    strbWhereClauseForZALRORO.Append(QUOTE)
                    strbWhereClauseForZALRORO.Append(EscapeSqlLiteral(strWhere(2).Trim.ToUpper))
                    strbWhereClauseForZALRORO.Append(PERCENT)
                    strbWhereClauseForZALRORO.Append(QUOTE)

                    strbWhereClauseForZALRORO.Append(RB)
                End If
            End If
            If strWhere(3) IsNot Nothing Then
                ' Market follows the same skip rule as source: blank, constGCStr and constGCAll
                ' add nothing, and the value goes in unquoted.
                If strWhere(3).Trim <> "" = True AndAlso strWhere(3).Trim <> constGCStr = True AndAlso strWhere(3).Trim <> constGCAll = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    strbWhereClauseForZALRORO.Append(OrderBean.f_Market)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(strWhere(3).Trim)
                End If
            End If
            If strWhere(4) IsNot Nothing Then
                ' This parses as (Trim = "") = False, which is simply "not blank". The series
                ' value is quoted and escaped but keeps its case, unlike instrument type, which is
                ' upper-cased.
                If strWhere(4).Trim = "" = False Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    strbWhereClauseForZALRORO.Append(OrderBean.f_Series)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(QUOTE)
                    strbWhereClauseForZALRORO.Append(EscapeSqlLiteral(strWhere(4).Trim))
                    strbWhereClauseForZALRORO.Append(QUOTE)
                End If
            End If
            If strWhere(5) IsNot Nothing Then
                If strWhere(5).Trim <> "" = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    strbWhereClauseForZALRORO.Append(OrderBean.f_InstrumentType)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(QUOTE)
                    strbWhereClauseForZALRORO.Append(EscapeSqlLiteral(strWhere(5).Trim.ToUpper))
                    strbWhereClauseForZALRORO.Append(QUOTE)
                End If
            End If
            ' Strike price from slot 20 is checked between slots 5 and 6 and compared unquoted.
            If strWhere(20) IsNot Nothing Then
                If strWhere(20).Trim <> "" = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    strbWhereClauseForZALRORO.Append(OrderBean.f_StrikePrice)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(strWhere(20).Trim.ToUpper)
                End If
            End If
            If strWhere(6) IsNot Nothing Then
                If strWhere(6).Trim <> "" = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    ' For ALL_OBJECT the brackets hold three alternatives: the value itself, an
                    ' empty string or NULL. Rows with no option type recorded therefore also pass.
                    ' Any other value is an exact quoted match. Both comparisons use the untrimmed
                    ' value.
                    If strWhere(6).ToUpper = ALL_OBJECT Then
                        strbWhereClauseForZALRORO.Append(constOpenBracket)
                        strbWhereClauseForZALRORO.Append(OrderBean.f_OptionType)
                        strbWhereClauseForZALRORO.Append(EQUALTO)
                        strbWhereClauseForZALRORO.Append(QUOTE)
                        strbWhereClauseForZALRORO.Append(EscapeSqlLiteral(strWhere(6).ToUpper))
                        strbWhereClauseForZALRORO.Append(QUOTE)
                        strbWhereClauseForZALRORO.Append(OR_D)
                        strbWhereClauseForZALRORO.Append(OrderBean.f_OptionType)
                        strbWhereClauseForZALRORO.Append(EQUALTO)
                        strbWhereClauseForZALRORO.Append(QUOTE)
                        strbWhereClauseForZALRORO.Append(QUOTE)
                        strbWhereClauseForZALRORO.Append(OR_D)
                        strbWhereClauseForZALRORO.Append(OrderBean.f_OptionType)
                        strbWhereClauseForZALRORO.Append(IS_OPERATOR)
                        strbWhereClauseForZALRORO.Append(NULL_OBJECT)
                        strbWhereClauseForZALRORO.Append(constCloseBracket)
                    Else
                        strbWhereClauseForZALRORO.Append(OrderBean.f_OptionType)
                        strbWhereClauseForZALRORO.Append(EQUALTO)
                        strbWhereClauseForZALRORO.Append(QUOTE)
                        strbWhereClauseForZALRORO.Append(EscapeSqlLiteral(strWhere(6).ToUpper))
                        strbWhereClauseForZALRORO.Append(QUOTE)
                    End If
                End If
            End If
            If strWhere(8) IsNot Nothing Then
                If strWhere(8).Trim <> "" = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    ' Trigger price, like strike price, is appended unquoted after upper-casing.
                    strbWhereClauseForZALRORO.Append(OrderBean.f_TriggerPrice)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(strWhere(8).Trim.ToUpper)
                End If
            End If

            If strWhere(9) IsNot Nothing Then
                If strWhere(9).Trim <> "" = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    ' Field3 is quoted and escaped, but not upper-cased.
                    strbWhereClauseForZALRORO.Append(OrderBean.f_Field3)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(QUOTE)
                    strbWhereClauseForZALRORO.Append(EscapeSqlLiteral(strWhere(9).Trim))
                    strbWhereClauseForZALRORO.Append(QUOTE)
                End If
            End If
            If strWhere(16) IsNot Nothing Then
                If strWhere(16).Trim <> "" = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    ' Expiry date and order number in slots 16 and 17 are appended unquoted.
                    strbWhereClauseForZALRORO.Append(OrderBean.f_ExpiryDate)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(strWhere(16).Trim)
                End If
            End If
            If strWhere(17) IsNot Nothing Then
                If strWhere(17).Trim <> "" = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    strbWhereClauseForZALRORO.Append(OrderBean.f_OrderNumber)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(strWhere(17).Trim)
                End If
            End If
            If strWhere(18) IsNot Nothing Then
                If strWhere(18).Trim <> "" = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    ' Lower log-time bound. The parts are appended in this order: bracket, field,
                    ' comparison operator, escaped value, closing QUOTE. Slot 19 builds the
                    ' matching upper bound.
                    strbWhereClauseForZALRORO.Append(OPEN_BRACKET).Append(OrderBean.f_LogTime).Append(GREATERTHAN_OPR).Append(EscapeSqlLiteral(strWhere(18).Trim)).Append(QUOTE)
                End If
            End If
            If strWhere(19) IsNot Nothing Then
                If strWhere(19).Trim <> "" = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    strbWhereClauseForZALRORO.Append(OPEN_BRACKET).Append(OrderBean.f_LogTime).Append(LESSTHAN_OPR).Append(EscapeSqlLiteral(strWhere(19).Trim)).Append(QUOTE)
                End If
            End If

            If strWhere(10) IsNot Nothing Then
                If strWhere(10).Trim <> "" = True AndAlso strWhere(10).Trim <> constGCStr = True Then
                    If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                    ' Buy/sell skips blank and constGCStr, then appends the value unquoted.
                    strbWhereClauseForZALRORO.Append(OrderBean.f_BuySellIndicator)
                    strbWhereClauseForZALRORO.Append(EQUALTO)
                    strbWhereClauseForZALRORO.Append(strWhere(10).Trim)
                End If
            End If

            ' A non-empty order number adds three conditions that pin a single order: number,
            ' exchange source and token, each trimmed and unquoted. With the default empty string
            ' nothing is added. A Nothing value throws here and ends in the empty-string result.
            If pstrOrdNum.Length > 0 Then
                If strbWhereClauseForZALRORO.Length > 0 Then strbWhereClauseForZALRORO.Append(AND_D)
                strbWhereClauseForZALRORO.Append(OrderBean.f_OrderNumber + EQUALTO + pstrOrdNum.Trim)
                strbWhereClauseForZALRORO.Append(AND_D + OrderBean.f_Source + EQUALTO + pstrExch.Trim)
                strbWhereClauseForZALRORO.Append(AND_D + OrderBean.f_Token + EQUALTO + pstrToken.Trim)
            End If
            GetWhereClauseForZALRORO = strbWhereClauseForZALRORO.ToString

        Catch ex As Exception
            GetWhereClauseForZALRORO = ""
        End Try

    End Function

    'Doubles single quotes so a value stays inside its quoted SQL literal
    Private Shared Function EscapeSqlLiteral(ByVal pstrValue As String) As String
        ' Nothing is returned unchanged. Otherwise each quote is doubled, so O'NEIL becomes
        ' O''NEIL and cannot close the surrounding literal early.
        If pstrValue Is Nothing Then Return pstrValue
        Return pstrValue.Replace("'", "''")
    End Function


#End Region 'Function

#Region "Subroutine"

    ''' <summary>
    ''' Reuses the shared g_sqlConn_Transaction while it is open. If it is missing or not open, the
    ''' reference is dropped and OpenUserSpecificDatabase fills it with a connection to the current
    ''' user's transaction database under the startup path. The caller receives that same shared
    ''' object.
    ''' </summary>
    Private Sub GetZALROROConnection(ByRef pConnection As SqlConnection, ByVal piIndex As Integer)
        If g_sqlConn_Transaction Is Nothing OrElse g_sqlConn_Transaction.State <> ConnectionState.Open Then
            If g_sqlConn_Transaction IsNot Nothing Then
                g_sqlConn_Transaction = Nothing
            End If
            LocalDbUtilitySQL.OpenUserSpecificDatabase(g_sqlConn_Transaction, objUserBean.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")

        End If
        pConnection = g_sqlConn_Transaction
    End Sub

    ''' <summary>
    ''' Same logic as GetZALROROConnection, but kept on the separate shared g_sqlConn_Transaction_1,
    ''' so callers of the two methods never receive the same connection object.
    ''' </summary>
    Private Sub GetZALROROConnection1(ByRef pConnection As SqlConnection, ByVal piIndex As Integer)
        If g_sqlConn_Transaction_1 Is Nothing OrElse g_sqlConn_Transaction_1.State <> ConnectionState.Open Then
            If g_sqlConn_Transaction_1 IsNot Nothing Then
                g_sqlConn_Transaction_1 = Nothing
            End If
            LocalDbUtilitySQL.OpenUserSpecificDatabase(g_sqlConn_Transaction_1, objUserBean.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")

        End If
        pConnection = g_sqlConn_Transaction_1
    End Sub

    ''' <summary>
    ''' Returns True only when a response handler was chosen and the request was handed on. It
    ''' returns False when no handler applies or when anything throws.
    ''' </summary>
    Private Function GetRequestData(ByVal pFunctionCode As String, ByVal pParameter() As String, ByVal pValue() As String, ByVal pAsync As Boolean, Optional ByVal pOrdNo As String = "", Optional ByVal pStrMuPa As String = "") As Boolean
        Try

            Dim bRetVal As Boolean = False
            Dim ResponseHandler As Object = Nothing
            Dim blnIsCallRefreshForm As Boolean = False

            ' Runs on every call, including calls that end up sending nothing.
            Call InitializeETIScreens(False)

            Select Case pFunctionCode

                ' The log-filter code is the only one that sets bRetVal. That flag lets this code
                ' go through QueueRequest when MultiSession is on.
                Case constFuncCodeGetOrdLogFlt
                    bRetVal = True
                    ResponseHandler = New HTTPHelper.ResponseReturned(AddressOf ProcessListOrdersResponse)

                ' Pending, executed and auction requests share the list callback but are always
                ' sent through ProcessRequest.
                Case constFuncCodeGetPendingOrd, constFuncCodeGetExecutedOrd, constFuncCodeGetAuction
                    ResponseHandler = New HTTPHelper.ResponseReturned(AddressOf ProcessListOrdersResponse)

                Case Else
                    ' Any other code gets a handler only when pOrdNo is empty. Synchronous calls
                    ' use RefreshForm and set the refresh flag; asynchronous calls use
                    ' PerformOrdModResponse. With an order number no handler is set, so nothing is
                    ' sent and the result is False.
                    If pOrdNo = "" Then
                        If Not pAsync Then
                            ResponseHandler = New HTTPHelper.ResponseReturnedForOrder(AddressOf RefreshForm)
                            blnIsCallRefreshForm = True
                        Else
                            ResponseHandler = New HTTPHelper.ResponseReturned(AddressOf PerformOrdModResponse)
                        End If
                    End If

            End Select
            ' Every send path passes False as the fourth argument and forwards
            ' blnIsCallRefreshForm and pStrMuPa unchanged.
            If ResponseHandler IsNot Nothing Then
                If bRetVal Then
                    If MultiSession Then
                        QueueRequest(pFunctionCode, pParameter, pValue, False, ResponseHandler, blnIsCallRefreshForm, pStrMuPa)
                    Else
                        ProcessRequest(pFunctionCode, pParameter, pValue, False, ResponseHandler, blnIsCallRefreshForm, pStrMuPa)
                    End If
                Else
                    ProcessRequest(pFunctionCode, pParameter, pValue, False, ResponseHandler, blnIsCallRefreshForm, pStrMuPa)
                End If
                GetRequestData = True
            Else
                GetRequestData = False
            End If
        Catch ex As Exception
            ' The logged prefix depends on pAsync, which tells synchronous failures apart from
            ' asynchronous ones.
            If Not pAsync Then
                Logger.WriteLog(ConnectionStatusForCallSynchronously & ex.Message)
            Else
                Logger.WriteLog(ExceptionInGettingConnection & ex.Message)
            End If
            GetRequestData = False
        End Try
    End Function

    ''' <summary>
    ''' Returns False when the guards reject the call or pintOrdNum is not positive. Otherwise it
    ''' returns True, even if parsing threw.
    ''' </summary>
    Private Function CheckAndProcessReportWindow(ByVal pintOrdNum As Integer, ByVal pstrOrdersInfo As String) As Boolean

        ' Processing goes ahead only for a non-administrator when the detail-form flag is off or a
        ' report is already shown. Every other combination returns False before any parsing.
        If Not (objUserBean.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (Not blnFlagOrdHistroyDetlFrm OrElse blnFlagIsReportShown)) Then

            Return False

        Else
            ' The status code comes from column 0 of the selected filter row. Code 4, the rejected
            ' book in mStrStatus, is not cached.
            If CDbl(mStrStatus(cmbStatus.SelectedIndex, 0)) = 4 Then
                Return False
            End If
        End If
        Try
            If pintOrdNum > 0 Then
                Logger.WriteLog("frmListOrders 7216:")

                Dim iOrderNumber As Integer = pintOrdNum
                Dim sRequired As String = ""
                Dim iStartPos As Integer = 0
                Dim sOrderInformation As String = pstrOrdersInfo
                Dim sOrdersRemaining As String = ""
                Dim sOrderNumCur As String = ""
                ' The delimiter is treated as one character: every Substring length adds 1 so that
                ' each chunk keeps its terminating delimiter. Up to five delimiter-terminated
                ' chunks are gathered into sRequired, and a missing delimiter simply skips that
                ' chunk.
                Dim iPos As Integer = sOrderInformation.IndexOf(WrappedRow_Startpos)
                sRequired = sOrderInformation.Substring(0, (sOrderInformation.IndexOf(WrappedRow_Startpos, 0) + 1))
                iPos = sRequired.Length
                If sOrderInformation.IndexOf(WrappedRow_Startpos, iPos) > 0 Then
                    sRequired = sRequired + sOrderInformation.Substring(iPos, (sOrderInformation.IndexOf(WrappedRow_Startpos, iPos) - iPos) + 1)
                End If
                ' iPos has not moved yet, so sOrderNumCur is the same second chunk just added to
                ' sRequired. That chunk later supplies record 0 for every row.
                If sOrderInformation.IndexOf(WrappedRow_Startpos, iPos) > 0 Then
                    sOrderNumCur = sOrderInformation.Substring(iPos, (sOrderInformation.IndexOf(WrappedRow_Startpos, iPos) - iPos) + 1)
                End If
                iPos = sRequired.Length
                If sOrderInformation.IndexOf(WrappedRow_Startpos, iPos) > 0 Then
                    sRequired = sRequired + sOrderInformation.Substring(iPos, (sOrderInformation.IndexOf(WrappedRow_Startpos, iPos) - iPos) + 1)
                End If
                iPos = sRequired.Length
                If sOrderInformation.IndexOf(WrappedRow_Startpos, iPos) > 0 Then
                    sRequired = sRequired + sOrderInformation.Substring(iPos, (sOrderInformation.IndexOf(WrappedRow_Startpos, iPos) - iPos) + 1)
                End If
                iPos = sRequired.Length
                If sOrderInformation.IndexOf(WrappedRow_Startpos, iPos) > 0 Then
                    sRequired = sRequired + sOrderInformation.Substring(iPos, (sOrderInformation.IndexOf(WrappedRow_Startpos, iPos) - iPos) + 1)
                End If

                ' The header chunks are stored once per call, replacing any earlier header under
                ' the same key.
                If Not htParent_ChildList.ContainsKey(strHeaderHashKey) Then
                    htParent_ChildList.Add(strHeaderHashKey, sRequired)
                Else
                    htParent_ChildList(strHeaderHashKey) = sRequired
                End If

                iStartPos = sRequired.Length
                ' Everything after the header is treated as order rows. A delimiter is appended so
                ' the last row is terminated like the others.
                sOrdersRemaining = sOrderInformation.Substring(sRequired.Length, sOrderInformation.Length - sRequired.Length)
                sOrdersRemaining += WrappedRow_Startpos

                Dim sOrdInfoForForm As String = ""
                Dim iRowEnd As Integer = sOrdersRemaining.IndexOf(WrappedRow_Startpos)

                ' Takes at most pintOrdNum rows. Once no delimiter remains, iRowEnd is -1 and the
                ' remaining iterations do nothing.
                For iCnt As Integer = 1 To iOrderNumber
                    If Not iRowEnd = -1 Then
                        sOrdInfoForForm = sOrdersRemaining.Substring(0, iRowEnd + 1)

                        'Deletion Recovery Variables
                        Dim listParent As List(Of String)
                        Dim htParams As Hashtable

                        Dim objRecHelper As RecordHelper = New RecordHelper(sOrdInfoForForm)
                        Dim objRecHelper1 As RecordHelper = New RecordHelper(sOrderNumCur)

                        ' Each row is paired with the header: the row's first record moves to
                        ' index 1, growing the array to two when needed, and the first record of
                        ' sOrderNumCur goes to index 0. The field lookups that follow read index
                        ' 1.
                        If (objRecHelper.numberOfRecords() > 1) Then
                            objRecHelper.records(1) = objRecHelper.records(0)
                        Else
                            Array.Resize(objRecHelper.records, 2)
                            objRecHelper.records(1) = objRecHelper.records(0)
                        End If

                        objRecHelper.records(0) = objRecHelper1.records(0)
                        Dim strParentHashKey As String = objRecHelper.getFieldByName(1, OrderBean.f_OrderNumber, 0)
                        Dim strIndivHashKey As String = objRecHelper.getFieldByName(1, OrderBean.f_LogTime, 0)

                        Dim strLMT_PRC_ChildHashKey As String = ""

                        ' The child key is built only when both parts are non-blank, for example
                        ' order number 45 and log time T give "45_T". Otherwise it stays empty.
                        If (Not strParentHashKey.Trim() = "" AndAlso Not strIndivHashKey.Trim() = "") Then
                            strLMT_PRC_ChildHashKey = strParentHashKey.Trim() & "_" & strIndivHashKey.Trim()
                        End If

                        Dim strToken As String = objRecHelper.getFieldByName(1, OrderBean.f_Token, 0)
                        Dim strMarket As String = objRecHelper.getFieldByName(1, OrderBean.f_Market, 0)
                        Dim strExchange As String = objRecHelper.getFieldByName(1, OrderBean.f_Source, 0)
                        Dim strScripHashKey As String = ""
                        ' The scrip key joins the token with the exchange and market ids from
                        ' objExchangeMaster, for example token 123, exchange id 1 and market id 2
                        ' give "123_1_2".
                        strScripHashKey = strToken & "_" & objExchangeMaster.GetExchangeId(strExchange) & "_" & objExchangeMaster.GetMarketId(strMarket)

                        'Deletion Recovery
                        If Not strLMT_PRC_ChildHashKey.Trim() = "" AndAlso Not strScripHashKey.Trim() = "" AndAlso Not htParent_ChildList.ContainsKey(strScripHashKey) Then
                            htParams = New Hashtable
                            listParent = New List(Of String)

                            listParent.Add(sOrdInfoForForm)
                            htParams.Add(strLMT_PRC_ChildHashKey, listParent)
                            htParent_ChildList.Add(strScripHashKey, htParams)

                        Else
                            ' Otherwise the existing Hashtable for the scrip is reused, or created
                            ' when the lookup gives Nothing. The list for the child key is then
                            ' fetched or created, even when the child key is empty.
                            htParams = CType(htParent_ChildList(strScripHashKey), Hashtable)
                            If htParams Is Nothing Then
                                htParams = New Hashtable
                                htParent_ChildList.Add(strScripHashKey, htParams)
                            End If

                            If (htParams.ContainsKey(strLMT_PRC_ChildHashKey)) Then
                                listParent = CType(htParams(strLMT_PRC_ChildHashKey), List(Of String))

                            Else
                                listParent = New List(Of String)
                                htParams.Add(strLMT_PRC_ChildHashKey, listParent)

                            End If

                            Dim blnAdd_Update_Record As Boolean = False
                            ' The first non-Nothing entry in the list is replaced by the current
                            ' row and the loop stops. An existing list therefore keeps the newest
                            ' row in that slot instead of growing.
                            For iCount As Integer = 0 To listParent.Count() - 1
                                blnAdd_Update_Record = False
                                If ((Not listParent(iCount) Is Nothing)) Then

                                    If (Not sOrdersRemaining.Substring(sOrdersRemaining.Length - 1, 1) = WrappedRow_Startpos) Then
                                        sOrdersRemaining = sOrdersRemaining + WrappedRow_Startpos
                                    End If

                                    listParent.Item(iCount) = sOrdInfoForForm
                                    blnAdd_Update_Record = True
                                    Exit For
                                Else
                                    blnAdd_Update_Record = False
                                End If
                            Next

                            ' The row is appended only when no entry was replaced, for example
                            ' when the list is new and empty.
                            If (Not listParent Is Nothing AndAlso blnAdd_Update_Record = False) Then
                                listParent.Add(sOrdInfoForForm)
                            End If

                        End If
                        ' Removing the consumed row moves the next delimiter-terminated row to the
                        ' front of sOrdersRemaining for the next iteration.
                        sOrdersRemaining = sOrdersRemaining.Remove(0, sOrdInfoForForm.Length)
                        iRowEnd = sOrdersRemaining.IndexOf(WrappedRow_Startpos)
                    End If
                Next
                Logger.WriteLog("Data Saved in the Deletion Variables")
            Else
                Return False
            End If
        Catch ex As Exception
            ' Errors are only logged. Rows cached before the failure stay in htParent_ChildList,
            ' and the method still returns True.
            Logger.WriteLog("Error in CheckAndProcessReportWindow :" & ex.Message)
        End Try
        Return True
    End Function


#End Region 'Subroutine

End Class
