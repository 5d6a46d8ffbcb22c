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

    ''' <summary>
    ''' The session as the window reads it: the login details, the masters' equity symbols and
    ''' scrips, the program's list of open windows and its request routine.
    ''' </summary>
    Friend NotInheritable Class BOWeb
        Friend Shared ReadOnly Property GetLoginDetailsWithTypeFamilyCode As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property

        ''' <summary>The symbols of the ZALVITRO equity market in the masters.</summary>
        Friend Shared ReadOnly Property ScripChoices As String()
            Get
                Return gobjUtilityScript.GetScriptSymbols(CInt(General.EX_ZALVITRO_VALUE), CInt(General.MKT_EQUITY_VALUE))
            End Get
        End Property

        Friend Shared ReadOnly Property Forms_Names As List(Of GUI.cmpForm)
            Get
                Return Settings.lstOpenForms
            End Get
        End Property

        ''' <summary>The masters' scrips.</summary>
        Friend NotInheritable Class MemBoard
            ''' <summary>
            ''' The scrip of a symbol in an exchange's market; the market holds one segment's scrips,
            ''' so the segment narrows nothing.
            ''' </summary>
            Friend Shared Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrSegment As String) As Utilities.IScript
                Return gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, "", "", "", "", "")
            End Function
        End Class

        Friend Shared Function Send(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function
    End Class

    ''' <summary>The customer type texts of the delivery list (not in the tree: placeholders of their names).</summary>
    Friend NotInheritable Class DropDownCombo
        Public Const OATS_Cust_Type_Institutional As String = "OATS_Cust_Type_Institutional"
        Public Const OATS_Cust_Type_Retail_Text As String = "OATS_Cust_Type_Retail_Text"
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
        Public Const N As String = Constants.General.C_NO
        Public Const Y As String = Constants.General.C_YES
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
