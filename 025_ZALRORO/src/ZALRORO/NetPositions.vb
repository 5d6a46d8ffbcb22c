' Makes sure three net-position views exist on a user's transaction database and creates any
' missing one. CheckViews opens the connection through OpenUserSpecificDatabase when none is
' given. The connection is ByRef, so the caller gets it back. CheckViews then tests the views in a
' fixed order and passes each missing one to CreateView. CreateView picks the CREATE statement by
' view name and runs it with ExecuteNonQuery, logging any failure and returning False. When
' pblnCheckTable is False, nothing is checked and True is returned.
Imports System.Data.SqlClient
Imports Constants
Imports RecordSplitter
Imports Utilities
Imports Infrastructure

Namespace ZALRORO
    Public Class NetPositions
        Public Shared mstrAppPath As String

        ''' <summary>
        ''' pintRecordType 0 creates every missing view. A view id creates only that view and
        ''' returns as soon as it is found missing. For example, with the script-wise id and the
        ''' first view missing, the first view is skipped without a return, and the second is
        ''' created if missing and its result returned. If the second exists, checking runs on to
        ''' the end and returns True.
        ''' </summary>
        Public Shared Function CheckViews(ByRef pobjConnection As SqlConnection, plngUserIdForConnection As Long, pstrAppPath As String, Optional pintRecordType As Integer = 0, Optional pblnCheckTable As Boolean = False) As Boolean
            Dim blnStatus As Boolean = True
            Dim intViewFound As Integer = 0

            If pblnCheckTable Then
                Try
                    If pobjConnection Is Nothing Then LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, _
                    plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, a.r.푝)

                    If pobjConnection IsNot Nothing Then

                        If Not LocalDbUtilitySQL.DoesViewExist(VIEW_VVNETPOSITON, pobjConnection) Then
                            If pintRecordType = 0 OrElse pintRecordType = VIEW_VVNETPOSITON_ID Then
                                ' CreateView is on the left of AndAlso, so it still runs after an
                                ' earlier view failed.
                                blnStatus = CreateView(pobjConnection, VIEW_VVNETPOSITON) AndAlso blnStatus
                            End If
                            intViewFound += 1
                            If pintRecordType = VIEW_VVNETPOSITON_ID Then Return blnStatus
                        Else
                            intViewFound += 1
                        End If

                        If Not LocalDbUtilitySQL.DoesViewExist(VIEW_VVSCRIPTWISENETPOSITION, pobjConnection) Then
                            If pintRecordType = 0 OrElse pintRecordType = VIEW_VVSCRIPTWISENETPOSITION_ID Then
                                blnStatus = CreateView(pobjConnection, VIEW_VVSCRIPTWISENETPOSITION) AndAlso blnStatus
                            End If
                            intViewFound += 1
                            If pintRecordType = VIEW_VVSCRIPTWISENETPOSITION_ID Then Return blnStatus
                        Else
                            intViewFound += 1
                        End If

                        If Not LocalDbUtilitySQL.DoesViewExist(VIEW_VVCLIENTWISENETPOSITION, pobjConnection) Then
                            If pintRecordType = 0 OrElse pintRecordType = VIEW_VVCLIENTWISENETPOSITION_ID Then
                                blnStatus = CreateView(pobjConnection, VIEW_VVCLIENTWISENETPOSITION) AndAlso blnStatus
                            End If
                            intViewFound += 1
                            If pintRecordType = VIEW_VVCLIENTWISENETPOSITION_ID Then Return blnStatus
                        Else
                            intViewFound += 1
                        End If

                        ' Every branch above adds one, so this is reached with 3 whenever the
                        ' connection is open. With pintRecordType 0, a failed CreateView makes
                        ' the result False.
                        If intViewFound = 3 Then Return blnStatus
                    End If

                    ' Reached only when the connection is still Nothing after the open attempt.
                    Return False
                Catch ex As Exception
                    Logger.WriteLog(Constants.GenericErrors.LOG_SQL_RESPONSE_ERROR & ex.Message)
                    Return False
                End Try
            End If

            ' Skipping the check is reported as success.
            Return True
        End Function

        Public Shared Function CreateView(pobjConnection As SqlConnection, pstrViewName As String) As Boolean
            ' Default statement, used when the name matches none of the three cases below.
            Dim strSQL As String = Constants.CommandStrings.CREATE_NET_POSITION
            Dim objCommand As SqlCommand = Nothing

            ' The name is trimmed and upper-cased, so matching ignores case and surrounding
            ' spaces.
            Select Case pstrViewName.Trim.ToUpper
                Case VIEW_VVNETPOSITON.ToUpper
                    strSQL = Constants.CommandStrings.CREATE_VVNET_POSITON
                Case VIEW_VVSCRIPTWISENETPOSITION.ToUpper
                    strSQL = Constants.CommandStrings.CREATE_VVSCRIPTWISENETPOSITION
                Case VIEW_VVCLIENTWISENETPOSITION.ToUpper
                    strSQL = Constants.CommandStrings.CREATE_VVCLIENTWISENETPOSITION
            End Select

            Try
                objCommand = pobjConnection.CreateCommand
                objCommand.CommandText = strSQL
                objCommand.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Logger.WriteLog(Constants.GenericErrors.LOG_CREATE_ERROR & ex.Message)
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End Function
    End Class

End Namespace
