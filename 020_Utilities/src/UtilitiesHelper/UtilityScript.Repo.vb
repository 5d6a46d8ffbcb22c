' Finds one repo contract by matching six selection values in the exchange and market's contract
' table, and turns the first matching row into a script. A second method reduces that lookup to a
' yes or no. Errors are logged rather than thrown.
Imports Infrastructure

Namespace UtilitiesHelper
    ''' <summary>
    ''' The repo script of a repo contract selection (security type, symbol, settlement type, repo
    ''' type, tenure and maturity), as the main program's repo order entry looks it up.
    ''' </summary>
    Partial Public Class UtilityScript

        Public Function GetRepoScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, _
                                      ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String, _
                                      ByVal pstrRepoTenure As String, ByVal pstrMaturityDate As String) As IScript
            ' Without a field mapping for this exchange and market there is no table to query, so
            ' the result is Nothing.
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return Nothing
            Try
                ' Column and value pairs: symbol and maturity go to the mapping's own columns,
                ' while the other four go to the fixed REPO_ column names. Each value passes
                ' through NullIfEmpty first.
                Dim lobjTable As DataTable = Query("SELECT *", lobjFields, Nothing, _
                    REPO_SECURITY_TYPE, NullIfEmpty(pstrSecurityType), lobjFields.Symbol, NullIfEmpty(pstrSymbol), _
                    REPO_SETTLEMENT_TYPE, NullIfEmpty(pstrSettlementType), REPO_TRANSFERABLE, NullIfEmpty(pstrRepoType), _
                    REPO_TENURE, NullIfEmpty(pstrRepoTenure), lobjFields.ExpiryDate, NullIfEmpty(pstrMaturityDate))
                ' No match gives Nothing. When several rows match, only the first becomes the
                ' script.
                If lobjTable.Rows.Count = 0 Then Return Nothing
                Return MakeScript(lobjTable.Rows(0), lobjFields, pintExchangeId, pintMarketId)
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.GetRepoScript: " & ex.Message)
                Return Nothing
            End Try
        End Function

        ''' <summary>True when a repo script with these parts exists.</summary>
        Public Function ValidateRepoScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, _
                                           ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String, _
                                           ByVal pstrRepoTenure As String, ByVal pstrMaturityDate As String) As Boolean
            ' A query error also yields False here, because it reaches this method as Nothing.
            Return GetRepoScript(pintExchangeId, pintMarketId, pstrSecurityType, pstrSymbol, pstrSettlementType, pstrRepoType, pstrRepoTenure, pstrMaturityDate) IsNot Nothing
        End Function

    End Class
End Namespace
