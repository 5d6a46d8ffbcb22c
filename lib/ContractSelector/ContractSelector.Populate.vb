Imports System.Threading

Namespace ContractSelector

    ''' <summary>
    ''' Choosing a whole contract at once, as the order screens do when a market watch row opens
    ''' them: instrument, symbol, expiry date, strike and option type in the order the lists narrow.
    ''' </summary>
    Partial Public Class ContractSelector

        ''' <summary>The worker an order screen starts to run PopulateSymbol_ThreadSafe.</summary>
        Public Thread_PopulateSymbol As Thread

        ''' <summary>
        ''' Chooses the given contract; pblnFromWatchList tells that a market watch row gave it.
        ''' </summary>
        Public Sub PopulateSymbol(ByVal pstrInstrumentName As String, ByVal pstrSymbol As String, ByVal pstrExpiryDate As String, _
                                  ByVal pstrOptionType As String, ByVal pstrStrikePrice As String, Optional ByVal pblnFromWatchList As Boolean = False)
            InstrumentName = pstrInstrumentName
            Symbol = pstrSymbol
            ExpiryDate = pstrExpiryDate
            DisplayStrikePrice = pstrStrikePrice
            OptionType = pstrOptionType
        End Sub

        ''' <summary>
        ''' PopulateSymbol from a worker thread: the parts come in a structScripDetails and are
        ''' chosen on the control's own thread.
        ''' </summary>
        Public Sub PopulateSymbol_ThreadSafe(ByVal pobjDetails As Object)
            Dim lobjDetails As structScripDetails = CType(pobjDetails, structScripDetails)
            Dim lobjChoose As New System.Windows.Forms.MethodInvoker(Sub() PopulateSymbol(lobjDetails.Thread_Instr, lobjDetails.Thread_Symbol, lobjDetails.Thread_ExpiryDate, lobjDetails.Thread_OptionType, lobjDetails.Thread_StrikePrice))
            If InvokeRequired Then
                Invoke(lobjChoose)
            Else
                lobjChoose()
            End If
        End Sub

    End Class

End Namespace
