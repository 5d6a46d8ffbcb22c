' Numbers the seven position figures consecutively from zero; Count follows them.
#Region "Option Explicit And Option Strict"
Option Explicit On
Option Strict On
Imports MultiLegMW
#End Region

Namespace Global.좁

    Friend Enum PositionField
        Holdings = 0 '보유량
        TotalBuy = 1 '총매수
        TotalSell = 2 '총매도
        AverageBuyPrice = 3 '평균매수가
        AverageSellPrice = 4 '평균매도가
        TotalBuyAmount = 5 '총매수금
        TotalSellAmount = 6 '총매도금
        ''' <summary>
        ''' Not a figure itself; equals the number of figures above while it stays last.
        ''' </summary>
        Count = 7
    End Enum
End Namespace
