' Makes a temporary market watch in the user's local SQLite database by copying an existing market
' watch's header row and field rows under a new name, and can then open it in a multi-leg window.
' The constructor picks the source query by market watch type, starts a transaction on a shared
' command and passes the first row to CreateTemporaryMarketWatch. That method inserts the copy and
' calls CopyMarketWatchFields, which reruns the same command for the field rows and hands them to
' CreateMarketWatchFields. The command, reader, type and strike-price flag are fields so that
' these steps can share them. Commit happens only after the window has loaded, or at once when no
' window is wanted.
Imports CommonDialog
Imports Finisar.SQLite
Imports Infrastructure
Imports ZALRORO.LocalMarketWatch
Imports ScreensConstants
Imports Search
Imports Utilities
Imports Utilities.ScreensConstants

''' <summary>
''' The new id is exposed through MarketWatchId after construction; it stays 0 when AddMarketWatch
''' did not succeed.
''' </summary>
Public Class NewTemporaryMW

    ''' <summary>
    ''' Created in the constructor and reused by CopyMarketWatchFields, so the header read, the
    ''' field read and the final Commit or Rollback all go through this one command and its
    ''' Transaction.
    ''' </summary>
    Private mobjCommand As Finisar.SQLite.SQLiteCommand
    Private mobjDataReader As Finisar.SQLite.SQLiteDataReader
    Private mfrmMultiLegMW As frmMultiLegMW
    Private mintMarketWatchId As Integer
    ''' <summary>
    ''' Id of the row being copied. It is read in CreateTemporaryMarketWatch and used later to
    ''' select that row's fields.
    ''' </summary>
    Private mintSourceMarketWatchId As Integer
    ''' <summary>
    ''' Set in the constructor because CopyMarketWatchFields uses this flag and the type below to
    ''' choose its field query.
    ''' </summary>
    Private mblnIsBasedOnStrikePrice As Boolean = False
    Private mstrMarketWatchType As String

    ''' <summary>
    '''     Initializes a new instance of the <see cref="NewTemporaryMW" /> class.
    ''' </summary>
    ''' <param name="pstrMarketWatchName">Name of the MarketWatch</param>
    ''' <param name="pstrMarketWatchType">Type of Market Watch</param>
    ''' <param name="IsBasedOnStrikePrice">Option chain based MW</param>
    ''' <param name="pblnOnlyCreateNSaveMW">if set to <c>true</c> [Only Create and save MarketWatch]</param>
    ''' <param name="pblnMultiLegMW">if set to <c>true</c> [MultiLegMW]</param>
    Public Sub New(ByVal pstrMarketWatchName As String, ByVal e As ISearchEventArgs, _
                   Optional ByVal pstrMarketWatchType As String = "Default", _
                   Optional ByVal IsBasedOnStrikePrice As Boolean = False, Optional ByVal pblnOnlyCreateNSaveMW As Boolean = False, _
                   Optional ByVal pblnMultiLegMW As Boolean = True)

        Me.mblnIsBasedOnStrikePrice = IsBasedOnStrikePrice
        Me.mstrMarketWatchType = pstrMarketWatchType
        Try
            ' If the user's database cannot be opened, nothing else runs and only a log entry is
            ' written.
            If (LocalDbUtility.OpenUserSpecificDatabase(LocalDb, MyUser.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)) Then

                Dim strComandText As String

                ' Each recognised market watch type has its own source query; any other type,
                ' including the default, uses the last one.
                If pstrMarketWatchType = a.fn.퀰퀺() Then
                    strComandText = a.fn.큈퀁()
                ElseIf pstrMarketWatchType = a.fn.큞퀉() Then
                    strComandText = a.fn.큈큢()
                ElseIf pstrMarketWatchType = a.fn.큞큦() Then
                    strComandText = a.fn.큈퀖()
                Else
                    strComandText = a.fn.큈큋()
                End If

                mobjCommand = LocalDb.CreateCommand
                mobjCommand.CommandType = CommandType.Text
                mobjCommand.CommandText = strComandText

                ' A connection in any state other than Open is closed and then reopened before the
                ' transaction starts.
                If mobjCommand.Connection.State <> ConnectionState.Open Then
                    mobjCommand.Connection.Close()
                    mobjCommand.Connection.Open()
                End If

                mobjCommand.Connection.BeginTransaction()

                mobjDataReader = mobjCommand.ExecuteReader()

                If Not mobjDataReader Is Nothing Then

                    ' The Read result is not checked. With no row, reading columns in
                    ' CreateTemporaryMarketWatch throws there, and that method returns False.
                    mobjDataReader.Read()

                    ' The window and commit steps run only when the copy succeeds and
                    ' pblnOnlyCreateNSaveMW is False; in every other case the else branch logs and
                    ' shows a message.
                    If Me.CreateTemporaryMarketWatch(mobjDataReader, pstrMarketWatchName) AndAlso Not pblnOnlyCreateNSaveMW Then

                        If pblnMultiLegMW Then
                            Dim blnCommitted As Boolean = False
                            Try

                                mfrmMultiLegMW = New frmMultiLegMW()
                                mfrmMultiLegMW.MyText = pstrMarketWatchName
                                mfrmMultiLegMW.MarketWatchId = Me.mintMarketWatchId

                                mfrmMultiLegMW.IsTemporaryMarketWatch = True

                                Me.mfrmMultiLegMW.MdiParent = MDIMain
                                Me.mfrmMultiLegMW.WindowState = FormWindowState.Normal
                                Me.mfrmMultiLegMW.FormBorderStyle = FormBorderStyle.None
                                Me.mfrmMultiLegMW.Show()
                                ' The form loads the new market watch before Commit is called.
                                Me.mfrmMultiLegMW.LoadMultiLegMW(Me.mintMarketWatchId)

                                ' The flag records that Commit has happened, so a later failure
                                ' while adding scrips or sending the broadcast does not roll back
                                ' data that is already committed.
                                mobjCommand.Transaction.Commit()
                                blnCommitted = True

                                If pstrMarketWatchType = a.fn.퀰퀺() Then
                                    Me.mfrmMultiLegMW.AddSearchedScrips(e, Nothing, False)
                                Else
                                    Me.mfrmMultiLegMW.AddSearchedScrips(e, Nothing, False)

                                End If

                                Me.mfrmMultiLegMW.SendOpenBroadcastMsg()

                                Me.mfrmMultiLegMW.Activate()

                            Catch ex As Exception
                                Logger.WriteLog(ex.Message)
                                If Not blnCommitted Then
                                    Me.mobjCommand.Transaction.Rollback()
                                End If
                            End Try

                        Else
                            ' Without the window, the copied rows are committed straight away.
                            Me.mobjCommand.Transaction.Commit()
                        End If

                    Else
                        Logger.WriteLog(a.fn.큈퀻())
                        CommonDialog.MyMessage.Show(a.fn.큈큟(), MyOwnerName, a.fn.큈퀱(), CommonDialog.CustomDialogIcons.Information)
                    End If
                Else
                    CommonDialog.MyMessage.Show(a.fn.큈퀄(), MyOwnerName, a.fn.큈퀱(), CustomDialogIcons.Information)
                End If
            Else
                Logger.WriteLog(a.fn.큈큯())
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.큈큇() & ex.Message)
        Finally
            ' Runs on every exit. When the command still reports a transaction and the connection
            ' is open or executing, the connection is closed and Rollback is called on that
            ' transaction.
            If (mobjCommand IsNot Nothing) AndAlso (mobjCommand.Transaction IsNot Nothing) AndAlso ((mobjCommand.Connection.State = ConnectionState.Open) OrElse (mobjCommand.Connection.State = ConnectionState.Executing)) Then
                mobjCommand.Connection.Close()

                If Not (mobjCommand.Transaction Is Nothing) Then
                    mobjCommand.Transaction.Rollback()
                End If

            End If
        End Try
    End Sub

    ''' <summary>
    '''     Creates the new temporary MarketWatch.
    ''' </summary>
    ''' <param name="pobjMWDataReader">SQLiteDataReader</param>
    ''' <param name="pstrMarketWatchName">Name of the market watch.</param>
    ''' <returns><c>true</c> if operation is successful; otherwise <c>false</c>.</returns>
    Private Function CreateTemporaryMarketWatch(ByVal pobjMWDataReader As Finisar.SQLite.SQLiteDataReader, _
                        ByVal pstrMarketWatchName As String) As Boolean
        Try

            ' Kept in a field because the field copy needs the source id after this reader has
            ' been closed.
            mintSourceMarketWatchId = pobjMWDataReader(Constants.MarketWatchBean.f_Id)
            Dim objTemporaryMarketWatch As New ZALRORO.LocalMarketWatch.MarketWatch()

            objTemporaryMarketWatch.UserId = CInt(MyUser.UserId)
            objTemporaryMarketWatch.Name = pstrMarketWatchName
            ' Formatted reads fall back to 0 or the given default for empty columns. Type,
            ' SortType and SortFrequency are read directly, so an unsuitable value there throws
            ' and the copy returns False.
            objTemporaryMarketWatch.SegmentId = LocalDbUtility.GetFormattedValue(pobjMWDataReader(Constants.MarketWatchBean.f_SegmentId), DataType.DATA_TYPE_INTEGER, 0, a.fn.퀈())
            objTemporaryMarketWatch.Format = LocalDbUtility.GetFormattedValue(pobjMWDataReader(Constants.MarketWatchBean.f_Format), DataType.DATA_TYPE_INTEGER, 0, a.fn.퀈())
            objTemporaryMarketWatch.NoOfLegs = LocalDbUtility.GetFormattedValue(pobjMWDataReader(Constants.MarketWatchBean.f_NoOfLegs), DataType.DATA_TYPE_INTEGER, 0, a.fn.퀈())
            objTemporaryMarketWatch.CreatedBy = CInt(MyUser.UserId)
            objTemporaryMarketWatch.LastUpdatedBy = CInt(MyUser.UserId)
            objTemporaryMarketWatch.Field1 = LocalDbUtility.GetFormattedValue(pobjMWDataReader(Constants.MarketWatchBean.f_Field1), DataType.DATA_TYPE_INTEGER, 0, a.fn.퀈())
            objTemporaryMarketWatch.Field3 = LocalDbUtility.GetFormattedValue(pobjMWDataReader(Constants.MarketWatchBean.f_Field3), DataType.DATA_TYPE_STRING, 0, a.fn.퀈())
            objTemporaryMarketWatch.Field4 = LocalDbUtility.GetFormattedValue(pobjMWDataReader(Constants.MarketWatchBean.f_Field4), DataType.DATA_TYPE_STRING, 0, a.fn.퀈())
            objTemporaryMarketWatch.Type = pobjMWDataReader(Constants.MarketWatchBean.f_Type)
            objTemporaryMarketWatch.Admin = LocalDbUtility.GetFormattedValue(pobjMWDataReader(Constants.MarketWatchBean.f_Admin), DataType.DATA_TYPE_STRING, 0, a.fn.퀈())
            objTemporaryMarketWatch.SortType = pobjMWDataReader(Constants.MarketWatchBean.f_SortType)
            objTemporaryMarketWatch.SortFrequency = pobjMWDataReader(Constants.MarketWatchBean.f_SortFrequency)
            ' Closed before the same command runs the field query in CopyMarketWatchFields.
            pobjMWDataReader.Close()

            If ZALRORO.LocalMarketWatch.MarketWatch.AddMarketWatch(LocalDb, objTemporaryMarketWatch) Then
                ' The Id read from the object after AddMarketWatch becomes the id used by the form
                ' and written into every copied field row.
                Me.mintMarketWatchId = objTemporaryMarketWatch.Id

                Return Me.CopyMarketWatchFields(Me.mintSourceMarketWatchId, objTemporaryMarketWatch.Id, pstrMarketWatchName)
            Else
                Return False
            End If

        Catch ex As Exception
            ' The reader may already be closed when the failure comes after the insert, which is
            ' why IsClosed is checked first.
            If pobjMWDataReader IsNot Nothing AndAlso Not pobjMWDataReader.IsClosed Then
                pobjMWDataReader.Close()
            End If
            Logger.WriteLog(a.fn.큈퀸() & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    '''     Creates the new temporary MarketWatch.
    ''' </summary>
    ''' <param name="pintMarketWatchId">MarketWatch ID</param>
    ''' <param name="pintNewMarketWatchId">New MarketWatch ID</param>
    ''' <returns><c>true</c> if operation is successful; otherwise <c>false</c>.</returns>
    Private Function CopyMarketWatchFields(ByVal pintMarketWatchId As Integer, ByVal pintNewMarketWatchId As Integer, ByRef pstrMarketWatchName As String) As Boolean
        Dim strComandText As String

        ' The query suffix depends on the watch type matching this value and on the strike-price flag.
        ' Other types use the base query with the source id appended.
        If Me.mstrMarketWatchType = a.fn.퀰퀺() Then
            If Not Me.mblnIsBasedOnStrikePrice Then
                ' The source id is an Integer, so only its digits go into the query text; the
                ' suffix that follows depends on the strike-price flag.
                strComandText = a.fn.큈큍() & pintMarketWatchId & a.fn.큈퀶()
            Else
                strComandText = a.fn.큈큍() & pintMarketWatchId & a.fn.큈퀣()
            End If
        Else
            strComandText = a.fn.큈큍() & pintMarketWatchId

        End If

        mobjCommand.CommandText = strComandText
        ' This method catches nothing, so any exception here reaches the handler in
        ' CreateTemporaryMarketWatch, which returns False.
        mobjDataReader = mobjCommand.ExecuteReader()

        If Not mobjDataReader Is Nothing Then
            Return Me.CreateMarketWatchFields(mobjDataReader, pintNewMarketWatchId)
        Else
            Return False
        End If


    End Function

    ''' <summary>
    '''     Creates the market watch fields.
    ''' </summary>
    ''' <param name="pobjMWDataReader">The SQLiteDataReader object</param>
    ''' <param name="pintMarketWatchId">The newly created market watch id</param>
    ''' <returns><c>True</c> if operation is successful; otherwise <c>False</c></returns>
    Private Function CreateMarketWatchFields(ByRef pobjMWDataReader As Finisar.SQLite.SQLiteDataReader, ByVal pintMarketWatchId As Integer) _
        As Boolean
        Dim mwfc As New MarketWatchFieldsCollection()
        Dim mwf As New MarketWatchField()

        While pobjMWDataReader.Read()
            mwf.MarketWatchId = pintMarketWatchId
            mwf.FieldId = pobjMWDataReader(Constants.MarketWatchFieldBean.f_FieldId)
            mwf.LegId = pobjMWDataReader(Constants.MarketWatchFieldBean.f_LegId)
            mwf.FormulaID = pobjMWDataReader(Constants.MarketWatchFieldBean.f_FMId)
            mwf.SortSequence = pobjMWDataReader(Constants.MarketWatchFieldBean.f_SortSequence)
            mwf.SortOrder = pobjMWDataReader(Constants.MarketWatchFieldBean.f_SortOrder)
            mwf.Position = pobjMWDataReader(Constants.MarketWatchFieldBean.f_Position)
            mwf.Field3 = pobjMWDataReader(Constants.MarketWatchFieldBean.f_Field3)
            mwfc.Add(mwf)
            ' A new object is made after each Add, so each row's values go into their own instance
            ' instead of overwriting the one just added.
            mwf = New MarketWatchField()
        End While
        pobjMWDataReader.Close()

        ' With no rows, an empty collection still reaches AddFields, and its result alone decides
        ' success.
        Return MarketWatchField.AddFields(LocalDb, mwfc, False)
    End Function

    Public ReadOnly Property MarketWatchId As Integer
        Get
            Return mintMarketWatchId
        End Get
    End Property
End Class
