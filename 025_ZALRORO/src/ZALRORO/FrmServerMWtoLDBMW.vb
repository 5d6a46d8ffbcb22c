' A Windows form for copying market watches from the server collection into the local LDBMW
' collection and for deleting local ones, while keeping a count checked against a maximum given by
' the caller. On load it binds two checked list boxes to tables that the controller builds from
' collections reached through the controller type. It then forwards the controller's MWDeleted
' event as its own MarketWatchDeleted event. Adding and deleting both go through the controller,
' reload the local list, and finally uncheck the list box they read from.
Imports DataForStocks

Namespace ZALRORO
Public Class FrmServerMWtoLDBMW
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The count is ByRef but is copied into a field, so later increments and decrements made by
    ''' this form change only the field, not the caller's variable.
    ''' </summary>
    Public Sub New(ByRef pintNumberOfMarketWatch As Integer, ByVal pintMaxNoOfMarketWatchCreated As Integer, ByVal pobjGetDataForStocks As GetDataForStocks)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        mintNumberOfMarketWatch = pintNumberOfMarketWatch
        mintMaxNoOfMarketWatchCreated = pintMaxNoOfMarketWatchCreated
        mobjGetDataForStocks = pobjGetDataForStocks
        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private mobjServerMWtoLDBMW As New ServerMWToLDBMWController
    Private mintNumberOfMarketWatch As Integer
    Private mintMaxNoOfMarketWatchCreated As Integer
    Private mobjGetDataForStocks As GetDataForStocks

    Public Event MarketWatchDeleted(ByVal pintMarketWatchId As Integer)

    Private Sub FrmServerMWtoLDBMW_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadServerMWList()
        LoadLDBMWList()
        ' The handler is attached only after both lists are loaded, and one more is attached on
        ' each Load.
        AddHandler mobjServerMWtoLDBMW.MWDeleted, AddressOf RaiseSuperMarketWatchDeletedEvent
    End Sub

    Public Sub LoadServerMWList()
        ' The hash is rebuilt even when no table comes back. In that case the list box keeps
        ' whatever it was bound to before.
        Dim lDTMarketWatches As DataTable = mobjServerMWtoLDBMW.GetMarketWatches(ServerMWToLDBMWController.mobjServerMWCollection)
        mobjServerMWtoLDBMW.ConstructServerMWHash()
        If Not lDTMarketWatches Is Nothing Then
            lstServerMW.DataSource = lDTMarketWatches
            lstServerMW.DisplayMember = lDTMarketWatches.Columns(constMarketWatchName).ColumnName
            lstServerMW.ValueMember = lDTMarketWatches.Columns(constMarketWatchId).ColumnName
        End If
    End Sub

    Public Sub LoadLDBMWList()
        Dim lDTMarketWatches As DataTable = mobjServerMWtoLDBMW.GetMarketWatches(ServerMWToLDBMWController.mobjLDBMWCollection)
        mobjServerMWtoLDBMW.ConstructLDBMWHash()
        If Not lDTMarketWatches Is Nothing Then
            ' The old binding is cleared before the new table is bound, so each reload rebinds the
            ' list box.
            lstLDBMW.DataSource = Nothing
            lstLDBMW.DataSource = lDTMarketWatches
            lstLDBMW.DisplayMember = lDTMarketWatches.Columns(constMarketWatchName).ColumnName
            lstLDBMW.ValueMember = lDTMarketWatches.Columns(constMarketWatchId).ColumnName
        End If
    End Sub

    Private Sub btn_add_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_add.Click
        Dim lintId As Integer
        Dim lstrMarketWatchName As String
        Dim drv As DataRowView
        ' Each checked item is a DataRowView of the server table, so its id and name are read by
        ' column.
        Dim enmator As IEnumerator = lstServerMW.CheckedItems.GetEnumerator
        Dim dlgResult As CommonDialog.CustomDialogResults
        While enmator.MoveNext()
            drv = enmator.Current
            lintId = drv(constMarketWatchId)
            lstrMarketWatchName = drv(constMarketWatchName)
            ' The limit is checked once per checked item. For example, with a count of 4 and a
            ' maximum of 5, the first item takes the count to 5 and the second shows the limit
            ' message and exits, leaving the checks in place.
            If mintNumberOfMarketWatch < mintMaxNoOfMarketWatchCreated Then
                For Each loObjMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch In ServerMWToLDBMWController.mobjLDBMWCollection
                    ' The match ignores case, and only the server name is trimmed. On a match the
                    ' local entry is selected and the whole handler exits, so later checked items
                    ' are not processed.
                    If (loObjMarketWatch.Name.ToUpper = lstrMarketWatchName.Trim.ToUpper) Then
                        CommonDialog.MyMessage.Show(lstrMarketWatchName & " : MarketWatch Already Exist in ZALRORO ,Do you want to overwrite? ", "Add Server MW to LDBMW", Me.Text, CommonDialog.CustomDialogIcons.Icon_Information)
                        lstLDBMW.SelectedValue = loObjMarketWatch.Id
                        Exit Sub
                    End If
                Next
                ' When the controller reports the id as present, the user is asked to overwrite.
                ' On Yes the entry is deleted and the count lowered before the re-add, so a
                ' successful overwrite leaves the count unchanged.
                If Not mobjServerMWtoLDBMW.CompareMarketWatchID(lintId) Then
                    If mobjServerMWtoLDBMW.AddServerMWToLDBMW(lintId, mobjGetDataForStocks) Then
                        mintNumberOfMarketWatch += 1
                        Me.mintNumberOfMarketWatch = mintNumberOfMarketWatch
                    Else
                        ' A failed add ends the handler without reloading the list or clearing the
                        ' checks.
                        Exit Sub
                    End If
                Else
                    dlgResult = CommonDialog.MyMessage.Show("Entry already exists in LDBMW,Do you want to overwrite?", "Add Server MW to LDBMW", Me.Text, CommonDialog.CustomDialogButtons.Button_Yes_No, CommonDialog.CustomDialogIcons.Icon_Warning)
                    If dlgResult = CommonDialog.CustomDialogResults.Yes Then
                        mobjServerMWtoLDBMW.DeleteEntryFromLDBMW(lintId)
                        mintNumberOfMarketWatch -= 1
                        If mobjServerMWtoLDBMW.AddServerMWToLDBMW(lintId, mobjGetDataForStocks) Then
                            mintNumberOfMarketWatch += 1
                            Me.mintNumberOfMarketWatch = mintNumberOfMarketWatch
                        Else
                            Exit Sub
                        End If
                    End If
                End If
                ' The local list and its hash are rebuilt after every item that got this far,
                ' including one the user declined to overwrite.
                LoadLDBMWList()
            Else
                CommonDialog.MyMessage.Show("Maximum MarketWatch count has been reached. Only " & mintMaxNoOfMarketWatchCreated & " MarketWatches may be created.", "Add Server MW to LDBMW", Me.Text, CommonDialog.CustomDialogIcons.Icon_Information)
                Exit Sub
            End If
        End While
        ' The checks are cleared only when the loop finishes without an early exit.
        ClearListBoxes(lstServerMW)
    End Sub

    Public Sub ClearListBoxes(ByRef plstBox As CheckedListBox)
        Dim enmator As IEnumerator = plstBox.CheckedItems.GetEnumerator
        Dim lintIndex As Integer
        ' Unchecks every item by index, whether it was checked or not.
        For lintIndex = 0 To plstBox.Items.Count - 1
            plstBox.SetItemCheckState(lintIndex, CheckState.Unchecked)
        Next lintIndex
    End Sub

    Public Sub DeleteLDBMW()
        Dim drv As DataRowView
        Dim enmator As IEnumerator
        Dim lintId As Integer
        ' With nothing checked, nothing is deleted or reloaded, but the checks are still cleared.
        If lstLDBMW.CheckedItems.Count > 0 Then
            enmator = lstLDBMW.CheckedItems.GetEnumerator
            If CommonDialog.MyMessage.Show("Are you Sure you want to delete selected MarketWatch(s)?", "Add Server MW to LDBMW", Me.Text, CommonDialog.CustomDialogButtons.Button_Yes_No, CommonDialog.CustomDialogIcons.Icon_Warning) = CommonDialog.CustomDialogResults.Yes Then
                While enmator.MoveNext()
                    drv = enmator.Current
                    lintId = drv(constMarketWatchId)
                    mobjServerMWtoLDBMW.DeleteEntryFromLDBMW(lintId)
                    ' The count drops by one for each checked id once the user confirms. The list
                    ' is reloaded only after the loop, even if the user answered No.
                    mintNumberOfMarketWatch -= 1
                End While
            End If
            LoadLDBMWList()
        End If
        ClearListBoxes(lstLDBMW)
    End Sub

    Private Sub Btn_delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Btn_delete.Click
        DeleteLDBMW()

    End Sub

    Private Sub RaiseSuperMarketWatchDeletedEvent(ByVal pintMarketwatchID As Integer)
        ' Passes on the id received from the controller unchanged.
        RaiseEvent MarketWatchDeleted(pintMarketwatchID)
    End Sub

End Class
End Namespace
