' Pairs an exchange id with a market id as one value.
Namespace UtilitiesHelper

    Friend Structure MyExMktKey
        Public ExchangeId As Integer
        Public MarketId As Integer
    End Structure


End Namespace
