#Region "Imports Directives..."


#Region "Imports"
#End Region


#End Region

Namespace OrderEntry
Public Interface IBuySellControl

#Region "Event"

    ''' <summary>
    ''' Back Office Id has been changed
    ''' </summary>
    Event BackOfficeIdChanged(ByRef pobjBuySellControl As BuySellControlBase, pstrBackOfficeId As String)

    ''' <summary>
    ''' Quantity has been changed
    ''' </summary>
    Event QuantityChanged(ByRef pobjBuySellControl As BuySellControlBase, pstrQuantity As String)

#End Region

#Region "Enum"
    ''' <summary>
    ''' Control Type to represent Equity or Futures
    ''' </summary>
    ''' <remarks></remarks>
    Enum ControlType
        ''' <summary>
        ''' Values start at 1, so an unset ControlType field holds 0, which is neither member.
        ''' </summary>
        CashControl = 1
        FuturesControl = 2
    End Enum

#End Region

#Region "Function"

    ''' <summary>
    ''' Back Office Id changed in the form has to be received and changed in the control
    ''' </summary>
    Sub ReceiveBackOfficeIdChange(pstrBackOfficeId As String)

    ''' <summary>
    ''' Quantity changed in the form has to be received and changed in the control
    ''' </summary>
    Sub ReceiveQuantityChange(pstrQuantity As String)

#End Region

End Interface
End Namespace
