' Drives the net-position list window: its view-list button, its keyboard shortcuts and its column
' layout. The view-list button reads the checked or selected rows and builds parallel
' PARAM/PARAMVALUE arrays, with each name suffixed by the row number. It sends them as one query,
' with BLOCKLISTRESPONSE(False) before the send and BLOCKLISTRESPONSE(True) after it. Column
' layout comes from a per-user pipe-separated config file, which is copied from a default when
' missing. removeColumnOfNetPosition fills removecolumn, and SetNCFColumnPosition and
' RemoveColumns read that list to zero those column widths. GetCurrentKey and GetReverseOrderData
' are public and return the current row as a delimited string.
Imports Constants
Imports SocketConnection.SingletonSocket
Imports System.IO
Imports System.Runtime.InteropServices
Imports Crownwood.Magic.Docking
Imports Infrastructure
Imports LV_COLUMN = frmListNetPosition_TradeWise.LV_COLUMN

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Compared with 3 to choose which config file is read and to hide the square-off button in
    ''' commodity mode.
    ''' </summary>
    Private mListPosition As Integer
    ''' <summary>
    ''' Header texts of the columns matched while reading the config file, in file order; set at the
    ''' end of SetNCFColumnPosition.
    ''' </summary>
    Private columnHdr() As String
    ''' <summary>
    ''' Handed to ShowF5Msg on F5, and then decides whether focus goes to the back-office control or
    ''' the form is reactivated.
    ''' </summary>
    Private _ibackofficeID As Boolean
    ''' <summary>
    ''' Column widths indexed by ColumnHeader.Index, filled by SetArrayColumnPosition.
    ''' </summary>
    Private ColWdth() As Integer
    ''' <summary>
    ''' Second copy of the same widths; RestoreValue writes these back to the columns.
    ''' </summary>
    Private colXtrmwth() As Integer
    Private removecolumn As ArrayList
    ''' <summary>
    ''' LVCF_ORDER is the only mask bit set, so an LVM_SETCOLUMN call changes just the display order
    ''' of a column; text and width are left to the code that follows it.
    ''' </summary>
    Private Const LVCF_ORDER As Integer = 32
    Private Const LVM_SETCOLUMN As Integer = 4192

    ''' <summary>
    ''' Wide-character SendMessage; in this file it is called once, after Ctrl+F turns filtering on.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessageW(ByVal p0 As IntPtr, ByVal p1 As UInteger, ByVal p2 As Integer, ByVal p3 As Integer) As Integer
    End Function

#Region "function"
    ''' <summary>
    ''' Rows are kept only if their first sub-item is a positive number. For each kept row, every
    ''' column whose header matches a known name adds one PARAM/PARAMVALUE pair, and a segment pair
    ''' with the value "1" closes the row. The row's token, symbol and exchange are also joined into
    ''' UNIQUE_IDS.
    ''' </summary>
    Private Sub btnVIEW_LIST_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim itr As Integer
        Dim uniqueId As String
        Dim UNIQUE_IDS As String = defaultStr
        Dim words As String()
        Dim reply As String
        Dim BUFFER As Byte = 0
        Dim eXCH As String = defaultStr
        Dim sCRIP As String = defaultStr
        Dim i7TOKEN As String = defaultStr
        Dim PARAM() As String
        Dim PARAMVALUE() As String
        Dim paramIndex As Integer
        Dim totcontBf As Integer = 0
        Try
            Me.loading.Start()
            Dim totalchecked As Integer
            Dim selectentries As IList
            ' With check boxes shown, the checked rows are used; otherwise the selected rows, so
            ' one loop serves both modes.
            If lstVIEWLIST.CheckBoxes Then
                totalchecked = lstVIEWLIST.CheckedItems.Count
                selectentries = lstVIEWLIST.CheckedItems
            Else
                totalchecked = lstVIEWLIST.SelectedItems.Count
                selectentries = lstVIEWLIST.SelectedItems
            End If
            ' If the check at the list origin matches the empty default, the no-configuration
            ' message is shown; otherwise at least one chosen row is required before going on.
            If Not lstVIEWLIST.GetItemAt(0, 0) = defaultStr Then
                If totalchecked = 0 Then
                    SharedFunctions.ShowSmartFXMsgBox(Me, GUIMsgStr.SELSTOCK, SharedFunctions.SMARTFX_TITLE, Text, MessageBoxIcon.Asterisk)
                    Return
                End If
            Else
                SharedFunctions.ShowSmartFXMsgBox(Me, GUIMsgStr.NO4SCRNCFG, SharedFunctions.SMARTFX_TITLE, Text, MessageBoxIcon.Asterisk)
                Return
            End If
            ' Room for ten pairs per row plus the trailing entries; for example, 3 rows give an
            ' upper bound of 34, which is 35 elements.
            ReDim PARAM(selectentries.Count * 10 + 4)
            ReDim PARAMVALUE(selectentries.Count * 10 + 4)
            paramIndex = 0
            ' Unless multi-view sending is set, the user must answer Yes before anything is sent.
            If Not SharedFunctions.SENDMULTIVIEW_FLAG Then
                If Not SharedFunctions.ShowSmartFXMsgBox(Me, GUIMsgStr.SBSCRBMSG, SharedFunctions.SMARTFX_TITLE, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Return
                End If
            End If
            ' Responses stay blocked while the query is built and sent, and are unblocked after
            ' the Try block even when it fails.
            BLOCKLISTRESPONSE(False)
            Dim item As ListViewItem
            For itr = 0 To selectentries.Count - 1
                With lstVIEWLIST
                    item = CType(selectentries(itr), ListViewItem)
                    ' A row whose first sub-item is empty or not positive adds nothing.
                    ' Non-numeric text makes CDbl throw; the outer Catch logs it and nothing is
                    ' sent.
                    If item.SubItems(0).Text IsNot Nothing AndAlso Not item.SubItems(0).Text.Trim() = defaultStr AndAlso CDbl(item.SubItems(0).Text.Trim()) > 0 Then

                        ' Each slot is itr + paramIndex, where paramIndex counts every pair
                        ' written so far across all rows. For example, if row 0 has token and
                        ' symbol columns, they go to slots 0 and 1 and its segment pair to slot 2;
                        ' row 1's token then lands at 1 + 2 = 3.
                        For BUFFER = 0 To .Columns.Count - 1
                            If .Columns(BUFFER).Text.ToUpper() = NCFCommonConstants.TOKEN.ToUpper Then
                                PARAM(itr + paramIndex) = SearchConstants.TOKENNO & itr
                                i7TOKEN = item.SubItems(BUFFER).Text
                                PARAMVALUE(itr + paramIndex) = i7TOKEN
                                paramIndex += 1
                            End If
                            If .Columns(BUFFER).Text.ToUpper() = NCFCommonConstants.SYMBOL.ToUpper Then
                                PARAM(itr + paramIndex) = SearchConstants.PARAMSCRIP & itr
                                sCRIP = item.SubItems(BUFFER).Text
                                PARAMVALUE(itr + paramIndex) = sCRIP
                                paramIndex += 1
                            End If
                            If .Columns(BUFFER).Text.ToUpper() = NCFCommonConstants.ENCF_SELCTD.ToUpper Then
                                PARAM(itr + paramIndex) = SearchConstants.PARAMENCF & itr
                                PARAMVALUE(itr + paramIndex) = item.SubItems(BUFFER).Text
                                paramIndex += 1
                            End If
                            If .Columns(BUFFER).Text.ToUpper() = GenericConstants.EXCHANGE.ToUpper Then
                                PARAM(itr + paramIndex) = SearchConstants.PARAMEXCHANGE & itr
                                PARAMVALUE(itr + paramIndex) = item.SubItems(BUFFER).Text
                                ' Both the exchange column and the scrip column write eXCH, so
                                ' whichever comes later in column order ends up in the unique id.
                                eXCH = PARAMVALUE(itr + paramIndex)
                                paramIndex += 1
                            End If
                            If .Columns(BUFFER).Text.ToUpper() = GenericConstants.SCRIP.ToUpper Then
                                PARAM(itr + paramIndex) = SearchConstants.PARAMEXCHSCRIP & itr
                                PARAMVALUE(itr + paramIndex) = item.SubItems(BUFFER).Text
                                eXCH = PARAMVALUE(itr + paramIndex)
                                paramIndex += 1
                            End If
                            If .Columns(BUFFER).Text.ToUpper() = NCFCommonConstants.TRAN_DATE.ToUpper Then
                                PARAM(itr + paramIndex) = SearchConstants.PARAMTRANDATE & itr
                                PARAMVALUE(itr + paramIndex) = item.SubItems(BUFFER).Text
                                paramIndex += 1
                            End If
                            If .Columns(BUFFER).Text.ToUpper() = NCFCommonConstants.OPENPOS.ToUpper Then
                                PARAM(itr + paramIndex) = SearchConstants.OPENPOS & itr
                                PARAMVALUE(itr + paramIndex) = item.SubItems(BUFFER).Text
                                paramIndex += 1
                            End If
                            ' Quantity and segment pairs are added only while the mode combo shows
                            ' net position.
                            If cmbBXENCFSELECTLISTPOS.Text = NCFCommonConstants.NETPOSITION Then
                                If .Columns(BUFFER).Text.ToUpper() = NCFCommonConstants.NET_QTY.ToUpper Then
                                    PARAM(itr + paramIndex) = SearchConstants.PARAMQTY & itr
                                    PARAMVALUE(itr + paramIndex) = item.SubItems(BUFFER).Text
                                    paramIndex += 1
                                End If
                                If .Columns(BUFFER).Text.ToUpper() = NCFCommonConstants.SEGMENT.ToUpper Then
                                    PARAM(itr + paramIndex) = SearchConstants.PARAMEXCHSEGMENT & itr
                                    PARAMVALUE(itr + paramIndex) = item.SubItems(BUFFER).Text
                                    paramIndex += 1
                                End If
                            End If
                        Next
                        ' The segment pair does not advance paramIndex; the next row's larger itr
                        ' moves past its slot.
                        PARAM(itr + paramIndex) = SearchConstants.PARAMSEGMENT & itr
                        PARAMVALUE(itr + paramIndex) = "1"
                        uniqueId = i7TOKEN & GenericConstants.STRINGDELIMITER & sCRIP & GenericConstants.STRINGDELIMITER & eXCH
                        ' Each new id is prepended, so UNIQUE_IDS holds the rows in reverse order,
                        ' each followed by MSGDELIMITER.
                        UNIQUE_IDS = uniqueId & GenericConstants.MSGDELIMITER & UNIQUE_IDS
                        totcontBf += 1
                    End If
                End With
            Next
            ' After the loop itr equals the number of chosen rows, so these entries land just past
            ' the last segment slot. The total counts only the rows that passed the positive-value
            ' check.
            PARAM(itr + paramIndex) = SearchConstants.TOTALCOUNT
            PARAMVALUE(itr + paramIndex) = CStr(totcontBf)
            PARAM(itr + paramIndex + 1) = SearchConstants.MSGCOUNTINDX
            PARAMVALUE(itr + paramIndex + 1) = MessageCodes.NCF_SCRIP_SUBSCRIPTION_REQUEST
            PARAM(itr + paramIndex + 2) = SearchConstants.QUERYTYPE

            ' The query type is set only for the close-rank and net-position modes; for any other
            ' combo value its slot stays empty.
            If cmbBXENCFSELECTLISTPOS.Text = NCFCommonConstants.CLOSERANK Then
                PARAMVALUE(itr + paramIndex + 2) = MessageCodes.NCF_SCRIP_SUBSCRIPTION_REQUEST

            ElseIf cmbBXENCFSELECTLISTPOS.Text = NCFCommonConstants.NETPOSITION Then
                PARAMVALUE(itr + paramIndex + 2) = MessageCodes.QUERY_NP_SCRIP_REQ
            End If
            If SharedFunctions.IsMultiLogin Then
                reply = SharedFunctions.SendMultiQuery(MessageType.AtmQuery, PARAM, PARAMVALUE, False, Nothing, False, defaultStr)
            Else
                reply = SharedFunctions.SendSingleQuery(MessageType.AtmQuery, PARAM, PARAMVALUE, False, Nothing, False, defaultStr)
            End If
            ' A reply whose first pipe-separated field is "E" carries an error text in its second
            ' field, which is shown to the user.
            words = reply.Split(New Char() {"|"c})
            If words(0) = "E" Then
                SharedFunctions.ShowSmartFXMsgBox(Me, words(1).ToString(), SharedFunctions.SMARTFX_TITLE, Text, MessageBoxIcon.Exclamation)
            End If
            btnBACK.PerformClick()
        Catch ex As Exception
            Logger.WriteLog(ExceptionConstants.ENCF_SUBSCRBMSG & ex.Message)
        End Try
        BLOCKLISTRESPONSE(True)

    End Sub

    ''' <summary>
    ''' On activation, this area becomes the selected area, button visibility is set from commodity
    ''' mode and the combo value, and the docked content is restored or shown.
    ''' </summary>
    Private Sub frmListNetPosition_MdiChildActivate(ByVal sender As Object, ByVal e As EventArgs)
        SharedFunctions.SelectedArea = ApplicationConstants.ENCF_AREACODE
        ' When exchange-on-screen is set, the back-office account is cleared.
        If SharedFunctions.SET_EXCH_ON_SCREEN Then ctlBackOfficeId.SelectedAccount = defaultStr

        lstVIEWLIST.Focus()
        If SharedFunctions.IsCommodity AndAlso mListPosition = 3 Then
            btnSQUAREOFF.Visible = False
        Else
            btnSQUAREOFF.Visible = True

        End If
        ' Without the list-view setting, the three list buttons are hidden and the missing-file
        ' message is logged.
        If Not SharedFunctions.VIEW_NCF_LIST Then
            btnFETCHLIMIT.Visible = False
            btnVIEW_LIST.Visible = False
            btnREVERSEORDER.Visible = False
            Logger.WriteLog(FileAndFolderAndDomain.ENCF_FILE_NOT_FOUND)
        Else
            Dim rblst As String = cmbBXENCFSELECTLISTPOS.Text


            ' Close rank shows view and fetch, plus reverse outside commodity mode. Net position
            ' shows view and reverse in commodity mode, and only fetch otherwise. Any other value
            ' shows all three.
            If rblst = NCFCommonConstants.CLOSERANK Then
                If SharedFunctions.IsCommodity Then
                    btnVIEW_LIST.Visible = True
                    btnFETCHLIMIT.Visible = True
                    btnREVERSEORDER.Visible = False
                Else
                    btnVIEW_LIST.Visible = True
                    btnFETCHLIMIT.Visible = True
                    btnREVERSEORDER.Visible = True
                End If

            ElseIf rblst = NCFCommonConstants.NETPOSITION Then
                If SharedFunctions.IsCommodity Then
                    btnVIEW_LIST.Visible = True
                    btnFETCHLIMIT.Visible = False
                    btnREVERSEORDER.Visible = True
                Else
                    btnVIEW_LIST.Visible = False
                    btnFETCHLIMIT.Visible = True
                    btnREVERSEORDER.Visible = False
                    Logger.WriteLog(ApplicationConstants.ON_NO_SELECTION)
                End If
            Else
                btnFETCHLIMIT.Visible = True
                btnVIEW_LIST.Visible = True
                btnREVERSEORDER.Visible = True
            End If
        End If
        SharedFunctions.SET_ACTIVE_FORM_FLAG = True
        Try
            If Not dockmanger Is Nothing Then
                ' ENCF_WIN_FLAG is acted on once and then cleared. Without flash, the first
                ' content is restored to the left auto-hide state; with flash, it is brought into
                ' view.
                If SharedFunctions.ENCF_WIN_FLAG AndAlso Not SharedFunctions.ENCF_WIN_FLASH Then
                    Dim autoHideState As New RestoreAutoHideState(State.DockLeft, dockmanger.Contents(0))
                    autoHideState.PerformRestore(dockmanger)
                    SharedFunctions.ENCF_WIN_FLAG = False
                ElseIf SharedFunctions.ENCF_WIN_FLAG AndAlso SharedFunctions.ENCF_WIN_FLASH Then
                    dockmanger.BringAutoHideIntoView(dockmanger.Contents(0))
                    SharedFunctions.ENCF_WIN_FLAG = False
                End If

                ' Afterwards the first content is docked unless flash is set, in which case it is
                ' brought into view again; any error here is swallowed.
                If Not SharedFunctions.ENCF_WIN_FLASH Then
                    dockmanger.Contents(0).Docked = True
                Else
                    dockmanger.BringAutoHideIntoView(dockmanger.Contents(0))
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Escape is handled only when SetMultiFrmOnwer is Nothing. Delete enters this branch but is
    ''' not acted on, so it never reaches the key mapping below.
    ''' </summary>
    Private Sub frmListNetPosition_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                SharedFunctions.SET_ACTIVE_FORM_FLAG = False
                ' Without ENCF_ESC_ACTIVE, the form removes itself from DefaultForms and closes.
                ' With it, focus moves to the exchange screen and the form stays open.
                If Not SharedFunctions.ENCF_ESC_ACTIVE Then
                    Try
                        SharedFunctions.DefaultForms.Remove(Me)
                        MainWinForm_MouseEnter(Nothing, Nothing)
                        Close()
                    Catch ex As Exception
                        Logger.WriteLog(ExceptionConstants.ENCF_ESC_LOGIC & ex.Message)
                    End Try

                Else
                    Try
                        SharedFunctions.SetFocusOnExchange(True)
                    Catch ex As Exception
                        Logger.WriteLog(ExceptionConstants.ENCF_BACKFROMCHLD & ex.Message)
                    End Try

                End If
                ' Focus after Escape goes to the second level if it is not active. Otherwise it
                ' goes to the price touch line if that is visible, then to an active MDI child
                ' that is visible with a non-zero handle, and last to the main form.
                If Not SharedFunctions.Is2ndLvlActive Then
                    SharedFunctions.Set2ndLevelFocus(True)
                Else
                    If Not SharedFunctions.PriceTouchLine Is Nothing AndAlso SharedFunctions.PriceTouchLine.Visibility = System.Windows.Visibility.Visible Then
                        SharedFunctions.PriceTouchLine.Focus()
                    ElseIf SharedFunctions.SmartFrm.ActiveMdiChild IsNot Nothing AndAlso SharedFunctions.SmartFrm.ActiveMdiChild.Visible AndAlso Not SharedFunctions.SmartFrm.ActiveMdiChild.Handle = IntPtr.Zero Then
                        SharedFunctions.SetFocusOnHandle(SharedFunctions.SmartFrm.ActiveMdiChild.Handle.ToInt64())
                    Else
                        SharedFunctions.SetFocusOnHandle(SharedFunctions.SmartFrm.Handle)
                    End If
                End If

            End If
        Else
            ' Any key other than an arrow key marks the form active again and reselects its area.
            If Not e.KeyCode = Keys.Up AndAlso Not e.KeyCode = Keys.Down AndAlso Not e.KeyCode = Keys.Left AndAlso Not e.KeyCode = Keys.Right Then
                SharedFunctions.SET_ACTIVE_FORM_FLAG = True
                SharedFunctions.SelectedArea = ApplicationConstants.ENCF_AREACODE
            End If
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                SharedFunctions.SetFocusOnExchange(True)
            ElseIf e.KeyCode = Keys.F5 Then
                ' _ibackofficeID decides whether F5 leaves focus on the back-office control or
                ' reactivates this form.
                SharedFunctions.ShowF5Msg(dockmanger, _ibackofficeID)
                If _ibackofficeID Then
                    ctlBackOfficeId.setFocusOnExchange()
                Else
                    Activate()
                End If
                e.Handled = True
            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.F Then
                ' Ctrl+F toggles filtering. _ItemChanged is added when the filter turns on and
                ' removed when it turns off, keeping the handler paired with the filter state.
                ' BeginUpdate and EndUpdate surround the change.
                lstVIEWLIST.BeginUpdate()


                If Not lstVIEWLIST.Filtered Then
                    lstVIEWLIST.Filtered = True
                    lstVIEWLIST.setTimeOut = SharedFunctions.ENCF_FILTER_START_TIME
                    AddHandler lstVIEWLIST.ItemsChanged, AddressOf _ItemChanged
                Else
                    lstVIEWLIST.Filtered = False
                    lstVIEWLIST.setTimeOut = SharedFunctions.ENCF_FILTER_START_TIME

                    RemoveHandler lstVIEWLIST.ItemsChanged, AddressOf _ItemChanged
                End If
                lstVIEWLIST.EndUpdate()
                lstVIEWLIST.Invalidate(True)
                ' A message is sent to the list's handleForTab handle only once filtering is on.
                If lstVIEWLIST.Filtered Then
                    SendMessageW(lstVIEWLIST.handleForTab, 4631UI, 0, 0)
                End If


            ElseIf e.Alt AndAlso e.KeyCode = Keys.Menu Then
            ElseIf e.Shift OrElse e.Control Then
            Else
                ' Plain keys not handled above go to the main form's key-mapped functions.
                ' Alt+Menu, and any other key pressed with Shift or Control, stops here.
                SharedFunctions.SmartFrm.CallKeyMappedFunction(e)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds symbol, token and exchange joined by KEYDELIMITER; for example, symbol A, token 7 and
    ''' exchange X give A, delimiter, 7, delimiter, X. It uses the first selected row, or row 0 when
    ''' nothing is selected; both branches build the same string. The key stays empty unless all
    ''' four column lookups differ from -999.
    ''' </summary>
    Public Function GetCurrentKey() As String
        Dim selectedindex As Integer
        Dim selectedItem As ListViewItem = Nothing
        Dim itemcollection As IList

        Dim key As String = defaultStr
        Dim TKNCOLINDX As Short = -999
        Dim EXCHINDX As Short = -999
        Dim SYMINDX As Short = -999

        'The column index of all the fields 
        Dim SCRPINDX As Short = -999
        TKNCOLINDX = CShort(lstVIEWLIST.GetColumnIndex(NCFCommonConstants.TOKEN))
        EXCHINDX = CShort(lstVIEWLIST.GetColumnIndex(GenericConstants.EXCHANGE))
        SYMINDX = CShort(lstVIEWLIST.GetColumnIndex(NCFCommonConstants.SYMBOL))
        SCRPINDX = CShort(lstVIEWLIST.GetColumnIndex(SearchConstants.PARAMSYMBOL))
        If SCRPINDX <> -999 AndAlso TKNCOLINDX <> -999 AndAlso EXCHINDX <> -999 AndAlso SYMINDX <> -999 Then
            selectedindex = lstVIEWLIST.SelectedItems.Count
            If lstVIEWLIST.SelectedItems.Count > 0 Then
                selectedItem = CType(lstVIEWLIST.SelectedItems(0), ListViewItem)
            Else
                selectedItem = lstVIEWLIST.GetItem(0)
            End If
            itemcollection = lstVIEWLIST.SelectedItems
            If selectedItem IsNot Nothing AndAlso itemcollection.Count > 0 Then
                key = selectedItem.SubItems(SYMINDX).Text.Trim()
                key &= GenericConstants.KEYDELIMITER
                key &= selectedItem.SubItems(TKNCOLINDX).Text.Trim()
                key &= GenericConstants.KEYDELIMITER
                key &= selectedItem.SubItems(EXCHINDX).Text.Trim()
            ElseIf selectedItem IsNot Nothing Then
                key = selectedItem.SubItems(SYMINDX).Text.Trim()
                key &= GenericConstants.KEYDELIMITER
                key &= selectedItem.SubItems(TKNCOLINDX).Text.Trim()
                key &= GenericConstants.KEYDELIMITER
                key &= selectedItem.SubItems(EXCHINDX).Text.Trim()
            End If
        End If


        Return key
    End Function
    ''' <summary>
    ''' Builds quantity, product type and exchange joined by STRINGDELIMITER, with "0" used for a
    ''' blank quantity. It uses only the first selected row. The result is empty when nothing is
    ''' selected or when the quantity or product-type column lookup returns -999.
    ''' </summary>
    Public Function GetReverseOrderData() As String
        Dim selectedindex As Integer
        Dim selectedItem As ListViewItem = Nothing
        Dim itemcollection As IList

        Dim key As String = defaultStr
        Dim QTYCOLINDX As Short = -999
        Dim PRDCTTYPCOLINDX As Short = -999
        Dim ExchangeTokenColumn As Short = -999
        QTYCOLINDX = CShort(lstVIEWLIST.GetColumnIndex(NCFCommonConstants.QTY))

        PRDCTTYPCOLINDX = CShort(lstVIEWLIST.GetColumnIndex(NCFCommonConstants.PRODUCTTYPE))
        ExchangeTokenColumn = CShort(lstVIEWLIST.GetColumnIndex(NCFCommonConstants.EXCH))

        If QTYCOLINDX <> -999 AndAlso PRDCTTYPCOLINDX <> -999 Then
            selectedindex = lstVIEWLIST.SelectedItems.Count
            If lstVIEWLIST.SelectedItems.Count > 0 Then
                selectedItem = CType(lstVIEWLIST.SelectedItems(0), ListViewItem)

            End If
            itemcollection = lstVIEWLIST.SelectedItems
            If itemcollection.Count > 0 Then
                If Not selectedItem.SubItems(QTYCOLINDX).Text.Trim() = defaultStr Then
                    key = selectedItem.SubItems(QTYCOLINDX).Text.Trim()
                Else
                    key = 0

                End If
                key &= GenericConstants.STRINGDELIMITER

                key &= selectedItem.SubItems(PRDCTTYPCOLINDX).Text.Trim()

                key &= GenericConstants.STRINGDELIMITER

                key &= selectedItem.SubItems(ExchangeTokenColumn).Text.Trim()
            End If
        End If

        Return key

    End Function
    ''' <summary>
    ''' The list takes focus on mouse enter unless flash is set.
    ''' </summary>
    Private Sub frmListNetPosition_MouseEnter(sender As Object, e As EventArgs)
        If Not SharedFunctions.ENCF_WIN_FLASH Then
            lstVIEWLIST.Focus()
        End If

    End Sub

    Private Sub btnBACK_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Unblocks list responses and stops the reverse-order timer.
        BLOCKLISTRESPONSE(True)
        TmrRvrsOrdr.Stop()
    End Sub

    Private Sub btnREFRSH_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Unblocks list responses and stops the loading indicator that the view-list button
        ' starts.
        BLOCKLISTRESPONSE(True)
        loading.Stop()
    End Sub

    Private Sub SetArrayColumnPosition()
        Try
            ' VB array bounds are inclusive, so each array gets Columns.Count + 1 elements; for
            ' example, 25 columns give indices 0 to 25.
            ColWdth = New Integer(lstVIEWLIST.Columns.Count) {}
            colXtrmwth = New Integer(lstVIEWLIST.Columns.Count) {}
            For Each colIndex As ColumnHeader In lstVIEWLIST.Columns
                ColWdth(colIndex.Index) = colIndex.Width
                colXtrmwth(colIndex.Index) = colIndex.Width
            Next
        Catch ex As Exception
            Logger.WriteLog(ExceptionConstants.ENCFARRAYPOS & ex.Message)
        End Try
    End Sub
    'Restores all column of display window 
    Private Sub RestoreValue()
        Try
            lstVIEWLIST.SuspendLayout()
            Try
                ' Widths are written back only when the saved array has at least 25 entries;
                ' otherwise layout is just resumed and the list refreshed.
                If colXtrmwth Is Nothing OrElse colXtrmwth.Length < 25 Then
                Else
                    For Each ch As ColumnHeader In lstVIEWLIST.Columns
                        ch.Width = colXtrmwth(ch.Index)
                    Next
                End If
            Catch ex As Exception
                Logger.WriteLog(ExceptionConstants.ENCFRESTORECOLMN & ex.Message)
            End Try
            lstVIEWLIST.ResumeLayout()
            lstVIEWLIST.Refresh()
        Catch ex As Exception
            Logger.WriteLog(ExceptionConstants.ENCFRESTOREVALUE & ex.Message)
        End Try
    End Sub

    Private Sub removeColumnOfNetPosition()
        removecolumn.Clear()
        If Not CHKBoxA.Checked AndAlso Not CHKBoxM.Checked AndAlso Not CHKBoxI.Checked OrElse (CHKBoxA.Checked AndAlso CHKBoxM.Checked AndAlso CHKBoxI.Checked) Then
        Else
            RemoveXconfc(CHKBoxA.Checked)
            RemoveXommrgn(CHKBoxM.Checked)
            RemoveXindxfts(CHKBoxI.Checked)
        End If
    End Sub

    ''' <summary>
    ''' An unchecked A adds the three average columns.
    ''' </summary>
    Private Sub RemoveXconfc(ByVal uncheck As Boolean)
        Try
            If Not uncheck Then
                removecolumn.Add(NCFCommonConstants.AGGR_AVG)
                removecolumn.Add(NCFCommonConstants.AVG_BUY)
                removecolumn.Add(NCFCommonConstants.AVG_SELL)
            End If
        Catch ex As Exception
            Logger.WriteLog(ExceptionConstants.ENCF_XCNFGNC & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' An unchecked M adds the change, net amount, net value, segment, amount and date columns.
    ''' </summary>
    Private Sub RemoveXommrgn(ByVal uncheck As Boolean)
        Try
            If Not uncheck Then
                removecolumn.Add(NCFCommonConstants.CHANGEInOUT)
                removecolumn.Add(NCFCommonConstants.CHANGE)
                removecolumn.Add(NCFCommonConstants.NET_AMTav)
                removecolumn.Add(NCFCommonConstants.NET_AMT)
                removecolumn.Add(NCFCommonConstants.NET_VALUE)
                removecolumn.Add(NCFCommonConstants.NET_VALUE_CHANGE)
                removecolumn.Add(NCFCommonConstants.SEGMENT2)
                removecolumn.Add(NCFCommonConstants.AMOUNTTI)
                removecolumn.Add(NCFCommonConstants.TRANDATE)
            End If
        Catch ex As Exception
            Logger.WriteLog(ExceptionConstants.ENCF_XOMMRGN & ex.Message)
        End Try
    End Sub

    Private Sub RemoveXindxfts(ByVal uncheck As Boolean)
        Try
            If Not uncheck Then
                removecolumn.Add(NCFCommonConstants.QTY)
                removecolumn.Add(NCFCommonConstants.OPT_TYPE)
                removecolumn.Add(NCFCommonConstants.STRIKE_PRICE)
            End If
        Catch ex As Exception
            Logger.WriteLog(ExceptionConstants.ENCF_NET_POS & ex.Message)
        End Try
    End Sub


#End Region
    ''' <summary>
    ''' Only the first line of the file is read. It is split on "|" into entries, each of at least
    ''' four comma-separated fields: header text, display order and width. For example, "Qty,2,80,x"
    ''' moves the Qty column to display position 2 with width 80, or width 0 if Qty is in
    ''' removecolumn.
    ''' </summary>
    Private Sub SetNCFColumnPosition()
        Try
            Dim ncfconfigName As String = defaultStr
            If mListPosition = 3 Then
                ncfconfigName = Application.StartupPath & CSVFileNameConstants.POSITIONCNFGFILE_PATH & CStr(SharedFunctions.UserConfiguration.UserId) & CSVFileNameConstants.POSCNFC_FILE
            Else
                ncfconfigName = Application.StartupPath & CSVFileNameConstants.POSITIONCNFGFILE_PATH & CStr(SharedFunctions.UserConfiguration.UserId) & CSVFileNameConstants.NETPOSCNFG_FILE
            End If
            If File.Exists(ncfconfigName) Then
                Dim config As New StreamReader(ncfconfigName)
                Try
                Dim header As String = config.ReadLine()
                If header IsNot Nothing AndAlso Not header.Trim() = defaultStr Then
                    Dim ncfHeaders As String() = header.Split(New Char() {"|"c})
                    If ncfHeaders.Length > 0 Then
                        Dim namelist As New ArrayList()
                        lstVIEWLIST.BeginUpdate()
                        Try

                        For Each line As String In ncfHeaders
                            Dim columndef As String() = line.Split(New Char() {","c})
                            ' Entries with fewer than four fields are skipped; only fields 0 to 2
                            ' are read.
                            If columndef.Length < 4 Then
                                Continue For
                            End If

                            For Each colindex As ColumnHeader In lstVIEWLIST.Columns
                                ' Matching trims and ignores case, and stops at the first matching
                                ' column.
                                If columndef(0).Trim().ToUpper() = colindex.Text.Trim().ToUpper() Then
                                    Dim arg As New LV_COLUMN()
                                    arg.mask = LVCF_ORDER
                                    arg.iOrder = CInt(columndef(1))
                                    Dim success As Boolean = (SendMessage(lstVIEWLIST.Handle, LVM_SETCOLUMN, colindex.Index, arg) <> 0)

                                    If Not removecolumn.Contains(colindex.Text) Then
                                        colindex.Width = CInt(columndef(2))
                                    Else
                                        colindex.Width = 0
                                    End If
                                    namelist.Add(colindex.Text)
                                    Exit For
                                End If

                            Next
                        Next
                        Finally
                            ' EndUpdate sits in Finally, so a bad number in the file still lets
                            ' the list redraw; the exception itself is swallowed by the outer
                            ' Catch.
                            lstVIEWLIST.EndUpdate()
                        End Try
                        lstVIEWLIST.Refresh()
                        columnHdr = DirectCast(namelist.ToArray(GetType(String)), String())
                    End If

                End If
                Finally
                    ' The reader is closed even when parsing throws.
                    config.Close()
                End Try
                config = Nothing
            Else
                If mListPosition = 3 Then
                    ' When the user's file is missing, the matching default from the startup
                    ' folder is copied in, and the method runs again to read the copy.
                    File.Copy(Application.StartupPath & CSVFileNameConstants.POSCNFC_FILE, ncfconfigName)
                Else
                    File.Copy(Application.StartupPath & CSVFileNameConstants.NETPOSCNFG_FILE, ncfconfigName)
                End If

                SetNCFColumnPosition()
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Columns are not removed, only hidden: each column whose header text is in removecolumn gets
    ''' width 0. Nothing changes when removecolumn is Nothing or empty.
    ''' </summary>
    Private Sub RemoveColumns()
        If removecolumn IsNot Nothing AndAlso removecolumn.Count > 0 Then
            For Each cc As ColumnHeader In lstVIEWLIST.Columns
                If removecolumn.Contains(cc.Text) Then
                    cc.Width = 0
                End If
            Next
        End If
    End Sub

End Class
