' Each function returns one fixed text, giving the option calculator its log prefixes, display
' texts, number formats and the pieces it joins into keys and broadcast commands.
Namespace StringResources

    ''' <summary>
    ''' Texts and formats of the option calculator window: log prefixes, the price formats, the
    ''' separators of its token keys and the market depth register/unregister commands it sends on
    ''' the broadcast connection ("OPENMBP|user|key|name|token", "CLOSEMBP|...").
    ''' </summary>
    Public Module OptionAidTexts
        Public Function EmptyText() As String
            Return ""
        End Function
        Public Function LoadErrorText() As String
            Return "Option calculator load: "
        End Function
        Public Function CalculationErrorText() As String
            Return "Option calculator calculation: "
        End Function
        Public Function MessageErrorText() As String
            Return "Option calculator message: "
        End Function
        Public Function SetExchangeMarketErrorText() As String
            Return "Option calculator exchange and market: "
        End Function
        Public Function InvalidContractText() As String
            Return "Invalid Contract"
        End Function
        Public Function NotAvailableText() As String
            Return "N.A."
        End Function
        Public Function DefaultMarketIdText() As String
            Return "0"
        End Function
        Public Function TokenSeparator() As String
            Return "^"
        End Function
        ''' <summary>
        ''' The same "|" that RecordHelper splits the fields of a server reply on.
        ''' </summary>
        Public Function FieldSeparator() As String
            Return "|"
        End Function
        ''' <summary>
        ''' Ends in the field separator, so the user id is appended straight after it: "OPENMBP|",
        ''' the user, "|", the key and so on.
        ''' </summary>
        Public Function RegisterCommand() As String
            Return "OPENMBP|"
        End Function
        Public Function UnregisterCommand() As String
            Return "CLOSEMBP|"
        End Function
        Public Function CallOptionCode() As String
            Return "CE"
        End Function
        ''' <summary>
        ''' A .NET custom format: 3.14159 shows as "3.14" and 2 as "2.00".
        ''' </summary>
        Public Function PriceFormat() As String
            Return "0.00"
        End Function
        ''' <summary>
        ''' Four decimals: 0.4567891 shows as "0.4568".
        ''' </summary>
        Public Function GreekFormat() As String
            Return "0.0000"
        End Function
        Public Function PriceSeparator() As String
            Return ""
        End Function
    End Module

End Namespace
