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

    ''' <summary>The totals a summary screen's column can show (its field's sort order).</summary>
    Public Class DefaultFunctions
        Public Const SUM As String = "SUM"
        Public Const AVERAGE As String = "AVERAGE"
        Public Const COUNT As String = "COUNT"
        Public Const MAX As String = "MAX"
        Public Const MIN As String = "MIN"
    End Class

    Public Class ScreenBean
        Public Const SORT_ORDER As String = "SortOrder"
    End Class

    Public Class ScreenFieldBean
        Public Const SORT_ORDER As String = "SortOrder"
        Public Shared f_Field3 As String = Global.Constants.ScreenBean.f_Field3
    End Class

    ''' <summary>Row states of the user's screen fields.</summary>
    Public Class UserScreenFieldBean
        Public Const FLAG_INSERT As String = "I"
        Public Shared FLAG_DELETE As String = Global.Constants.ScreenBean.FLAG_DELETE
    End Class

    Public Class General
        Public Const TABLE_USER_SCREEN_FIELDS As String = Global.Constants.General.TABLE_USER_SCREEN_FIELDS
    End Class

    Public Class Screens
        Public Class Security
            Public Const ERROR_SET_NORMAL_ACL_FAILURE As String = "LocalDbUtility.SetNormalAcl: "
        End Class
    End Class

End Class
