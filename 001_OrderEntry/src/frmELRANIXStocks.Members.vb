''' <summary>
''' Members that the files of frmELRANIXStocks use and no file declares.
''' </summary>
Partial Class frmELRANIXStocks

    Friend Const APP_URL_PROTOCOLE As String = "APP_URL_PROTOCOLE"

    Friend Const APP_URL_PROTOCOLE_TEST As String = "APP_URL_PROTOCOLE_TEST"

    Friend gblnDeployAtClient As Boolean

    Friend NotInheritable Class GlobalMembers
        Public Shared reportServerName As Object
        Public Shared strExceptionInReport As Object
        Public Shared strRemoveKeySkipWord As Object
    End Class

    ''' <summary>The session's login, whose key ends the page's address.</summary>
    Friend ReadOnly Property gWebLogin As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Friend Const WEB_SERVER_URL_PATH As String = "WEB_SERVER_URL_PATH"

End Class
