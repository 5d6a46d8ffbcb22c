''' <summary>
''' The rest of ScreensConstants: the plain texts that LocalDbUtility builds values and queries
''' from, and the log texts of the screens' security settings.
''' </summary>
Partial Public Class ScreensConstants

    <Serializable()> _
    Public Class GeneralConstants
        Public Const EMPTY As String = ""
        Public Const SPACE As String = " "
        Public Const COMMA As String = ","
        Public Const DOT As String = "."
        Public Const ZERO As String = "0"
        Public Const ONE As String = "1"
        Public Const FIRST_PARA_BRACE As String = " ("
        Public Const DELEMETER_FOR_MIGRATION As String = ","
        Public Const SHORT_DB_TIME_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
        Public Const TRUE_VALUE As String = "TRUE"
        Public Const FALSE_VALUE As String = "FALSE"
    End Class

    Public Class Screens
        Public Class Security
            Public Const ERROR_SET_NORMAL_ACL_FAILURE As String = "LocalDbUtility.SetNormalAcl: "
        End Class
    End Class

End Class
