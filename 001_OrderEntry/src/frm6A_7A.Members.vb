''' <summary>
''' Members that the files of frm6A_7A use and no file declares.
''' </summary>
Partial Class frm6A_7A

    ''' <summary>
    ''' The texts of the window's request and reply. They are not in the tree: each is a
    ''' placeholder made from its own name.
    ''' </summary>
    Friend NotInheritable Class ActualTrade
        Friend NotInheritable Class TradeConstants
            Friend NotInheritable Class Order
                Public Const REQ_6A_7A_ENTRY As String = "REQ_6A_7A_ENTRY"
            End Class
        End Class
    End Class

    Friend BOWeb As Object

    Friend NotInheritable Class DropDownCombo
        Public Shared OATS_Cust_Type_Institutional As Object
        Public Shared OATS_Cust_Type_Retail_Text As Object
    End Class

    Friend NotInheritable Class DropDownContract
        Public Const AllOrNone As String = "AllOrNone"
    End Class

    Friend NotInheritable Class GeneralInformation
        Public Const ACCOUNT_NO As String = "ACCOUNT_NO"
        Public Const ACTION_CODE As String = "ACTION_CODE"
        Public Const BRANCH_CODE As String = "BRANCH_CODE"
        Public Const BROKER_ID As String = "BROKER_ID"
        Public Const CONTRACT_NO As String = "CONTRACT_NO"
        Public Const CUSTODIAN_TRADER_ID As String = "CUSTODIAN_TRADER_ID"
        Public Const CUST_CODE As String = "CUST_CODE"
        Public Const NOT_AVAILABLE_FOR_TRADING As String = "NOT_AVAILABLE_FOR_TRADING"
        Public Const NSE_SEGMENT_TAG As String = "NSE_SEGMENT_TAG"
        Public Const OATS_CUST_TYPE As String = "OATS_CUST_TYPE"
        Public Const OATS_ORIG_ORD As String = "OATS_ORIG_ORD"
        Public Const ORDER_NO As String = "ORDER_NO"
        Public Const ORDER_SERIAL_NO As String = "ORDER_SERIAL_NO"
        Public Const SHARE_HOLDER_CODE As String = "SHARE_HOLDER_CODE"
        Public Const SYMBOL As String = "SYMBOL"
        Public Const TOKEN As String = "TOKEN"
        Public Const TRADER_ID As String = "TRADER_ID"
    End Class

    Friend NotInheritable Class RadioOptions
        Public Shared N As Object
        Public Shared Y As Object
    End Class

    Friend Const Segment As String = "Segment"

    Friend NotInheritable Class TradeConstants
        Friend NotInheritable Class Order
            Public Const CLOSE_OUT As String = "CLOSE_OUT"
        End Class
    End Class

    Friend NotInheritable Class TransactionType
        Public Const Market_Buy As String = "Market_Buy"
        Public Const Market_Sell As String = "Market_Sell"
    End Class

End Class
