Namespace Constants
    ''' <summary>
    ''' The alerts database that UserAlertsController and the alert screens read and write: the
    ''' table UserAlert (one row an alert: the scrip or index, how often it may fire, how long it
    ''' holds) and UserAlertDetail (one row a condition of an alert: price type, comparison, value,
    ''' times hit), their column names, and the controller's texts.
    ''' </summary>
    Friend NotInheritable Class UserAlertsController

        Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"
        ''' <summary>Ends a date written as "'date" (see ConvertDateTime) at the start of that day.</summary>
        Public Const Time000 As String = " 00:00:00'"
        ''' <summary>The parameter name of each alert subscription sent with the others.</summary>
        Public Const MessageHash As String = "MESSAGE"
        Public Const ExecuteBroadcastThread As String = "UserAlertsBroadcast"

        Public Const AlertIdColName As String = "UAID"
        Public Const UserIdColName As String = "UAUSID"
        Public Const ExchangeIdColName As String = "UAEXID"
        Public Const MarketIdColName As String = "UASEGMENTID"
        Public Const TokenColName As String = "UATOKEN"
        Public Const NSETokenColName As String = "UANSETOKEN"
        Public Const ZALVITROTokenColName As String = "UAZALVITROTOKEN"
        Public Const SymbolColName As String = "UASYMBOL"
        Public Const IndexNameColName As String = "UAINDEXNAME"
        Public Const CountColName As String = "UACOUNT"
        Public Const IntervalColName As String = "UAINTERVAL"
        Public Const ValidUpToColName As String = "UAVALIDUPTO"
        Public Const RemarksColName As String = "UAREMARKS"
        Public Const PriceTypeColName As String = "UADPRICETYPE"
        Public Const AlertTypeColName As String = "UADTYPE"
        Public Const AlertValueTypeColName As String = "UADVALUETYPE"
        Public Const AlertValueColName As String = "UADVALUE"
        Public Const NumberOfTimesHitColName As String = "UADCOUNT"

        Private Const SelectAlerts As String = "SELECT A.UAID, A.UAUSID, A.UAEXID, A.UASEGMENTID, A.UATOKEN, A.UANSETOKEN, A.UAZALVITROTOKEN, A.UASYMBOL, A.UAINDEXNAME, " &
            "A.UACOUNT, A.UAINTERVAL, A.UAVALIDUPTO, A.UAREMARKS, D.UADPRICETYPE, D.UADTYPE, D.UADVALUETYPE, D.UADVALUE, D.UADCOUNT " &
            "FROM UserAlert A INNER JOIN UserAlertDetail D ON D.UADUAID = A.UAID "

        ''' <summary>Every alert still valid, followed by the current time and "';".</summary>
        Public Const SqliteLoadAlertDetailsQuery As String = SelectAlerts & "WHERE A.UAVALIDUPTO >= '"
        ''' <summary>One alert: alert id, then the current time, then query 3.</summary>
        Public Const SqliteLoadAlertQuery1 As String = SelectAlerts & "WHERE A.UAID = "
        Public Const SqliteLoadAlertQuery2 As String = " AND A.UAVALIDUPTO >= '"
        Public Const SqliteLoadAlertQuery3 As String = "' ORDER BY A.UAID;"
        Public Const SqliteEditAlertQuery1 As String = SqliteLoadAlertQuery1
        Public Const SqliteEditAlertQuery2 As String = SqliteLoadAlertQuery2
        Public Const SqliteEditAlertQuery3 As String = SqliteLoadAlertQuery3
        ''' <summary>
        ''' Removes the user's expired alerts with their conditions: the current time, the user id,
        ''' the current time again.
        ''' </summary>
        Public Const SqlLiteOpenAlertTablesQuery1 As String = "DELETE FROM UserAlertDetail WHERE UADUAID IN (SELECT UAID FROM UserAlert WHERE UAVALIDUPTO < '"
        Public Const SqlLiteOpenAlertTablesQuery2 As String = "' AND UAUSID = "
        Public Const SqlLiteOpenAlertTablesQuery3 As String = "); DELETE FROM UserAlert WHERE UAVALIDUPTO < '"
        Public Const SqlLiteOpenAlertTablesQuery4 As String = "';"

        Public Const SqliteListAlertsQuery As String = "SELECT UAID, UAEXID, UASEGMENTID, UATOKEN, UASYMBOL, UAINDEXNAME, UAVALIDUPTO, UAREMARKS FROM UserAlert WHERE UAUSID = @userId ORDER BY UAID"
        Public Const SqliteDeleteAlertDetailsQuery As String = "DELETE FROM UserAlertDetail WHERE UADUAID = @alertId"
        Public Const SqliteDeleteAlertQuery As String = "DELETE FROM UserAlert WHERE UAID = @alertId"

        Public Const AddBroadcastException As String = "UserAlertsController : AddBroadcast "
        Public Const AlertAddedException As String = "UserAlertsController : AlertAdded "
        Public Const AlertEditedException As String = "UserAlertsController : AlertEdited "
        Public Const AlertHitException As String = "UserAlertsController : AlertHit "
        Public Const BroadCastExecutionException_1 As String = "UserAlertsController : BroadCastExecution "
        Public Const ExecuteBroadcastException As String = "UserAlertsController : ExecuteBroadcast "
        Public Const IndicesCollException As String = "UserAlertsController : IndicesColl "
        Public Const LoadAlertDetailsException As String = "UserAlertsController : LoadAlertDetails "
        Public Const OpenAlertsTableException As String = "UserAlertsController : OpenAlertTable "
        Public Const TokenCollException As String = "UserAlertsController : TokenColl "

    End Class

    ''' <summary>
    ''' The market-by-price subscription key of an alert: the message kind, START_OF_CONTENT, then
    ''' its fields joined by FIELD_SEPERATOR, in the market-by-price key layout that
    ''' GetMBPMessageString reads (market||token||exchange, as modMDI's GetMBPFormatKey writes it).
    ''' </summary>
    Friend NotInheritable Class MBPBean
        Public Const START_OF_CONTENT As String = ","
        Public Const FIELD_SEPERATOR As String = "||"
    End Class
End Namespace
