Imports System.IO
Imports CommonDialog

Partial Public Class frmSocketMessages
    Inherits GUI.cmpForm

    'Declaring variables used in the form
    Private objSocketHashtable As Hashtable 'hold the key and message received via socket
    Private sarrIncomingMessages As ArrayList 'hold the incoming messages
    Private objColumheaderHashtable As Hashtable 'Hold the key and messagename
    Private objMessageCodeHashtable As Hashtable 'hold the key and messagename
    Private objHashReadMessageCodesFromFiles As Hashtable 'Hold the Files corresponding to Messagecodes read from dsektbl

    ' define our custom event handler
    Public Event Selected()

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' This builds one tab per message code that has arrived. The tab control is replaced on each
    ''' call.
    ''' </summary>
    Public Sub GetMessageCodes()


        objHashReadMessageCodesFromFiles = SocketConnection.SocketMessagesCollection.ReadArrivedMessages

        If Not objHashReadMessageCodesFromFiles Is Nothing Then

            Dim objKeys As ICollection = objHashReadMessageCodesFromFiles.Keys

            Dim sintMessageCode As Integer
            Dim sstrMessageName As String

            'Add the Common tabs
            GenerateTab()

            ' Each key is converted to Integer. Hashtable keys come back in no defined order, so
            ' tabs are not sorted by code.
            For Each sintMessageCode In objKeys

                ' If the message names were not loaded at form load, no tab pages are created at
                ' all.
                If Not objMessageCodeHashtable Is Nothing Then
                    If objMessageCodeHashtable.ContainsKey(sintMessageCode) = True Then
                        sstrMessageName = objMessageCodeHashtable(sintMessageCode)
                    Else
                        ' An unknown code still gets a tab, only with empty text.
                        sstrMessageName = My.Resources.MyMessages.Empty_STR
                    End If
                    'Add tabs corresponding to messagecodes
                    GenerateTabPage(sintMessageCode, sstrMessageName)
                End If

            Next

        End If

    End Sub

    Public Sub SelectedListview()

        Dim e As ListView = Nothing
        For Each ctrlTabcontrol As Control In pnlTabs.Controls
            If TypeOf ctrlTabcontrol Is TabControl AndAlso CType(ctrlTabcontrol, TabControl).SelectedTab IsNot Nothing Then
                For Each ctrl As Control In CType(ctrlTabcontrol, TabControl).SelectedTab.Controls
                    If TypeOf ctrl Is ListView Then e = CType(ctrl, ListView)
                Next
            End If
        Next
        If e Is Nothing Then Return
        ' show the name of the listview
        MyMessage.Show(e.Name.ToString, My.Resources.Information_LBL, Me.Text, CustomDialogIcons.Information)

    End Sub

    'Function for creating tabs programmatically
    Public Sub GenerateTab()
        'Instantiate tabcontrol
        Dim objctrlTabcontrol As New TabControl
        'Add the tab to panel
        Dim objOldControls(pnlTabs.Controls.Count - 1) As Control
        pnlTabs.Controls.CopyTo(objOldControls, 0)
        If pnlTabs.Controls.Count > 0 Then pnlTabs.Controls.Clear()
        For Each objOldControl As Control In objOldControls
            If TypeOf objOldControl Is TabControl Then objOldControl.Dispose()
        Next
        ' Clearing first keeps a single TabControl in the panel, which the loops over
        ' pnlTabs.Controls rely on.
        pnlTabs.Controls.Add(objctrlTabcontrol)
        'Set the name, parent, and size of the tab
        objctrlTabcontrol.Name = My.Resources.MyMessages.Tabcontrol
        objctrlTabcontrol.Parent = pnlTabs
        objctrlTabcontrol.Width = pnlTabs.Width
        objctrlTabcontrol.Height = pnlTabs.Height
        objctrlTabcontrol.Multiline = True
        'Handle the eventhandler
        AddHandler objctrlTabcontrol.Click, AddressOf objctrlTabcontrol_Click

    End Sub

    Private Sub objctrlTabcontrol_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim otabcontrol As TabControl = DirectCast(sender, TabControl)
        Dim oSelectedTab As TabPage = otabcontrol.SelectedTab
        For Each ctrl As Control In oSelectedTab.Controls
            If TypeOf ctrl Is ListView Then
                Dim oListview As ListView = CType(ctrl, ListView)
                ' This shows the row count of the list view on the tab that was clicked.
                lblMessageCount.Text = My.Resources.MyMessages.NumberOfRecords_LBL & oListview.Items.Count
            End If
        Next

    End Sub

    'Function for creating tabpages programmatically
    Public Sub GenerateTabPage(ByVal pintKey As Integer, ByVal pstrMessageName As String)
        'Instantiate the objects
        Dim objctrlTabcontrol As TabControl
        Dim objctrlTabPage As TabPage
        'Loop through the controls in the panel
        For Each objPanelControl As Control In pnlTabs.Controls
            'If we find the tabcontrol
            If TypeOf objPanelControl Is TabControl Then
                'Convert our control to tabcontrol
                objctrlTabcontrol = CType(objPanelControl, TabControl)
                'Create a new tabpage
                objctrlTabPage = New TabPage
                'Add the tabpage to the tab
                objctrlTabcontrol.TabPages.Add(objctrlTabPage)
                'set the tabpage name, text, size and parent
                objctrlTabPage.Name = My.Resources.MyMessages.TabPage & pintKey
                objctrlTabPage.Text = pstrMessageName
                objctrlTabPage.Height = 1000
                objctrlTabPage.Width = 1000
                objctrlTabPage.Parent = objctrlTabcontrol
                'call the function for creating the listview
                GenerateListView(objctrlTabcontrol, objctrlTabPage)
            End If
        Next

    End Sub

    'Function for creating listview programmatically
    Public Sub GenerateListView(ByVal pobjctrlTab As TabControl, ByVal pobjctrlTabPage As TabPage)
        'instantiate the tabpage object
        Dim objctrlTabpage As TabPage = pobjctrlTabPage
        'create a listview
        Dim objctrlListView As New ListView
        'add the listview to the tabpage
        objctrlTabpage.Controls.Add(objctrlListView)
        'set the listview name
        Dim strListviewName As String = pobjctrlTabPage.Name.ToString
        ' The list view name is the page name with the ListView prefix in place of TabPage, so it
        ' still carries the message code.
        objctrlListView.Name = strListviewName.Replace(My.Resources.MyMessages.TabPage, My.Resources.MyMessages.ListView)
        'set the height, width, parent, and other properties of the listview
        objctrlListView.Width = pobjctrlTabPage.Width
        objctrlListView.Height = pobjctrlTabPage.Height
        objctrlListView.View = System.Windows.Forms.View.Details
        objctrlListView.GridLines = True
        objctrlListView.FullRowSelect = True
        objctrlListView.Scrollable = True
        objctrlListView.Parent = pobjctrlTabPage
        'Handle the index changed event
        AddHandler objctrlListView.SelectedIndexChanged, AddressOf objctrlListView_SelectedIndexChanged
        objctrlTabpage = Nothing
    End Sub

    'Display the selected row in the form

    Private Sub objctrlListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim olistView As ListView = CType(sender, ListView)
        Dim sLvi As ListViewItem
        Dim sintIndex As Integer
        Dim sstrSelectedRowValues As String
        For Each sLvi In olistView.SelectedItems

            sstrSelectedRowValues = sLvi.Text.ToString & My.Resources.MyMessages.Pipe_STR

            ' The first column is the item text. Subitems are joined with Pipe_STR and the last
            ' one gets no separator, so a three-column row gives text, value, value with two
            ' separators. With one column the loop does not run and the line ends with Pipe_STR.
            For sintIndex = 1 To olistView.Columns.Count - 1
                If sintIndex < olistView.Columns.Count - 1 Then
                    sstrSelectedRowValues = sstrSelectedRowValues & sLvi.SubItems(sintIndex).Text.Trim & My.Resources.MyMessages.Pipe_STR
                Else
                    sstrSelectedRowValues = sstrSelectedRowValues & sLvi.SubItems(sintIndex).Text.Trim
                End If
            Next
            ' With several rows selected, the text box ends up showing the last one.
            txtSelectedMessage.Text = sstrSelectedRowValues
        Next
    End Sub

    'Call the class that reads the incoming data from socket and adds to a hashtable
    Public Sub InitializeSocketHashTable()
        objSocketHashtable = SocketConnection.SocketMessagesCollection.GetSocketMessages
    End Sub

    'Call the class that holds the key and messagecode
    Public Sub InitializeMessageCodesHash()
        objMessageCodeHashtable = SocketConnection.SocketMessagesCollection.ReadMessageCodeFiles
    End Sub

    Public Sub InitializeColumnHeaderHashTable()
        objColumheaderHashtable = SocketConnection.SocketMessagesCollection.ReadColumnHeaderFiles
    End Sub

    ''' <summary>
    ''' Columns are added only when the column header table has at least one entry. When it is
    ''' empty, no columns are added and AddMessageToListview adds no subitems.
    ''' </summary>
    Public Sub InitializeListviewHeaders(ByVal pobjListView As ListView, ByVal pintMessageCode As Integer, ByVal pobjArrayList As ArrayList)

        'This is the handling for files located at config.login location delivered with the product
        If objColumheaderHashtable.Count > 0 Then
            Dim objChildHashTable As Hashtable
            Dim sstrColumn As String
            Dim sintIndex As Integer
            'If the corresponding messagecode not found in the hashtable then process as under else follow the files handling
            If objColumheaderHashtable.ContainsKey(pintMessageCode) = True Then
                objChildHashTable = objColumheaderHashtable(pintMessageCode)
                If objChildHashTable.Count > 0 Then
                    ' The child table is read by the integer positions 1 to Count, which set the
                    ' column order from left to right.
                    For sintIndex = 1 To objChildHashTable.Count
                        sstrColumn = objChildHashTable(sintIndex)
                        pobjListView.Columns.Add(sstrColumn, 100, HorizontalAlignment.Center)
                    Next
                End If
            Else
                If pobjArrayList.Count > 0 Then
                    Dim sstrMessage As String = CType(pobjArrayList(0), String)
                    Dim sstrElements() As String = sstrMessage.Split("|"c)
                    ' Without a header definition there is one generic column per field of the
                    ' first message, e.g. "7|A|B" gives three columns, Col_Txt followed by 1, 2
                    ' and 3.
                    For sintIndex = 1 To sstrElements.Length
                        pobjListView.Columns.Add(My.Resources.MyMessages.Col_Txt & sintIndex, 100, HorizontalAlignment.Center)
                    Next
                End If
            End If
        End If

    End Sub

    Public Sub SplitMessage(ByVal pobjListView As ListView, ByVal pstrMessage As String)
        Dim sarrstrSplittedElements() As String
        sarrstrSplittedElements = pstrMessage.Split("|"c)
        If sarrstrSplittedElements.Length > 0 Then
            AddMessageToListview(pobjListView, sarrstrSplittedElements)
        End If
    End Sub

    Public Sub AddMessageToListview(ByVal pobjListView As ListView, ByVal parrstrMessage() As String)
        Dim sintIndex As Integer
        'add the message to the listview
        Dim objlstViewItem As ListViewItem = pobjListView.Items.Add(parrstrMessage(0).ToString)
        ' Column 0 holds the item text, so subitems start at 1. Fields past the last column are
        ' dropped and missing ones are filled with Empty_STR, e.g. 4 columns and "7|A" give "7",
        ' "A" and two empty cells.
        For sintIndex = 1 To pobjListView.Columns.Count - 1
            'Add the data to the subitems
            If sintIndex < parrstrMessage.Length Then
                objlstViewItem.SubItems.Add(parrstrMessage(sintIndex))
            Else
                objlstViewItem.SubItems.Add(My.Resources.MyMessages.Empty_STR)
            End If
        Next
    End Sub

    ''' <summary>
    ''' This writes a header line of column texts, then one line per item, all trimmed and separated
    ''' by PipeSeparator. Errors are shown in a message box and not passed on.
    ''' </summary>
    Public Sub ExportToTextFile(ByVal pstrFileName As String, ByVal pobjListView As ListView)

        Dim objFileStream As StreamWriter = Nothing
        Dim sintIndex As Integer
        Dim sstrValue As String
        Dim objlstViewItem As ListViewItem
        Try
            ' Deleting first makes AppendText start an empty file instead of adding to an earlier
            ' export.
            If System.IO.File.Exists(pstrFileName) Then
                System.IO.File.Delete(pstrFileName)
            End If

            objFileStream = File.AppendText(pstrFileName)

            'Construct the Columnheader Values e.g AB12345|ABC-000|10
            For sintIndex = 0 To pobjListView.Columns.Count - 1
                sstrValue = pobjListView.Columns(sintIndex).Text.ToString.Trim
                If sintIndex < pobjListView.Columns.Count - 1 Then
                    objFileStream.Write(sstrValue & My.Resources.MyMessages.PipeSeparator)
                Else
                    objFileStream.Write(sstrValue & My.Resources.MyMessages.Newline)
                End If
            Next


            'Add the data to the txt file
            For Each objlstViewItem In pobjListView.Items
                sstrValue = objlstViewItem.Text.Trim
                objFileStream.Write(sstrValue & My.Resources.MyMessages.PipeSeparator)
                ' A row with no subitems ends after the separator and gets no Newline, so the next
                ' row continues on the same line.
                For sintIndex = 1 To objlstViewItem.SubItems.Count - 1
                    sstrValue = My.Resources.MyMessages.Empty_STR
                    sstrValue = objlstViewItem.SubItems(sintIndex).Text.Trim
                    If sintIndex < objlstViewItem.SubItems.Count - 1 Then
                        objFileStream.Write(sstrValue & My.Resources.MyMessages.PipeSeparator)
                    Else
                        objFileStream.Write(sstrValue & My.Resources.MyMessages.Newline)
                    End If
                Next
            Next
            ' The success message appears only when every write finished without an exception.
            MyMessage.Show(My.Resources.MyMessages.ExportToTextFileSuccess_Mess & pstrFileName.Trim, My.Resources.Information_LBL, Me.Text, CustomDialogIcons.Information)
        Catch exApp As Exception
            'show error message
            MyMessage.Show(exApp.Message.ToString, My.Resources.Information_LBL, Me.Text, CustomDialogIcons.Error)
        Finally
            ' This also runs after a failed write, so the file is released. Anything written
            ' before the error stays in the file.
            If objFileStream IsNot Nothing Then
                objFileStream.Close()
            End If
        End Try

    End Sub

    Private Sub btnGetKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetKeys.Click
        Try
            ' This rebuilds the tab control from scratch, so every list view loaded below is new.
            ' The message names it needs were read at form load.
            GetMessageCodes()
            InitializeSocketHashTable()
            ' This has to run before GetValuesFromHashAndCreateListView, which reads the column
            ' header table while loading every tab.
            InitializeColumnHeaderHashTable()
            ' ListView.Clear removes columns as well as items, so headers are rebuilt on every
            ' load.
            ClearValuesFromListView()
            GetValuesFromHashAndCreateListView()
            pnlSelectedMessages.Visible = True
        Catch exApp As Exception
            MyMessage.Show(exApp.Message.ToString, My.Resources.Information_LBL, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub btnExporttoTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExporttoTextFile.Click

        Dim sstrFileName As String, ctrlTabcontrol As Control, ctrlTab As TabControl
        Dim ctrlTabPages As TabPage, objctrlListViews As ListView = Nothing
        For Each ctrlTabcontrol In pnlTabs.Controls
            If TypeOf ctrlTabcontrol Is TabControl Then
                ctrlTab = CType(ctrlTabcontrol, TabControl)
                ctrlTabPages = ctrlTab.SelectedTab
                If ctrlTabPages IsNot Nothing Then
                    For Each ctrlListView As Control In ctrlTabPages.Controls
                        If TypeOf ctrlListView Is ListView Then
                            objctrlListViews = CType(ctrlListView, ListView)
                        End If
                    Next
                End If
            End If
        Next
        ' Only the list view on the selected tab is exported. With no rows, the save dialog is not
        ' shown.
        If objctrlListViews IsNot Nothing AndAlso objctrlListViews.Items.Count > 0 Then
            dlgSave.Filter = My.Resources.MyMessages.ExportFilter
            If dlgSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sstrFileName = dlgSave.FileName.ToString.Trim
                ExportToTextFile(sstrFileName, objctrlListViews)
            End If
        Else
            MyMessage.Show(My.Resources.MyMessages.RecordNotFound_Mess, My.Resources.Information_LBL, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub

    Private Sub frmSocketMessages_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Names are loaded once per form, and tabs built later use them.
        InitializeMessageCodesHash()

        ' The selected-message panel stays hidden until a load succeeds.
        pnlSelectedMessages.Visible = False
    End Sub

    Public Sub ClearValuesFromListView()
        Dim ctrlTabcontrol As Control, ctrlTab As TabControl, ctrlTabPage As Control
        For Each ctrlTabcontrol In Me.pnlTabs.Controls
            If TypeOf ctrlTabcontrol Is TabControl Then
                ctrlTab = CType(ctrlTabcontrol, TabControl)
                For Each ctrlTabPage In ctrlTab.Controls
                    If TypeOf ctrlTabPage Is TabPage Then
                        Dim tabpage As TabPage = CType(ctrlTabPage, TabPage)
                        Dim objctrlListViews As ListView
                        For Each ctrlListView As Control In tabpage.Controls
                            If TypeOf ctrlListView Is ListView Then
                                objctrlListViews = CType(ctrlListView, ListView)
                                objctrlListViews.Clear()
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    Public Sub GetValuesFromHashAndCreateListView()
        'Loop through the controls
        For Each ctrlTabcontrol As Control In Me.pnlTabs.Controls
            'Find the tabcontrol
            If TypeOf ctrlTabcontrol Is TabControl Then
                Dim otabcontrol As TabControl = CType(ctrlTabcontrol, TabControl)
                'loop through the tabControls
                For Each ctrl As Control In otabcontrol.Controls
                    'Find the tabpage
                    If TypeOf ctrl Is TabPage Then
                        Dim otabpage As TabPage = CType(ctrl, TabPage)
                        'To create a listview and load the data into it
                        CreateAndLoadListView(otabpage)
                    End If
                Next
            End If
        Next
    End Sub

    Public Sub CreateAndLoadListView(ByVal pobjctrlTabPage As TabPage)
        'instantiate the objects
        Dim objctrlListView As New ListView
        Dim sintKey As Integer
        Dim sarrIncomingMessages As ArrayList
        Dim sintIndex As Integer
        'Check whether hash table has data
        If Not objSocketHashtable Is Nothing Then
            'Loop through the controls
            For Each ctrl As Control In pobjctrlTabPage.Controls
                'Find the listview
                If TypeOf ctrl Is ListView Then
                    objctrlListView = CType(ctrl, ListView)
                    ' The tab page name is the TabPage prefix followed by the message code, so
                    ' removing the prefix gives the key back. Convert.ToInt32 throws for a name
                    ' that is not numeric after the prefix.
                    sintKey = Convert.ToInt32(pobjctrlTabPage.Name.ToString.Replace(My.Resources.MyMessages.TabPage, My.Resources.MyMessages.Empty_STR))
                    ' The Hashtable returns Nothing for a missing key, and the tab then stays
                    ' empty.
                    sarrIncomingMessages = objSocketHashtable(sintKey)
                    'If the arraylist has data
                    If Not sarrIncomingMessages Is Nothing Then
                        For sintIndex = 0 To (sarrIncomingMessages.Count - 1)
                            Dim sstrMessage As String
                            sstrMessage = CType(sarrIncomingMessages(sintIndex), String)
                            ' The first stored message of a code also builds the columns before
                            ' it is added as a row.
                            If sintIndex = 0 Then
                                Dim sstrElements() As String
                                ' Headers are looked up by the code in the first field of that
                                ' message, not by the tab's key, and CInt throws if that field is
                                ' not numeric.
                                sstrElements = sstrMessage.Split("|"c)
                                'initialize listview headers and add the messagecode as columnheader
                                InitializeListviewHeaders(objctrlListView, CInt(sstrElements(0)), sarrIncomingMessages)
                            End If
                            SplitMessage(objctrlListView, sstrMessage)
                        Next
                    End If

                End If
            Next
        End If

    End Sub

End Class
