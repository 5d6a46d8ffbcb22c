''' <summary>
''' Members that the files of frmDownloadOrders use and no file declares.
''' </summary>
Partial Public Class frmDownloadOrders

    ''' <summary>The exchange the window opens on: the user's default exchange, as the program's other exchange lists start.</summary>
    Friend Shared ReadOnly Property LastTradedExchangeId As String
        Get
            Return gstrDefaultExchange
        End Get
    End Property

    ''' <summary>The login details of the session, whose accounts the back-office box offers.</summary>
    Friend Shared ReadOnly Property UtilityClientProfile As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>
    ''' The window's texts: its folder, messages, the download's servlet (String_4), the reply's
    ''' markers (String_8, String_12) and the save dialog's filter (String_15). They are not in the
    ''' tree: each is a placeholder made from its own name.
    ''' </summary>
    Friend Const String_1 As String = "String_1"
    Friend Const String_2 As String = "String_2"
    Friend Const String_3 As String = "String_3"
    Friend Const String_4 As String = "String_4"
    Friend Const String_5 As String = "String_5"
    Friend Const String_8 As String = "String_8"
    Friend Const String_12 As String = "String_12"
    Friend Const String_15 As String = "String_15"
    Friend Const String_16 As String = "String_16"
    Friend Const String_18 As String = "String_18"
    Friend Const String_19 As String = "String_19"
    Friend Const String_20 As String = "String_20"

    ''' <summary>The exchange and market tables of the session, which the screen reads as UtilityEMS (the program's one instance).</summary>
    Private ReadOnly Property UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

End Class
