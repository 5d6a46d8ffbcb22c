' Imports one market watch from the server into the local SQLite database and keeps shared
' in-memory views of server and local watches. AddServerMWToLDBMW requests the watch and splits
' the reply into a header, a field list and a token list. The AddEntryTo helpers turn each record
' into an object, and AddServerMWToLDBMW writes the rows, then adds the watch to the shared local
' collection and hash. The shared collections are set elsewhere, and calls that use them fail
' until they exist. ConstructLDBMWHash must run before the local hash is read.
' DeleteEntryFromLDBMW removes a watch's rows and entries and raises MWDeleted, and
' GetMarketWatches turns a collection into a two-column table.
Imports Constants
Imports DataForStocks
Imports RecordSplitter
Imports ZALRORO.LocalMarketWatch
Imports CommonDialog

Namespace ZALRORO
Public Class ServerMWToLDBMWController
    Private mobjMarketWatchCollection As MarketWatchCollection

    ''' <summary>
    ''' Positions of the values in the watch header record: ID is value 0 and Field4 is value 8, so
    ''' a header needs at least nine values or AddEntryToMW fails with an index error.
    ''' </summary>
    Public Enum FIELDS
        ID
        USID
        Name
        SegmentId
        Format
        NoOfLegs
        SortType
        SortFrequency
        Field4
    End Enum

    ''' <summary>
    ''' Column names of the table GetMarketWatches builds; they also index each row, so renaming one
    ''' changes the column callers must read.
    ''' </summary>
    Public Const MarketWatchID = "ID"
    Public Const MarketWatchName = "Name"

    ''' <summary>
    ''' Shared by all instances. The hashes map a watch Id to its MarketWatch and are rebuilt from
    ''' the matching collections by the Construct methods. The local pair is also updated by imports
    ''' and deletes.
    ''' </summary>
    Public Shared mobjServerMWHash As Hashtable
    Public Shared mobjLDBMWHash As Hashtable
    Public Shared mobjLDBMWCollection As MarketWatchCollection
    Public Shared mobjServerMWCollection As MarketWatchCollection

    ''' <summary>
    ''' Scratch state for one import. Each helper builds the current object here, and
    ''' AddServerMWToLDBMW reads it straight after the call, so the helper call must come before the
    ''' Add that uses it.
    ''' </summary>
    Private LDBMWFieldObject As MarketWatchField
    Private LDBMWTokenObject As MarketWatchToken
    Private LDBMWObject As MarketWatch
    Private LDBMWFieldCollection As MarketWatchFieldsCollection = New MarketWatchFieldsCollection
    Private LDBMWTokenCollection As MarketWatchTokensCollection = New MarketWatchTokensCollection

    ''' <summary>
    ''' Watch id given to AddServerMWToLDBMW; every field and token row is stamped with it, not with
    ''' the ID value in the server header.
    ''' </summary>
    Private LDBMWID As Int32

    Enum MWTables
        MWTable
        MWFieldTable
        MWTokenTable
    End Enum

    ''' <summary>
    ''' Positions in one field record. FieldId is value 1 and LegId is value 2, and a record needs
    ''' at least eight values.
    ''' </summary>
    Enum MWFIELDS
        MWFId
        MWFFieldId
        MWFLegId
        MWFFormulaId
        MWFSortSequence
        MWFSortOrder
        MWFPosition
        MWFField3
    End Enum

    ''' <summary>
    ''' Positions in one token record, which needs eight values; the value at MWTMwZalvitroToken
    ''' goes to the BSETOKEN property.
    ''' </summary>
    Enum MWToken
        MWTId
        MWTRowNo
        MWFLegId
        MWTExId
        MWTSegmentId
        MWTToken
        MWTMwNseToken
        MWTMwZalvitroToken
    End Enum

    ''' <summary>
    ''' Builds a table with a Name column then an ID column, and one row per watch in the
    ''' collection's enumeration order. A Nothing collection gives Nothing, and an empty one gives a
    ''' table with columns and no rows.
    ''' </summary>
    Public Function GetMarketWatches(ByVal pobjCollection As MarketWatchCollection) As DataTable
        If pobjCollection Is Nothing Then Return Nothing

        Dim objMarketWatchDatatable As DataTable = New DataTable
        Dim objIterator As IEnumerator
        Dim objDataRow As DataRow
        Dim objMarketWatch As MarketWatch

        objMarketWatchDatatable.Columns.Add(MarketWatchName)
        objMarketWatchDatatable.Columns.Add(MarketWatchID)

        objIterator = pobjCollection.GetEnumerator

        While objIterator.MoveNext
            objMarketWatch = objIterator.Current
            objDataRow = objMarketWatchDatatable.NewRow
            objDataRow(MarketWatchName) = objMarketWatch.Name
            objDataRow(MarketWatchID) = objMarketWatch.Id
            objMarketWatchDatatable.Rows.Add(objDataRow)

        End While
        Return objMarketWatchDatatable

    End Function

    ''' <summary>
    ''' Returns True only when the server reports success and every parse and write step completes.
    ''' A failure flag shows the server's message and returns False. Any exception is logged and
    ''' returns False without a dialog.
    ''' </summary>
    Public Function AddServerMWToLDBMW(ByVal pintMarketWatchID As Integer, ByVal pobjGetDataFromStock As GetDataForStocks) As Boolean

        Dim strResponseData As String
        Dim objTempRow As New ArrayList
        Dim objTempRowValue As New ArrayList

        Dim blnSuccess As Boolean = False
        Dim blnMWIdentity As Integer = 0

        ' Fresh collections and no watch for each call, so the watch, columns and tokens from an
        ' earlier import are not written again.
        LDBMWFieldCollection = New MarketWatchFieldsCollection

        LDBMWTokenCollection = New MarketWatchTokensCollection

        LDBMWObject = Nothing

        LDBMWID = pintMarketWatchID

        ' Parameter names and values are kept in two parallel lists, so each name and its value
        ' must be added together to stay at the same index.
        objTempRow.Add(CommonMessages.MWTBLLOGINID)
        objTempRowValue.Add(g.UserLoginId)

        objTempRow.Add(CommonMessages.MWTBLMARKETWATCHID)
        objTempRowValue.Add(pintMarketWatchID.ToString)


        objTempRow.Add(g.LoginKeyName)
        objTempRowValue.Add(g.LoginKeyValue)

        objTempRow.Add(g.ThickClientParameter)
        objTempRowValue.Add(g.ThickClientValue)


        Try

            strResponseData = pobjGetDataFromStock.GetDataFromServer(CommonMessages.GETMARKETWATCHFROMSERVER, CType(objTempRow.ToArray(GetType(String)), String()), CType(objTempRowValue.ToArray(GetType(String)), String()), False, Nothing)


            Dim objRecordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(strResponseData)


            ' The reply counts as a success when its first field equals the success flag;
            ' otherwise field 1 of the first record holds the message shown to the user.
            If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

                ' After the first two characters are dropped, the rest splits on $ into header,
                ' field list and token list. A reply with fewer than three sections raises an
                ' index error, which the catch below turns into False.
                strResponseData = strResponseData.Remove(0, 2)
                Dim objMWData() As String = strResponseData.Split("$"c)

                If Not IsNothing(objMWData(0)) Then
                    If objMWData(0).Trim.Length > 0 Then

                        ' Each section starts with one character that is not data. Right keeps the
                        ' last length minus one characters, so a 10-character section keeps 9.
                        objMWData(0) = Right(objMWData(0), objMWData(0).ToString.Length - 1)

                        Dim objTempMWFields() As String = objMWData(0).Split("|"c)

                        AddEntryToMW(objTempMWFields)
                    End If
                End If

                If Not IsNothing(objMWData(1)) Then
                    If objMWData(1).Trim.Length > 0 Then

                        objMWData(1) = Right(objMWData(1), objMWData(1).ToString.Length - 1)

                        ' Field records are separated by ~ and values by |, so "1|2|3~4|5|6" gives
                        ' two records of three values each.
                        Dim objTempMWFields() As String = objMWData(1).Split("~"c)

                        For intCount As Integer = 0 To objTempMWFields.Length - 1

                            Dim objTempMWFieldData() As String = objTempMWFields(intCount).Split("|"c)

                            AddEntryToMWField(objTempMWFieldData)

                            LDBMWFieldCollection.Add(LDBMWFieldObject)

                        Next

                    End If

                End If

                If Not IsNothing(objMWData(2)) Then
                    If objMWData(2).Trim.Length > 0 Then

                        objMWData(2) = Right(objMWData(2), objMWData(2).ToString.Length - 1)

                        Dim objTempMWFields() As String = objMWData(2).Split("~"c)

                        For intCount As Integer = 0 To objTempMWFields.Length - 1

                            Dim objTempMWFieldData() As String = objTempMWFields(intCount).Split("|"c)

                            AddEntryToMWToken(objTempMWFieldData)

                            LDBMWTokenCollection.Add(LDBMWTokenObject)

                        Next

                    End If

                End If

                ' The watch row is written first, then its fields and tokens. The shared
                ' collection and hash change only after all writes succeed, so an exception in a
                ' write leaves them untouched.
                If Not IsNothing(LDBMWObject) Then

                    MarketWatch.AddMarketWatch(g.l_sqlite, LDBMWObject)

                End If
                If Not IsNothing(LDBMWFieldCollection) Then

                    MarketWatchField.AddFields(g.l_sqlite, LDBMWFieldCollection, True)

                End If
                If Not IsNothing(LDBMWTokenCollection) Then
                    MarketWatchToken.AddTokens(g.l_sqlite, LDBMWTokenCollection)

                End If

                If Not IsNothing(LDBMWObject) Then
                    mobjLDBMWCollection.Add(LDBMWObject)
                End If

                If Not IsNothing(LDBMWObject) Then
                    ' Hashtable.Add throws on an Id already present. That lands in the catch and
                    ' returns False, even though the rows and the collection entry were already
                    ' added.
                    mobjLDBMWHash.Add(LDBMWObject.Id, LDBMWObject)
                End If

                AddServerMWToLDBMW = True

            Else

                MyMessage.Show(objRecordHelper.getField(0, 1), CommonMessages.MSG_HEADER, Constants.General.ERROR_HEADER, CustomDialogIcons.CUSTOMDIALOG_ICON_Error)
                AddServerMWToLDBMW = False

            End If
        Catch ex As Exception

            Infrastructure.Logger.WriteLog(CommonMessages.SERVERMWTOLDBMWERROR & ex.Message)
            AddServerMWToLDBMW = False

        End Try

    End Function

    ''' <summary>
    ''' Fills a new watch from the header values. A value equal to NOTVALUE after trimming and
    ''' upper-casing leaves that property at its default, and a non-numeric value in an integer
    ''' column makes CType throw.
    ''' </summary>
    Private Function AddEntryToMW(ByVal pobjMWFields() As String) As Boolean

        Try
            LDBMWObject = New MarketWatch
            If Not pobjMWFields(FIELDS.ID).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWObject.Id = CType(pobjMWFields(FIELDS.ID), Integer)
            If Not pobjMWFields(FIELDS.USID).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWObject.UserId = CType(pobjMWFields(FIELDS.USID), Integer)
            If Not pobjMWFields(FIELDS.Name).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWObject.Name = pobjMWFields(FIELDS.Name)
            If Not pobjMWFields(FIELDS.SegmentId).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWObject.SegmentId = CType(pobjMWFields(FIELDS.SegmentId), Integer)
            If Not pobjMWFields(FIELDS.Format).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWObject.Format = CType(pobjMWFields(FIELDS.Format), Integer)
            If Not pobjMWFields(FIELDS.NoOfLegs).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWObject.NoOfLegs = CType(pobjMWFields(FIELDS.NoOfLegs), Integer)
            If Not pobjMWFields(FIELDS.SortType).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWObject.SortType = CType(pobjMWFields(FIELDS.SortType), Integer)
            If Not pobjMWFields(FIELDS.SortFrequency).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWObject.SortFrequency = CType(pobjMWFields(FIELDS.SortFrequency), Integer)
            If Not pobjMWFields(FIELDS.Field4).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWObject.Field4 = pobjMWFields(FIELDS.Field4)
            Return True

        Catch ex As Exception

            ' Rethrows with ERROR_OCCURED appended and the original as inner exception;
            ' AddServerMWToLDBMW catches it and logs the message.
            Throw New Exception(ex.Message & CommonMessages.ERROR_OCCURED, ex)
        End Try
    End Function

    ''' <summary>
    ''' Follows the same NOTVALUE rule as AddEntryToMW for one field record. MarketWatchId comes
    ''' from LDBMWID, so AddServerMWToLDBMW must set it before the loop.
    ''' </summary>
    Private Function AddEntryToMWField(ByVal pobjMWFields() As String) As Boolean

        Try
            LDBMWFieldObject = New MarketWatchField
            LDBMWFieldObject.MarketWatchId = LDBMWID
            If Not pobjMWFields(MWFIELDS.MWFId).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWFieldObject.Id = CType(pobjMWFields(MWFIELDS.MWFId), Integer)
            If Not pobjMWFields(MWFIELDS.MWFLegId).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWFieldObject.LegId = CType(pobjMWFields(MWFIELDS.MWFLegId), Integer)
            If Not pobjMWFields(MWFIELDS.MWFFieldId).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWFieldObject.FieldId = CType(pobjMWFields(MWFIELDS.MWFFieldId), Integer)
            If Not pobjMWFields(MWFIELDS.MWFFormulaId).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWFieldObject.FormulaID = CType(pobjMWFields(MWFIELDS.MWFFormulaId), Integer)
            If Not pobjMWFields(MWFIELDS.MWFSortSequence).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWFieldObject.SortSequence = CType(pobjMWFields(MWFIELDS.MWFSortSequence), Integer)
            If Not pobjMWFields(MWFIELDS.MWFSortOrder).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWFieldObject.SortOrder = CType(pobjMWFields(MWFIELDS.MWFSortOrder), Integer)
            If Not pobjMWFields(MWFIELDS.MWFPosition).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWFieldObject.Position = CType(pobjMWFields(MWFIELDS.MWFPosition), Integer)
            If Not pobjMWFields(MWFIELDS.MWFField3).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWFieldObject.Field3 = pobjMWFields(MWFIELDS.MWFField3)
            Return True

        Catch ex As Exception

            Throw New Exception(ex.Message & CommonMessages.ERROR_OCCURED, ex)
        End Try
    End Function

    ''' <summary>
    ''' Follows the same rule for one token record; the watch id again comes from LDBMWID.
    ''' </summary>
    Private Function AddEntryToMWToken(ByVal pobjMWTokens() As String) As Boolean

        Try
            LDBMWTokenObject = New MarketWatchToken
            LDBMWTokenObject.MarketWatchId = LDBMWID
            If Not pobjMWTokens(MWToken.MWTId).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWTokenObject.Id = CType(pobjMWTokens(MWToken.MWTId), Integer)
            If Not pobjMWTokens(MWToken.MWTRowNo).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWTokenObject.RowNumber = CType(pobjMWTokens(MWToken.MWTRowNo), Integer)
            If Not pobjMWTokens(MWToken.MWFLegId).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWTokenObject.LegId = CType(pobjMWTokens(MWToken.MWFLegId), Integer)
            If Not pobjMWTokens(MWToken.MWTExId).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWTokenObject.ExchangeId = CType(pobjMWTokens(MWToken.MWTExId), Integer)
            If Not pobjMWTokens(MWToken.MWTSegmentId).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWTokenObject.SegmentId = CType(pobjMWTokens(MWToken.MWTSegmentId), Integer)
            If Not pobjMWTokens(MWToken.MWTToken).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWTokenObject.Token = CType(pobjMWTokens(MWToken.MWTToken), Integer)
            If Not pobjMWTokens(MWToken.MWTMwNseToken).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWTokenObject.NSETOKEN = CType(pobjMWTokens(MWToken.MWTMwNseToken), Integer)
            If Not pobjMWTokens(MWToken.MWTMwZalvitroToken).Trim.ToUpper = CommonMessages.NOTVALUE Then LDBMWTokenObject.BSETOKEN = CType(pobjMWTokens(MWToken.MWTMwZalvitroToken), Integer)
            Return True

        Catch ex As Exception

            Throw New Exception(ex.Message & CommonMessages.ERROR_OCCURED, ex)
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds the server hash from mobjServerMWCollection, replacing any earlier hash. Two
    ''' watches with the same Id make Hashtable.Add throw, which leaves the new hash partly filled.
    ''' </summary>
    Public Sub ConstructServerMWHash()
        Dim objIterator As IEnumerator

        objIterator = mobjServerMWCollection.GetEnumerator
        mobjServerMWHash = New Hashtable

        Dim objMarketWatches As MarketWatch

        While objIterator.MoveNext
            objMarketWatches = objIterator.Current

            mobjServerMWHash.Add(objMarketWatches.Id, objMarketWatches)

        End While

    End Sub

    ''' <summary>
    ''' Rebuilds the local hash the same way. CompareMarketWatchID, imports and deletes rely on this
    ''' hash, so it must be built before them.
    ''' </summary>
    Public Sub ConstructLDBMWHash()

        Dim objIterator As IEnumerator

        objIterator = mobjLDBMWCollection.GetEnumerator
        mobjLDBMWHash = New Hashtable

        Dim objMarketWatches As MarketWatch

        While objIterator.MoveNext
            objMarketWatches = objIterator.Current

            mobjLDBMWHash.Add(objMarketWatches.Id, objMarketWatches)

        End While


    End Sub

    ''' <summary>
    ''' Removes tokens, then fields, then the watch row, the reverse of the write order in
    ''' AddServerMWToLDBMW. It then drops the watch from the collection and hash, and raises
    ''' MWDeleted last so handlers see the updated state. Hashtable.Remove on a missing Id does
    ''' nothing.
    ''' </summary>
    Public Sub DeleteEntryFromLDBMW(ByVal pobjMarketWatchID As Integer)
        MarketWatchToken.DeleteTokens(g.l_sqlite, pobjMarketWatchID)
        MarketWatchField.DeleteFields(g.l_sqlite, pobjMarketWatchID)
        MarketWatch.DeleteMarketWatch(g.l_sqlite, pobjMarketWatchID)

        mobjLDBMWCollection.Remove(pobjMarketWatchID)

        mobjLDBMWHash.Remove(pobjMarketWatchID)

        RaiseEvent MWDeleted(pobjMarketWatchID)

    End Sub
    ''' <summary>
    ''' Returns True when the local hash holds the given Id. It reads only the hash, so the result
    ''' is only as current as the last rebuild, import or delete.
    ''' </summary>
    Public Function CompareMarketWatchID(ByVal pintServerMarketID As Integer) As Boolean

        If Not mobjLDBMWHash.ContainsKey(pintServerMarketID) Then
            Return False

        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Raised by DeleteEntryFromLDBMW with the Id of the watch just removed.
    ''' </summary>
    Public Event MWDeleted(ByVal pintMarketWatchId As Integer)

End Class

End Namespace
