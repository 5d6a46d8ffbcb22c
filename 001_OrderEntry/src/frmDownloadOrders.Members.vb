''' <summary>
''' Members that the files of frmDownloadOrders use and no file declares.
''' </summary>
Partial Public Class frmDownloadOrders

    Friend LastTradedExchangeId As Object

    Friend String_1 As Object

    Friend String_12 As Object

    Friend String_15 As Object

    Friend String_16 As Object

    Friend String_18 As Object

    Friend String_19 As Object

    Friend String_2 As Object

    Friend String_20 As Object

    Friend String_3 As Object

    Friend String_4 As Object

    Friend String_5 As Object

    Friend String_8 As Object

    Friend UtilityClientProfile As Object

End Class
