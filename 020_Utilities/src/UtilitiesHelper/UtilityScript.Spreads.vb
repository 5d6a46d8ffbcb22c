Imports System.Data
Imports Finisar.SQLite
Imports Infrastructure

Namespace UtilitiesHelper

    ''' <summary>
    ''' The spread contracts: the spread markets 200 (derivative spreads) and 400 (currency
    ''' spreads) are looked up in their own contract tables, and the spread contracts of the
    ''' derivative and currency markets (trading unit "S") map their token to their spread id.
    ''' </summary>
    Partial Public Class UtilityScript

        ''' <summary>By "exchange^market", a Dictionary of each spread contract's token to its spread id.</summary>
        Public gobjSpreadScripIDTokenMap As Hashtable

        ''' <summary>Fills gobjSpreadScripIDTokenMap from the derivative and currency contract tables.</summary>
        Public Sub InitializeSpreadTokenCollection()
            Dim lobjMap As New Hashtable
            For Each lstrKey As String In mobjClassNames.Keys
                Dim lintExchangeId As Integer = CInt(lstrKey.Split("|"c)(0))
                Dim lintMarketId As Integer = CInt(lstrKey.Split("|"c)(1))
                If lintMarketId <> Constants.General.MKT_DERIVATIVE_VALUE AndAlso lintMarketId <> Constants.General.MKT_CURRENCY_VALUE Then Continue For
                Dim lobjFields As MyContractFieldName = Fields(lintExchangeId, lintMarketId)
                If lobjFields Is Nothing OrElse Column(lobjFields.Token) Is Nothing OrElse Column(lobjFields.Id) Is Nothing OrElse Column(lobjFields.TradingUnit) Is Nothing Then Continue For
                Dim lobjTokens As New Dictionary(Of Long, Long)
                Try
                    For Each lobjRow As DataRow In Query("SELECT " & Column(lobjFields.Token) & ", " & Column(lobjFields.Id), lobjFields, Nothing, lobjFields.TradingUnit, "S").Rows
                        If IsDBNull(lobjRow(0)) OrElse IsDBNull(lobjRow(1)) Then Continue For
                        lobjTokens(CLng(lobjRow(0))) = CLng(lobjRow(1))
                    Next
                Catch ex As Exception
                    Logger.WriteLog("UtilityScript.InitializeSpreadTokenCollection: " & ex.Message)
                End Try
                If lobjTokens.Count > 0 Then lobjMap(lintExchangeId & "^" & lintMarketId) = lobjTokens
            Next
            gobjSpreadScripIDTokenMap = lobjMap
        End Sub

        ''' <summary>The contract of a spread market (200, 400) with the given scrip id (its symbol).</summary>
        Public Function GetScriptSpreads(ByVal pintExchangeId As Integer, ByVal pintSpreadMarketId As Integer, ByVal pstrScripId As String, _
                                         Optional ByVal pstrExchange As String = "") As IScript
            Return GetScript(pintExchangeId, pintSpreadMarketId, pstrScripId, "", "", "", "")
        End Function

        ''' <summary>The contract of a spread market (200, 400) with the given token.</summary>
        Public Function GetScriptByTokenSpreads(ByVal pintExchangeId As Integer, ByVal plngToken As Long, ByVal pintSpreadMarketId As Integer, _
                                                Optional ByVal pstrScripCode As String = "") As IScript
            Return GetScript(pintExchangeId, plngToken, pintSpreadMarketId)
        End Function

    End Class

End Namespace
