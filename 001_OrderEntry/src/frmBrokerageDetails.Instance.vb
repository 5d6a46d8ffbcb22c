''' <summary>
''' The one brokerage window that the order entry reuses (it hides rather than closes).
''' </summary>
Partial Class frmBrokerageDetails

    Friend Shared instance As frmBrokerageDetails

End Class
