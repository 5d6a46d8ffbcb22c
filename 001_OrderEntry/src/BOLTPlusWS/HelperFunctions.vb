Namespace BOLTPlusWS

    ''' <summary>
    ''' The names and captions the floating order window and its order rows use.
    ''' </summary>
    Public Module HelperFunctions
        ''' <summary>The empty name: no window is remembered as the one to return to.</summary>
        Public Const Nothing_Renamed As String = ""
        Public Const FontName As String = "Verdana"
        Public Const Exception As String = "Exception: "
        Public Const FloatingOrder As String = "Order Entry"
        Public Const BPFloatingOrder As String = "Best Price Order Entry"
        Public Const frmFloatingOrder As String = "frmFloatingOrder"
        ''' <summary>The tag of each order row of the order window.</summary>
        Public Const strBuySellControl As String = "BuySellControl"
        ''' <summary>The names of the windows the order window gives the focus back to.</summary>
        Public Const MultiLegMW As String = "MultiLegMW"
        Public Const OptionChainWindow As String = "OptionChainWindow"
        Public Const SnapQuoteWindow As String = "SnapQuoteWindow"
    End Module

End Namespace
