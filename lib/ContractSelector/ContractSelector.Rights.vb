Imports System.Linq

Namespace ContractSelector

    ''' <summary>What the rights screens of 035 ask of the selector: symbols of one segment and clearing parts.</summary>
    Partial Public Class ContractSelector

        ''' <summary>Set by the trading rights screens while they load the selector's lists.</summary>
        Public Property CallFromTradingRightsControl As Boolean

        ''' <summary>
        ''' Lists the symbols of the instruments whose names begin with a segment's code (FUT,
        ''' OPT...); "0", "ALL" or an empty code lists those of every instrument.
        ''' </summary>
        Public Sub PopulateSymbolSegwise(ByVal pstrSegment As String)
            Dim lblnAll As Boolean = String.IsNullOrEmpty(pstrSegment) OrElse pstrSegment = "0" OrElse pstrSegment.ToUpper() = "ALL"
            Dim lobjSymbols As New List(Of String)
            For Each lstrInstrument As String In mobjUtilityScip.FetchInstrumentNames(mintExchangeId, mintMarketId)
                If lblnAll OrElse lstrInstrument.StartsWith(pstrSegment, StringComparison.OrdinalIgnoreCase) Then
                    lobjSymbols.AddRange(mobjUtilityScip.GetScriptSymbols(mintExchangeId, mintMarketId, lstrInstrument))
                End If
            Next
            Fill(cboSymbol, lobjSymbols.Distinct().ToArray(), False)
        End Sub

        Public Sub clear_symbol()
            cboSymbol.SelectedIndex = -1
            cboSymbol.Text = ""
        End Sub

        Public Sub clear_opt_strikeprice()
            cboStrikePrice.SelectedIndex = -1
            cboStrikePrice.Text = ""
            cboOptionType.SelectedIndex = -1
            cboOptionType.Text = ""
        End Sub

    End Class

End Namespace
