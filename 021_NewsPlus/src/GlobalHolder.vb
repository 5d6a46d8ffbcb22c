Public Enum BrushNo
    ReadB = 1
    NewB = 2
    OldB = 3
End Enum

Public Enum SearchEngineEnum
    ''' <summary>
    ''' ALL is 0, so an unset SearchEngineEnum means ALL.
    ''' </summary>
    ALL = 0
    Google = 1
    Bing = 2
    Yahoo = 3
End Enum

''' <summary>
''' Values shared by the reader's windows: the message box title, the proxy credentials that the
''' Settings window saves and the feed reader sends, and the size of one news item in a panel.
''' </summary>
Public Module GlobalHolder
    Public Const AppTitle As String = "NewsPlus"
    Public ProxyUserName As String = ""
    Public Proxypassword As String = ""
    Public ProxyDomain As String = ""
    Public Const mdblNewsitemWidth As Double = 200
    Public Const mdblNewsitemHeight As Double = 48
End Module
