' Turns the net position screen's current selections into server requests and trims the returned
' rows. The Activated handler either lists every position or resolves a script id and refreshes
' with a filter. InitializeParameter fills the parameter names. ResendData writes the matching
' values into paramValues at the same indexes. GetParameterValues folds those values into a filter
' string, and SendRequest and GetResponse hand both arrays to GetDataFromServer. The arrays,
' CurrentIndex and the connection field scriptConn are shared form state, so a request only
' reflects the latest InitializeParameter and ResendData calls.
Imports GUI
Imports System.Text
Imports System.Data.SqlClient
Imports System.Web
Imports HTTPRequestHelper
Imports RecordSplitter
Imports Utilities
Imports Constants
Imports InheritedList

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Request parameter names, filled by InitializeParameter at indexes 0 through 17, so the array
    ''' must have at least 18 slots before that call; index i names the value held in
    ''' paramValues(i).
    ''' </summary>
    Private parameters() As String
    ''' <summary>
    ''' Request values written by ResendData and read by GetParameterValues and GetDataFromServer;
    ''' slots not set for a request hold NOT_APPLICABLE_STRING, which GetParameterValues treats as
    ''' "no filter".
    ''' </summary>
    Private paramValues() As String
    ''' <summary>
    ''' Which view the response is converted for: SendRequest stores the combo box's SelectedIndex
    ''' here, ResendData forces 3 for the consolidated view, and GetResponse reads it to choose the
    ''' screen layout.
    ''' </summary>
    Private CurrentIndex As Integer
    ''' <summary>
    ''' Display texts of the current selection, filled by ResendData at indexes 0 through 8; the
    ''' repo path writes only 0 through 6 and leaves 7 and 8 as the previous call set them.
    ''' </summary>
    Private gArrayListLimitValues As String()

#Region "Attributes"

#Region "Private"

#Region "Windows API Functions"


#End Region

#End Region

#End Region

#Region "Methods"

#Region "Form Events"

    ''' <summary>
    ''' Refreshes the list when the form is activated, then always resets the position parameters
    ''' and recalculates the statistics, whichever branch ran.
    ''' </summary>
    Private Sub frmListNetPosition_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Administrators, and users for whom margin is allowed but not authorized, get the full
        ' listing with every filter passed as NOT_APPLICABLE_STRING and no script lookup.
        If (objUserBean.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse (isMarginAllowed AndAlso Not isMarginAuthorized)) Then
            ListNetPositions(True, True, True, NOT_APPLICABLE_STRING, NOT_APPLICABLE_STRING, NOT_APPLICABLE_STRING, Nothing, NOT_APPLICABLE_STRING)
        Else
            'Get token id of security only if token is not extracted already
            Dim _scriptId As String = NOT_APPLICABLE_STRING_UPPER
            Dim strContent As String

            ' For equity, the script is found by exchange, symbol and series alone; if the lookup
            ' returns Nothing, _scriptId keeps NOT_APPLICABLE_STRING_UPPER.
            If cmpMarketSegmentExchangeSymbol.SelectedMarketId = General.MKT_EQUITY_VALUE Then
                If cmpMarketSegmentExchangeSymbol.SelectedExchangeId <> NOT_APPLICABLE_STRING AndAlso cmpMarketSegmentExchangeSymbol.SelectedExchangeId <> NOT_APPLICABLE_STRING_UPPER Then
                    Dim res = CType(objScriptMaster.ScriptDetails.GetScript(CInt(cmpMarketSegmentExchangeSymbol.SelectedExchangeId), CInt(General.MKT_EQUITY_VALUE), cmpMarketSegmentExchangeSymbol.SelectedSymbol, cmpMarketSegmentExchangeSymbol.SelectedSeries), Utilities.SecurityBase)
                    If res IsNot Nothing Then
                        _scriptId = res.Id
                    End If
                End If
            Else
                ' Other markets need both an exchange and a market chosen, because both are passed
                ' through CInt, and a contract is matched on every selector field.
                If cmpMarketSegmentExchangeSymbol.SelectedExchangeId <> NOT_APPLICABLE_STRING AndAlso cmpMarketSegmentExchangeSymbol.SelectedExchangeId <> NOT_APPLICABLE_STRING_UPPER AndAlso cmpMarketSegmentExchangeSymbol.SelectedMarketId <> NOT_APPLICABLE_STRING AndAlso cmpMarketSegmentExchangeSymbol.SelectedMarketId <> NOT_APPLICABLE_STRING_UPPER Then
                    ' The displayed expiry is turned into the long expiry date and the displayed
                    ' strike into the actual strike price before the lookup, so the contract is
                    ' matched on stored values, not on screen text.
                    Dim res As ContractBase = CType(objScriptMaster.ScriptDetails.GetScript(CInt(cmpMarketSegmentExchangeSymbol.SelectedExchangeId), CInt(cmpMarketSegmentExchangeSymbol.SelectedMarketId), cmpMarketSegmentExchangeSymbol.SelectedSymbol, cmpMarketSegmentExchangeSymbol.SelectedInstrumentName, objScriptMaster.ScriptDetails.GetLongExpiryDateForScript(CInt(cmpMarketSegmentExchangeSymbol.SelectedExchangeId), cmpMarketSegmentExchangeSymbol.SelectedDisplayExpiryDate, cmpMarketSegmentExchangeSymbol.SelectedMarketId), UtilitiesHelper.UtilityScript.GetActualStrikePrice(cmpMarketSegmentExchangeSymbol.SelectedStrikePrice, CInt(cmpMarketSegmentExchangeSymbol.SelectedMarketId)), cmpMarketSegmentExchangeSymbol.SelectedOptionType), ContractBase)
                    If res IsNot Nothing Then
                        _scriptId = res.Id
                    End If
                End If
            End If

            strContent = NOT_APPLICABLE_STRING
            strContent = GetParameterValues(_scriptId, cmpMarketSegmentExchangeSymbol.SelectedExchangeId, cmpMarketSegmentExchangeSymbol.SelectedMarketId, cmpMarketSegmentExchangeSymbol.SelectedAccount)

            ' A NOT_APPLICABLE_STRING result clears the parameters instead of refreshing; any
            ' other string, including an empty one, triggers RefreshNetPositions.
            If strContent = NOT_APPLICABLE_STRING Then
                ResetParameters()
            Else
                RefreshNetPositions()
            End If

        End If
        ResetPositionParameters()
        Call CalculateStats()
    End Sub

#End Region

#Region "Other Methods"

    ''' <summary>
    ''' Removes rows whose column 3 is blank or numerically zero. Each cell must hold blank or
    ''' numeric text, because CDbl raises on anything else and this method does not catch it.
    ''' </summary>
    Private Sub RemoveZeroNetQuantityEntries()
        Dim RowsArrayForDeletion As ArrayList = New ArrayList
        Dim columnText As String
        Dim row As Integer

        For row = 0 To (olvListNetPosition.GetItemCount - 1)
            columnText = olvListNetPosition.GetItemAt(row, 3)
            If (columnText.Trim.Length = 0 OrElse CDbl(columnText) = 0) Then
                RowsArrayForDeletion.Add(row)
            End If
        Next

        ' Indexes are collected in ascending order and deleted from the highest down, so each
        ' removal leaves the positions of rows still waiting for deletion unchanged. With rows 1
        ' and 4 marked, row 4 goes first and row 1 still points at the right item.
        RowsArrayForDeletion.Reverse()
        For row = 0 To RowsArrayForDeletion.Count - 1
            olvListNetPosition.RemoveObjectAt(RowsArrayForDeletion(row))
        Next

    End Sub

    ''' <summary>
    ''' Removes a row only when both column 6 and column 9 are blank or zero; a row with either one
    ''' nonzero stays. The cells have the same numeric-text precondition and the same reverse-order
    ''' deletion as RemoveZeroNetQuantityEntries.
    ''' </summary>
    Private Sub RemoveAllZeroNetQuantityEntries()
        Dim RowsArrayForDeletion As ArrayList = New ArrayList
        Dim row As Integer

        For row = 0 To (olvListNetPosition.GetItemCount - 1)
            If (olvListNetPosition.GetItemAt(row, 6).Trim.Length() = 0 OrElse CDbl(olvListNetPosition.GetItemAt(row, 6)) = 0) AndAlso (olvListNetPosition.GetItemAt(row, 9).Trim.Length() = 0 OrElse CDbl(olvListNetPosition.GetItemAt(row, 9)) = 0) Then
                RowsArrayForDeletion.Add(row)
            End If
        Next

        RowsArrayForDeletion.Reverse()
        For row = 0 To RowsArrayForDeletion.Count - 1
            olvListNetPosition.RemoveObjectAt(RowsArrayForDeletion(row))
        Next

    End Sub

    ''' <summary>
    ''' The index order matters: ResendData and GetParameterValues address values by these same
    ''' positions. For example, slot 11 carries the token or script id and slot 8 the user id.
    ''' </summary>
    Private Sub InitializeParameter()
        parameters(0) = SearchConstants.PARAMEXCHANGE
        parameters(1) = SearchConstants.PARAMMARKET
        parameters(2) = SearchConstants.PARAMSEGMENT
        parameters(11) = SearchConstants.PARAMTOKEN
        parameters(3) = SearchConstants.PARAMSYMBOL
        parameters(4) = SearchConstants.PARAMSERIES
        parameters(5) = SearchConstants.PARAMINTRADAY
        parameters(6) = SearchConstants.PARAMINSTRUMENTTYPE
        parameters(7) = SearchConstants.PARAMOPTIONTYPE
        ' Slot 8 takes its name from UserBean.f_BackOfficeId rather than a SearchConstants key,
        ' while its value is the mapped user id that ResendData computes.
        parameters(8) = UserBean.f_BackOfficeId
        parameters(9) = SearchConstants.PARAMGROUP
        parameters(10) = SearchConstants.PARAMAGGREGATE
        ' Slots 12 to 14 pair with the three net non-zero checkbox flags that ResendData encodes
        ' as SCREEN_OPTION_INDEX_AUTOFFORDER or NOT_APPLICABLE_NUMBER.
        parameters(12) = GetPositionUSDBalanceBroughtForward
        parameters(13) = GetPositionUSDBalanceCarriedForward
        parameters(14) = GetPositionINRBalanceBroughtForward
        parameters(15) = SearchConstants.PARAMUSERID
        parameters(16) = SearchConstants.PARAMSTRIKEPRICE
        parameters(17) = SearchConstants.PARAMEXPIRYDATE
    End Sub

    ''' <summary>
    ''' Chooses the argument set for the full ResendData from the selector. A non-empty userId
    ''' selects the given exchangeId and tokenId and is also passed as MarketFlag. An empty userId
    ''' uses the selected exchange, NOT_APPLICABLE_STRING for the token and NOT_APPLICABLE_STRING
    ''' for MarketFlag. Passing Nothing for userId makes userId.Length raise.
    ''' </summary>
    Private Sub ResendData(Optional ByVal userId As String = "", Optional ByVal exchangeId As String = "", Optional ByVal tokenId As String = "")
        If cmpMarketSegmentExchangeSymbol.SelectedMarketId = General.MKT_REPO_VALUE Then
            If userId.Length > 0 Then
                ' For repo, the repo fields fill the positional slots that equity and derivatives
                ' use: repo symbol as Symbol, security type as Series, repo type as
                ' InstrumentName, maturity date as expiry, tenure as strike and settlement type as
                ' option type. The segment is always NOT_APPLICABLE_STRING.
                ResendData(cmpMarketSegmentExchangeSymbol.SelectedAccount,
                       exchangeId,
                       cmpMarketSegmentExchangeSymbol.SelectedMarketId,
                       NOT_APPLICABLE_STRING,
                       tokenId,
                       cmpMarketSegmentExchangeSymbol.SelectedRepoSymbol,
                       cmpMarketSegmentExchangeSymbol.SelectedSecurityType,
                       cmpMarketSegmentExchangeSymbol.SelectedRepoType,
                       cmpMarketSegmentExchangeSymbol.SelectedMaturityDate,
                       cmpMarketSegmentExchangeSymbol.SelectedRepoTenure,
                       cmpMarketSegmentExchangeSymbol.SelectedSettlementType,
                       cmpMarketSegmentExchangeSymbol.SelectedBuySell,
                       cmpMarketSegmentExchangeSymbol.SelectDay,
                       cmpMarketSegmentExchangeSymbol.SelectedGroup,
                       Nothing,
                       CStr(GetCombobox.SelectedIndex),
                       Nothing,
                       chckNetNonZeroBalance.Checked,
                       chckNetNonZeroQty.Checked,
                       chkNetNonZeroAmount.Checked,
                       userId)
            Else
                ResendData(cmpMarketSegmentExchangeSymbol.SelectedAccount,
                       cmpMarketSegmentExchangeSymbol.SelectedExchangeId,
                       cmpMarketSegmentExchangeSymbol.SelectedMarketId,
                       NOT_APPLICABLE_STRING,
                       NOT_APPLICABLE_STRING,
                       cmpMarketSegmentExchangeSymbol.SelectedRepoSymbol,
                       cmpMarketSegmentExchangeSymbol.SelectedSecurityType,
                       cmpMarketSegmentExchangeSymbol.SelectedRepoType,
                       cmpMarketSegmentExchangeSymbol.SelectedMaturityDate,
                       cmpMarketSegmentExchangeSymbol.SelectedRepoTenure,
                       cmpMarketSegmentExchangeSymbol.SelectedSettlementType,
                       cmpMarketSegmentExchangeSymbol.SelectedBuySell,
                       cmpMarketSegmentExchangeSymbol.SelectDay,
                       cmpMarketSegmentExchangeSymbol.SelectedGroup,
                       Nothing,
                       CStr(GetCombobox.SelectedIndex),
                       Nothing,
                       chckNetNonZeroBalance.Checked,
                       chckNetNonZeroQty.Checked,
                       chkNetNonZeroAmount.Checked, NOT_APPLICABLE_STRING)
            End If
        Else
            If userId.Length > 0 Then
                ' The selected account is passed as the full overload's userId, while the caller's
                ' userId travels only as MarketFlag into paramValues(15). OrderMode and
                ' IntradayOnly are Nothing in every branch.
                ResendData(cmpMarketSegmentExchangeSymbol.SelectedAccount,
                       exchangeId,
                       cmpMarketSegmentExchangeSymbol.SelectedMarketId,
                       cmpMarketSegmentExchangeSymbol.SelectedSegmentId,
                       tokenId,
                       cmpMarketSegmentExchangeSymbol.SelectedSymbol,
                       cmpMarketSegmentExchangeSymbol.SelectedSeries,
                       cmpMarketSegmentExchangeSymbol.SelectedInstrumentName,
                       cmpMarketSegmentExchangeSymbol.SelectedDisplayExpiryDate,
                       cmpMarketSegmentExchangeSymbol.SelectedStrikePrice,
                       cmpMarketSegmentExchangeSymbol.SelectedOptionType,
                       cmpMarketSegmentExchangeSymbol.SelectedBuySell, cmpMarketSegmentExchangeSymbol.SelectDay,
                       cmpMarketSegmentExchangeSymbol.SelectedGroup,
                       Nothing,
                       CStr(GetCombobox.SelectedIndex),
                       Nothing,
                       chckNetNonZeroBalance.Checked,
                       chckNetNonZeroQty.Checked,
                       chkNetNonZeroAmount.Checked, userId)
            Else
                ResendData(cmpMarketSegmentExchangeSymbol.SelectedAccount,
                    cmpMarketSegmentExchangeSymbol.SelectedExchangeId,
                    cmpMarketSegmentExchangeSymbol.SelectedMarketId,
                    cmpMarketSegmentExchangeSymbol.SelectedSegmentId,
                    NOT_APPLICABLE_STRING,
                    cmpMarketSegmentExchangeSymbol.SelectedSymbol,
                    cmpMarketSegmentExchangeSymbol.SelectedSeries,
                    cmpMarketSegmentExchangeSymbol.SelectedInstrumentName,
                    cmpMarketSegmentExchangeSymbol.SelectedDisplayExpiryDate,
                    cmpMarketSegmentExchangeSymbol.SelectedStrikePrice,
                    cmpMarketSegmentExchangeSymbol.SelectedOptionType,
                    cmpMarketSegmentExchangeSymbol.SelectedBuySell, cmpMarketSegmentExchangeSymbol.SelectDay,
                    cmpMarketSegmentExchangeSymbol.SelectedGroup,
                    Nothing,
                    CStr(GetCombobox.SelectedIndex),
                    Nothing,
                    chckNetNonZeroBalance.Checked,
                    chckNetNonZeroQty.Checked,
                    chkNetNonZeroAmount.Checked, NOT_APPLICABLE_STRING)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fetches values from field screen and builds the paramValues[] array to be sent in request. 
    ''' </summary>
    Private Sub ResendData(ByVal userId As String, ByVal ExchangeId As String, ByVal MarketId As String, ByVal SegmentId As String, ByVal tokenId As String, ByVal Symbol As String, ByVal Series As String, ByVal InstrumentName As String, ByVal DisplayExpiryDate As String, ByVal StrickPrice As String, ByVal OptionType As String, ByVal BuySellInd As String, ByVal SelectedDayToDate As String, ByVal Groups As String, ByVal OrderMode As String, ByVal scrOptionIndex As String, ByVal IntradayOnly As String, Optional chckNetNonZeroBalance As Boolean = False, Optional ByVal chkNetNonZeroQty As Boolean = False, Optional ByVal chkNetNonZeroAmount As Boolean = False, Optional ByVal MarketFlag As String = "")
        ' The display texts are taken from the selector directly, not from the arguments, so they
        ' always describe what is on screen even when the caller passes a different exchange or
        ' token.
        gArrayListLimitValues(0) = cmpMarketSegmentExchangeSymbol.selectedExchange
        gArrayListLimitValues(1) = cmpMarketSegmentExchangeSymbol.SelectedAccount
        If MarketId = General.MKT_REPO_VALUE Then
            gArrayListLimitValues(2) = cmpMarketSegmentExchangeSymbol.SelectedRepoSymbol
            gArrayListLimitValues(3) = cmpMarketSegmentExchangeSymbol.SelectedMaturityDate
            gArrayListLimitValues(4) = cmpMarketSegmentExchangeSymbol.SelectedRepoTenure
            gArrayListLimitValues(5) = NOT_APPLICABLE_STRING
            gArrayListLimitValues(6) = cmpMarketSegmentExchangeSymbol.selectedMarket
        Else
            gArrayListLimitValues(2) = cmpMarketSegmentExchangeSymbol.SelectedSymbol
            gArrayListLimitValues(3) = cmpMarketSegmentExchangeSymbol.SelectedDisplayExpiryDate
            gArrayListLimitValues(4) = cmpMarketSegmentExchangeSymbol.SelectedDisplayStrikePrice
            gArrayListLimitValues(5) = cmpMarketSegmentExchangeSymbol.selectedSegment
            gArrayListLimitValues(6) = cmpMarketSegmentExchangeSymbol.selectedMarket
            gArrayListLimitValues(7) = cmpMarketSegmentExchangeSymbol.SelectedOptionType
            gArrayListLimitValues(8) = cmpMarketSegmentExchangeSymbol.SelectedSeries
        End If

        ' Every request starts from NOT_APPLICABLE_STRING in each slot, so values left over from
        ' an earlier request never leak into this one.
        For i = 0 To paramValues.Length - 1
            paramValues(i) = NOT_APPLICABLE_STRING
        Next
        If Groups Is Nothing OrElse Groups.Trim.Length = 0 Then Groups = NOT_APPLICABLE_NUMBER
        If scrOptionIndex Is Nothing OrElse scrOptionIndex.Trim.Length = 0 Then scrOptionIndex = General.SCREEN_OPTION_INDEX_AUTOFFORDER
        ' The consolidated view overrides any screen option index from the caller and sets
        ' CurrentIndex to 3, so GetResponse later uses the consolidated layout.
        If CType(GetCombobox.Text.Trim, String) = ComboValues.CONSOLIDATED Then
            CurrentIndex = 3
            scrOptionIndex = ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED
        End If
        ' Right after the reset loop, paramValues(0) equals NOT_APPLICABLE_STRING, so this branch
        ' always stores ExchangeId.
        If Not paramValues(0) Is Nothing Then
            If paramValues(0).Length = 0 OrElse paramValues(0) = NOT_APPLICABLE_STRING Then
                paramValues(0) = ExchangeId
            End If
        Else
            paramValues(0) = ExchangeId
        End If
        paramValues(1) = MarketId
        paramValues(2) = SegmentId
        ' The symbol is URL-encoded here. GetParameterValues later upper-cases this encoded form,
        ' so filter matching works on the encoded text.
        paramValues(3) = HttpUtility.UrlEncode(Symbol)
        paramValues(11) = tokenId
        Dim _scriptId As String
        _scriptId = NOT_APPLICABLE_STRING_UPPER
        ' Only in the consolidated view is slot 11 replaced by a script id resolved from the
        ' selector, overwriting the tokenId argument. A failed lookup, or market "0", leaves
        ' NOT_APPLICABLE_STRING_UPPER.
        If CType(GetCombobox.Text.Trim, String) = ComboValues.CONSOLIDATED Then
            If cmpMarketSegmentExchangeSymbol.SelectedMarketId = General.MKT_EQUITY_VALUE Then
                If cmpMarketSegmentExchangeSymbol.SelectedExchangeId <> NOT_APPLICABLE_STRING AndAlso cmpMarketSegmentExchangeSymbol.SelectedExchangeId <> NOT_APPLICABLE_STRING_UPPER Then
                    Dim res = CType(objScriptMaster.ScriptDetails.GetScript(CInt(cmpMarketSegmentExchangeSymbol.SelectedExchangeId), CInt(General.MKT_EQUITY_VALUE), cmpMarketSegmentExchangeSymbol.SelectedSymbol, cmpMarketSegmentExchangeSymbol.SelectedSeries), Utilities.SecurityBase)
                    If res IsNot Nothing Then
                        _scriptId = res.Id
                    End If
                End If
            ElseIf cmpMarketSegmentExchangeSymbol.SelectedMarketId = "0" Then
                _scriptId = NOT_APPLICABLE_STRING_UPPER

            Else
                If cmpMarketSegmentExchangeSymbol.SelectedExchangeId <> NOT_APPLICABLE_STRING AndAlso cmpMarketSegmentExchangeSymbol.SelectedExchangeId <> NOT_APPLICABLE_STRING_UPPER AndAlso cmpMarketSegmentExchangeSymbol.SelectedMarketId <> NOT_APPLICABLE_STRING AndAlso cmpMarketSegmentExchangeSymbol.SelectedMarketId <> NOT_APPLICABLE_STRING_UPPER Then
                    Dim res As ContractBase = CType(objScriptMaster.ScriptDetails.GetScript(CInt(cmpMarketSegmentExchangeSymbol.SelectedExchangeId), CInt(cmpMarketSegmentExchangeSymbol.SelectedMarketId), cmpMarketSegmentExchangeSymbol.SelectedSymbol, cmpMarketSegmentExchangeSymbol.SelectedInstrumentName, objScriptMaster.ScriptDetails.GetLongExpiryDateForScript(CInt(cmpMarketSegmentExchangeSymbol.SelectedExchangeId), cmpMarketSegmentExchangeSymbol.SelectedDisplayExpiryDate, cmpMarketSegmentExchangeSymbol.SelectedMarketId), UtilitiesHelper.UtilityScript.GetActualStrikePrice(cmpMarketSegmentExchangeSymbol.SelectedStrikePrice, CInt(cmpMarketSegmentExchangeSymbol.SelectedMarketId)), cmpMarketSegmentExchangeSymbol.SelectedOptionType), ContractBase)

                    If res IsNot Nothing Then
                        _scriptId = res.Id
                    End If
                End If
            End If
            paramValues(11) = _scriptId

        End If
        ' Slot 17 always comes from the selector's long expiry date, independent of the
        ' DisplayExpiryDate argument.
        paramValues(17) = cmpMarketSegmentExchangeSymbol.SelectedLongExpiryDate
        paramValues(4) = Series
        paramValues(5) = SelectedDayToDate
        paramValues(6) = InstrumentName
        paramValues(7) = OptionType
        ' A strike equal to STRIKE_PRICE_NOT_APPLICABLE or STRIKE_PRICE_EMPTY leaves slot 16 at
        ' NOT_APPLICABLE_STRING, so GetParameterValues adds no strike clause.
        If StrickPrice <> STRIKE_PRICE_NOT_APPLICABLE AndAlso StrickPrice <> STRIKE_PRICE_EMPTY Then
            paramValues(16) = StrickPrice
        End If

        ' For back office and administrator users, a non-empty userId becomes the logged-in user's
        ' id when there are no sub users, or else is mapped through ZALRORO.User.GetUserId. An empty
        ' or Nothing userId passes through unchanged.
        If isBackOfficeUser OrElse isAdministratorUser Then
            If userId IsNot Nothing AndAlso userId.Trim.Length > 0 Then
                If Not objUserBean.HasSubUsers Then
                    paramValues(8) = CType(objUserBean.UserId, String)
                Else
                    paramValues(8) = ZALRORO.User.GetUserId(userId)
                End If
            Else
                paramValues(8) = userId
            End If
        Else
            ' For other users, only ZALRORO.User.NO_USER is replaced by the login id. Any other value
            ' is sent as given.
            If userId IsNot Nothing AndAlso userId.Trim.Length > 0 AndAlso userId = ZALRORO.User.NO_USER Then
                paramValues(8) = objUserBean.UserLoginId
            Else
                paramValues(8) = userId
            End If
        End If
        paramValues(9) = Groups
        paramValues(10) = scrOptionIndex
        ' Inside this method these three names refer to the Boolean parameters, which hide the
        ' form's checkbox controls of the same names. An unchecked box sends
        ' SCREEN_OPTION_INDEX_AUTOFFORDER and a checked one sends NOT_APPLICABLE_NUMBER.
        If Not chckNetNonZeroBalance Then
            paramValues(12) = General.SCREEN_OPTION_INDEX_AUTOFFORDER
        Else
            paramValues(12) = NOT_APPLICABLE_NUMBER
        End If
        If Not chkNetNonZeroQty Then
            paramValues(13) = General.SCREEN_OPTION_INDEX_AUTOFFORDER
        Else
            paramValues(13) = NOT_APPLICABLE_NUMBER
        End If
        If Not chkNetNonZeroAmount Then
            paramValues(14) = General.SCREEN_OPTION_INDEX_AUTOFFORDER
        Else
            paramValues(14) = NOT_APPLICABLE_NUMBER
        End If
        ' MarketFlag is the caller's userId when the short overload had one, otherwise
        ' NOT_APPLICABLE_STRING.
        paramValues(15) = MarketFlag
    End Sub

    ''' <summary>
    ''' A non-null conn only makes sure scriptConn is open; the passed connection itself is not
    ''' opened. A null conn opens the user's transaction database into scriptConn under the
    ''' application's startup path.
    ''' </summary>
    Private Shadows Sub OpenTable(ByRef conn As SqlConnection, ByVal marketID As Integer)
        If conn IsNot Nothing Then
            If scriptConn.State <> ConnectionState.Open Then
                scriptConn.Open()
            End If
        Else
            LocalDbUtilitySQL.OpenUserSpecificDatabase(scriptConn, objUserBean.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, NOT_APPLICABLE_STRING)

        End If
        ' In both branches the caller's variable ends up referring to scriptConn, so the caller
        ' and the form share one connection object.
        conn = scriptConn
    End Sub

    ''' <summary>
    ''' When scriptConn is not open, the reference is dropped and ZALRORO.MarginPosition.OpenTable
    ''' supplies the connection. The caller's conn is always replaced by scriptConn.
    ''' </summary>
    Private Shadows Sub OpenUserSpecificTables(ByRef conn As SqlConnection, ByVal marketID As Integer)
        ' An already open scriptConn is reused as it is, and nothing is reopened.
        If scriptConn.State <> ConnectionState.Open Then
            If scriptConn IsNot Nothing Then
                scriptConn = Nothing
            End If
            ZALRORO.MarginPosition.OpenTable(scriptConn, objUserBean.UserId, False)
        End If

        conn = scriptConn

    End Sub

    ''' <summary>
    ''' Builds the filter string from paramValues. Each clause is prefixed with adversityparameter
    ''' only when the builder already holds text. For example, exchange "1" and market "2" with all
    ''' other slots not applicable give PARAMEXCHANGE, adversitySign, "1", adversityparameter,
    ''' PARAMMARKET, adversitySign, "2". Clauses are written in a fixed order: exchange, segment,
    ''' symbol, market, then the remaining slots.
    ''' </summary>
    Private Function GetParameterValues(Optional ByVal userID As String = "", Optional ByVal exchangeid As String = "", Optional ByVal marketid As String = "") As String
        Dim stringBuilderMessage As StringBuilder = New StringBuilder
        Try
            If Not paramValues(0) Is Nothing Then
                ' Exchange, segment and market skip both NOT_APPLICABLE_STRING and
                ' NOT_APPLICABLE_STRING_UPPER; the other slots skip only NOT_APPLICABLE_STRING.
                If paramValues(0).Trim <> NOT_APPLICABLE_STRING AndAlso paramValues(0).Trim <> NOT_APPLICABLE_STRING_UPPER Then
                    If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                    stringBuilderMessage.Append(SearchConstants.PARAMEXCHANGE)
                    stringBuilderMessage.Append(adversitySign)
                    stringBuilderMessage.Append(paramValues(0).Trim)
                End If
            End If
            If Not paramValues(2) Is Nothing Then
                If paramValues(2).Trim <> NOT_APPLICABLE_STRING AndAlso paramValues(2).Trim <> NOT_APPLICABLE_STRING_UPPER Then
                    If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                    stringBuilderMessage.Append(SearchConstants.PARAMSEGMENT)
                    stringBuilderMessage.Append(adversitySign)
                    stringBuilderMessage.Append(paramValues(2).Trim)
                End If
            End If
            If Not paramValues(3) Is Nothing Then
                If paramValues(3).Trim <> NOT_APPLICABLE_STRING Then
                    If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                    ' The symbol becomes one compound clause that matches the upper-cased value
                    ' against both PARAMSYMBOL and MarginPositionBean.f_Identifier, each wrapped
                    ' in adversitypercentage and adversitysuffix.
                    stringBuilderMessage.Append(star + SearchConstants.PARAMSYMBOL)
                    stringBuilderMessage.Append(adversitycompare)
                    stringBuilderMessage.Append(adversitypercentage)
                    stringBuilderMessage.Append(paramValues(3).Trim.ToUpper)
                    stringBuilderMessage.Append(adversitysuffix)
                    stringBuilderMessage.Append(adversitypercentage)
                    stringBuilderMessage.Append(adversitystar)
                    stringBuilderMessage.Append(MarginPositionBean.f_Identifier)
                    stringBuilderMessage.Append(adversitycompare)
                    stringBuilderMessage.Append(adversitypercentage)
                    stringBuilderMessage.Append(paramValues(3).Trim.ToUpper)
                    stringBuilderMessage.Append(adversitysuffix)
                    stringBuilderMessage.Append(adversitystarend)
                End If
            End If
            If Not paramValues(1) Is Nothing Then
                If paramValues(1).Trim <> NOT_APPLICABLE_STRING AndAlso paramValues(1).Trim <> NOT_APPLICABLE_STRING_UPPER Then
                    If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                    stringBuilderMessage.Append(SearchConstants.PARAMMARKET)
                    stringBuilderMessage.Append(adversitySign)
                    stringBuilderMessage.Append(paramValues(1).Trim)
                End If
            End If
            If Not paramValues(4) Is Nothing Then
                If paramValues(4).Trim <> NOT_APPLICABLE_STRING Then
                    If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                    stringBuilderMessage.Append(SearchConstants.PARAMSERIES)
                    stringBuilderMessage.Append(adversitySign)
                    stringBuilderMessage.Append(adversitypercentage)
                    stringBuilderMessage.Append(paramValues(4).Trim.ToUpper)
                    stringBuilderMessage.Append(adversitypercentage)
                End If
            End If
            If Not paramValues(6) Is Nothing Then
                If paramValues(6).Trim <> NOT_APPLICABLE_STRING Then
                    If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                    stringBuilderMessage.Append(INSTRUMENT_NAME_FIELD)
                    stringBuilderMessage.Append(adversitySign)
                    stringBuilderMessage.Append(adversitypercentage)
                    stringBuilderMessage.Append(paramValues(6).Trim.ToUpper)
                    stringBuilderMessage.Append(adversitypercentage)
                End If
            End If
            If Not paramValues(16) Is Nothing Then
                If paramValues(16).Trim <> NOT_APPLICABLE_STRING Then
                    If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                    stringBuilderMessage.Append(SearchConstants.PARAMSTRIKEPRICE)
                    stringBuilderMessage.Append(adversitySign)
                    stringBuilderMessage.Append(paramValues(16).Trim.ToUpper)
                End If
            End If
            If Not paramValues(7) Is Nothing Then
                If paramValues(7).Trim <> NOT_APPLICABLE_STRING Then
                    If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                    stringBuilderMessage.Append(SearchConstants.PARAMOPTIONTYPE)
                    stringBuilderMessage.Append(adversitySign)
                    stringBuilderMessage.Append(adversitypercentage)
                    stringBuilderMessage.Append(paramValues(7).Trim.ToUpper)
                    stringBuilderMessage.Append(adversitypercentage)
                End If
            End If
            If Not paramValues(8) Is Nothing Then
                If paramValues(8).Trim <> NOT_APPLICABLE_STRING Then
                    If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                    stringBuilderMessage.Append(USER_ID_FIELD)
                    stringBuilderMessage.Append(adversitySign)
                    stringBuilderMessage.Append(paramValues(8).Trim.ToUpper)
                End If
            End If
            If Not paramValues(5) Is Nothing Then
                If paramValues(5).Trim <> NOT_APPLICABLE_STRING Then
                    If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                    stringBuilderMessage.Append(OrderBean.f_Field3)
                    stringBuilderMessage.Append(adversitySign)
                    stringBuilderMessage.Append(adversitypercentage)
                    stringBuilderMessage.Append(paramValues(5).Trim)
                    stringBuilderMessage.Append(adversitypercentage)
                End If
            End If
            ' Buy or sell is read from the selector, not from paramValues, so it applies even
            ' though ResendData stores it in no slot.
            If cmpMarketSegmentExchangeSymbol.SelectedBuySell IsNot Nothing AndAlso cmpMarketSegmentExchangeSymbol.SelectedBuySell <> NOT_APPLICABLE_STRING AndAlso cmpMarketSegmentExchangeSymbol.SelectedBuySell <> NOT_APPLICABLE_STRING_UPPER Then
                If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                stringBuilderMessage.Append(OrderBean.f_BuySellIndicator)
                stringBuilderMessage.Append(adversitySign)
                stringBuilderMessage.Append(cmpMarketSegmentExchangeSymbol.SelectedBuySell)
            End If

            ' Here the names refer to the form's checkboxes. Both checked append
            ' OPEN_ORDERMODE_AVO, amount alone appends OPEN_ORDERMODE_NVO, and balance alone
            ' appends OPEN_ORDERMODE_AOO. The clause always ends with adversityend.
            If chckNetNonZeroBalance.Checked OrElse chkNetNonZeroAmount.Checked Then
                If stringBuilderMessage.Length > 0 Then stringBuilderMessage.Append(adversityparameter)
                stringBuilderMessage.Append(OPEN_ORDER_TYPE_FIELD)

                If chckNetNonZeroBalance.Checked AndAlso chkNetNonZeroAmount.Checked Then
                    stringBuilderMessage.Append(OPEN_ORDERMODE_AVO)
                ElseIf chkNetNonZeroAmount.Checked Then
                    stringBuilderMessage.Append(OPEN_ORDERMODE_NVO)
                ElseIf chckNetNonZeroBalance.Checked Then
                    stringBuilderMessage.Append(OPEN_ORDERMODE_AOO)
                End If
                stringBuilderMessage.Append(adversityend)
            End If

            ' With a userID, the user clause is added only after existing text, while the exchange
            ' and token clauses always start with adversityparameter. The marketid argument is
            ' written under the PARAMTOKEN key.
            If userID.Length > 0 Then
                If stringBuilderMessage.Length > 0 Then
                    stringBuilderMessage.Append(adversityparameter + SearchConstants.PARAMUSERID + adversitySign + userID)
                End If
                stringBuilderMessage.Append(adversityparameter + SearchConstants.PARAMEXCHANGE + adversitySign + exchangeid)
                stringBuilderMessage.Append(adversityparameter + SearchConstants.PARAMTOKEN + adversitySign + marketid)
            End If


            GetParameterValues = stringBuilderMessage.ToString

        Catch ex As Exception
            ' Any exception, including userID being Nothing, returns NOT_APPLICABLE_STRING, which
            ' the Activated handler treats as a signal to reset the parameters.
            GetParameterValues = NOT_APPLICABLE_STRING
        End Try

    End Function

    ''' <summary>
    ''' Records the combo box index in CurrentIndex, disables the form and passes RefreshForm as the
    ''' response handler. True only means GetDataFromServer returned without raising; on an
    ''' exception the message is shown and False is returned.
    ''' </summary>
    Private Function SendRequest(ByVal userID As String) As Boolean
        Try
            CurrentIndex = GetCombobox.SelectedIndex
            Dim objResponseHandler As HTTPHelper.ResponseReturnedForOrder = AddressOf RefreshForm
            DisableForm(False)
            GetDataFromServer(REQUEST_SPECIFIC, parameters, paramValues, False, objResponseHandler, True, userID)
            Return True
        Catch exp As Exception
            ShowMessage(Me, exp.Message, strApplicationName, Text, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Requests with no handler and uses the returned text directly, then converts it to the local
    ''' screen layout. If the call raises, the error is logged and NOT_APPLICABLE_STRING is
    ''' converted in place of a response.
    ''' </summary>
    Private Function GetResponse(ByVal userID As String) As String
        Dim Response As String = NOT_APPLICABLE_STRING
        Try
            Response = GetDataFromServer(REQUEST_SPECIFIC, parameters, paramValues, False, Nothing, True, userID)
            Try
                ' The start-of-day records are optional side data: a header whose first two fields
                ' are not the font tags gives, in field 2, how many trailing records to read and,
                ' in field 3, the base field count. Any parse error is swallowed so the main
                ' response is still returned.
                If isServerSDBSPersisted Then
                    Dim record As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(Response)
                    If record.getField(0, 0) <> FONT_BOLD_TAG AndAlso record.getField(0, 1) <> NORMAL_FONT_TAG Then
                        If record.numberOfRecords >= record.getField(0, 2) Then
                            ' The loop reads from numberOfRecords minus the header count up to
                            ' numberOfRecords minus 2. With 10 records, a count of 4 and a base of
                            ' 6, intProperSize is 10 and records 6 to 8 are read. Fields 6 to 9 of
                            ' each are stored as Long values.
                            Dim intProperSize As Short = Convert.ToInt16(record.getField(0, 3)) + 4
                            For intRecordIndex = Convert.ToInt32(record.numberOfRecords - record.getField(0, 2)) To record.numberOfRecords - 2
                                ' Only records with exactly intProperSize fields are stored;
                                ' shorter or longer ones are skipped without error.
                                If intProperSize = record.getRecord(intRecordIndex).Length Then
                                    ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(record.getFieldByName(intRecordIndex, ROW_TYPE_IDENTIFIER, 1), record.getFieldByName(intRecordIndex, ROW_SUBTYPE_IDENTIFIER, 1), record.getFieldByName(intRecordIndex, FIELD_SCRIPT_IDENTIFIER, 1), record.getFieldByName(intRecordIndex, FIELD_NET_FLAG, 1), CLng(record.getField(intRecordIndex, intProperSize - 4)), CLng(record.getField(intRecordIndex, intProperSize - 3)), CLng(record.getField(intRecordIndex, intProperSize - 2)), CLng(record.getField(intRecordIndex, intProperSize - 1)), record.getFieldByName(intRecordIndex, FIELD_KEY_FIELD, 1), record.getFieldByName(intRecordIndex, FIELD5, 1))
                                End If
                            Next
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(ERROR_IN_CONCURRENT_ARRAY & DateTime.Now)
        End Try
        ' CurrentIndex comes from whichever of SendRequest or ResendData ran last, so the
        ' consolidated layout is used when it equals SCREEN_OPTION_KEY or the combo box shows
        ' CONSOLIDATED.
        If CurrentIndex = ScreenConstants.SCREEN_OPTION_KEY OrElse CType(GetCombobox.Text.Trim, String) = ComboValues.CONSOLIDATED Then
            Return frmScreenFields.ConvertResponseAsPerLocalSetting(New RecordHelper(Response), objUserBean.UserId, ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED, True)
        Else
            Return frmScreenFields.ConvertResponseAsPerLocalSetting(New RecordHelper(Response), objUserBean.UserId, ScreenConstants.SCREEN_LIST_NETPOSITION, True)
        End If
    End Function

#End Region

#End Region

End Class
