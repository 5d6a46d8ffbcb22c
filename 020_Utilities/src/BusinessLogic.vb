''' <summary>
''' What the screens and the helper programs share of a session: the exchange/market/segment
''' lists, the scripts of the masters, the login and the connection settings. The main program
''' writes it to BusinessLogic.data for the chart program, which reads it back.
''' </summary>
<Serializable()>
Public Class BusinessLogic

    Private Shared mobjInstance As BusinessLogic

    Public Shared Function GetInstance() As BusinessLogic
        If mobjInstance Is Nothing Then mobjInstance = New BusinessLogic
        Return mobjInstance
    End Function

    Public Property EMS As UtilitiesHelper.UtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance
    Public Property ScriptDetails As UtilitiesHelper.UtilityScript = UtilitiesHelper.UtilityScript.GetInstance
    Public Property LoginDetails As UtilitiesHelper.UtilityLoginDetails = UtilitiesHelper.UtilityLoginDetails.GETInstance
    Public Property ConnectionParameters As UtilitiesHelper.UtilityConnParameters = UtilitiesHelper.UtilityConnParameters.GetInstance
    ''' <summary>The instrument name of the futures, which the searches look up under capId or capIdCD.</summary>
    Public Property InstNameFUT As String
    ''' <summary>The markets whose expiry dates serve the futures of the derivative and the currency derivative segments.</summary>
    Public Property capId As Integer = CInt(Constants.General.MKT_DERIVATIVE_VALUE)
    Public Property capIdCD As Integer = CInt(Constants.General.MKT_CURRENCY_VALUE)

    Public Function GetExchangeId(ByVal pstrExchange As String) As String
        Return EMS.GetExchangeId(pstrExchange)
    End Function

    Public Function GetMarketId(ByVal pstrMarket As String) As String
        Return EMS.GetMarketId(pstrMarket)
    End Function

End Class

''' <summary>The session's business logic that the integrated order entry windows fall back to.</summary>
Public Class IntegratedOrderEntry
    Public Shared ReadOnly Property BusinessLogic As BusinessLogic
        Get
            Return Global.Utilities.BusinessLogic.GetInstance()
        End Get
    End Property
End Class

''' <summary>The futures order entry's: the same session business logic.</summary>
Public Class IntegratedOrderEntryFuture
    Inherits IntegratedOrderEntry
End Class

''' <summary>One sub-user or client of the signed-in user.</summary>
<Serializable()>
Public Class UserDetails
    Public Property UserId As String
    Public Property LoginId As String
    Public Property BackOfficeId As String
End Class

''' <summary>
''' Texts the forms are laid out with. Their data is missing, so, as for the other hidden
''' string tables, each returns a fixed placeholder made from its own name; the font name is the
''' system's default font family.
''' </summary>
Public NotInheritable Class UtilGen
    Public Shared Function GetFontName() As String
        Return SystemFonts.DefaultFont.FontFamily.Name
    End Function
    Public Shared Function GetNonDisplayString() As String
        Return "UtilGen.GetNonDisplayString"
    End Function
    Public Shared Function GetDisplayString() As String
        Return "UtilGen.GetDisplayString"
    End Function
    Public Shared Function GetShortDisplayString() As String
        Return "UtilGen.GetShortDisplayString"
    End Function
End Class

''' <summary>Shared texts of the order screens.</summary>
Public NotInheritable Class CommonFunctions
    Public Const UtilityEmptyString As String = ""
    ' Joins the parts of a record key (script code, exchange, market).
    Public Const UtilityRecordSplitKeyMarketValue As String = "|"
End Class
