''' <summary>
''' Members that the files of frmScripAdd use and no file declares.
''' </summary>
Partial Class frmScripAdd

    Friend g_blnEnableNewHiddenCol As Boolean

    Friend g_blnPriceCol As Boolean

    Friend g_blnPriceForMkt As Boolean

    ''' <summary>The main window, whose market by price (F6) and order entry (F1, F2) the bar's keys open.</summary>
    Friend ReadOnly Property g_mfrmMarketWatchOrderEntry As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    ''' <summary>The program's title, which the bar's messages carry.</summary>
    Friend ReadOnly Property g_MsgTitle As String
        Get
            Return gstrMyTitle
        End Get
    End Property

    ''' <summary>The legs of the bar's row, as ShowScripAddControl last laid it out.</summary>
    Friend ReadOnly Property g_NumberOfLegs As Short
        Get
            Return intNoOfLegs
        End Get
    End Property

    Friend g_objMarketInfoCol As Object

    ''' <summary>The session's business logic (exchanges, markets, the masters' scrips) the bar's rows check a scrip with.</summary>
    Friend ReadOnly Property g_objTradingScripBL As Utilities.BusinessLogic
        Get
            Return gobjBusinessLogic
        End Get
    End Property

End Class
