''' <summary>
''' Members that the files of frmMaintainArbritrageMarketWatch use and no file declares.
''' </summary>
Partial Class frmMaintainArbritrageMarketWatch

    ''' <summary>A character that the name's key audit (TextBox_SpecialCharCustomAudit_KeyPress) refuses.</summary>
    Friend Const _StrMWNAME As String = "[^\p{L}\p{Nd} :/-]"

    Friend Const BLANK_STRING As String = ""

    ''' <summary>
    ''' Sends a request to a servlet of the application server and returns its reply: the main
    ''' window's GetDataFromServer, under the name this window calls it by.
    ''' </summary>
    Friend Function callXMLServerAndGetData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>The session's exchanges and markets, their names and ids.</summary>
    Friend ReadOnly Property clsutilli As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return modMDI.gobjUtilityEMS
        End Get
    End Property

    ''' <summary>Names of the controls that SetOtherControlsVisibility shows or hides with the leg count.</summary>
    Friend Const connTypeLbl As String = "connTypeLbl"

    Friend Const constEXCHANGE As String = "constEXCHANGE"

    Friend Const constMARKET As String = "constMARKET"

    Friend Const constPutOpp As String = "constPutOpp"

    Friend FORMULACODE As Object

    ''' <summary>The name stems of a leg's exchange label and underlying box.</summary>
    Friend Const fromExchange As String = "fromExchange"

    Friend Const fromStrike As String = "fromStrike"

    ''' <summary>The separator of the legs in a watch's Field4, which CreateListViews splits on.</summary>
    Friend Const gstrCommaSeperator As String = ","

    Friend isLocalDB As Boolean

    ''' <summary>The name stem of the legs' caption labels.</summary>
    Friend Const lblCall As String = "lblCall"

    Friend Const LegBase As String = "LegBase"

    ''' <summary>The name stem of the legs' formula column lists.</summary>
    Friend Const lvwFormulaColumnsBase As String = "lvwFormulaColumnsBase"

    Friend Const MarketWatchNameCannotBeBlank As String = ""

    Friend Const MaxUserMarketWatch As String = "MaxUserMarketWatch"

    ''' <summary>The separator of a leg's underlying, exchange id and market id in Field4.</summary>
    Friend Const MultiLegMWF_Splitter As String = "^"

    ''' <summary>The login of the session, under the name this window reads it by.</summary>
    Friend ReadOnly Property muserData As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>The program's title, which the window's messages carry.</summary>
    Friend ReadOnly Property myMessageCaption As String
        Get
            Return gstrMyTitle
        End Get
    End Property

    Friend Const noOfLegLbl As String = "noOfLegLbl"

    Friend NotInheritable Class PrincapleBackOffice
        Public Const cFailedToAdd As String = "cFailedToAdd"
        Public Const cFailedToEdit As String = "cFailedToEdit"
        Public Shared cFormulaAdded As Object
        Public Shared cFormulaEdited As Object
    End Class

    Friend strId_Caps As String = String.Empty

    Friend strName_Captial As String = String.Empty

    ''' <summary>The market watch database's connection, under the name the window builds its market
    ''' watch controller on (the connection the login opens, Globals.gconMarketWatch).</summary>
    Friend ReadOnly Property TempMarketWatchCollection As Finisar.SQLite.SQLiteConnection
        Get
            Return 큕.Globals.gconMarketWatch
        End Get
    End Property

    ''' <summary>The name stems of a leg's market and exchange lists and its market label.</summary>
    Friend Const toCombo As String = "toCombo"

    Friend Const toExchangeCombo As String = "toExchangeCombo"

    Friend Const toMarket As String = "toMarket"

    ''' <summary>The name of the leg count box.</summary>
    Friend Const txtNoOfLegsBase As String = "txtNoOfLegsBase"

    ''' <summary>The user's market watches and how many he has made, as the login gave them (the watch list's).</summary>
    Private ReadOnly mobjUserConfig As New frmListMarketWatch.MarketWatchConfiguration

    Friend ReadOnly Property UserMarketWatchCollection As ZALRORO.LocalMarketWatch.MarketWatchCollection
        Get
            Return mobjUserConfig.MarketWatch
        End Get
    End Property

    Friend Property UserMarketWatchCount As Integer
        Get
            Return mobjUserConfig.UserDefinedMW
        End Get
        Set(ByVal value As Integer)
            mobjUserConfig.UserDefinedMW = value
        End Set
    End Property

End Class
