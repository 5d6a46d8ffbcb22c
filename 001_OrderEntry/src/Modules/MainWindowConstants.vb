Namespace Constants
    ''' <summary>
    ''' Names of the Constants namespace that the main window's routines read and no part holds: the
    ''' theme file, log lines, the database file extension, the book keys and the order flags.
    ''' </summary>
    Public Module MainWindowConstants
        Public Const DBExtention As String = ".db"
        ''' <summary>The key of the OFS order book among the open books.</summary>
        Public Const OFSOrders As String = "OFSOrders"
        ''' <summary>The product key part of the predefined NSE cash trades.</summary>
        Public Const PredefinedTradingNBSECash As String = "PredefinedTradingNBSECash"
    End Module

    Public NotInheritable Class FilenameConstants
        Public Const THEME As String = "Theme.txt"
    End Class

    Public NotInheritable Class Logs
        Public Const ERROR_WHILE_WRITRING_DATA_INTO_THEME As String = "Error while writing the theme: "
    End Class

    Public NotInheritable Class Signout
        Public Const ERROR_IN_CLOSING_ALL_OPENED_FORMS As String = "Error in closing the open windows: "
    End Class

    Public NotInheritable Class TransactionDurationExtension
        Public Const PREARANGED As String = "PREARANGED"
    End Class

    Public NotInheritable Class TransactionFlagExtension
        Public Const IOC As String = General.RETEN_IOC
    End Class

    Public NotInheritable Class MarketWatchType
        Public Const NormalWatchType As Integer = 1
    End Class
End Namespace
