''' <summary>
''' The multi-leg market watch's messages to the server: the prefixes of the open and close
''' messages of its rows' contracts, their separator, and the fields of the request that deletes
''' a row's tokens.
''' </summary>
Public NotInheritable Class STOCKS_JSON_KEYS
    Public Const KEY_TILDA As String = "~"
    Public Const KEY_MARKET_WATCH_ID As String = "OPENMW" & KEY_TILDA
    Public Const KEY_MARKET_WATCH_CLOSE_ID As String = "CLOSEMW" & KEY_TILDA
    Public Const KEY_TOKEN_ID_TO_DELETE As String = "TokenIdToDelete"
    Public Const KEY_SERVICE_ROW_ID As String = "ServiceRowId"
    Public Const KEY_MODE_ROW_ID As String = "ModeRowId"
End Class

''' <summary>A row's formula variables: a leg's index, then its column's name.</summary>
Public NotInheritable Class ColumnConstants
    Public Const COMPOSITE_KEY_DELIMITER As String = MultiLegMWConstants.cVARIABLE_SYMBOL
End Class

''' <summary>
''' The row variables the percent-change columns are worked out from: the first leg's best buy
''' and best sell prices (broadcast fields 16 and 19) and its theoretical price.
''' </summary>
Public NotInheritable Class StocksMarketWatchConstants
    Public Shared ReadOnly Property BEST_BUY_PRICE() As String
        Get
            Return FirstLegVariable(16)
        End Get
    End Property
    Public Shared ReadOnly Property BEST_SELL_PRICE() As String
        Get
            Return FirstLegVariable(19)
        End Get
    End Property
    Public Const THEO_PRICE As String = "0" & ColumnConstants.COMPOSITE_KEY_DELIMITER & "THEO_PRICE"

    ''' <summary>The first leg's variable of the builder's column at a broadcast position.</summary>
    Private Shared Function FirstLegVariable(ByVal pintPositionInBC As Integer) As String
        For Each lobjColumn As frmFormulaBuilder.Column In frmFormulaBuilder.ListColoumn.listColumn
            If lobjColumn.PositionInBC = pintPositionInBC Then Return "0" & ColumnConstants.COMPOSITE_KEY_DELIMITER & lobjColumn.Name
        Next
        Return String.Empty
    End Function
End Class

Namespace Classes
    ''' <summary>The theme the market watch's colours follow.</summary>
    Public NotInheritable Class Utility
        ''' <summary>Reads the user's theme setting again.</summary>
        Public Shared Sub AdjustMyThemes()
            g_objUtilities.g_objUtilities()
        End Sub

        ''' <summary>The theme's name in upper case, as the theme setting compares it.</summary>
        Public Shared ReadOnly Property ThemeName() As String
            Get
                Return If(g_strTheme, String.Empty).Trim.ToUpper
            End Get
        End Property
    End Class
End Namespace
