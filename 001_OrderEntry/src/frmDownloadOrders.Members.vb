''' <summary>
''' Members that the files of frmDownloadOrders use and no file declares.
''' </summary>
Partial Public Class frmDownloadOrders

    Friend Shared LastTradedExchangeId As Object

    Friend Shared String_1 As Object

    Friend Shared String_12 As Object

    Friend Shared String_15 As Object

    Friend Shared String_16 As Object

    Friend Shared String_18 As Object

    Friend Shared String_19 As Object

    Friend Shared String_2 As Object

    Friend Shared String_20 As Object

    Friend Shared String_3 As Object

    Friend Shared String_4 As Object

    Friend Shared String_5 As Object

    Friend Shared String_8 As Object

    Friend Shared UtilityClientProfile As Object

    ''' <summary>The exchange and market tables of the session, which the screen reads as UtilityEMS (the program's one instance).</summary>
    Private ReadOnly Property UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

End Class
