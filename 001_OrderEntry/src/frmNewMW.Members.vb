''' <summary>
''' Members that the files of frmNewMW use and no file declares.
''' </summary>
Partial Class frmNewMW

    ''' <summary>Hands a scrip's row (a broadcast record) to the window's grid.</summary>
    Friend Sub AddRowToMW(ByVal pstrMessage As String)
        mainWindow.AddRowToMW(pstrMessage)
    End Sub

    Friend Function checkForMaxScrips() As Boolean
        Return Nothing
    End Function

    Friend Function ConvertKeyFormat(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Sub DataGrid_MouseDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Sub DataGrid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend DataGridHelper As Object

    Friend NotInheritable Class DataTypes
        Public Const ArrayList As String = "ArrayList"
        Public Const DateTime As String = "DateTime"
        Public Const [Decimal] As String = "Decimal"
        Public Const [Integer] As String = "Integer"
    End Class

    ''' <summary>The row state a new token is stored with: the local market watch tables' inserted
    ''' state (1), as the other market watches store theirs.</summary>
    Friend Enum DBRowState
        Add = 1
    End Enum

    Friend Sub DeleteScrip()
    End Sub

    Friend Sub FillMarketWatch(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Function getCurrentKeys() As Object
        Return Nothing
    End Function

    Friend Function GetSelectedKeys() As Object
        Return Nothing
    End Function

    Friend IsTemporaryMarketWatch As Boolean

    Friend Const MarketWatchId As String = "MarketWatchId"

    Friend NotInheritable Class MarketWatchVM
        Public Shared hasMarketWatchChanged As Object
    End Class

    Friend Sub ObjectIniaitlized()
    End Sub

    Friend Sub OpenAutoOrderExcel()
    End Sub

    Friend Sub OpenChartWindow(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub OpenMWInExcelAPI(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SaveScreenSettings(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub SaveSymbolSettings(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>
    ''' Opens the contract search of an exchange and market for the watch, as the multi-leg watch
    ''' does (the main module's ShowScripSearchForm); the chosen scrips come back to the watch.
    ''' </summary>
    Friend Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        ShowScripSearchForm(pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, Me.ParentForm, "ScripSearch", "", "", "", "", "", False, True)
    End Sub

    Friend Sub SendOpenBroadcastMsg()
    End Sub

    Friend Sub SetMessage(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetTextForToolStripMenuItems(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub Shiftwindows(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend SHOW_HEADER As Object

End Class
