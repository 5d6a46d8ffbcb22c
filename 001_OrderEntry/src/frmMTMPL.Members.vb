''' <summary>
''' Members that the files of frmMTMPL use and no file declares.
''' </summary>
Partial Public Class frmMTMPL

    ''' <summary>
    ''' The session and the separators under the names that the MTM window reads (objCon.X): the
    ''' signed-in user, the open windows, the local databases, the request and send routines, and
    ''' the texts of its messages (placeholders made from each name).
    ''' </summary>
    Private NotInheritable Class objCon
        Public Const NULLSTRING As String = ""
        Public Const UNDERLINE As String = "_"
        Public Const COMMA As String = ","
        Public Const NUMBER_ZERO As String = "0"
        Public Const NUMBER_ONE As String = "1"
        Public Const EQUALTO As String = "="
        Public Const DELIMETER_PIPE As String = Constants.General.DELIMETER_PIPE
        ''' <summary>Ends each key of the subscription token list.</summary>
        Public Const BARS As String = Constants.General.DATA_SEPARATOR_NEXT_VALUE
        Public Const HEADER As String = "HEADER"
        Public Const AppTitle As String = "AppTitle"
        Public Const MTM_STRING As String = "MTM_STRING"
        Public Const PL_STRING As String = "PL_STRING"
        Public Const TOTAL_STRING As String = "TOTAL_STRING"
        Public Const FontSetting As String = "Microsoft Sans Serif"
        Public Const CARRY_FORWARD_NUMBER As String = "CARRY_FORWARD_NUMBER"
        ''' <summary>The intraday flag as a letter; "1" is the same flag as a number.</summary>
        Public Const ALPHABETICKEY As String = "Y"
        ''' <summary>The status of a failed reply (record 0, field 0) and its text.</summary>
        Public Const ERROR_CODE As String = "1"
        Public Const ERROR_DATA As String = "ERROR_DATA"
        Public Const MDB As Boolean = False
        Public Const IsStrategyEnabled As Boolean = False
        Public Const IsSQLServer As Boolean = False

        ''' <summary>The local database mode of the session.</summary>
        Public Shared ReadOnly Property IsSQLite As Boolean
            Get
                Return gblnZALROROSelf
            End Get
        End Property

        Public Shared ReadOnly Property objUserDetailsBean As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property

        Public Shared ReadOnly Property objLoginBean As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property

        Public Shared ReadOnly Property ExchangeMaster As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return gobjUtilityEMS
            End Get
        End Property

        Public Shared ReadOnly Property objMainForm As Form
            Get
                Return gfrmMDIMain
            End Get
        End Property

        Public Shared ReadOnly Property htOpenForms As Hashtable
            Get
                Return Settings.htOpenForms
            End Get
        End Property

        ''' <summary>The local databases: positions, prices, the orders table it opens, the window settings.</summary>
        Public Shared recMarketTicker As System.Data.SqlClient.SqlConnection
        Public Shared sqlConUserSettings As System.Data.SqlClient.SqlConnection
        Public Shared sqlConMarketByPrice As System.Data.SqlClient.SqlConnection
        Public Shared ReadOnly Property sqlConNetPosition As System.Data.SqlClient.SqlConnection
            Get
                Return 큕.Globals.gconPositions
            End Get
        End Property
        Public Shared ReadOnly Property mdbUserSettings As Finisar.SQLite.SQLiteConnection
            Get
                Return 큕.Globals.gobjGlobalTable
            End Get
        End Property

        ''' <summary>The ticker whose scrips the MTM window subscribes with its own; none is shown here.</summary>
        Public Shared TickerControl As frmMarketByPrice
        Public Shared objQuoteStrategies As Form

        ''' <summary>Posts a request to the application server.</summary>
        Public Shared Function ProcessMessage(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String,
                                              ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function

        ''' <summary>Sends a message (the subscription of the MTM tokens) to the server.</summary>
        Public Shared Sub SendToServer(ByVal pstrMessage As String)
            SendMSGOverHTTP(pstrMessage)
        End Sub
    End Class

End Class
