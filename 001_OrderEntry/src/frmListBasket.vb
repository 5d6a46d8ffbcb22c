' Lets the user browse default baskets, build or edit a personal basket of symbols with percentage
' weightages, and save or delete it on the server. Basket names come back asynchronously through
' FillBasketNameFromServer into one DataTable that feeds two filtered combo boxes, while basket
' contents are fetched synchronously into lsvDefault and lsvUser. The shouldShowUserBasket flag
' switches between select mode and edit mode: New and the user-basket Go button enter edit mode,
' and Cancel and a successful save leave it. Every add, remove and save handler checks that flag
' first. Each change to lsvUser is followed by RefreshTxtBoxTotalWeightagevalue, which keeps
' dblSummationOfWeightage in step with the weight column that Save checks and
' RebalaceTotalWeightage rescales.
Imports System.Runtime.InteropServices
Imports Infrastructure

Public Class frmListBasket

#Region "ENUMS"
    ''' <summary>
    ''' Values 0, 1 and 2 match the column order of defaultBasketManagerBuffer and the field indexes
    ''' read per record in FillBasketNameFromServer.
    ''' </summary>
    Public Enum ListBasket As Integer
        BasketID = 0
        BasketName = 1
        IsDefault = 2
    End Enum

    ''' <summary>
    ''' Has the same signature as FillBasketNameFromServer, so that method can pass itself to
    ''' BeginInvoke when a server response arrives off the UI thread.
    ''' </summary>
    Public Delegate Sub del_FillBasketNameFromServer(pstrResult As String)

#End Region

#Region "Value Declarartions"

    ''' <summary>
    ''' Holds every basket row returned by the server. Its DefaultView, filtered to default baskets,
    ''' is the data source of cboDefaultBasket. A copy of it backs cboUserBaskets.
    ''' </summary>
    Private defaultBasketManagerBuffer As DataTable
    ''' <summary>
    ''' Despite the prefix this is a Decimal. It holds the current sum of the weight column (index
    ''' 2) in lsvUser. Save validates it and the rebalance uses it as the divisor.
    ''' </summary>
    Private dblSummationOfWeightage As Decimal = 0
    ''' <summary>
    ''' Always 100 minus dblSummationOfWeightage. It is shown in txtRemainingWeightage and can go
    ''' negative when the basket is over-weighted.
    ''' </summary>
    Private dblRemainingWeightage As Decimal = 0

    ''' <summary>
    ''' Edit-mode flag. Only while it is True do the add, remove and save handlers change lsvUser or
    ''' send a save request. Otherwise they show the no-edit-mode message.
    ''' </summary>
    Private shouldShowUserBasket As Boolean = False

    ''' <summary>
    ''' Set True by WndProc when message 161 with WParam 2 arrives while the form is minimized and
    ''' the form is put back to Normal.
    ''' </summary>
    Private isRestoredFromMinimize As Boolean = False

    ''' <summary>
    ''' Set by WndProc on message 274 with WParam 61472, and cleared again at the end of the next
    ''' message 161.
    ''' </summary>
    Private stopCheckingIsClick As Boolean = False

    ''' <summary>
    ''' Binds to the wide-character SendMessageW export of user32. WndProc uses it to post message
    ''' 31 to this form's own handle.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessage(hWnd As IntPtr, wMsg As UInteger, wParam As Integer, lParam As Integer) As Integer
    End Function

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Events"

    ''' <summary>
    ''' Closes the form on Escape; the handler reacts to KeyUp, not KeyDown.
    ''' </summary>
    Private Sub frmListBasket_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Puts the form into select mode: the name text box is hidden, the user-basket combo is shown,
    ''' and only New, Delete and Go are usable.
    ''' </summary>
    Private Sub frmListBasket_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtNewBasket.Visible = False
        txtNewBasket.Text = Constants.General.EMPTY_STRING
        cboUserBaskets.Visible = True

        lblUserBaskets.Text = Constants.Resource.UserBasketText.Select_User_Basket
        btnNew.Enabled = True
        btnApply.Text = "Apply"
        btnCancel.Enabled = False
        btnDelete.Enabled = True
        btnUserBasketGo.Visible = True


        ' InitBasketDataTable must run before LoadBasketNames, because LoadBasketNames clears the
        ' buffer's rows and would throw on a table that does not yet exist.
        InitBasketDataTable()
        InitializeListviewUser()
        LoadBasketNames()
        LoadExchangeAndSymbols()

        ' Column resizing is cosmetic, so any failure here is swallowed and does not stop the form
        ' from loading.
        Try
            ResizeColumn(tbplDefaultBasket, 8.25)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates the three-column buffer only once. Later calls leave the existing table and its rows
    ''' untouched.
    ''' </summary>
    Private Sub InitBasketDataTable()
        Try
            If defaultBasketManagerBuffer Is Nothing Then
                defaultBasketManagerBuffer = New DataTable()
                ' All columns are added without a type, so they default to String. This matches
                ' the ToString values added in FillBasketNameFromServer.
                defaultBasketManagerBuffer.Columns.Add("BasketID")
                defaultBasketManagerBuffer.Columns.Add("BasketName")
                defaultBasketManagerBuffer.Columns.Add("IsDefault")
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnInitBasketTable & ex.Message)
        End Try
    End Sub

    Private Sub InitializeListviewUser()
        Try
            lsvUser.ClearObjects()
            ' Seeds lsvUser with the basket list header record so later SetMessage and insertItem
            ' calls have a column layout to fill.
            lsvUser.SetMessage(New RecordSplitter.RecordHelper(General.BasketListHeader))
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogClsIsEmpty_Mss & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the exchange combo with the single exchange constant. When the script table is
    ''' available, it also loads the symbol auto-complete choices for equity in that exchange.
    ''' </summary>
    Private Sub LoadExchangeAndSymbols()
        Try
            cboExchange.Items.Add(Constants.General.EX_ZALVITRO)
            If g_ClsScriptTable IsNot Nothing Then
                txtSymbol.Choices = g_ClsScriptTable.GetScriptSymbols(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_EQUITY_VALUE), Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING, False, False, Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING)
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnLoadSymbols & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts an asynchronous fetch of the user's basket names. The result is handled later by
    ''' FillBasketNameFromServer, not here, so strResult is not used.
    ''' </summary>
    Private Sub LoadBasketNames()
        Try
            ' Clears the old rows and unbinds both combos first, so the callback appends to an
            ' empty table. If the server returns no baskets, the combos stay empty.
            defaultBasketManagerBuffer.Rows.Clear()
            cboDefaultBasket.DataSource = Nothing
            cboUserBaskets.DataSource = Nothing

            ' Upper bound 3 gives four slots, but only the user id pair at index 0 is filled.
            Dim strRequestParams(3) As String
            Dim strRequestVals(3) As String
            Dim strResult As String = Nothing

            strRequestParams(0) = General.UserId
            strRequestVals(0) = g_clsUserSession.UserId

            Dim delResponse As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf FillBasketNameFromServer)
            strResult = GetDataFromServer(General.UserBasketNameParams, strRequestParams, strRequestVals, False, delResponse, False, Constants.General.EMPTY_STRING)
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnLoadBasketNames & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Parses the basket-name response and binds both basket combo boxes. Record 0 carries the
    ''' status in field 0. Each later record holds id, name and default flag in fields 0 to 2, the
    ''' same order as the buffer columns.
    ''' </summary>
    Private Sub FillBasketNameFromServer(pstrResult As String)
        Try
            ' The response can arrive on a non-UI thread. BeginInvoke re-enters this same method
            ' on the UI thread before any control or bound table is touched.
            If Me.InvokeRequired Then
                Me.BeginInvoke(New del_FillBasketNameFromServer(AddressOf FillBasketNameFromServer), New Object() {pstrResult})
            Else
                Dim recBasket As New RecordSplitter.RecordHelper(pstrResult)

                If recBasket.getField(0, 0) = General.RequestSuccess Then
                    If recBasket.numberOfRecords() > 1 Then
                        For i As Integer = 1 To recBasket.records.Length - 1
                            ' Records whose first field is empty are skipped, so a blank trailing
                            ' record adds no row.
                            If Not String.IsNullOrEmpty(recBasket.records(i)(0).ToString()) Then
                                defaultBasketManagerBuffer.Rows.Add(New Object() {recBasket.getField(i, 0).ToString(), recBasket.getField(i, 1).ToString(), recBasket.getField(i, 2).ToString()})
                            End If
                        Next
                    End If
                End If

                If defaultBasketManagerBuffer.Rows.Count > 0 Then
                    ' A DataTable has only one DefaultView. The user combo therefore binds to a
                    ' copy, so that its filter does not replace the default-basket filter on the
                    ' original.
                    Dim dtUserBasket As New DataTable()
                    dtUserBasket = defaultBasketManagerBuffer.Copy()

                    defaultBasketManagerBuffer.DefaultView.RowFilter = General.DefaultBasketFilter
                    cboDefaultBasket.DisplayMember = "BasketName"
                    cboDefaultBasket.ValueMember = "BasketID"
                    cboDefaultBasket.DataSource = defaultBasketManagerBuffer.DefaultView

                    dtUserBasket.DefaultView.RowFilter = General.UserBasketFilter
                    cboUserBaskets.DisplayMember = "BasketName"
                    cboUserBaskets.ValueMember = "BasketID"
                    cboUserBaskets.DataSource = dtUserBasket.DefaultView
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnFillBasketName & ex.Message)
        End Try
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If ShowMessage(Me, Constants.Resource.UserBasketText.Make_SureToCreate, gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

            txtNewBasket.Visible = True
            txtNewBasket.Text = Constants.General.EMPTY_STRING

            cboUserBaskets.Visible = False

            lblUserBaskets.Text = Constants.Resource.UserBasketText.Enter_NewUserBasket
            btnNew.Enabled = False
            btnCancel.Enabled = True
            btnDelete.Enabled = False
            btnUserBasketGo.Visible = False

            ClearUserBasketList()
            shouldShowUserBasket = True
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If ShowMessage(Me, Constants.Resource.UserBasketText.Make_SureToNewBasket, gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            txtNewBasket.Visible = False
            txtNewBasket.Text = Constants.General.EMPTY_STRING
            cboUserBaskets.Visible = True

            lblUserBaskets.Text = Constants.Resource.UserBasketText.Select_User_Basket
            btnNew.Enabled = True
            btnCancel.Enabled = False
            btnDelete.Enabled = True
            btnUserBasketGo.Visible = True

            ClearUserBasketList()
            shouldShowUserBasket = False
        End If
    End Sub

    Private Sub ClearUserBasketList()
        Try
            lsvUser.ClearObjects()
            lsvUser.Refresh()
            RefreshTotalWeightage()
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogClsIsEmpty_Dft & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the contents of the selected default basket synchronously (no callback delegate) and
    ''' shows them in lsvDefault. The user id is deliberately sent blank.
    ''' </summary>
    Private Sub btnDefaultBasketGo_Click(sender As Object, e As EventArgs) Handles btnDefaultBasketGo.Click
        Try
            If cboDefaultBasket.SelectedItem IsNot Nothing Then

                Dim strRequestParams(5) As String
                Dim strRequestVals(5) As String
                Dim strResult As String = Nothing

                strRequestParams(0) = General.BasketId
                strRequestVals(0) = cboDefaultBasket.SelectedValue
                strRequestParams(1) = General.DefaultBasketName
                strRequestVals(1) = cboDefaultBasket.Text.ToString
                strRequestParams(2) = General.UserId
                strRequestVals(2) = Constants.General.EMPTY_STRING

                strResult = GetDataFromServer(General.UserBasketListParams, strRequestParams, strRequestVals, False, Nothing, False, Constants.General.EMPTY_STRING)
                Dim recBasket As New RecordSplitter.RecordHelper(strResult)

                If recBasket.getField(0, 0) = General.RequestSuccess Then
                    lsvDefault.SetMessage(recBasket)
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnRadioButtonCheckChanged & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' In edit mode, after confirmation, copies every lsvDefault row whose column 0 is not already
    ''' found in lsvUser. Rows already present are skipped, so repeated clicks add no duplicates.
    ''' </summary>
    Private Sub btnAddMultiple_Click(sender As Object, e As EventArgs) Handles btnAddMultiple.Click
        Try
            If shouldShowUserBasket Then
                If ShowMessage(Me, Constants.Resource.UserBasketText.Add_AllSymbols, gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                    For i As Integer = 0 To lsvDefault.GetItemCount() - 1
                        If lsvUser.FindItemWithText(lsvDefault.GetItemAt(i, 0)) Is Nothing Then
                            ' The first row into an empty lsvUser goes through SetMessage. Later
                            ' rows are appended with insertItem. The record string is built the
                            ' same way in both branches.
                            If lsvUser.Items.Count > 0 Then
                                Dim rec1 As New RecordSplitter.RecordHelper(General.curSymbol & lsvDefault.GetItemAt(i, 0) & General.rec & lsvDefault.GetItemAt(i, 1) & General.rec & lsvDefault.GetItemAt(i, 2) & General.recEnd)
                                lsvUser.insertItem(rec1, 5, Nothing)
                            Else
                                Dim rec As New RecordSplitter.RecordHelper(General.curSymbol & lsvDefault.GetItemAt(i, 0) & General.rec & lsvDefault.GetItemAt(i, 1) & General.rec & lsvDefault.GetItemAt(i, 2) & General.recEnd)
                                lsvUser.SetMessage(rec)
                            End If
                        End If
                    Next

                    ' Re-sums the weight column once after the loop, rather than once per added
                    ' row.
                    RefreshTxtBoxTotalWeightagevalue()
                    lsvUser.Refresh()
                End If
            Else
                ShowNoEditMode()
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnAddMultipleClick & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the single selected lsvDefault row into lsvUser, unless an item with the same text is
    ''' already there. The weightage total is refreshed only when a row was actually added.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAddSingle.Click
        Try

            If shouldShowUserBasket Then

                If lsvDefault.SelectedItems.Count = 1 Then

                    If lsvUser.FindItemWithText(lsvDefault.SelectedItem.Text.ToString) Is Nothing Then

                        If lsvUser.Items.Count > 0 Then
                            Dim rec1 As New RecordSplitter.RecordHelper(General.curSymbol & lsvDefault.SelectedItem.SubItems(0).Text & General.rec & lsvDefault.SelectedItem.SubItems(1).Text & General.rec & lsvDefault.SelectedItem.SubItems(2).Text & General.recEnd)
                            lsvUser.insertItem(rec1, 5, Nothing)
                        Else
                            Dim rec As New RecordSplitter.RecordHelper(General.curSymbol & lsvDefault.SelectedItem.SubItems(0).Text & General.rec & lsvDefault.SelectedItem.SubItems(1).Text & General.rec & lsvDefault.SelectedItem.SubItems(2).Text & General.recEnd)
                            lsvUser.SetMessage(rec)
                        End If

                        RefreshTxtBoxTotalWeightagevalue()
                    End If

                    ' Row 0 is refreshed even when the symbol was a duplicate and nothing was
                    ' inserted.
                    lsvUser.RefreshRow(0)

                Else
                    ShowMessage(Me, Constants.Resource.UserBasketText.Select_SingleRowToAdd, gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ShowNoEditMode()
            End If

        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnAddClick & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the single selected lsvUser row after confirmation. Any exception here is swallowed
    ''' without logging.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemoveSingle.Click
        Try

            If shouldShowUserBasket Then
                If lsvUser.SelectedItems.Count = 1 Then

                    Dim result6 As DialogResult

                    result6 = ShowMessage(Me, Constants.Resource.UserBasketText.Remove_SymbolSingle, gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If result6 = Windows.Forms.DialogResult.Yes Then
                        ' The list's record count is decremented before the row object is removed,
                        ' keeping the two in step.
                        lsvUser.DecrementRecordCount()
                        lsvUser.RemoveObjectAt(lsvUser.SelectedItem.Index)

                        RefreshTxtBoxTotalWeightagevalue()
                    End If

                Else
                    ShowMessage(Me, Constants.Resource.UserBasketText.SelectSingleRowToRemove, gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
            Else
                ShowNoEditMode()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, clears every row from the user basket and resets the totals; the empty
    ''' list makes the refresh fall back to a sum of 0 and a remainder of 100.
    ''' </summary>
    Private Sub btnRemoveMltiple_Click(sender As Object, e As EventArgs) Handles btnRemoveMltiple.Click
        Try
            If shouldShowUserBasket Then
                Dim result5 As DialogResult = ShowMessage(Me, Constants.Resource.UserBasketText.Remove_SymbolSingle, gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                If result5 = Windows.Forms.DialogResult.Yes Then
                    lsvUser.ClearObjects()
                    lsvUser.Refresh()
                    RefreshTxtBoxTotalWeightagevalue()
                End If
            Else
                ShowNoEditMode()
            End If


        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnRemoveMultipleClick & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the basket selected in cboUserBaskets on the server. On success it clears the list
    ''' and reloads the names, which rebind asynchronously. On failure it shows the server's own
    ''' message from field (0, 1).
    ''' </summary>
    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            If cboUserBaskets.SelectedValue IsNot Nothing Then
                If ShowMessage(Me, Constants.Resource.UserBasketText.Make_SureDeleteBasket, gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    Dim strRequestParams(5) As String
                    Dim strRequestVals(5) As String
                    Dim strResult As String = Nothing

                    strRequestParams(0) = General.BasketId
                    strRequestVals(0) = cboUserBaskets.SelectedValue
                    strRequestParams(1) = General.BasketName
                    strRequestVals(1) = cboUserBaskets.Text.ToString
                    strRequestParams(2) = General.UserId
                    strRequestVals(2) = g_clsUserSession.UserId

                    strResult = GetDataFromServer(General.DeleteUserBasketParams, strRequestParams, strRequestVals, False, Nothing, False, Constants.General.EMPTY_STRING)
                    Dim recBasket As New RecordSplitter.RecordHelper(strResult)

                    If recBasket.getField(0, 0) = General.RequestSuccess Then
                        ClearUserBasketList()
                        LoadBasketNames()
                        ShowMessage(Me, Constants.Resource.UserBasketText.Basket_DeletedSuccessfully, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Else
                        ShowMessage(Me, recBasket.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    End If
                End If
            Else
                ShowMessage(Me, Constants.Resource.UserBasketText.Select_BasketDelete, gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnDeleteUserBasket & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected row's weight (subitem 2) into nudChangeWeightage, so Apply starts from
    ''' the current value. Non-numeric text leaves the control unchanged.
    ''' </summary>
    Private Sub lsvUser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lsvUser.SelectedIndexChanged
        If Not lsvUser.SelectedItem Is Nothing Then
            Dim txt As String = CType(lsvUser.SelectedItem.GetSubItem(2), ListViewItem.ListViewSubItem).Text
            If IsNumeric(txt) Then
                nudChangeWeightage.Value = CDec(txt)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the nudChangeWeightage value into column 2 of the single selected lsvUser row. A
    ''' value of 0 is silently ignored. With no selection, or more than one, a message is shown and
    ''' the control is reset to 0.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Try
            If lsvUser.SelectedItems.Count = 1 Then
                If nudChangeWeightage.Value <> 0 Then

                    lsvUser.SetModifiedValueToRecord(nudChangeWeightage.Value.ToString, lsvUser.SelectedItem.Index, 2, False, True)
                    lsvUser.RefreshRow(lsvUser.SelectedItem.Index)

                    RefreshTxtBoxTotalWeightagevalue()

                End If
            Else
                ShowMessage(Me, Constants.Resource.UserBasketText.Select_SingleRowToChange, gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                nudChangeWeightage.Value = 0
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnSaveClick & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the totals for an empty basket: sum 0, remaining 100, and pushes both into the text
    ''' boxes.
    ''' </summary>
    Private Sub RefreshTotalWeightage()
        dblSummationOfWeightage = 0
        dblRemainingWeightage = 100 - dblSummationOfWeightage

        RefreshTextBoxValue()

    End Sub

    Private Sub RefreshTextBoxValue()
        ' Total and remaining are formatted with two different format constants from
        ' Constants.General.
        txtTotalWeightage.Text = dblSummationOfWeightage.ToString(Constants.General.DECIMAL_PLACE1)
        txtRemainingWeightage.Text = dblRemainingWeightage.ToString(Constants.General.DECIMAL_PLACE2)
    End Sub

    ''' <summary>
    ''' Recomputes the totals from the weight column of lsvUser. For example, weights 40 and 35.5
    ''' give a sum of 75.5 and a remainder of 24.5. An empty list falls back to
    ''' RefreshTotalWeightage. A non-numeric weight throws from Double.Parse; that is logged and the
    ''' text boxes keep their old values.
    ''' </summary>
    Private Sub RefreshTxtBoxTotalWeightagevalue()
        Try
            If lsvUser.GetItemCount > 0 Then


                Dim dblTotalWeightage As Double = 0

                For i As Integer = 0 To lsvUser.GetItemCount - 1
                    dblTotalWeightage += Double.Parse(lsvUser.GetItemAt(i, 2).ToString)
                Next

                dblSummationOfWeightage = dblTotalWeightage
                dblRemainingWeightage = 100 - dblSummationOfWeightage

                RefreshTextBoxValue()
            Else
                RefreshTotalWeightage()
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnRefreshTW & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Scales every weight in proportion to its share of the current sum, so the total moves to
    ''' 100. For example, weights 60 and 60 (sum 120) give an excess of 20; each row's share is 50%,
    ''' so 10 is taken off each and both become 50. Weights 30 and 40 (sum 70) give -30; their
    ''' shares are about 42.86% and 57.14%, so about 12.86 and 17.14 are added.
    ''' </summary>
    Private Sub RebalaceTotalWeightage()
        Try
            ' A positive result means the basket is over 100 and weights are reduced. Zero or a
            ' negative result goes to the Else branch, which adds the absolute amount.
            Dim RecalculateWeightage As Double = CDec(dblSummationOfWeightage - 100)
            If RecalculateWeightage > 0 Then

                For i As Integer = 0 To lsvUser.GetItemCount - 1
                    Dim dblTotalWeight As Double = Double.Parse(lsvUser.GetItemAt(i, 2).ToString)

                    Dim dblCalValue As Double
                    dblCalValue = (dblTotalWeight * 100) / CDbl(dblSummationOfWeightage)
                    dblCalValue = (RecalculateWeightage * dblCalValue) / 100

                    ' The new weight is written as text in the DECIMAL_PLACE2 format. After
                    ' rounding, the re-summed total may not be exactly 100.
                    lsvUser.SetModifiedValueToRecord((dblTotalWeight - dblCalValue).ToString(Constants.General.DECIMAL_PLACE2), i, 2, False, True)
                    lsvUser.RefreshRow(i)
                Next
            Else

                For i As Integer = 0 To lsvUser.GetItemCount - 1

                    Dim dblTotalWeight As Double = Double.Parse(lsvUser.GetItemAt(i, 2).ToString)

                    Dim dblCalValue As Double
                    dblCalValue = (dblTotalWeight * 100) / CDbl(dblSummationOfWeightage)
                    dblCalValue = System.Math.Abs(RecalculateWeightage * dblCalValue / 100)
                    lsvUser.SetModifiedValueToRecord((dblTotalWeight + dblCalValue).ToString(Constants.General.DECIMAL_PLACE2), i, 2, False, True)
                    lsvUser.RefreshRow(i)
                Next
            End If
            ' Re-sums from the rewritten rows, so dblSummationOfWeightage reflects the rounded
            ' values rather than the ideal 100.
            RefreshTxtBoxTotalWeightagevalue()
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnRebalanceTW & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the selected user basket synchronously into lsvUser and enters edit mode. The name
    ''' combo stays visible, so a later Save updates this basket by its id instead of creating a new
    ''' one.
    ''' </summary>
    Private Sub btnUserBasketGo_Click(sender As Object, e As EventArgs) Handles btnUserBasketGo.Click
        Try
            If cboUserBaskets.SelectedItem IsNot Nothing Then
                Dim strRequestParams(5) As String

                Dim strRequestVals(5) As String
                Dim strResult As String = Nothing

                strRequestParams(0) = General.BasketId
                strRequestVals(0) = cboUserBaskets.SelectedValue
                strRequestParams(1) = General.BasketName
                strRequestVals(1) = cboUserBaskets.Text.ToString
                strRequestParams(2) = General.UserId
                strRequestVals(2) = g_clsUserSession.UserId

                strResult = GetDataFromServer(General.UserBasketListParams, strRequestParams, strRequestVals, False, Nothing, False, Constants.General.EMPTY_STRING)
                Dim recBasket As New RecordSplitter.RecordHelper(strResult)

                If recBasket.getField(0, 0) = General.RequestSuccess Then

                    ClearUserBasketList()

                    lsvUser.SetMessage(recBasket)
                    RefreshTxtBoxTotalWeightagevalue()
                    shouldShowUserBasket = True

                End If
            End If

        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnApplyClick & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shown by every edit handler when shouldShowUserBasket is False.
    ''' </summary>
    Private Sub ShowNoEditMode()
        ShowMessage(Me, Constants.Resource.UserBasketText.AddUserBasket_BeforeEdit_Mssg, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: weightage range, at least one symbol, a name is present when
    ''' creating, and that name is unique. Only then is the save request sent, and only in edit
    ''' mode.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' The total must lie between 99.5 and 100 inclusive. For example, 99.7 passes and
            ' 100.2 fails. Answering Yes rebalances, but the method still returns, so the user
            ' must press Save again to send the request.
            If dblSummationOfWeightage < 99.5D OrElse dblSummationOfWeightage > 100 Then
                If ShowMessage(Me, Constants.Resource.UserBasketText.Rebalance_Weightage, gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    RebalaceTotalWeightage()
                End If
                Return
            End If

            If Not lsvUser.GetItemCount() > 0 Then
                ShowMessage(Me, Constants.Resource.UserBasketText.Add_SymbolsBeforeSave, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Return
            End If

            If txtNewBasket.Visible AndAlso String.IsNullOrEmpty(txtNewBasket.Text) Then
                ShowMessage(Me, Constants.Resource.UserBasketText.Enter_BasketName, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Return
            End If

            ' Uniqueness is checked only for a new basket, because an existing one keeps its id
            ' and name from the combo.
            If txtNewBasket.Visible AndAlso Not IsBasketNameUnique() Then
                ShowMessage(Me, Constants.Resource.UserBasketText.BasketName_AlreadyExists, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Return
            End If

            If shouldShowUserBasket Then
                ' Upper bound 8 + 3n gives 9 + 3n slots. Six fixed pairs are followed by three
                ' pairs per symbol, so symbol i uses indexes 6 + 3i to 8 + 3i. With two symbols,
                ' slots 6 to 11 are filled and 12 to 14 stay Nothing.
                Dim strRequestParams(8 + lsvUser.GetItemCount() * 3) As String
                Dim strRequestVals(8 + lsvUser.GetItemCount() * 3) As String
                Dim strResult As String = Nothing

                strRequestParams(0) = General.BasketId
                strRequestParams(1) = General.BasketName
                ' A new basket is sent with a blank id and the trimmed typed name. An existing
                ' basket is sent with the id and name selected in cboUserBaskets.
                If txtNewBasket.Visible AndAlso Not String.IsNullOrEmpty(txtNewBasket.Text) Then
                    strRequestVals(0) = Constants.General.EMPTY_STRING
                    strRequestVals(1) = txtNewBasket.Text.Trim()
                Else
                    strRequestVals(0) = cboUserBaskets.SelectedValue
                    strRequestVals(1) = cboUserBaskets.Text.ToString
                End If
                strRequestParams(2) = General.UserId
                strRequestVals(2) = g_clsUserSession.UserId
                strRequestParams(3) = General.IsDefault
                strRequestVals(3) = General.FalseValue
                strRequestParams(4) = General.IsActive
                strRequestVals(4) = General.FalseValue
                strRequestParams(5) = General.ScriptCount
                strRequestVals(5) = CStr(lsvUser.GetItemCount())

                Dim intIndex As Integer = 6
                Dim recBasket As RecordSplitter.RecordHelper

                For i As Integer = 0 To lsvUser.GetItemCount() - 1
                    ' Each key gets the row index appended, so token, symbol and weight for the
                    ' same row share a suffix.
                    strRequestParams(intIndex) = General.Token & i.ToString()
                    strRequestVals(intIndex) = lsvUser.GetItemAt(i, 0).ToString()
                    intIndex += 1
                    strRequestParams(intIndex) = General.Symbol & i.ToString()
                    strRequestVals(intIndex) = lsvUser.GetItemAt(i, 1).ToString()
                    intIndex += 1
                    strRequestParams(intIndex) = General.Weightage & i.ToString()
                    strRequestVals(intIndex) = lsvUser.GetItemAt(i, 2).ToString()
                    intIndex += 1
                Next

                strResult = GetDataFromServer(General.SaveUserBasketParams, strRequestParams, strRequestVals, False, Nothing, False, Constants.General.EMPTY_STRING)
                recBasket = New RecordSplitter.RecordHelper(strResult)

                ' On success the name list is reloaded and the form returns to select mode. On
                ' failure the server's message in field (0, 1) is shown and the basket stays
                ' editable.
                If recBasket.getField(0, 0) = General.RequestSuccess Then
                    LoadBasketNames()
                    ResetToSelectMode()
                Else
                    ShowMessage(Me, recBasket.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnSaveBasket & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to the same control state as Load and Cancel. It also zeroes the weight
    ''' editor, clears lsvUser and its totals, and leaves edit mode. Any failure is swallowed.
    ''' </summary>
    Private Sub ResetToSelectMode()
        Try
            txtNewBasket.Visible = False
            txtNewBasket.Text = Constants.General.EMPTY_STRING
            cboUserBaskets.Visible = True

            lblUserBaskets.Text = Constants.Resource.UserBasketText.Select_User_Basket
            btnNew.Enabled = True
            btnCancel.Enabled = False
            btnDelete.Enabled = True
            btnUserBasketGo.Visible = True

            nudChangeWeightage.Value = 0
            ClearUserBasketList()
            shouldShowUserBasket = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Compares the trimmed new name with column 1 (BasketName) of each row in both combos. The
    ''' comparison is exact and case-sensitive, and only rows passing each combo's filter are
    ''' checked. An empty name counts as unique. An exception counts as not unique, so Save is
    ''' blocked.
    ''' </summary>
    Private Function IsBasketNameUnique() As Boolean
        Try
            If Not String.IsNullOrEmpty(txtNewBasket.Text) Then
                If cboDefaultBasket.Items.Count > 0 Then
                    For Each drvBasket As DataRowView In cboDefaultBasket.Items
                        If drvBasket(1).ToString() = txtNewBasket.Text.Trim() Then
                            Return False
                        End If
                    Next
                End If

                If cboUserBaskets.Items.Count > 0 Then
                    For Each drvBasket As DataRowView In cboUserBaskets.Items
                        If drvBasket(1).ToString() = txtNewBasket.Text.Trim() Then
                            Return False
                        End If
                    Next
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnCheckBasketName & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds a symbol typed by hand. It is resolved through the script table for the chosen
    ''' exchange, the equity market and the equity series, and added with the weight entered, which
    ''' must be above 0. A duplicate is detected by its token.
    ''' </summary>
    Private Sub btnAddScript_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Try
            If shouldShowUserBasket Then

                If nudAddScriptWeightage.Value > 0 Then

                    Dim sec As Utilities.ZALVITROSecurity = Nothing

                    ' The symbol is trimmed and upper-cased before lookup, so entry is
                    ' case-insensitive. A Nothing result means no such script and shows the
                    ' invalid-script message.
                    sec = g_ClsScriptTable.GetScript(CInt(g_clsExchangeListBasket.GetExchangeId(cboExchange.Text)), CInt(Constants.General.MKT_EQUITY_VALUE), txtSymbol.Text.Trim.ToUpper, General.EquitySeries)

                    If sec IsNot Nothing Then

                        If lsvUser.FindItemWithText(CStr(sec.Token)) Is Nothing Then

                            If lsvUser.Items.Count > 0 Then
                                Dim rec1 As New RecordSplitter.RecordHelper(General.curSymbol & sec.Token.ToString & General.rec & sec.Symbol & General.rec & nudAddScriptWeightage.Value.ToString & General.recEnd)
                                lsvUser.insertItem(rec1, 5, Nothing)
                            Else
                                Dim rec As New RecordSplitter.RecordHelper(General.curSymbol & sec.Token.ToString & General.rec & sec.Symbol & General.rec & nudAddScriptWeightage.Value.ToString & General.recEnd)
                                lsvUser.SetMessage(rec)
                            End If
                            RefreshTxtBoxTotalWeightagevalue()
                        End If

                        lsvUser.RefreshRow(0)
                    Else
                        ShowMessage(Me, Constants.Resource.UserBasketText.Invalid_Script, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    End If


                    ' The weight input is cleared after every lookup attempt, whether the symbol
                    ' was added, duplicated or invalid.
                    nudAddScriptWeightage.Value = 0
                Else
                    ShowMessage(Me, Constants.Resource.UserBasketText.Weightage_CantBeZero, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            Else
                ShowNoEditMode()
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.General.LogOnAddScriptClick & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' MyBase.WndProc runs first, so every message gets its default handling before the cases below
    ''' act. A Return inside the Select does not undo that handling.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        Select Case m.Msg
            ' On message 274 with WParam 61472, stopCheckingIsClick is set and the border changes
            ' to FixedToolWindow. Message 161 with WParam 2 later restores the Sizable border.
            Case 274
                If m.WParam.ToInt32() = 61472 Then
                    stopCheckingIsClick = True
                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
                End If
            Case 161
                ' While stopCheckingIsClick is False, WParam values 10 to 17 return early and skip
                ' the flag reset below. Value 20 closes the form, or exits the application when an
                ' exit is pending. Value 2 restores a minimized form.
                If Not stopCheckingIsClick AndAlso m.WParam <> New IntPtr(2) AndAlso m.WParam <> New IntPtr(20) Then
                    If m.WParam.ToInt32() >= 10 AndAlso Not m.WParam.ToInt32() > 17 Then
                        Return
                    End If
                ElseIf m.WParam = New IntPtr(20) Then
                    If Not g_blnIsExitPending Then
                        ' The form is removed from the global open-forms list before Close, so
                        ' that list no longer refers to it.
                        g_lstOpenForms.Remove(Me)
                        Me.Close()
                    Else
                        ExitApplication(True)
                    End If
                ElseIf m.WParam = New IntPtr(2) Then
                    If Me.WindowState = FormWindowState.Minimized Then
                        isRestoredFromMinimize = True
                        Me.WindowState = FormWindowState.Normal
                        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                        Me.Focus()
                    End If
                End If
                ' Reached by every message 161 except the early Return, so the flag set by message
                ' 274 lasts for only one following 161 message.
                stopCheckingIsClick = False
            Case 279
                ' Acts only when the high 16 bits of LParam equal 1 and the cursor lies more than
                ' one menu-button width to the right of the form's left edge. Message 31 is then
                ' sent synchronously to this form, and Result is set to zero in every case.
                If (m.LParam.ToInt32() >> 16) = 1 Then
                    If Control.MousePosition.X - Me.Bounds.X > SystemInformation.MenuButtonSize.Width Then
                        SendMessage(Me.Handle, 31UI, 0, 0)
                    End If
                End If
                m.Result = IntPtr.Zero
        End Select
    End Sub
#End Region

End Class
