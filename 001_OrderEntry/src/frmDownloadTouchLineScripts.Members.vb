''' <summary>
''' Members that the files of frmDownloadTouchLineScripts use and no file declares.
''' </summary>
Partial Class frmDownloadTouchLineScripts

    Friend Const ApplicationName As String = "ApplicationName"

    ''' <summary>The session's objects that the screen reads: the user's market watches, as the login keeps them.</summary>
    Friend ReadOnly BOLTPlusAutoTraderObjectCollection As New SessionObjects

    Friend NotInheritable Class SessionObjects
        ''' <summary>The market watches of the login, as the watch list reads them (made empty when the user has none).</summary>
        Public ReadOnly Property colMarketWatch As ZALRORO.LocalMarketWatch.MarketWatchCollection
            Get
                Return New frmListMarketWatch.MarketWatchConfiguration().MarketWatch
            End Get
        End Property
    End Class

    Friend Const CErrorGetTouchLine As String = "CErrorGetTouchLine"

    Friend Const CTouchLineCompleted As String = "CTouchLineCompleted"

    Friend Const ECMBMARKETWATCH As String = "ECMBMARKETWATCH"

    Friend Const EDOWNLOADTOUCHLINE As String = "EDOWNLOADTOUCHLINE"

    Friend Const EDOWNLOADTOUCHLINEBUTTON As String = "EDOWNLOADTOUCHLINEBUTTON"

    Friend Const EFont As String = "EFont"

    Friend Const EFrmDownloadTouchLineScripts As String = "EFrmDownloadTouchLineScripts"

    Friend Const ETOUCHLINEFILE As String = "ETOUCHLINEFILE"

    Friend Const mEmpty As String = Constants.General.EMPTY_STRING

    ''' <summary>The program's request routine (GetDataFromServer), under the name the screen calls it by.</summary>
    Friend Function SendStatusRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean,
                                      ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Friend Const TOUCHLINEFILENAME As String = "TOUCHLINEFILENAME"

    Friend Const URLTOUCHLINE As String = "URLTOUCHLINE"

    ''' <summary>
    ''' The marker after which the touchline download's reply holds the scrips. Its text is not in
    ''' the tree: a placeholder made from its name.
    ''' </summary>
    Friend Const EOF As String = "EOF"

End Class
