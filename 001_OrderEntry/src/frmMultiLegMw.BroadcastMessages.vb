' Lets a multi-leg market watch form subscribe its scrips to broadcast updates, re-subscribe after
' login, and delete selected scrips. The parsed definition response in objRecordHelper is read in
' a fixed order: createMainWindow builds the hosted view, then setPrivateVariables fills the
' token-to-row tables, then setColumns queues the definition records. Scrip keys are built as
' token FS exchange FS market, with one entry per scrip or per leg, joined by RS. lLegCount picks
' between the Token0/Exchange0/Market0 properties and reflection over numbered leg properties.
' Each VAL_BROADCAST_ADD_SCRIP message carries the user id, login key, lRegisteredScripCount and
' the key list, separated by cFS.
Imports System.ComponentModel
Imports Infrastructure
Imports RecordSplitter

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Variables used for sending messages"
    ''' <summary>
    ''' Count placed in the third cFS-separated slot of each VAL_BROADCAST_ADD_SCRIP message this
    ''' form sends.
    ''' </summary>
    Private lRegisteredScripCount As Long
#End Region

#Region "Variable used for defining view for forms"

    ''' <summary>
    ''' Parsed definition response. setColumns, setPrivateVariables and GetKeys all find the scrip
    ''' records through it, so it must be filled before they run.
    ''' </summary>
    Private objRecordHelper As RecordHelper

    ''' <summary>
    ''' Maps a scrip token to the zero-based offset of its record within the scrip range. The token
    ''' field is chosen from the exchange code.
    ''' </summary>
    Private hshTokenIndex As Hashtable
    ''' <summary>
    ''' Same offsets as hshTokenIndex, but keyed by the token that setPrivateVariables' second pass
    ''' chooses.
    ''' </summary>
    Private hshTokenIndexForFirstMsg As Hashtable
    ''' <summary>
    ''' When True, GetKeys reads the records counted from record 0 instead of the range that follows
    ''' the definition header.
    ''' </summary>
    Private IsSingleMarketWatch As Boolean
#End Region

#Region "Variables required for legs"
    ''' <summary>
    ''' Number of legs per market watch row. At 1 the fixed *0 properties are used; above 1, each
    ''' leg i is read by reflection from the properties named fn.ACT/fn.EXC/fn.MKT (or fn.ACE)
    ''' followed by i.
    ''' </summary>
    Private lLegCount As Integer

#End Region


#Region "Standard Form Functionality"
    Private Sub frmMultiLegMW_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Detaches the HeaderDisplay handler so the closed form no longer receives those events.
        RemoveHandler HeaderDisplay, AddressOf HeaderDisplayHandler
    End Sub

#End Region

#Region "Form Related Properties"



#End Region

#Region "Methods Added for Delete of Scrip"

    ''' <summary>
    ''' Asks for confirmation, posts the selected tokens and exchanges to the delete URL, and on a
    ''' MSG_OFF reply updates the grid on the dispatcher and sends an add-scrip broadcast with the
    ''' selected keys. Fixed and temporary market watches only get an information message.
    ''' </summary>
    Private Sub DeleteScripFromGrid()
        'code added to delete the scrip
        Try
            ' Deletion is refused when either flag is set. The Else branch at the end handles that
            ' case.
            If Not Me.ISFixedMW AndAlso Not Me.IsTemporaryMarketWatch Then

                ' Button2 (No) is the default, so pressing Enter does not delete.
                If MessageBox.Show(Me, userMessages.questionDeleteMW, mainApp.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    Dim arrMessages As New ArrayList
                    Dim arrValues As New ArrayList
                    Dim strKey As String = Constants.General.EMPTY_STRING
                    Dim _intSelectedRowCount As Int16

                    'adds mw name
                    arrMessages.Add(Constants.MarketwatchConstants.MSG_ACTIVE_MW)
                    ' arrMessages and arrValues are parallel lists. The entry at index n of one
                    ' names the value at index n of the other. This first pair sends the number of
                    ' selected rows, not the number of legs.
                    arrValues.Add(mainWindow.dataGridViewInVM.SelectedItems.Count.ToString)

                    'iterate thru selected scrips

                    _intSelectedRowCount = mainWindow.dataGridViewInVM.SelectedItems.Count
                    ' In the multi-leg case, intRowCount numbers every leg of every row in a
                    ' single sequence. For example, 2 selected rows with 3 legs produce keys
                    ' suffixed 0 to 5, with rows 0 and 1 supplying legs 0..2 each.
                    If lLegCount > 1 Then
                        Dim intRowCount As Integer = 0
                        For intIndex As Int16 = 0 To _intSelectedRowCount - 1

                            Dim selectedModel As CommonFrontEnd.Model.MarketWatchModel
                            selectedModel = CType(mainWindow.dataGridViewInVM.SelectedItems(intIndex), CommonFrontEnd.Model.MarketWatchModel)
                            Dim selectedModelType As Type = selectedModel.GetType()
                            For i As Integer = 0 To lLegCount - 1

                                Dim ptoken0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.ACT + i.ToString)
                                Dim pexchange0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.ACE + i.ToString)

                                ' Each leg adds a token key and an exchange key with the same
                                ' suffix. A property missing from the model leaves ptoken0 or
                                ' pexchange0 as Nothing, and the resulting exception ends the
                                ' whole delete in the Catch.
                                arrMessages.Add(Constants.MarketwatchConstants.MSG_SELECTED_KEY_STRING & intRowCount)
                                arrValues.Add(ptoken0.GetValue(selectedModel).ToString)
                                arrMessages.Add(Constants.MarketwatchConstants.MSG_SELECTED_KEY_EXCH & intRowCount)
                                arrValues.Add(pexchange0.GetValue(selectedModel).ToString)

                                ' Advanced once per leg rather than once per row, so suffixes
                                ' never repeat across rows.
                                intRowCount = intRowCount + 1
                            Next
                        Next
                    Else

                        ' In the single-leg case the row index is itself the key suffix, and
                        ' Token0/Exchange0 are read directly.
                        For intIndex As Int16 = 0 To _intSelectedRowCount - 1
                            arrMessages.Add(Constants.MarketwatchConstants.MSG_SELECTED_KEY_STRING & intIndex)
                            arrValues.Add(mainWindow.dataGridViewInVM.SelectedItems(intIndex).Token0)
                            arrMessages.Add(Constants.MarketwatchConstants.MSG_SELECTED_KEY_EXCH & intIndex)
                            arrValues.Add(mainWindow.dataGridViewInVM.SelectedItems(intIndex).Exchange0)
                        Next
                    End If
                    ' Two empty name/value pairs always end the request, whatever was selected.
                    arrMessages.Add(Constants.General.EMPTY_STRING)
                    arrValues.Add(Constants.General.EMPTY_STRING)

                    arrMessages.Add(Constants.General.EMPTY_STRING)
                    arrValues.Add(Constants.General.EMPTY_STRING)

                    'get delete msg
                    Dim strURL As String = Constants.MarketwatchConstants.URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS
                    Dim arrMessage() As String
                    Dim arrValue() As String
                    ' The lists become String arrays of equal length, as BroadcastMessage takes
                    ' the names and values as parallel arrays.
                    arrMessage = arrMessages.ToArray(GetType(String))
                    arrValue = arrValues.ToArray(GetType(String))
                    ' The delete request is sent synchronously, and its reply string is parsed
                    ' here.
                    Dim strResponse As String = BroadcastMessage(strURL, arrMessage, arrValue, False, Nothing, False, Constants.General.EMPTY_STRING)
                    ' This local RecordHelper shadows the objRecordHelper field, so the reply does
                    ' not replace the stored definition.
                    Dim objRecordHelper As New RecordHelper(strResponse)

                    'to check if reply is for login on special port
                    If (objRecordHelper.records(0)(0) = Constants.MarketwatchConstants.MSG_OFF) Then

                        ' The keys are read from the current selection before
                        ' objCollectionAfterDeleteRow runs, so they describe the rows chosen for
                        ' deletion.
                        Dim _strParams As String = GetKeysAsStringForDeleteMsg()

                        Dim _SelectedItem = mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.dataGrid.SelectedIndex
                        ' When no WPF Application object exists, the hosted MarketWatch view's own
                        ' dispatcher is used instead. Invoke blocks until
                        ' objCollectionAfterDeleteRow finishes.
                        If System.Windows.Application.Current Is Nothing Then
                            CommonFrontEnd.View.Touchline.MarketWatch.mainApplication.Dispatcher.Invoke(AddressOf objCollectionAfterDeleteRow)
                        Else
                            System.Windows.Application.Current.Dispatcher.Invoke(AddressOf objCollectionAfterDeleteRow)
                        End If

                        ' GetKeysAsStringForDeleteMsg returns the empty string on failure. This
                        ' guard only covers a Nothing result.
                        If _strParams Is Nothing Then
                            _strParams = Constants.General.EMPTY_STRING
                        End If

                        Dim strBroadcastMsg As String
                        With (mainApp.ConnParams)
                            ' The message uses the same layout as the open broadcast: prefix, user
                            ' id, login key, registered count and key list, separated by cFS.
                            strBroadcastMsg = Constants.MarketwatchConstants.VAL_BROADCAST_ADD_SCRIP _
                                & mainApp.UserSession.UserId & cFS & .LoginKeyValue & cFS & lRegisteredScripCount & cFS & _strParams
                            sendBroadcastMessage(strBroadcastMsg)
                        End With
                        Me.mainWindow.Focus()

                    End If

                End If
            Else
                ' Shown for fixed or temporary market watches; nothing is sent in that case.
                MessageBox.Show(Me, userMessages.msgDeleteFixedMW, mainApp.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2)

            End If
        Catch ex As Exception
            ' Errors from the dialog, reflection, request or parsing are logged and not rethrown,
            ' so the form stays open after a failed delete.
            Logger.WriteLog(userMessages.errorDeleteScrip + ex.Message + ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Builds token FS exchange FS market for each selected row (single leg) or for each leg of
    ''' each selected row, and joins the entries with RS. Values are used as stored on the model,
    ''' without exchange or market id mapping.
    ''' </summary>
    Private Function GetKeysAsStringForDeleteMsg() As String

        Try
            Dim objstrWholeParam As New System.Text.StringBuilder()
            Dim intRowCount As Integer = mainWindow.dataGridViewInVM.SelectedItems.Count
            ' For example, two selected single-leg rows give T1 FS E1 FS M1 RS T2 FS E2 FS M2 RS
            ' before the trailing RS is trimmed.
            If lLegCount = 1 Then
                For i As Int16 = 0 To intRowCount - 1
                    objstrWholeParam.Append((mainWindow.dataGridViewInVM.SelectedItems.Item(i).Token0 + Constants.ScripKey.FS))
                    objstrWholeParam.Append(mainWindow.dataGridViewInVM.SelectedItems.Item(i).Exchange0 + Constants.ScripKey.FS)
                    objstrWholeParam.Append(mainWindow.dataGridViewInVM.SelectedItems.Item(i).Market0)
                    objstrWholeParam.Append(Constants.ScripKey.RS)
                Next
            Else
                ' When lLegCount is 0 this branch runs, but the inner loop does nothing and the
                ' builder stays empty.
                For i As Int16 = 0 To intRowCount - 1
                    For j As Int16 = 0 To lLegCount - 1

                        Dim selectedModel As CommonFrontEnd.Model.MarketWatchModel
                        selectedModel = CType(mainWindow.dataGridViewInVM.SelectedItems.Item(i), CommonFrontEnd.Model.MarketWatchModel)
                        Dim selectedModelType As Type = selectedModel.GetType()

                        ' Since j runs from 0 to lLegCount - 1, j Mod lLegCount always equals j.
                        Dim ptoken0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.ACT + (j Mod lLegCount).ToString)
                        Dim pexchange0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.EXC + (j Mod lLegCount).ToString)
                        Dim pmarket0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.MKT + (j Mod lLegCount).ToString)

                        objstrWholeParam.Append((ptoken0.GetValue(selectedModel).ToString & Constants.ScripKey.FS))
                        objstrWholeParam.Append((pexchange0.GetValue(selectedModel).ToString & Constants.ScripKey.FS))
                        objstrWholeParam.Append(pmarket0.GetValue(selectedModel).ToString)
                        objstrWholeParam.Append(Constants.ScripKey.RS)
                    Next
                Next
            End If

            ' Drops the trailing RS. With no selection the builder is empty, Remove(-1, 1) throws,
            ' and the silent Catch makes the method return the empty string.
            objstrWholeParam.Remove(objstrWholeParam.Length - 1, 1)

            Return objstrWholeParam.ToString

        Catch ex As Exception
        End Try
        ' Reached only after an exception. Nothing is logged.
        Return Constants.General.EMPTY_STRING
    End Function

#End Region

#Region "Public and Private Methods"

    ''' <summary>
    ''' Hosts a new MarketWatch view built from the header and market watch connection parameters,
    ''' then derives the token tables from objRecordHelper. It queues the column records only when
    ''' blnSetColumns is set.
    ''' </summary>
    Private Sub createMainWindow(ByVal strHeader As String)
        Try
            mainWindow = New CommonFrontEnd.View.Touchline.MarketWatch(strHeader, mainApp.MarketWatchConnParams)
            ' The view is made 8 units larger than the form in each dimension.
            mainWindow.Height = Me.Height + 8
            mainWindow.Width = Me.Width + 8
            Me.pnlControl.Font = New Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 10.0F)
            Me.pnlControl.Child = mainWindow

            ' Both setPrivateVariables and setColumns read objRecordHelper, so it must already
            ' hold the definition response when this overload runs.
            setPrivateVariables()
            If blnSetColumns Then
                setColumns()
            End If


        Catch ex As Exception
            Logger.WriteLog(userMessages.errorFormatingView + ex.Message + ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Queues each scrip record of the definition to the touchline message queue, as if it had
    ''' arrived from the socket.
    ''' </summary>
    Private Sub setColumns()
        Try


            ' getField(2, 2) gives an offset N. The record at N + 3 holds the count of scrip
            ' records, which start at N + 4.
            Dim start As Integer = Convert.ToInt32(objRecordHelper.getField(2, 2)) + 4
            ' For example, N = 5 and a count of 3 in record 8 give start 9 and stop 5 + 3 + 3 =
            ' 11, which covers records 9, 10 and 11. A count of 0 makes stop less than start, so
            ' nothing is queued.
            Dim [stop] As Integer = Convert.ToInt32(objRecordHelper.getField(2, 2)) + 3 + Convert.ToInt32(objRecordHelper.getField((Convert.ToInt32(objRecordHelper.getField(2, 2)) + 3), 2))
            For i As Integer = start To [stop]
                ' The raw lRecords entry is wrapped, not the split records fields.
                CommonFrontEnd.Service.MessageControlServiceProvider.GetInstance().AddMessageToTouchlineQueue(New SocketConnection.MessageArrivedEventArgs(objRecordHelper.lRecords(i)))
            Next
        Catch ex As Exception
            Logger.WriteLog(userMessages.errorFormatingView + ex.StackTrace + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the first overload, except the view is also given the market watch id and the
    ''' symbols to add. This overload always queues the column records.
    ''' </summary>
    Private Sub createMainWindow(ByVal strHeader As String, ByVal _lngMwID As Integer, ByVal SymbolInfoToAdd As String())
        Try

            mainWindow = New CommonFrontEnd.View.Touchline.MarketWatch(strHeader, mainApp.MarketWatchConnParams, _lngMwID, SymbolInfoToAdd)

            mainWindow.Height = Me.Height + 8
            mainWindow.Width = Me.Width + 8
            Me.pnlControl.Font = New Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 10.0F)
            Me.pnlControl.Child = mainWindow

            setPrivateVariables()
            setColumns()
        Catch ex As Exception
            Logger.WriteLog(userMessages.errorFormatingView + ex.Message + ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds both token-to-offset tables from the same record range that setColumns uses. The
    ''' offsets start at 0 for the first scrip record.
    ''' </summary>
    Private Sub setPrivateVariables()
        Try
            Dim intIndex As Integer = 0
            ' Both tables are cleared first, so tokens from an earlier definition do not survive a
            ' rebuild.
            hshTokenIndex.Clear()
            Dim start As Integer = Convert.ToInt32(objRecordHelper.getField(2, 2)) + 4
            Dim [stop] As Integer = Convert.ToInt32(objRecordHelper.getField(2, 2)) + 3 + Convert.ToInt32(objRecordHelper.getField((Convert.ToInt32(objRecordHelper.getField(2, 2)) + 3), 2))
            For intRows As Integer = start To [stop]
                ' Which field holds the token depends on the exchange code in field 2. ZALVITRO uses
                ' field 6, NSE and code "9" use field 4, and anything else uses field 6. Only the
                ' first record for a token is stored, so a later duplicate keeps the earlier
                ' index.
                If objRecordHelper.records(intRows)(2) = fn.ZALVITRO Then
                    ' Hashtable.Add throws on a duplicate key. The ContainsKey checks keep a
                    ' repeated token from aborting the loop.
                    If Not (hshTokenIndex.ContainsKey(objRecordHelper.records(intRows)(6))) Then
                        hshTokenIndex.Add(objRecordHelper.records(intRows)(6), intIndex)
                    End If
                ElseIf objRecordHelper.records(intRows)(2) = fn.NSE Then
                    If Not (hshTokenIndex.ContainsKey(objRecordHelper.records(intRows)(4))) Then
                        hshTokenIndex.Add(objRecordHelper.records(intRows)(4), intIndex)
                    End If
                ElseIf objRecordHelper.records(intRows)(2) = "9" AndAlso objRecordHelper.records(intRows)(2) = "9" Then
                    If Not (hshTokenIndex.ContainsKey(objRecordHelper.records(intRows)(4))) Then
                        hshTokenIndex.Add(objRecordHelper.records(intRows)(4), intIndex)
                    End If
                Else
                    If (Not (hshTokenIndex.ContainsKey(objRecordHelper.records(intRows)(6)))) Then
                        hshTokenIndex.Add(objRecordHelper.records(intRows)(6), intIndex)
                    End If
                End If
                ' Incremented for every record, duplicates included, so an offset always equals
                ' the record's position within the range.
                intIndex += 1
            Next
            intIndex = 0
            ' The second table uses the same offsets, so a token found in both tables points at
            ' the same record.
            hshTokenIndexForFirstMsg.Clear()
            For intRows As Integer = start To [stop]
                ' Field 5 is the default token, replaced by field 6 when it equals MSG_OFF. The
                ' NSE, ZALVITRO and FXDL checks run afterwards and override both with field 4.
                Dim strToken As String = objRecordHelper.records(intRows)(5)
                If (strToken = Constants.MarketwatchConstants.MSG_OFF) Then
                    strToken = objRecordHelper.records(intRows)(6)
                End If
                If (objRecordHelper.records(intRows)(2) = fn.NSE) Then
                    strToken = objRecordHelper.records(intRows)(4)
                End If
                If (objRecordHelper.records(intRows)(2) = fn.ZALVITRO) Then
                    strToken = objRecordHelper.records(intRows)(4)
                End If
                If (objRecordHelper.records(intRows)(2) = fn.FXDL) Then
                    strToken = objRecordHelper.records(intRows)(4)
                End If
                ' As in the first pass, the first record for a token wins.
                If Not (hshTokenIndexForFirstMsg.ContainsKey(strToken)) Then
                    hshTokenIndexForFirstMsg.Add(strToken, intIndex)
                End If
                intIndex += 1
            Next
        Catch ex As Exception
            Logger.WriteLog(userMessages.errorPrivateVariables + ex.Message + ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Send open broadcast message"

    ''' <summary>
    ''' Sends the add-scrip broadcast for every scrip listed in objRecordHelper, optionally preceded
    ''' by the set-columns message.
    ''' </summary>
    Public Sub SendOpenBroadcastMsg()

        ' SendSetColumnsMsg should be sent before executing the BroadCast
        If blnSendSetColumns Then
            SendSetColumnsMsg()
        End If
        Dim strKey As String
        ' GetKeys returns the empty string when there are no scrips or an error occurs. The
        ' message is still sent, with an empty key list.
        strKey = GetKeys()
        If strKey Is Nothing Then
            strKey = Constants.General.EMPTY_STRING
        End If
        Dim _connparams As Utilities.UtilitiesHelper.UtilityConnParameters = mainApp.ConnParams
        Dim strBroadcastMsg As String
        ' For example, the fields are joined as prefix & user id, cFS, login key, cFS,
        ' lRegisteredScripCount, cFS, key list.
        strBroadcastMsg = Constants.MarketwatchConstants.VAL_BROADCAST_ADD_SCRIP _
                    & mainApp.UserSession.UserId & cFS & _connparams.LoginKeyValue & cFS & lRegisteredScripCount & cFS & strKey
        sendBroadcastMessage(strBroadcastMsg)
        ' Clears only the local reference and leaves mainApp.ConnParams unchanged.
        _connparams = Nothing
    End Sub

    ''' <summary>
    ''' Builds the RS-joined key list from objRecordHelper. Each scrip contributes fields 4, 2 and 3
    ''' of its record, in that order, separated by FS.
    ''' </summary>
    Public Function GetKeys() As String
        Try

            Dim objstrWholeParam As New System.Text.StringBuilder()
            ' In single mode, the count sits in field 2 of record 0, and the scrip records are 1
            ' to count.
            If IsSingleMarketWatch Then
                Dim count As Integer = CInt(objRecordHelper.getField(0, 2))
                For ctr As Integer = 1 To count
                    objstrWholeParam.Append(objRecordHelper.getField(ctr, 4) & Constants.ScripKey.FS)
                    objstrWholeParam.Append(objRecordHelper.getField(ctr, 2) & Constants.ScripKey.FS)
                    objstrWholeParam.Append(objRecordHelper.getField(ctr, 3) & Constants.ScripKey.RS)
                Next
            Else
                ' Same N + 4 to N + 3 + count range as setColumns and setPrivateVariables.
                Dim start As Integer = CInt(objRecordHelper.getField(2, 2)) + 4
                Dim [stop] As Integer = CInt(objRecordHelper.getField(2, 2)) + 3 + CInt(objRecordHelper.getField((CInt(objRecordHelper.getField(2, 2)) + 3), 2))
                For ctr As Integer = start To [stop]
                    objstrWholeParam.Append(objRecordHelper.getField(ctr, 4) & Constants.ScripKey.FS)
                    objstrWholeParam.Append(objRecordHelper.getField(ctr, 2) & Constants.ScripKey.FS)
                    objstrWholeParam.Append(objRecordHelper.getField(ctr, 3) & Constants.ScripKey.RS)
                Next
            End If

            ' The guard makes an empty record set return the empty string instead of throwing,
            ' unlike the grid-based builders.
            If objstrWholeParam.Length > 0 Then
                objstrWholeParam.Remove(objstrWholeParam.Length - 1, 1) 'to remove Rs at end of string
            End If
            Return objstrWholeParam.ToString

        Catch ex As Exception
            Logger.WriteLog(userMessages.errorKeyVal + ex.StackTrace + ex.Message)
        End Try
        Return Constants.General.EMPTY_STRING
    End Function

    'FOR TOUCH-LINE
    Public Sub SendOpenBroadcastMsgFromGrid()
        ' Builds its keys from the touchline form's grid rows instead of objRecordHelper.
        ' Otherwise it matches SendOpenBroadcastMsg, including the optional set-columns message
        ' sent first.
        If blnSendSetColumns = True Then
            SendSetColumnsMsg()
        End If
        Dim strKey As String
        strKey = GetKeysFromGrid()
        If strKey Is Nothing Then
            strKey = Constants.General.EMPTY_STRING
        End If
        Dim _connparams As Utilities.UtilitiesHelper.UtilityConnParameters = mainApp.ConnParams
        Dim strBroadcastMsg As String
        strBroadcastMsg = Constants.MarketwatchConstants.VAL_BROADCAST_ADD_SCRIP _
                    & mainApp.UserSession.UserId & cFS & _connparams.LoginKeyValue & cFS & lRegisteredScripCount & cFS & strKey

        sendBroadcastMessage(strBroadcastMsg)
        _connparams = Nothing
    End Sub

    'Format: Token, Exchange and Market of each scrip separated by FS, scrips separated by RS
    Public Function GetKeysFromGrid() As String

        Try

            ' Rows are read from mainApp.objTouchlineForm's view, not from this form's mainWindow.
            Dim objstrWholeParam As New System.Text.StringBuilder()

            ' In the single-leg case the token and exchange are appended as stored, and only the
            ' market goes through GetMarketId. In the multi-leg case both exchange and market are
            ' mapped to ids.
            If lLegCount = 1 Then
                For i As Int32 = 0 To mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.ObjTouchlineDataCollection.Count - 1
                    objstrWholeParam.Append(mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.ObjTouchlineDataCollection(i).MWRFToken0 & Constants.ScripKey.FS)
                    objstrWholeParam.Append(mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.ObjTouchlineDataCollection(i).MWRFExchange0 & Constants.ScripKey.FS)
                    objstrWholeParam.Append(mainApp.ExchangeMapping.GetMarketId(mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.ObjTouchlineDataCollection(i).Market0))
                    objstrWholeParam.Append(Constants.ScripKey.RS)
                Next
            Else
                For i As Int32 = 0 To mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.ObjTouchlineDataCollection.Count - 1
                    For j As Int16 = 0 To lLegCount - 1

                        Dim selectedModel As CommonFrontEnd.Model.MarketWatchModel
                        selectedModel = CType(mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.ObjTouchlineDataCollection(i), CommonFrontEnd.Model.MarketWatchModel)
                        Dim selectedModelType As Type = selectedModel.GetType()

                        Dim ptoken0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.ACT + j.ToString)
                        Dim pexchange0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.EXC + j.ToString)
                        Dim pmarket0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.MKT + j.ToString)

                        objstrWholeParam.Append((ptoken0.GetValue(selectedModel).ToString & Constants.ScripKey.FS))
                        ' The exchange is mapped to its id, and the market on the next line to its
                        ' id, so these keys can differ from the unmapped ones
                        ' GetKeysAsStringForDeleteMsg builds.
                        objstrWholeParam.Append((mainApp.ExchangeMapping.GetExchangeId(pexchange0.GetValue(selectedModel).ToString) & Constants.ScripKey.FS))
                        objstrWholeParam.Append(mainApp.ExchangeMapping.GetMarketId(pmarket0.GetValue(selectedModel).ToString))
                        objstrWholeParam.Append(Constants.ScripKey.RS)
                    Next
                Next
            End If

            ' An empty collection makes Remove throw. The error is logged and the empty string is
            ' returned.
            objstrWholeParam.Remove(objstrWholeParam.Length - 1, 1)

            Return objstrWholeParam.ToString

        Catch ex As Exception
            Logger.WriteLog(userMessages.errorKeyVal + ex.StackTrace + ex.Message)
        End Try
        Return Constants.General.EMPTY_STRING
    End Function


    ''' <summary>
    ''' Returns a two-element array whose element 0 holds the selected row's key and whose element 1
    ''' is never set. Element 0 is Nothing when nothing is selected or no key could be built.
    ''' </summary>
    Public Function getCurrentKeys() As String()
        ' In VB, arrKeys(1) declares upper bound 1, which gives two elements.
        Dim arrKeys(1) As String
        Dim selectedModel As CommonFrontEnd.Model.MarketWatchModel = CType(mainWindow.dataGridViewInVM.SelectedItem, CommonFrontEnd.Model.MarketWatchModel)
        Dim strKey As String = Constants.General.EMPTY_STRING
        If lLegCount = 1 Then
            ' The single-leg key also needs a non-Nothing Token0. A row without a token yields
            ' Nothing.
            If mainWindow.objMKtWatchVM.dataGrid.SelectedItem IsNot Nothing AndAlso selectedModel.Token0 IsNot Nothing Then
                strKey = selectedModel.Token0 & Constants.ScripKey.FS & mainApp.ExchangeMapping.GetExchangeId(selectedModel.Exchange0) & Constants.ScripKey.FS & mainApp.ExchangeMapping.GetMarketId(selectedModel.Market0)
            End If
        Else
            If mainWindow.objMKtWatchVM.dataGrid.SelectedItem IsNot Nothing Then
                For i As Integer = 0 To lLegCount - 1
                    Dim selectedModelType As Type = selectedModel.GetType()
                    Dim ptoken0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.ACT + i.ToString)
                    Dim pexchange0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.EXC + i.ToString)
                    Dim pmarket0 As System.Reflection.PropertyInfo = selectedModelType.GetProperty(fn.MKT + i.ToString)
                    ' Every leg, including the last, ends in RS here. This list is not trimmed,
                    ' unlike the list builders above. For example, two legs give T0 FS E0 FS M0 RS
                    ' T1 FS E1 FS M1 RS.
                    strKey = strKey & ptoken0.GetValue(selectedModel).ToString & Constants.ScripKey.FS & mainApp.ExchangeMapping.GetExchangeId(pexchange0.GetValue(selectedModel).ToString) & Constants.ScripKey.FS & mainApp.ExchangeMapping.GetMarketId(pmarket0.GetValue(selectedModel).ToString) & Constants.ScripKey.RS
                Next
            End If
        End If
        arrKeys(0) = strKey
        ' Turns an empty key into Nothing, so callers can test element 0 for Nothing.
        If strKey = Constants.General.EMPTY_STRING Then
            arrKeys(0) = Nothing
        End If
        Return arrKeys
    End Function

    ''' <summary>
    ''' Re-subscribes the touchline grid after login. It does nothing unless the touchline form,
    ''' view, view model and grid all exist.
    ''' </summary>
    Public Sub SendOpenBroadcastMsgOnLoginGrid()
        If mainApp.objTouchlineForm IsNot Nothing AndAlso mainApp.objTouchlineForm.mainWindow IsNot Nothing AndAlso mainApp.objTouchlineForm.mainWindow.objMKtWatchVM IsNot Nothing AndAlso mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.dataGrid IsNot Nothing Then
            ' A grid with at most MaxScripsPerBroadcast rows is sent as one message. For example,
            ' with a limit of 100, a grid of 100 rows is one message and 150 rows take the
            ' per-entry path.
            If Not (mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.dataGrid.Items.Count > mainApp.MaxScripsPerBroadcast) Then
                SendOpenBroadcastMsgFromGrid()
            Else
                If mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.TouchLineList IsNot Nothing Then
                    Dim strBroadcastMsg As String
                    ' The per-entry path sends one message for each TouchLineList entry, using
                    ' that entry's key0 as the key list, and sends no set-columns message.
                    For intIndex As Integer = 0 To mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.TouchLineList.Count - 1
                        With (mainApp.ConnParams)
                            strBroadcastMsg = Constants.MarketwatchConstants.VAL_BROADCAST_ADD_SCRIP _
                                & mainApp.UserSession.UserId & cFS & .LoginKeyValue & cFS & lRegisteredScripCount & cFS & mainApp.objTouchlineForm.mainWindow.objMKtWatchVM.Touchline(intIndex).key0
                            sendBroadcastMessage(strBroadcastMsg)
                        End With
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same size split as SendOpenBroadcastMsgOnLoginGrid, but for this form's own view. A small
    ''' grid goes through SendOpenBroadcastMsg, so its keys come from objRecordHelper rather than
    ''' the grid.
    ''' </summary>
    Public Sub SendOpenBroadcastMsgOnLogin()
        If mainWindow IsNot Nothing AndAlso mainWindow.objMKtWatchVM IsNot Nothing AndAlso mainWindow.objMKtWatchVM.dataGrid IsNot Nothing Then
            ' When the count is exactly MaxScripsPerBroadcast, the single message is still used.
            If Not (mainWindow.objMKtWatchVM.dataGrid.Items.Count > mainApp.MaxScripsPerBroadcast) Then
                SendOpenBroadcastMsg()
            Else
                If mainWindow.objMKtWatchVM.TouchLineList IsNot Nothing Then
                    Dim strBroadcastMsg As String
                    For intIndex As Integer = 0 To mainWindow.objMKtWatchVM.TouchLineList.Count - 1
                        With (mainApp.ConnParams)
                            strBroadcastMsg = Constants.MarketwatchConstants.VAL_BROADCAST_ADD_SCRIP _
                                & mainApp.UserSession.UserId & cFS & .LoginKeyValue & cFS & lRegisteredScripCount & cFS & mainWindow.objMKtWatchVM.Touchline(intIndex).key0
                            sendBroadcastMessage(strBroadcastMsg)
                        End With
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the column layout message only when MessageConverter reports a new structure, then
    ''' tells it the structure was sent.
    ''' </summary>
    Public Sub SendSetColumnsMsg()
        Dim strSetColumnsMsg As String
        Dim strMsgStructure As String = Constants.General.EMPTY_STRING
        Try
            Dim objMessageConverter As New MessageConverter()
            ' A Nothing result makes the Trim call below throw, and that error is logged with
            ' errorSetColumnsMsg.
            strMsgStructure = objMessageConverter.GetNewMessageStructure()
            ' A blank structure sends nothing and is only logged.
            If strMsgStructure.Trim().Length > 0 Then
                strSetColumnsMsg = Constants.MarketwatchConstants.VAL_SET_COLUMNS _
                    & mainApp.UserSession.UserId & cFS & mainApp.ConnParams.LoginKeyValue & Constants.MarketwatchConstants.VAL_SET_COLUMNS_SEPARATOR & strMsgStructure
                sendBroadcastMessage(strSetColumnsMsg)
                ' Runs only after sendBroadcastMessage returns. If sending throws, the structure
                ' is not marked as sent.
                objMessageConverter.NewMsgStructureSent()
            Else
                Logger.WriteLog(userMessages.msgNoNewMessageStructure)
            End If
        Catch ex As Exception
            Logger.WriteLog(userMessages.errorSetColumnsMsg + ex.Message)
        End Try
    End Sub
#End Region

End Class
