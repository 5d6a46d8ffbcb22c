' Hides the net position window instead of closing it, and sends two kinds of order request built
' from its list rows. The first is a square-off of every listed position whose first column is
' positive; the second is a partial modification of one checked position. Both requests copy cells
' into parallel key and value arrays by matching column headings, then add a request count, a
' product type and a segment value chosen from the category combo. The arrays go through
' SendOrderRequest or QuerySendRequest depending on a global flag, and a reply whose first
' pipe-separated field equals failure has its second field shown to the user. The partial path
' gets its quantity from a modal dialog through the QtySelected event and SetQty, and once its
' request is sent it raises the square-off button's click.
Imports System.Runtime.InteropServices
Imports GUI
Imports Utilities
Imports InheritedList
Imports Infrastructure

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Set to False when the Closing handler hides the form.
    ''' </summary>
    Private m_bFormIsLoad As Boolean

    ''' <summary>
    ''' Quantity chosen in the partial square-off dialog; it is reset to 0 before the dialog opens
    ''' and after the modification is sent, so a value below 1 means nothing was chosen.
    ''' </summary>
    Private m_iPartialSquareOffQty As Integer
    ''' <summary>
    ''' Assigned only through SetModification.
    ''' </summary>
    Private m_objPartialTradeModification As PartialTradeModification

    ''' <summary>
    ''' Both selection tables are emptied when the form is hidden, so a reopened form starts with no
    ''' selections.
    ''' </summary>
    Private m_htSelectedContracts As Hashtable
    Private m_htSelectedContractsSquareOff As Hashtable


    ''' <summary>
    ''' Write-only; stores the name on the position view model and turns on the instrument type
    ''' display.
    ''' </summary>
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            m_objPositionVM.SelectedInstrumentName = value
            m_objPositionVM.ShowInstrumentType = True
        End Set
    End Property

    ''' <summary>
    ''' Takes an exchange name, resolves its id through the global exchange definitions, and stores
    ''' both on the view model before showing the exchange.
    ''' </summary>
    Public WriteOnly Property SetExchange() As String
        Set(ByVal value As String)
            m_objPositionVM.SelectedExchangeId = Renmerioglobal.g_clsObjExchDef.GetExchangeId(value)
            m_objPositionVM.selectedExchange = value
            m_objPositionVM.ShowExchange = True
        End Set
    End Property

    ''' <summary>
    ''' Holds the lock on the position list so that hiding and clearing do not interleave with any
    ''' other code that locks the same list.
    ''' </summary>
    Private Sub frmListNetPosition_Closing(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        SyncLock NetPositionList
            Renmerioglobal.g_fmActiveForms.Remove(Me)
            m_bFormIsLoad = False
            ' Cancelling keeps the form alive; the hide is posted through BeginInvoke on the list,
            ' so it runs after this handler returns rather than inside the closing event.
            e.Cancel = True
            NetPositionList.BeginInvoke(New MethodInvoker(Sub()
                                                             Me.Hide()
                                                         End Sub))
            ' Outside desktop mode only the search option is switched; in desktop mode focus
            ' returns to the active MDI child when it is visible and has a window handle,
            ' otherwise to the main window.
            If Renmerioglobal.g_bIsDesktopMode = False Then
                Renmerioglobal.g_maps.ChangeSearchOptionSR(True)
            Else
                If Renmerioglobal.g_mainWindow.ActiveMdiChild IsNot Nothing AndAlso Renmerioglobal.g_mainWindow.ActiveMdiChild.Visible AndAlso Renmerioglobal.g_mainWindow.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    Renmerioglobal.g_maps.ActivateWindow(CType(Renmerioglobal.g_mainWindow.ActiveMdiChild.Handle.ToInt64, IntPtr))
                    ' A multileg market watch child also gets keyboard focus on its data grid, not
                    ' just window activation.
                    If Renmerioglobal.g_mainWindow.ActiveMdiChild.Name() = General.MultilegMarketWatchName Then
                        Dim frmMultiLegMW As frmMultiLegMW = DirectCast(Renmerioglobal.g_mainWindow.ActiveMdiChild, frmMultiLegMW)
                        frmMultiLegMW.mainWindow.objMKtWatchVM.dataGrid.Focus()
                    End If
                Else
                    Renmerioglobal.g_maps.ActivateWindow(Renmerioglobal.g_mainWindow.Handle)
                End If
            End If
            Me_LostFocus(Nothing, Nothing)
            ' Any one of the three logout or end-of-session flags causes the close message to be
            ' sent while the form is being hidden.
            If Renmerioglobal.ProcessAutoLogout = True OrElse Renmerioglobal.g_blnSessionLogout = True OrElse Renmerioglobal.ServerRunTilEODSession = True Then
                SendCloseMessage()
            End If
            m_htSelectedContracts.Clear()
            m_htSelectedContractsSquareOff.Clear()
            ' Event processing is switched off globally once the form is hidden.
            Renmerioglobal.g_blnEnableEvents = False
        End SyncLock
    End Sub

    ''' <summary>
    ''' Squares off, in a single request, every list row whose first column parses to a number above
    ''' zero.
    ''' </summary>
    Private Sub btnSquareOff_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim out As String
        Dim requestData As String = General.emptyString
        Dim i As Byte = 0
        Dim token As String = General.emptyString
        Dim tradingSymbol As String = General.emptyString
        Dim exchangeId As String = General.emptyString
        Dim requestStatus As Integer = 0

        Try
            ' An empty first cell is taken to mean the list holds no positions.
            If NetPositionList.GetItemAt(0, 0) = General.emptyString Then
                g_maps.DisplayMessage(Me, rm.GetString(MsgType_Active.PositionListEmpty), g_strApplicationPath, Text, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            ' An upper bound of count*10+4 gives ten slots per row (up to nine matched columns
            ' plus the position type) and room for the three trailing entries; for example, 3 rows
            ' give 35 slots.
            Dim dataKeys(NetPositionList.GetItemCount * 10 + 4) As String
            Dim dataValues(NetPositionList.GetItemCount * 10 + 4) As String
            Dim listIndex As Integer = 0

            ' When the global confirmation flag is set, the Yes/No prompt is skipped; otherwise
            ' any answer but Yes ends here, before any controls are disabled.
            If Renmerioglobal.m_blnSquareOffConfirmation = False AndAlso g_maps.DisplayMessage(Me, rm.GetString(MsgType_Active.PositionListSquareOffConfirmation), g_strApplicationPath, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

            ' Controls stay disabled until the reply is handled or an exception is caught.
            EnableControls(False)
            m_timerSymRefresh.Start()

            For index = 0 To NetPositionList.GetItemCount - 1
                Dim currentObject As Object = NetPositionList.GetModelObject(index)
                Dim squareOffValue As String = NetPositionList.GetValueOfObjectAt(currentObject, 0)
                ' Rows with an empty or non-positive first column are skipped but still advance
                ' index, which leaves one empty slot per skipped row; a non-numeric value makes
                ' CDbl throw into the Catch.
                If squareOffValue IsNot Nothing AndAlso squareOffValue.Trim <> General.emptyString AndAlso CDbl(squareOffValue.Trim) > 0 Then
                    For i = 0 To NetPositionList.Columns.Count - 1
                        ' Each slot is index + listIndex. listIndex counts every field written so
                        ' far across all rows, and index adds one more per row, which gives each
                        ' row's position type entry its own slot. For example, row 0 writes eight
                        ' fields at 0 to 7 (listIndex becomes 8), its position type goes to 8, and
                        ' row 1 starts at 1 + 8 = 9.
                        If NetPositionList.Columns.Item(i).Text.ToUpper = General.InstrumentIDColumnName.ToUpper Then
                            dataKeys(index + listIndex) = General.instrumentId & index
                            dataValues(index + listIndex) = NetPositionList.GetValueOfObjectAt(currentObject, i)
                            listIndex += 1
                        End If
                        If NetPositionList.Columns.Item(i).Text.ToUpper = General.TokenColumnName.ToUpper Then
                            dataKeys(index + listIndex) = General.token & index
                            token = NetPositionList.GetValueOfObjectAt(currentObject, i)
                            dataValues(index + listIndex) = token
                            listIndex += 1
                        End If
                        If NetPositionList.Columns.Item(i).Text.ToUpper = rm.GetString(MsgType_Active.TradingSymbolHeader).ToUpper Then
                            dataKeys(index + listIndex) = General.tradingSymbol & index
                            dataValues(index + listIndex) = NetPositionList.GetValueOfObjectAt(currentObject, i)
                            tradingSymbol = dataValues(index + listIndex)
                            listIndex += 1
                        End If
                        ' Unlike the other headings, net quantity is matched case-sensitively.
                        If NetPositionList.Columns.Item(i).Text = rm.GetString(MsgType_Active.ColumnNameNetQty) Then
                            dataKeys(index + listIndex) = General.quantity & index
                            dataValues(index + listIndex) = NetPositionList.GetValueOfObjectAt(currentObject, i)
                            listIndex += 1
                        End If
                        If NetPositionList.Columns.Item(i).Text.ToUpper = General.ExchangeColumnName.ToUpper Then
                            dataKeys(index + listIndex) = General.exchangeId & index
                            dataValues(index + listIndex) = NetPositionList.GetValueOfObjectAt(currentObject, i)
                            listIndex += 1
                        End If
                        If NetPositionList.Columns.Item(i).Text.ToUpper = General.InstrumentTypeColumnName.ToUpper Then
                            dataKeys(index + listIndex) = General.instrumentType & index
                            dataValues(index + listIndex) = NetPositionList.GetValueOfObjectAt(currentObject, i)
                            listIndex += 1
                        End If
                        If NetPositionList.Columns.Item(i).Text.ToUpper = General.OptionTypeColumnName.ToUpper Then
                            dataKeys(index + listIndex) = General.optionType & index
                            dataValues(index + listIndex) = NetPositionList.GetValueOfObjectAt(currentObject, i)
                            listIndex += 1
                        End If
                        ' Expiry and strike are sent only for the F&O category.
                        If ComboCategory.Text = General.fnoText Then
                            If NetPositionList.Columns.Item(i).Text.ToUpper = General.ExpiryColumnName.ToUpper Then
                                dataKeys(index + listIndex) = General.expiry & index
                                dataValues(index + listIndex) = NetPositionList.GetValueOfObjectAt(currentObject, i)
                                listIndex += 1
                            End If
                            If NetPositionList.Columns.Item(i).Text.ToUpper = General.StrikeColumnName.ToUpper Then
                                dataKeys(index + listIndex) = General.strike & index
                                dataValues(index + listIndex) = NetPositionList.GetValueOfObjectAt(currentObject, i)
                                listIndex += 1
                            End If
                        End If
                    Next

                    ' Written without advancing listIndex; the next row's index increment moves
                    ' past this slot.
                    dataKeys(index + listIndex) = General.positionType & index
                    dataValues(index + listIndex) = General.newId

                    out = exchangeId & vbTab & token & vbTab & tradingSymbol
                    requestData = out & PKT_DELIM & requestData
                    ' Counts only the rows actually included; the total is sent under the request
                    ' key.
                    requestStatus += 1
                End If
            Next

            ' After the loop, index equals the item count, so the trailers follow the last row's
            ' position type slot. For example, 3 rows that each write eight fields end with
            ' listIndex 24, the last position type at 26, and the trailers at 27, 28 and 29.
            dataKeys(index + listIndex) = rm.GetString(MsgType_Active.requestKey)
            dataValues(index + listIndex) = requestStatus

            dataKeys(index + listIndex + 1) = rm.GetString(MsgType_Active.ProductTypeColumnName)
            ' The product type is always Intraday for a square-off; the segment value that follows
            ' depends on the category and is left unset for any other category.
            dataValues(index + listIndex + 1) = MessageType.Intraday.GetStringValue

            dataKeys(index + listIndex + 2) = rm.GetString(MsgType_Active.Intraday)
            If ComboCategory.Text = General.cashEquity Then
                dataValues(index + listIndex + 2) = MessageType.Delivery.GetStringValue
            ElseIf ComboCategory.Text = General.fnoText Then
                dataValues(index + listIndex + 2) = MessageType.Intraday.GetStringValue
            End If
            Dim strRecvData As String
            ' The same keys and values go either to the order server or through the query path, as
            ' chosen by the global flag.
            If Renmerioglobal.g_bSendViaOrderServer = True Then
                strRecvData = g_maps.SendOrderRequest(MessageType.SquareOffPositions.GetStringValue, dataKeys, dataValues, False, Nothing, False, General.emptyString)
            Else
                strRecvData = g_maps.QuerySendRequest(MessageType.SquareOffPositions.GetStringValue, dataKeys, dataValues, False, Nothing, False, General.emptyString)
            End If
            ' The reply is pipe-separated; only a first field equal to failure is reported, and
            ' its second field is shown as the message.
            Dim output() As String = strRecvData.Split(New Char() {"|"c})
            If output(0) = failure Then
                g_maps.DisplayMessage(Me, output(1).ToString, g_strApplicationPath, Text, MessageBoxIcon.Exclamation)
            End If
            EnableControls(True)
        Catch ex As Exception
            ' Any exception, including a failed numeric conversion or a missing reply field, is
            ' logged, controls are re-enabled and the message is shown.
            Logger.WriteLog(rm.GetString(MsgType_Active.SquareOffOrder) & ex.Message)
            EnableControls(True)
            g_maps.DisplayMessage(Me, ex.Message, g_strApplicationPath, Text, MessageBoxIcon.Exclamation)
        End Try
    End Sub


    ''' <summary>
    ''' Handler for the quantity dialog's QtySelected event; it stores the value unchanged, and the
    ''' caller applies the sign.
    ''' </summary>
    Private Sub SetQty(ByVal e As Integer)
        m_iPartialSquareOffQty = e
    End Sub

    ''' <summary>
    ''' Stores the given partial trade modification in its field.
    ''' </summary>
    Private Sub SetModification(ByVal e As PartialTradeModification)
        m_objPartialTradeModification = e
    End Sub

    ''' <summary>
    ''' Sends a partial quantity modification for exactly one checked position, using a quantity
    ''' picked in a modal dialog.
    ''' </summary>
    Private Sub ModifyOrder_click(sender As Object, e As EventArgs)
        Dim index As Integer
        Dim out As String
        Dim requestData As String = General.emptyString
        Dim i As Byte = 0
        Dim token As String = General.emptyString
        Dim tradingSymbol As String = General.emptyString
        Dim exchangeId As String = General.emptyString
        Dim requestStatus As Integer = 0

        Try
            ' A list with no items falls through every branch and sends nothing.
            If NetPositionList.GetItemCount > 0 Then
                If NetPositionList.GetItemAt(0, 0) <> General.emptyString Then
                    If NetPositionList.CheckedObjects.Count = 0 Then
                        g_maps.DisplayMessage(Me, rm.GetString(MsgType_Active.SelectPositionModify), Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    g_maps.DisplayMessage(Me, rm.GetString(MsgType_Active.PositionListEmptyForPartialExit), g_strApplicationPath, Text, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If

                ' More than one checked row is refused, so only the first checked index is used
                ' below.
                If NetPositionList.CheckedObjects.Count > 1 Then
                    g_maps.DisplayMessage(Me, rm.GetString(MsgType_Active.SelectOnlyOnePositionPartialExit), g_strApplicationPath, Text, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' An upper bound of count*7+5 with one checked row gives 13 slots: up to seven
                ' matched columns, the modified quantity, the position type and three trailers.
                Dim dataKeys(NetPositionList.CheckedObjects.Count * 7 + 5) As String
                Dim dataValues(NetPositionList.CheckedObjects.Count * 7 + 5) As String
                Dim listIndex As Integer = 0

                If Renmerioglobal.m_blnSquareOffConfirmation = False AndAlso g_maps.DisplayMessage(Me, rm.GetString(MsgType_Active.PositionListModifyOrderConfirmation), g_strApplicationPath, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If

                index = 0
                Dim listIndexForQuantity As Integer = -1
                index = NetPositionList.CheckedIndices.Item(0)
                ' The net position column is located by name; if it is absent, nothing is sent and
                ' no message is shown.
                listIndexForQuantity = NetPositionList.GetColumnIndex(General.NetPositionColumnName)
                If listIndexForQuantity <> -1 Then
                    Dim NetPositionValue As String = NetPositionList.GetItemAt(index, listIndexForQuantity)
                    ' A zero net position exits before the dialog is opened.
                    If CInt(NetPositionValue.Trim) = 0 Then Exit Sub
                    Dim objEntertheQuantity As New frmPartialSquareOffQtyForm(CInt(NetPositionValue))
                    ' Reset before the dialog is shown, so a value left from an earlier run cannot
                    ' be sent.
                    m_iPartialSquareOffQty = 0
                    AddHandler objEntertheQuantity.QtySelected, AddressOf SetQty
                    objEntertheQuantity.ShowDialog()
                    ' The handler is removed once the modal dialog returns and before the dialog
                    ' is disposed, so no subscription to this form remains.
                    RemoveHandler objEntertheQuantity.QtySelected, AddressOf SetQty
                    objEntertheQuantity.Dispose()
                    ' If the dialog closes without raising QtySelected, the value stays 0 from the
                    ' reset before the dialog, so this exits without sending.
                    If m_iPartialSquareOffQty < 1 Then
                        m_iPartialSquareOffQty = 0
                        Exit Sub
                    End If

                    ' The entered quantity is at least 1 here and takes the sign of the net
                    ' position, so a net of -50 with 20 entered sends -20.
                    If CInt(NetPositionValue.Trim) < 0 Then
                        m_iPartialSquareOffQty = m_iPartialSquareOffQty * -1
                    End If

                    Dim currentObject As Object = NetPositionList.GetModelObject(index)
                    ' index is reset to 0, so slots are numbered by listIndex alone and every key
                    ' carries the suffix 0.
                    index = 0
                    EnableControls(False)
                    With NetPositionList
                        Dim positionValue As String = .GetValueOfObjectAt(currentObject, 0)
                        ' The modification entries are built only when the checked row's first
                        ' column is above zero; otherwise only the trailers are sent, with a
                        ' request count of 0.
                        If positionValue IsNot Nothing AndAlso positionValue.Trim <> General.emptyString AndAlso CDbl(positionValue.Trim) > 0 Then
                            For i = 0 To .Columns.Count - 1
                                If .Columns.Item(i).Text.ToUpper = General.InstrumentIDColumnName.ToUpper Then
                                    dataKeys(index + listIndex) = General.instrumentId & 0
                                    dataValues(index + listIndex) = .GetValueOfObjectAt(currentObject, i)
                                    listIndex += 1
                                End If
                                If .Columns.Item(i).Text.ToUpper = General.TokenColumnName.ToUpper Then
                                    dataKeys(index + listIndex) = General.token & 0
                                    token = .GetValueOfObjectAt(currentObject, i)
                                    dataValues(index + listIndex) = token
                                    listIndex += 1
                                End If
                                If .Columns.Item(i).Text.ToUpper = rm.GetString(MsgType_Active.ColumnNameNetQty).ToUpper Then
                                    dataKeys(index + listIndex) = General.quantity & 0
                                    dataValues(index + listIndex) = .GetValueOfObjectAt(currentObject, i)
                                    listIndex += 1
                                End If
                                If .Columns.Item(i).Text.ToUpper = rm.GetString(MsgType_Active.TradingSymbolHeader).ToUpper Then
                                    dataKeys(index + listIndex) = General.tradingSymbol & 0
                                    dataValues(index + listIndex) = .GetValueOfObjectAt(currentObject, i)
                                    tradingSymbol = dataValues(index + listIndex)
                                    listIndex += 1
                                End If
                                If .Columns.Item(i).Text.ToUpper = General.ExchangeColumnName.ToUpper Then
                                    dataKeys(index + listIndex) = General.exchangeId & 0
                                    dataValues(index + listIndex) = .GetValueOfObjectAt(currentObject, i)
                                    tradingSymbol = dataValues(index + listIndex)
                                    listIndex += 1
                                End If
                                If .Columns.Item(i).Text.ToUpper = General.InstrumentTypeColumnName.ToUpper Then
                                    dataKeys(index + listIndex) = General.instrumentType & 0
                                    dataValues(index + listIndex) = .GetValueOfObjectAt(currentObject, i)
                                    listIndex += 1
                                End If
                                If .Columns.Item(i).Text.ToUpper = General.OptionTypeColumnName.ToUpper Then
                                    dataKeys(index + listIndex) = General.optionType & 0
                                    dataValues(index + listIndex) = .GetValueOfObjectAt(currentObject, i)
                                    listIndex += 1
                                End If
                            Next
                            ' Unlike the square-off path, both extra entries advance listIndex, so
                            ' the trailers start directly after them.
                            dataKeys(index + listIndex) = General.modifiedQuantity & 0
                            dataValues(index + listIndex) = m_iPartialSquareOffQty
                            listIndex += 1
                            dataKeys(index + listIndex) = General.positionType & 0
                            dataValues(index + listIndex) = General.newId
                            listIndex += 1

                            out = exchangeId & vbTab & token & vbTab & tradingSymbol
                            requestData = out & PKT_DELIM & requestData
                            requestStatus += 1
                        End If
                    End With
                    ' If all seven headings are found, fields fill slots 0 to 8 and the trailers
                    ' land at 9, 10 and 11.
                    dataKeys(index + listIndex) = rm.GetString(MsgType_Active.requestKey)
                    dataValues(index + listIndex) = requestStatus

                    dataKeys(index + listIndex + 1) = rm.GetString(MsgType_Active.ProductTypeColumnName)
                    ' The product type here is Delivery, unlike the Intraday used for a full
                    ' square-off.
                    dataValues(index + listIndex + 1) = MessageType.Delivery.GetStringValue

                    dataKeys(index + listIndex + 2) = rm.GetString(MsgType_Active.Intraday)
                    If ComboCategory.Text = General.cashEquity Then
                        dataValues(index + listIndex + 2) = MessageType.Delivery.GetStringValue
                    ElseIf ComboCategory.Text = General.fnoText Then
                        dataValues(index + listIndex + 2) = MessageType.Intraday.GetStringValue
                    End If

                    Dim strRecvData As String
                    If Renmerioglobal.g_bSendViaOrderServer = True Then
                        strRecvData = g_maps.SendOrderRequest(MessageType.ModifyPartialOrder.GetStringValue, dataKeys, dataValues, False, Nothing, False, General.emptyString)
                    Else
                        strRecvData = g_maps.QuerySendRequest(MessageType.ModifyPartialOrder.GetStringValue, dataKeys, dataValues, False, Nothing, False, General.emptyString)
                    End If
                    ' Reply handling matches the square-off: a failure in the first field shows
                    ' the second field.
                    Dim output() As String = strRecvData.Split(New Char() {"|"c})
                    If output(0) = failure Then
                        g_maps.DisplayMessage(Me, output(1).ToString, g_strApplicationPath, Text, MessageBoxIcon.Exclamation)
                    End If
                    ' Cleared after sending, and then the square-off button's click is raised
                    ' programmatically.
                    m_iPartialSquareOffQty = 0
                    btnSquareOff.PerformClick()
                Else
                    g_maps.DisplayMessage(Me, rm.GetString(MsgType_Active.msgPositionModifyEmptyList), g_strApplicationPath, Text, MessageBoxIcon.Asterisk)
                End If
            End If
        Catch ex As Exception
            ' Exceptions here are only logged; no message is shown to the user.
            Logger.WriteLog(rm.GetString(MsgType_Active.msgPositionModifyOrder) & ex.Message)
        End Try
        ' Runs after success and after caught exceptions; every Exit Sub inside the Try happens
        ' before controls are disabled, so skipping this line on those paths leaves nothing
        ' disabled.
        EnableControls(True)
    End Sub


End Class
