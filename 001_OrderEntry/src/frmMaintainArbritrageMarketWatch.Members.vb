''' <summary>
''' Members that the files of frmMaintainArbritrageMarketWatch use and no file declares.
''' </summary>
Partial Class frmMaintainArbritrageMarketWatch

    Friend _StrMWNAME As String = String.Empty

    Friend Const BLANK_STRING As String = ""

    ''' <summary>
    ''' Sends a request to a servlet of the application server and returns its reply: the main
    ''' window's GetDataFromServer, under the name this window calls it by.
    ''' </summary>
    Friend Function callXMLServerAndGetData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Friend clsutilli As Object

    Friend connTypeLbl As Object

    Friend Const constEXCHANGE As String = "constEXCHANGE"

    Friend Const constMARKET As String = "constMARKET"

    Friend Const constPutOpp As String = "constPutOpp"

    Friend FORMULACODE As Object

    Friend fromExchange As Object

    Friend fromStrike As Object

    Friend Function GetOpenForm(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend gstrCommaSeperator As String = String.Empty

    Friend isLocalDB As Boolean

    ''' <summary>The name stem of the legs' caption labels.</summary>
    Friend Const lblCall As String = "lblCall"

    Friend Const LegBase As String = "LegBase"

    ''' <summary>The name stem of the legs' formula column lists.</summary>
    Friend Const lvwFormulaColumnsBase As String = "lvwFormulaColumnsBase"

    Friend Const MarketWatchNameCannotBeBlank As String = ""

    Friend Const MaxUserMarketWatch As String = "MaxUserMarketWatch"

    Friend Const MultiLegMWF_Splitter As String = "MultiLegMWF_Splitter"

    ''' <summary>The login of the session, under the name this window reads it by.</summary>
    Friend ReadOnly Property muserData As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    Friend myMessageCaption As Object

    Friend noOfLegLbl As Object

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

    Friend toCombo As Object

    Friend toExchangeCombo As Object

    Friend toMarket As Object

    ''' <summary>The name of the leg count box.</summary>
    Friend Const txtNoOfLegsBase As String = "txtNoOfLegsBase"

    Friend UserMarketWatchCollection As New ArrayList

    Friend UserMarketWatchCount As Object

End Class
