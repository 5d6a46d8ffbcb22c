''' <summary>
''' Members that the files of frmModifyAuction use and no file declares.
''' </summary>
Partial Class frmModifyAuction

    Friend AllowOrderbookingForProAndClient As Boolean

    ''' <summary>The program's font size routine, under the name this window calls it by.</summary>
    Friend Sub ApplyFontSizeMyForm(ByVal pobjControl As Control, ByVal pdecFontSize As Decimal)
        큕.Globals.ApplyFontSize(pobjControl, pdecFontSize)
    End Sub

    ''' <summary>The program's button colour (its theme's, read at start), a component each.</summary>
    Friend ReadOnly Property ButtonBackColorRed As Integer
        Get
            Return gintMajorGrade1R
        End Get
    End Property
    Friend ReadOnly Property ButtonBackColorGreen As Integer
        Get
            Return gintMajorGrade1G
        End Get
    End Property
    Friend ReadOnly Property ButtonBackColorBlue As Integer
        Get
            Return gintMajorGrade1B
        End Get
    End Property

    Friend Const CLIENT_ORDER As String = "CLIENT_ORDER"

    ''' <summary>The exchange tables.</summary>
    Friend ReadOnly Property ExchangeBean As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    Friend Const INSERT_SUCCESS As String = "INSERT_SUCCESS"

    Friend Const INVALID_PRICE As String = "INVALID_PRICE"

    Friend IsAuctionTakeProClientOn As Boolean

    Friend LoginLiveSetting_IsProClient As Boolean

    Friend LoginLiveSetting_ShowChkProClientCheckBox As Boolean

    Friend Const LoginUserId As String = "LoginUserId"

    Friend Const LoginUserName As String = "LoginUserName"

    Friend Const NO_SUBUSER As String = "NO_SUBUSER"

    Friend Const PRO_ORDER As String = "PRO_ORDER"

    Friend Const SUBUSER_PRO_CLIENT_CHECK As String = "SUBUSER_PRO_CLIENT_CHECK"

    ''' <summary>
    ''' Sends a request to a servlet of the application server and returns its reply: the main
    ''' window's GetDataFromServer, under the name this window calls it by.
    ''' </summary>
    Friend Overloads Function GetValue(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>The order's fields under the names the main window fills them by when it opens the editor.</summary>
    Friend ReadOnly Property LBL_EXCHANGE As GUI.cmpLabel
        Get
            Return lblExchvalue
        End Get
    End Property
    Friend ReadOnly Property LBL_TOKEN As GUI.cmpLabel
        Get
            Return lblSymbolDisplay
        End Get
    End Property
    Friend ReadOnly Property LBL_SERIES As GUI.cmpLabel
        Get
            Return lblSeriesDisplay
        End Get
    End Property
    Friend ReadOnly Property LBL_AUCTION_NO As GUI.cmpLabel
        Get
            Return lblAuctionNoDisplay
        End Get
    End Property
    Friend ReadOnly Property TXTVOLUME As GUI.cmpTextbox
        Get
            Return txtQtyDisplay
        End Get
    End Property
    Friend ReadOnly Property TXT_PRICE As GUI.cmpTextbox
        Get
            Return txtPriceDisplay
        End Get
    End Property
    Friend ReadOnly Property LBL_ID As GUI.cmpLabel
        Get
            Return lblAuctionId
        End Get
    End Property
    Friend ReadOnly Property TXT_PORTFOLIO_NO As LoginBackOfficeIdControl.BackOffice
        Get
            Return ctlBackOfficeId
        End Get
    End Property

End Class
