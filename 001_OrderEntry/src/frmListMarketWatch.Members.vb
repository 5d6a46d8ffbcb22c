''' <summary>
''' Members that the files of frmListMarketWatch use and no file declares.
''' </summary>
Partial Class frmListMarketWatch

    Friend NotInheritable Class BroadCastConstants
        Public Const MW_ID As String = "MW_ID"
        Public Const SPAN_ID As String = "SPAN_ID"
    End Class

    Friend BSEclsCMMaster As Object

    Friend NotInheritable Class ClsFormConstants
        Public Const ScripName_ As String = "ScripName_"
    End Class

    Friend Const cStr_NIFTY11FEB09 As String = "cStr_NIFTY11FEB09"

    Friend NotInheritable Class Delimiter
        Public Const CommaSeparater As String = ","
        Public Const Hat As String = "Hat"
    End Class

    ''' <summary>The main window, whose members are bound when called.</summary>
    Friend ReadOnly Property frmMain As Object
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Friend Shared gblnIsRDBMS As Boolean

    Friend gblnOfflineMode As Boolean

    Friend goHshIndices As New ArrayList

    Friend goHshUserDefinedMW As New ArrayList

    Friend Shared goMarketWatchCol As Object() = New Object(99) {}

    Friend Shared goUserBean As Object

    Friend goUserConfig As Object

    Friend goUtilityEMS As Object

    Friend NotInheritable Class IndicesConstants
        Public Const ACTIVE_BY_VALUE As String = "ACTIVE_BY_VALUE"
        Public Const ACTIVE_BY_VOLUME As String = "ACTIVE_BY_VOLUME"
        Public Const ACTIVE_MY_STOCKS As String = "ACTIVE_MY_STOCKS"
        Public Const DEFAULT_NEWS_REUTERS As String = "DEFAULT_NEWS_REUTERS"
        Public Const INDEX_BASED_ON_INDUSTRIES As String = "INDEX_BASED_ON_INDUSTRIES"
        Public Const INDEX_BASED_ON_MOST_ACTIVE_SERVICE As String = "INDEX_BASED_ON_MOST_ACTIVE_SERVICE"
        Public Const TOP_GAINERS As String = "TOP_GAINERS"
        Public Const TOP_LOSERS As String = "TOP_LOSERS"
    End Class

    Friend NotInheritable Class IndustriesConstants
        Public Const INDEX_BASED_ON_INDUSTRIES_SERVICE As String = "INDEX_BASED_ON_INDUSTRIES_SERVICE"
    End Class

    Friend Const NEWS As String = "NEWS"

    Friend Function OpenForm(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Shared ProjectConstants As Object

    ''' <summary>The scrips of the masters.</summary>
    Private ReadOnly Property ScripDetails As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return Utilities.UtilitiesHelper.UtilityScript.GetInstance
        End Get
    End Property

    Friend Const ScripDisplayName As String = "ScripDisplayName"

    Friend NotInheritable Class ScripsMsgConstants
        Public Const MSG_MW_EXCEEDED As String = "MSG_MW_EXCEEDED"
        Public Const MSG_MW_EXT_CREATION As String = "MSG_MW_EXT_CREATION"
        Public Const MSG_WINDOW_EXCEEDED As String = "MSG_WINDOW_EXCEEDED"
    End Class

    Friend Shared Function SendRequest(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Sub SetToTopLeft(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend NotInheritable Class ShowButtons
        Public Const ImportMarketWatch As String = "ImportMarketWatch"
    End Class

    Friend Sub ShowMessage(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing)
    End Sub

    Friend Sub TabCodeFromWidth(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Shared Function UpdateDefaultMarketWatch() As Object
        Return Nothing
    End Function

End Class
