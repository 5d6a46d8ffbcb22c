' Creates a new market watch in the user's local SQLite database by copying the header and field
' layout of an existing one, and can open it as a temporary multi-leg window. The constructor does
' the work: it opens the user database, starts a transaction and reads the source row. It hands
' that reader to CreateMarketWatch, which saves the new header and calls CopyMarketWatchFields,
' which reruns the shared command for the source's fields and lets AddMarketWatchFields save them
' under the new id. mobjCommand and mobjReader are shared by these steps, and each reader is
' closed before the next statement runs on the connection. The transaction is committed only after
' the new watch exists and, in the multi-leg case, after the window has loaded it.
Imports Infrastructure
Imports Utilities

Public Class TemporaryMW

#Region "Private Variables"

    ''' <summary>
    ''' Created in the constructor from the user connection and reused by CopyMarketWatchFields for
    ''' the second query; its Transaction is what the constructor commits or rolls back.
    ''' </summary>
    Private mobjCommand As Finisar.SQLite.SQLiteCommand
    ''' <summary>
    ''' Holds the reader of whichever query ran last on mobjCommand: first the source header row,
    ''' then the source field rows.
    ''' </summary>
    Private mobjReader As Finisar.SQLite.SQLiteDataReader
    Private marrFields() As String
    Private marrValues() As String
    Private marrLegFields() As String
    Private marrLegValues() As String
    ''' <summary>
    ''' Id of the market watch being copied, taken from the row the constructor's query returns.
    ''' </summary>
    Private mintSourceMarketWatchId As Integer
    ''' <summary>
    ''' Id of the newly saved market watch; it stays 0 until AddMarketWatch succeeds, and it is the
    ''' id the multi-leg window loads and MarketWatchId returns.
    ''' </summary>
    Private mintMarketWatchId As Integer
    Private mobjMultiLegMW As frmMultiLegMW_1
    ''' <summary>
    ''' Chooses between the two field queries in CopyMarketWatchFields when no name reaches that
    ''' method.
    ''' </summary>
    Private mblnIsBasedOnStrikePrice As Boolean = False

#End Region

#Region "Properties"

    Public ReadOnly Property MarketWatchId() As Integer
        Get
            Return mintMarketWatchId
        End Get
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Creates a temporary market watch and opens it if required
    ''' </summary>
    ''' <param name="pstrMarketWatchName"></param>
    ''' <param name="pobjSearchArgs"></param>
    ''' <param name="pstrMarketWatchType"></param>
    ''' <param name="IsBasedOnStrikePrice"></param>
    ''' <param name="pblnOnlyCreateNSaveMW"></param>
    ''' <param name="pblnMultiLegMW"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pstrMarketWatchName As String, ByVal pobjSearchArgs As Search.ISearchEventArgs, Optional ByVal pstrMarketWatchType As String = "Default", Optional ByVal IsBasedOnStrikePrice As Boolean = False, Optional ByVal pblnOnlyCreateNSaveMW As Boolean = False, Optional ByVal pblnMultiLegMW As Boolean = True)
        ' Stored first because CopyMarketWatchFields reads it from inside CreateMarketWatch.
        mblnIsBasedOnStrikePrice = IsBasedOnStrikePrice
        Try
            ' When the user database cannot be opened, nothing is created, a log line is written
            ' and MarketWatchId stays 0.
            If LocalDbUtility.OpenUserSpecificDatabase(General.m_objUserDbConnection, General.m_objUserInformationCollection.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False) Then
                Dim strQuery As String
                ' The query that yields the source market watch row is picked by market watch
                ' type; its row is what gets copied.
                If pstrMarketWatchType = "" Then
                    strQuery = ""
                ElseIf pstrMarketWatchType = "" Then
                    strQuery = ""
                ElseIf pstrMarketWatchType = "" Then
                    strQuery = ""
                Else
                    strQuery = ""
                End If

                mobjCommand = General.m_objUserDbConnection.CreateCommand()
                mobjCommand.CommandType = CommandType.Text
                mobjCommand.CommandText = strQuery

                ' A connection in any state other than Open is closed and reopened, so the
                ' transaction and reader below run on an open connection.
                If Not mobjCommand.Connection.State = ConnectionState.Open Then
                    mobjCommand.Connection.Close()
                    mobjCommand.Connection.Open()
                End If

                ' The header insert and the field inserts run on this same connection, so they can
                ' be committed or rolled back together.
                mobjCommand.Connection.BeginTransaction()
                mobjReader = mobjCommand.ExecuteReader()

                If mobjReader IsNot Nothing Then
                    ' CreateMarketWatch copies its values from the row this call moves to.
                    mobjReader.Read()
                    ' CreateMarketWatch saves the header and also copies the source fields, so
                    ' True here means both parts were written.
                    If CreateMarketWatch(mobjReader, pstrMarketWatchName) AndAlso Not pblnOnlyCreateNSaveMW Then
                        If pblnMultiLegMW Then
                            Dim blnCommitted As Boolean = False
                            Try
                                mobjMultiLegMW = New frmMultiLegMW_1()
                                mobjMultiLegMW.MyText = pstrMarketWatchName
                                mobjMultiLegMW.MarketWatchId = mintMarketWatchId
                                mobjMultiLegMW.IsTemporaryMarketWatch = True
                                mobjMultiLegMW.MdiParent = General.g_objMainForm
                                mobjMultiLegMW.WindowState = FormWindowState.Normal
                                mobjMultiLegMW.Show()
                                mobjMultiLegMW.RefreshColorSettings()
                                ' Commit waits until the window has been shown and has loaded the
                                ' new id, so a failure in any of these steps rolls the new market
                                ' watch back.
                                mobjMultiLegMW.LoadMultiLegMW(mintMarketWatchId)
                                mobjCommand.Transaction.Commit()
                                ' From here on a failure must not roll back: the records are
                                ' already committed, and only scrip loading, broadcast or refresh
                                ' failed.
                                blnCommitted = True

                                ' The type decides whether the search results go into an option
                                ' chain or are added as searched scrips.
                                If pstrMarketWatchType = "" Then
                                    mobjMultiLegMW.AddScriptsToOptionChain(pobjSearchArgs, Nothing, False)
                                Else
                                    mobjMultiLegMW.AddSearchedScrips(pobjSearchArgs, Nothing, False)
                                End If

                                mobjMultiLegMW.SendOpenBroadcastMsg()
                                mobjMultiLegMW.ForceRefresh()
                                mobjMultiLegMW.Activate()
                            Catch ex As Exception
                                Logger.WriteLog("" & ex.Message)
                                If Not blnCommitted Then
                                    mobjCommand.Transaction.Rollback()
                                End If
                                CommonDialog.MyMessage.Show("", General.g_strApplicationTitle, "", CommonDialog.CustomDialogIcons.Warning)
                            End Try
                        Else
                            ' Without a window to open, the new records are committed right away.
                            mobjCommand.Transaction.Commit()
                        End If
                    Else
                        Logger.WriteLog("")
                        CommonDialog.MyMessage.Show("", General.g_strApplicationTitle, "", CommonDialog.CustomDialogIcons.Warning)
                    End If
                Else
                    CommonDialog.MyMessage.Show("", General.g_strApplicationTitle, "", CommonDialog.CustomDialogIcons.Warning)
                End If
            Else
                Logger.WriteLog("")
            End If
        Catch ex As Exception
            Logger.WriteLog("" & ex.Message)
        Finally
            If mobjCommand IsNot Nothing AndAlso mobjCommand.Transaction IsNot Nothing AndAlso (mobjCommand.Connection.State = ConnectionState.Open OrElse mobjCommand.Connection.State = ConnectionState.Executing) Then
                mobjCommand.Connection.Close()
                If mobjCommand.Transaction IsNot Nothing Then
                    mobjCommand.Transaction.Rollback()
                End If
            End If
        End Try
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Saves a new market watch built from the record the reader stands on
    ''' </summary>
    ''' <param name="pobjReader"></param>
    ''' <param name="pstrMarketWatchName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateMarketWatch(ByVal pobjReader As Finisar.SQLite.SQLiteDataReader, ByVal pstrMarketWatchName As String) As Boolean
        ' This read sits outside the Try, so a failure here reaches the constructor's Catch
        ' instead of making this function return False.
        mintSourceMarketWatchId = CInt(pobjReader(Constants.MarketWatchBean.f_Id))

        Dim objMarketWatch As New ZALRORO.LocalMarketWatch.MarketWatch

        Try
            objMarketWatch.UserId = CInt(General.m_objUserInformationCollection.UserId)
            objMarketWatch.Name = pstrMarketWatchName
            ' Nullable columns go through GetFormattedValue, while Type, SortType and
            ' SortFrequency are converted directly, so a database null in one of those three
            ' raises and the Catch returns False.
            objMarketWatch.SegmentId = CInt(LocalDbUtility.GetFormattedValue(pobjReader(Constants.MarketWatchBean.f_SegmentId), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, ""))
            objMarketWatch.Format = CInt(LocalDbUtility.GetFormattedValue(pobjReader(Constants.MarketWatchBean.f_Format), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, ""))
            objMarketWatch.NoOfLegs = CInt(LocalDbUtility.GetFormattedValue(pobjReader(Constants.MarketWatchBean.f_NoOfLegs), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, ""))
            objMarketWatch.CreatedBy = CInt(General.m_objUserInformationCollection.UserId)
            objMarketWatch.LastUpdatedBy = CInt(General.m_objUserInformationCollection.UserId)
            objMarketWatch.Field1 = CInt(LocalDbUtility.GetFormattedValue(pobjReader(Constants.MarketWatchBean.f_Field1), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, ""))
            objMarketWatch.Field3 = LocalDbUtility.GetFormattedValue(pobjReader(Constants.MarketWatchBean.f_Field3), ScreensConstants.DataType.DATA_TYPE_STRING, 0, "")
            objMarketWatch.Field4 = LocalDbUtility.GetFormattedValue(pobjReader(Constants.MarketWatchBean.f_Field4), ScreensConstants.DataType.DATA_TYPE_STRING, 0, "")
            objMarketWatch.Type = CStr(pobjReader(Constants.MarketWatchBean.f_Type))
            objMarketWatch.Admin = LocalDbUtility.GetFormattedValue(pobjReader(Constants.MarketWatchBean.f_Admin), ScreensConstants.DataType.DATA_TYPE_STRING, 0, "")
            objMarketWatch.SortType = CInt(pobjReader(Constants.MarketWatchBean.f_SortType))
            objMarketWatch.SortFrequency = CInt(pobjReader(Constants.MarketWatchBean.f_SortFrequency))

            ' The header reader is closed once every column is copied, before the insert runs on
            ' the same connection and before CopyMarketWatchFields opens a new reader on the
            ' shared command.
            pobjReader.Close()

            If ZALRORO.LocalMarketWatch.MarketWatch.AddMarketWatch(General.m_objUserDbConnection, objMarketWatch) Then
                ' The id is read from objMarketWatch after AddMarketWatch returns True and becomes
                ' the owner of every copied field.
                mintMarketWatchId = objMarketWatch.Id
                Return CopyMarketWatchFields(mintSourceMarketWatchId, objMarketWatch.Id, pstrMarketWatchName)
            End If

            Return False
        Catch ex As Exception
            ' The reader may already be closed when the failure comes from the insert or the field
            ' copy, hence the check.
            If Not pobjReader.IsClosed Then
                pobjReader.Close()
            End If
            Logger.WriteLog("" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the fields of the source market watch and copies them to the new one
    ''' </summary>
    ''' <param name="pintSourceMarketWatchId"></param>
    ''' <param name="pintNewMarketWatchId"></param>
    ''' <param name="pstrMarketWatchName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CopyMarketWatchFields(ByVal pintSourceMarketWatchId As Integer, ByVal pintNewMarketWatchId As Integer, ByRef pstrMarketWatchName As String) As Boolean
        Dim strQuery As String

        ' The query depends on whether a name was passed and, if not, on the strike-price flag;
        ' each variant includes the source id in its text.
        If pstrMarketWatchName = "" Then
            If Not mblnIsBasedOnStrikePrice Then
                strQuery = "" & CStr(pintSourceMarketWatchId) & ""
            Else
                strQuery = "" & CStr(pintSourceMarketWatchId) & ""
            End If
        Else
            strQuery = "" & CStr(pintSourceMarketWatchId)
        End If

        ' The command created in the constructor is reused, so these reads run inside the same
        ' transaction.
        mobjCommand.CommandText = strQuery
        mobjReader = mobjCommand.ExecuteReader()

        If mobjReader IsNot Nothing Then
            ' The reader is handed on unread; AddMarketWatchFields walks every row itself.
            Return AddMarketWatchFields(mobjReader, pintNewMarketWatchId)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Saves the fields read by the reader for the given market watch
    ''' </summary>
    ''' <param name="pobjReader"></param>
    ''' <param name="pintMarketWatchId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddMarketWatchFields(ByRef pobjReader As Finisar.SQLite.SQLiteDataReader, ByVal pintMarketWatchId As Integer) As Boolean
        Dim objFields As New ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
        Dim objField As ZALRORO.LocalMarketWatch.MarketWatchField

        ' Each source row becomes one field with the same settings but the new market watch id; a
        ' query with no rows yields an empty collection.
        While pobjReader.Read()
            objField = New ZALRORO.LocalMarketWatch.MarketWatchField
            objField.MarketWatchId = pintMarketWatchId
            ' Direct CInt and CStr conversions mean a database null in any of these columns
            ' raises; with no Try here, the exception reaches CreateMarketWatch's Catch, which
            ' logs it and returns False.
            objField.FieldId = CInt(pobjReader(Constants.MarketWatchFieldBean.f_FieldId))
            objField.LegId = CInt(pobjReader(Constants.MarketWatchFieldBean.f_LegId))
            objField.FormulaID = CInt(pobjReader(Constants.MarketWatchFieldBean.f_FMId))
            objField.SortSequence = CInt(pobjReader(Constants.MarketWatchFieldBean.f_SortSequence))
            objField.SortOrder = CInt(pobjReader(Constants.MarketWatchFieldBean.f_SortOrder))
            objField.Position = CInt(pobjReader(Constants.MarketWatchFieldBean.f_Position))
            objField.Field3 = CStr(pobjReader(Constants.MarketWatchFieldBean.f_Field3))
            objFields.Add(objField)
        End While

        ' Closed before AddFields writes on the same connection.
        pobjReader.Close()

        ' The result of saving the whole collection becomes the result of CopyMarketWatchFields
        ' and then of CreateMarketWatch.
        Return ZALRORO.LocalMarketWatch.MarketWatchField.AddFields(General.m_objUserDbConnection, objFields, False)
    End Function

#End Region

End Class
