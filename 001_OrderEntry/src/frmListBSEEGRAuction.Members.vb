''' <summary>
''' Members that the files of frmListBSEEGRAuction use and no file declares.
''' </summary>
Partial Class frmListBSEEGRAuction

    ''' <summary>
    ''' The screen id the designer gives the list before the load sets the exchange's own; a
    ''' placeholder made from its name.
    ''' </summary>
    Friend NotInheritable Class AllScreens
        Friend NotInheritable Class AllScreenIdConstants
            Public Const SCREEN_LIST_AUCTIONS As String = "SCREEN_LIST_AUCTIONS"
        End Class
    End Class

    Friend BOLT As Object

    Friend NotInheritable Class TextConstants
        Public Const TEXT_BTN_AUCTION_MBP As String = "TEXT_BTN_AUCTION_MBP"
        Public Const TEXT_BTN_CANCEL As String = "TEXT_BTN_CANCEL"
        Public Const TEXT_BTN_FIND As String = "TEXT_BTN_FIND"
        Public Const TEXT_BTN_MODIFY As String = "TEXT_BTN_MODIFY"
        Public Const TEXT_COLUMN_SPACE As String = " "
        Public Const TEXT_EMPTY_STRING As String = "TEXT_EMPTY_STRING"
        Public Const TEXT_EQUITY As String = "TEXT_EQUITY"
        Public Const TEXT_LABEL_ISIN As String = "TEXT_LABEL_ISIN"
        Public Const TEXT_LABEL_MARKET_WATCH_SERIES As String = "TEXT_LABEL_MARKET_WATCH_SERIES"
        Public Const TEXT_LABEL_SERIES As String = "TEXT_LABEL_SERIES"
        Public Const TEXT_LABEL_SYMBOL_COLUMN As String = "TEXT_LABEL_SYMBOL_COLUMN"
        Public Const TEXT_LIST_AUCTION As String = "TEXT_LIST_AUCTION"
        Public Shared __TEXT_ERROR_IN_BUSINESSRESPONSE As Object
        Public Shared __TEXT_ERROR_IN_POPULATELSTVWLISTAUCTIONS As Object
    End Class

    Friend NotInheritable Class UserMessagesConstants
        Public Const USER_MSG_SELECT_AUCTION As String = "USER_MSG_SELECT_AUCTION"
        Public Const USER_MSG_SELECT_SINGLE_AUCTION As String = "USER_MSG_SELECT_SINGLE_AUCTION"
    End Class

End Class
