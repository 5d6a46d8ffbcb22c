''' <summary>
''' Where an order being entered stands: still to be checked, checked and waiting for the user's
''' confirmation, or sent to the server.
''' </summary>
Public Enum OrderEntryState
    ValidationRequired = 1
    SendForConfirmation = 2
    OrderSent = 3
End Enum
