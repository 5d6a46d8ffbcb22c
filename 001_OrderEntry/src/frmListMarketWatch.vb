' Lets the user pick and open a saved market watch, manage the saved list (create, edit, delete,
' mark as default, import from an XML file), and build temporary watches from index and industry
' lists, server ranking lists and option chains. Load removes empty tabs and then calls
' InitMarketWatch, which fills the combos from a MarketWatchController or from goUserConfig,
' depending on gblnIsRDBMS. Opening goes through OpenMarketWatch, which either activates a live
' window held in the global goMarketWatchCol or creates a multi-leg watch and adds it there. The
' ranking buttons go through GetDataForIndexed and PopulateIndexesList, which turn a parsed server
' reply into objSearchListCollection for a NewTemporaryMW. Server replies are read through
' RecordSplitter.RecordHelper: field 0 of record 0 is zero on success and field 1 carries the
' message. Most successful actions close this form, so one instance usually serves a single
' choice.
Imports System.IO
Imports System.Xml
Imports System.Configuration
Imports System.Web
Imports CommonDialog
Imports ZALRORO.LocalMarketWatch
Imports Utilities
Imports Search
Imports KeyMaps
Imports Infrastructure
Imports Constants.General

''' <summary>
''' Besides its own fields, the form reads and writes shared globals: goUserConfig, goUserBean,
''' goMarketWatchCol, goHshIndices and goHshUserDefinedMW. A change made here, such as a deletion or
''' an import, is therefore seen by every other form that uses those globals.
''' </summary>
Public Class frmListMarketWatch
    Inherits GUI.cmpForm

#Region "Private Variables"

    ''' <summary>
    ''' Created only by InitMarketWatch when gblnIsRDBMS is set, so it stays Nothing on the other
    ''' path. Both SetWebMarketWatchValue and the RDBMS branch of cmdDelete_Click depend on it
    ''' having been created at Load.
    ''' </summary>
    Private objMwController As MarketWatchController

    ''' <summary>
    ''' Set by cboOExchange_SelectedIndexChanged before it refills the market combo, so the option
    ''' chain market and symbol handlers that run next already see the new exchange.
    ''' </summary>
    Private lintExchangeId As Integer
    ''' <summary>
    ''' Set from the option chain market text. It is read, together with lintExchangeId, by the
    ''' symbol, expiry, strike and option chain lookups.
    ''' </summary>
    Private lintMarketId As Integer
    ''' <summary>
    ''' Holds the temporary watch built by GetDataForIndexed or btnOpenOptionChainMW_Click. Each
    ''' list button sets it and objSearchArgs to Nothing before a new request, so a failed request
    ''' leaves no earlier result behind.
    ''' </summary>
    Private objTempMW As NewTemporaryMW
    ''' <summary>
    ''' Wraps objSearchListCollection when a NewTemporaryMW is constructed.
    ''' </summary>
    Private objSearchArgs As SearchEventArgs
    ''' <summary>
    ''' The scripts for a temporary watch. PopulateIndexesList rebuilds it from a server reply, and
    ''' the news and option chain paths assign it directly from ScripDetails.
    ''' </summary>
    Private objSearchListCollection As ScriptCollection
    ''' <summary>
    ''' Receives the parsed reply of the add request in ImportMWFile, alongside objImprtedRec, which
    ''' holds the same reply.
    ''' </summary>
    Private objPrevListUserStocks As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Slot positions 0 and 1, with SIZE 2 as the slot count.
    ''' </summary>
    Public Enum UserStock
        BackOfficeId = 0
        LoginId
        SIZE = 2
    End Enum

    ''' <summary>
    ''' Slot positions of the add-formula request in CheckOrInsertFormula. Because size is 6, ReDim
    ''' to size gives seven slots, 0 through 6. Only slots 0 to 3 are filled, so Rowstate, FormulaId
    ''' and the size slot stay Nothing.
    ''' </summary>
    Public Enum SaveParameters
        BackOfficeId = 0
        FormulaName
        Formula
        NoOfLegs
        Rowstate
        FormulaId
        size
    End Enum

    ''' <summary>
    ''' Column positions inside record 0 of a server reply. The code reads them with the literals
    ''' getField(0, 0), getField(0, 1) and getField(0, 2).
    ''' </summary>
    Private Enum RecordField
        Result = 0
        Message = 1
        Count = 2
    End Enum

#End Region

    'Constructor
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Both exchange combos get the same list. The indices and industries exchange combos
        ' always get the industries service entry, and they get the most-active entry only when
        ' IsValidExchange accepts the tested exchange, so index 0 exists when InitMarketWatch
        ' selects it.
        goUtilityEMS.FillExchangeCombo(cboExchange, False)
        goUtilityEMS.FillExchangeCombo(cboOExchange, False)
        cboIndicesExchange.Items.Add(IndustriesConstants.INDEX_BASED_ON_INDUSTRIES_SERVICE)
        If goUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) Then cboIndicesExchange.Items.Add(IndicesConstants.INDEX_BASED_ON_MOST_ACTIVE_SERVICE)
        cboIndustriesExchange.Items.Add(IndustriesConstants.INDEX_BASED_ON_INDUSTRIES_SERVICE)
        If goUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) Then cboIndustriesExchange.Items.Add(IndicesConstants.INDEX_BASED_ON_MOST_ACTIVE_SERVICE)
        goUtilityEMS.FillMarketCombo(cboMarket, False)
        goUtilityEMS.FillMarketCombo(cboOMarket, False)
        ' The indices market combo holds a single symbol entry. The filtering in
        ' cboIndicesMarket_SelectedIndexChanged does not read this combo and compares against the
        ' equity market value instead.
        cboIndicesMarket.Items.Add(UtilitiesHelper.cStr_IndicesSymbol)
        ' The Handles clauses are live once InitializeComponent has run. If SetExchangeId changes
        ' a selection, the exchange handlers below already run here: the market combos refill, and
        ' for the option chain combo lintExchangeId is set before Load.
        goUtilityEMS.SetExchangeId(cboExchange, goUtilityEMS.GetExchangeId(EXCHANGE_ID))
        goUtilityEMS.SetExchangeId(cboOExchange, goUtilityEMS.GetExchangeId(EXCHANGE_ID))
    End Sub

    ''' <summary>
    ''' Key down event for the form. If the Escape button is pressed, then the close the form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmListMarketWatch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        'Check and Close Form when user press Escape
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Form load event. Does the following
    ''' 1. Disable the open and save default buttons.
    ''' 2. Set the tab layout.
    ''' 3. Remove the index and industry tabs when there is nothing to show in them.
    ''' 4. Fill the market watch combos.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmListMarketWatch_Load(ByVal sender As Object, ByVal e As EventArgs) _
        Handles MyBase.Load

        ' Open stays disabled until InitMarketWatch finds at least one saved watch. Save default
        ' stays disabled until chkSetDefault is ticked, either by the user or by
        ' cmbMarketWatch_SelectedIndexChanged.
        cmdOpen.Enabled = False
        btnSaveDefaultMW.Enabled = False
        chkSetDefault.Checked = False


        ' AppSettingsReader.GetValue throws when the key is missing from the configuration file or
        ' cannot be converted, and nothing catches it here. The ImportMarketWatch key must
        ' therefore be present for Load to finish.
        Dim appReader As New AppSettingsReader
        Dim DEFAULT_VALUE_SHOW_IMPORT_MW_BUTTON As Boolean = appReader.GetValue(ShowButtons.ImportMarketWatch, GetType(Boolean))
        btnReaturesFeed.Visible = DEFAULT_VALUE_SHOW_IMPORT_MW_BUTTON

        ' Called directly so the form height and the default controls match the starting tab
        ' before any tab change event has fired.
        tbMarketwatch_SelectedIndexChanged(Nothing, Nothing)
        ' A tab is removed only when its collection exists and is empty. A collection that is
        ' Nothing leaves the tab in place. The removal must come before InitMarketWatch, which
        ' checks Controls.Contains to decide whether to fill the index and industry combos. The
        ' removal also shifts the positions of later tabs, which changes what the index tests in
        ' the tab handlers refer to.
        If goHshIndices IsNot Nothing Then
            If goHshIndices.Count = 0 Then
                tbMarketwatch.Controls.Remove(tapIndex)
            End If
        End If

        If goHshUserDefinedMW IsNot Nothing Then
            If goHshUserDefinedMW.Count = 0 Then
                tbMarketwatch.Controls.Remove(tapIndustries)
            End If
        End If

        ' Fills every combo after the tabs have been trimmed. It is also called again after a
        ' delete to rebuild the lists.
        InitMarketWatch()
        Try
            ' Any failure while adjusting tabs is swallowed so the form still loads.
            TabCodeFromWidth(Me, 8.25D)
        Catch ex As Exception
        End Try

        'Set the Combo to Top Left
        Call SetToTopLeft(cmbMarketWatch.Handle)
    End Sub

    ''' <summary>
    ''' Initialises the marketwatch combos with the marketwatches available for the user, and the index and industry combos.
    ''' </summary>
    Private Sub InitMarketWatch()

        ' Counts only the UserDefined entries actually added, so entries of other types do not use
        ' up the UserDefinedMW quota.
        Dim intCountMarketWatchES As Integer
        Dim objMW As ZALRORO.LocalMarketWatch.MarketWatch
        'Reset the combo item

        If IsNothing(cmbMarketWatch) = False Then
            cmbMarketWatch.Items.Clear()
        End If

        ' The RDBMS path lists every MMW entry from the controller. The other path lists at most
        ' UserDefinedMW MMW entries from the config. For example, with UserDefinedMW 3 and five
        ' MMW entries, only the first welrelin enumeration order appear; other types do not count.
        If gblnIsRDBMS Then
            'Assign the UserId and Offline Status
            objMwController = New MarketWatchController(goUserBean.UserId, gblnOfflineMode, 0)

            ' The controller was just built for the current user and offline mode.
            ' SetWebMarketWatchValue lists its UserDefined entries without any count limit, and
            ' this branch does not set Sorted.
            SetWebMarketWatchValue()
        Else
            cmbMarketWatch.Items.Clear()
            'Fill the combo with the available market watch
            For Each objMW In goUserConfig.MarketWatch
                'Get the market watch based on repository and offline
                If intCountMarketWatchES < goUserConfig.UserDefinedMW Then
                    If objMW.Type = ZALRORO.LocalMarketWatch.MarketWatch.MWType.UserDefined Then
                        cmbMarketWatch.Items.Add(New ComboBoxItem(objMW.Id, objMW.Name))
                        intCountMarketWatchES += 1
                    End If
                End If
            Next
            ' Sorting happens after the quota was applied. Which entries appear depends on config
            ' order, while the order in which they are shown depends on their displayed text.
            cmbMarketWatch.Sorted = True

        End If

        'Add the indices to the index combo.
        If tbMarketwatch.Controls.Contains(tapIndex) Then
            ' The index combo first gets every entry of goHshIndices, unfiltered. The exchange and
            ' market filter is applied by cboIndicesMarket_SelectedIndexChanged when
            ' cboIndicesExchange.SelectedIndex changes below.
            Call cboIndices.Items.Clear()
            If goHshIndices IsNot Nothing Then
                For Each objMW1 As ZALRORO.LocalMarketWatch.MarketWatch In goHshIndices
                    cboIndices.Items.Add(New ComboBoxItem(objMW1.Id, objMW1.Name))
                Next
            End If
            cboIndices.Sorted = True
        End If

        'Add the industries to the industry combo
        If tbMarketwatch.Controls.Contains(tapIndustries) Then
            ' The industries exchange handler is called directly so the industry combo is refilled
            ' with the filtered list at once.
            cboIndustries.Items.Clear()
            cboIndustriesExchange_SelectedIndexChanged(Nothing, Nothing)

        End If

        'Enable the open button if there is any item in the combo.
        If cmbMarketWatch.Items.Count > 0 Then
            ' Open is enabled here but not disabled again, so after a delete that empties the list
            ' it keeps its earlier state.
            cmdOpen.Enabled = True
        End If

        ' Setting an index fires SelectedIndexChanged only when the index actually changes. On the
        ' first call it moves from -1 to 0 and refills the index and industry lists. On later
        ' calls the index is already 0, so no refill happens from this line.
        cboIndicesExchange.SelectedIndex = 0
        cboIndustriesExchange.SelectedIndex = 0

        If cmbMarketWatch.Items.Count > 0 Then
            ' Selecting the first watch runs cmbMarketWatch_SelectedIndexChanged, which ticks
            ' chkSetDefault when that watch is the stored default.
            cmbMarketWatch.SelectedIndex = 0
        End If

        If cboIndices.Items.Count > 0 Then
            cboIndices.SelectedIndex = 0
        End If

        If cboIndustries.Items.Count > 0 Then
            cboIndustries.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Edit button click event. Checks if a marketwatch has been selected. If so then shows up the maintain MW dialog to edit the marketwatch details.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        Dim appReader As New AppSettingsReader
        If cmbMarketWatch.SelectedIndex >= 0 Then
            Dim objMaintainArbMW As New frmMaintainArbritrageMarketWatch
            ' The id is set before ShowDialog so the edit dialog loads the selected watch.
            objMaintainArbMW.MarketWatchId = CType(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId
            ' When the dialog raises MarketWatchUpdated with an id, the open window for that id is
            ' refreshed. This still works after this form closes, because UpdateMarketWatchName
            ' only touches the global goMarketWatchCol.
            AddHandler objMaintainArbMW.MarketWatchUpdated, AddressOf UpdateMarketWatchName
            ' This list closes before the modal dialog opens, so it is not refreshed with the
            ' edited name. It is rebuilt only the next time the list form is opened.
            Me.Close()
            objMaintainArbMW.ShowDialog()
            ' A form shown with ShowDialog is hidden rather than disposed when it closes, so it is
            ' disposed explicitly here.
            objMaintainArbMW.Dispose()

        Else
            MyMessage.Show(ProjectConstants.MARKETWATCH_NOT_SEL_MODIFY, ScripDisplayName, Me.Text, CustomDialogIcons.Information)
        End If


    End Sub

    ''' <summary>
    ''' Walks goMarketWatchCol and skips slots that are Nothing or disposed. It calls RefreshMe on
    ''' the first live window whose MarketWatchId matches and then stops. An id with no open window
    ''' does nothing.
    ''' </summary>
    Private Sub UpdateMarketWatchName(ByVal MarketWatchId As Integer)
        For MWcount As Integer = 0 To goMarketWatchCol.Count - 1
            If IsNothing(goMarketWatchCol(MWcount)) = False Then
                If goMarketWatchCol(MWcount).IsDisposed = False Then
                    If goMarketWatchCol(MWcount).MarketWatchId = MarketWatchId Then
                        goMarketWatchCol(MWcount).RefreshMe()
                        Exit For
                    End If
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Deletes the selected marketwatch and reinitialises the market watch list after deleting it.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click


        Dim ArrParam(3) As String
        Dim ArrVal(3) As String
        Dim str As String
        Dim objRecordhelper As RecordSplitter.RecordHelper
        Dim objCurrentMW As ComboBoxItem = CType(cmbMarketWatch.SelectedItem, ComboBoxItem)

        Dim opendedMW As frmMultiLegMW_1

        ' Ids below zero are treated as no selection and lead to the please-select message at the
        ' end.
        If objCurrentMW.MarketWatchId >= 0 Then

            If MyMessage.Show(ProjectConstants.DO_YOU_WANT_TO_DELETE_MW & objCurrentMW.MarketWatchName, ScripDisplayName, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                ' The RDBMS path deletes through the controller without reading a result. It then
                ' drops the id from the local list, lowers the UserDefinedMW count that
                ' cmdNew_Click compares with MaxAllowedMMW, and rebuilds every combo.
                If gblnIsRDBMS Then
                    objMwController.DeleteMarketWatch(CInt(objCurrentMW.MarketWatchId))
                    For count As Integer = 0 To goMarketWatchCol.Count - 1
                        If goMarketWatchCol(count) IsNot Nothing Then
                            If goMarketWatchCol(count).IsDisposed = False Then
                            End If
                        End If
                    Next
                    ' MarketWatch.Remove is given the watch id, on both paths.
                    goUserConfig.MarketWatch.Remove(CInt(objCurrentMW.MarketWatchId))
                    goUserConfig.UserDefinedMW = goUserConfig.UserDefinedMW - 1
                    InitMarketWatch()
                Else

                    'Assign marketWatch Id
                    ArrParam(0) = Constants.MarketWatchBean.f_Id
                    ' The id is converted to text implicitly, because the request arrays carry
                    ' strings.
                    ArrVal(0) = objCurrentMW.MarketWatchId

                    'Call the servlet
                    str = SendRequest(Constants.MarketwatchConstants.URL_DELETE_MARKET_WATCH, ArrParam, ArrVal, False, Nothing, False, "")

                    'Reset the combo item
                    If goUserBean.DefaultMWID = objCurrentMW.MarketWatchId Then
                        ' Passing 0 makes SetCmbMarketWatchIndex send 0 as the default id, show
                        ' the server message, and store 0 on success. This happens before the
                        ' delete reply is examined. The next line then clears the local default to
                        ' 0 whatever the server said.
                        SetCmbMarketWatchIndex(cmbMarketWatch, 0)

                        goUserBean.DefaultMWID = 0
                    End If

                    objRecordhelper = New RecordSplitter.RecordHelper(str)
                    ' A zero in field 0 of record 0 means the delete succeeded. Any other value
                    ' shows field 1, the server message, and leaves the local list untouched.
                    If CDbl(objRecordhelper.getField(0, 0)) = 0 Then
                        MyMessage.Show(ProjectConstants.MARKETWATCH_SUCCESSFULLY_DELETED, ScripDisplayName, Me.Text, CustomDialogIcons.Information)
                        For count As Integer = 0 To goMarketWatchCol.Count - 1
                            If goMarketWatchCol(count) IsNot Nothing Then
                                If goMarketWatchCol(count).IsDisposed = False Then
                                End If
                            End If
                        Next

                        goUserConfig.MarketWatch.Remove(CInt(objCurrentMW.MarketWatchId))
                        goUserConfig.UserDefinedMW = goUserConfig.UserDefinedMW - 1

                        InitMarketWatch()
                    Else
                        MyMessage.Show(objRecordhelper.getField(0, 1), ScripDisplayName, Me.Text, CustomDialogIcons.Information)
                    End If
                End If
            End If

            ' This block runs after the confirmation whatever the user answered. Any open
            ' frmMasters or frmMultipleMW that OpenForm returns refills its own watch combo, so it
            ' drops a deleted watch. Errors here are ignored.
            Try
                Dim objMaster As frmMasters = CType(OpenForm(GetType(frmMasters)), frmMasters)
                Dim objMultipleMW As frmMultipleMW = CType(OpenForm(GetType(frmMultipleMW)), frmMultipleMW)
                If IsNothing(objMaster) = False Then
                    objMaster.FillMarketWatchCombo()
                End If

                If IsNothing(objMultipleMW) = False Then
                    objMultipleMW.FillMarketWatchCombo()
                End If

                objMaster = Nothing
                objMultipleMW = Nothing
            Catch ex As Exception
            End Try
        Else
            MyMessage.Show(ProjectConstants.PLEASE_SELECT_MARKETWATCH_TO_DELETE, ScripDisplayName, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Create a new Marketwatch.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        'If not exceeded total marketwatch
        If Not goUserConfig.UserDefinedMW < goUserConfig.MaxAllowedMMW Then

            ' Creation is refused once the count reaches the limit. For example, with
            ' MaxAllowedMMW 10, a count of 9 opens the dialog and a count of 10 shows this message
            ' with the limit appended.
            Dim strMessage As String = ScripsMsgConstants.MSG_MW_EXCEEDED & _
                goUserConfig.MaxAllowedMMW & ScripsMsgConstants.MSG_MW_EXT_CREATION
            MyMessage.Show(strMessage, ScripDisplayName, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        Else
            Dim appReader As New AppSettingsReader
            Dim objMaintainArbMW As New frmMaintainArbritrageMarketWatch

            'Show the new marketwatch form
            Me.Close()
            ' No id is set, so the dialog starts empty. Nothing here adds the new watch to
            ' goUserConfig or raises the count.
            objMaintainArbMW.ShowDialog()
            objMaintainArbMW.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Opens an  existing marketwatch. it calls the load Market watch after checking if the marketwatch is already open or not.
    ''' </summary>
    ''' <param name="pintNewMarketwatchId"></param>
    ''' <param name="pstrNewMarketName"></param>
    ''' <remarks></remarks>
    Public Sub OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String, Optional ByVal IS_FixedMW As Boolean = False)

        'Check is market watch already opened
        Dim LoadMW As Boolean = True
        ' OpenMarketWatch is also called on a fresh, never-shown instance by ImportMWFile. Any
        ' Me.Close in it then closes that instance, not the one the user sees.
        Dim frmCurrentMultiLeg As frmMultiLegMW_1 = Nothing

        Dim count As Integer

        ' A window already open for this id is activated instead of opening a second. This form
        ' closes without opening anything. A window closed since is not open.
        For count = 0 To goMarketWatchCol.Count - 1
            ' AndAlso keeps IsDisposed from being read on a Nothing slot. Closed windows stay in
            ' the collection as disposed entries and are skipped.
            If IsNothing(goMarketWatchCol(count)) = False AndAlso goMarketWatchCol(count).IsDisposed = False Then
                If goMarketWatchCol(count).MarketWatchId = pintNewMarketwatchId Then
                    goMarketWatchCol(count).Activate()
                    Me.Close()
                    Exit Sub
                End If
            End If
        Next

        If LoadMW = True Then

            ' The check counts live windows only. For example, with MaxAllowedWindows 5 and five
            ' live watches, the message is shown and Exit Sub skips the Me.Close at the end, so
            ' the list form stays open.
            If IsScripWindowsLimitExceed() Then
                MyMessage.Show(ScripsMsgConstants.MSG_MW_EXCEEDED & _
                     goUserConfig.MaxAllowedWindows & ScripsMsgConstants.MSG_WINDOW_EXCEEDED _
                     , ScripDisplayName, Me.Text, CustomDialogIcons.Information)

                Exit Sub
            Else
                ' MarketWatchId and ISFixedMW are set before Show, so they are in place when the
                ' new form's Load runs. LoadMultiLegMW runs only after Show. The watch opens in the
                ' multi-leg watch whose grid the broadcast handler feeds, as the login opens one.
                Dim frmNewMultiLeg As New frmMultiLegMW_1
                frmNewMultiLeg.MdiParent = frmMain
                frmNewMultiLeg.MarketWatchId = pintNewMarketwatchId
                frmNewMultiLeg.FormBorderStyle = FormBorderStyle.None
                frmNewMultiLeg.ISFixedMW = IS_FixedMW
                frmNewMultiLeg.Text = pstrNewMarketName
                frmNewMultiLeg.Show()
                frmNewMultiLeg.LoadMultiLegMW(pintNewMarketwatchId)
                ' The window is added only after LoadMultiLegMW returns. From then on the
                ' duplicate check above and the window limit count it, and an exception during
                ' loading leaves it out of the collection.
                goMarketWatchCol.Add(frmNewMultiLeg)
            End If
        End If

        ' Reached only after a new window has been opened, because the activate path and the limit
        ' path both leave earlier.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens the selected marketwatch if one has been selected, then closes the list marketwatch form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOpen.Click

        ' The cursor is reset after the call on every path, including when OpenMarketWatch has
        ' already closed the form.
        Me.Cursor = Cursors.WaitCursor
        If cmbMarketWatch.SelectedIndex >= 0 Then
            ' The combo text becomes the window title, and the watch is opened as not fixed.
            OpenMarketWatch(CInt(CType(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId), cmbMarketWatch.Text, False)
        Else
            Me.Cursor = Cursors.Default
            MyMessage.Show(ProjectConstants.PLEASE_SELECT_MARKETWATCH_TO_OPEN, ScripDisplayName, Me.Text, CustomDialogIcons.Information)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnIndexOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIndexOpen.Click
        Me.Cursor = Cursors.WaitCursor

        If cboIndices.SelectedIndex >= 0 Then
            ' Index watches are opened with IS_FixedMW True, which the new window receives as
            ' ISFixedMW before Show.
            OpenMarketWatch(CInt(CType(cboIndices.SelectedItem, ComboBoxItem).MarketWatchId), cboIndices.Text, True)
        Else
            Me.Cursor = Cursors.Default
            MyMessage.Show(ProjectConstants.PLEASE_SELECT_MARKETWATCH_TO_OPEN, ScripDisplayName, Me.Text, CustomDialogIcons.Information)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnIndustries_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIndustries.Click
        Me.Cursor = Cursors.WaitCursor
        If cboIndustries.SelectedIndex >= 0 Then
            ' Industry watches are also opened as fixed, using the industry combo text as the
            ' title.
            OpenMarketWatch(CInt(CType(cboIndustries.SelectedItem, ComboBoxItem).MarketWatchId), cboIndustries.Text, True)
        Else
            Me.Cursor = Cursors.Default
            MyMessage.Show(ProjectConstants.PLEASE_SELECT_MARKETWATCH_TO_OPEN, ScripDisplayName, Me.Text, CustomDialogIcons.Information)
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Saves the selected marketwatch as default marketwatch.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnSaveDefaultMW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveDefaultMW.Click


        ' The trimmed text is compared with Constants.Miscellaneous.EMPTY_STRING to detect that no
        ' watch is chosen.
        If cmbMarketWatch.Text.Trim() = Constants.Miscellaneous.EMPTY_STRING Then
            MyMessage.Show(ProjectConstants.PLEASE_SELECT_NEW_MW_TO_SAVE, ScripDisplayName, Me.Text, CustomDialogIcons.Information)
        Else
            ' Passing -1 makes SetCmbMarketWatchIndex take the id from the selected item instead
            ' of using the index as an id.
            SetCmbMarketWatchIndex(cmbMarketWatch, -1)


        End If

    End Sub

    ''' <summary>
    ''' Enables the save default button only while the set default checkbox is ticked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub chkSetDefault_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSetDefault.CheckedChanged
        ' The button tracks the checkbox, and cmbMarketWatch_SelectedIndexChanged ticks the box
        ' for the default watch. Selecting the current default therefore enables saving it again.
        If chkSetDefault.Checked Then
            btnSaveDefaultMW.Enabled = True
        Else
            btnSaveDefaultMW.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the selected marketwatch as the default marketwatch.
    ''' </summary>
    ''' <param name="cmbMarketWatch"></param>
    ''' <remarks></remarks>
    Private Shared Sub SetCmbMarketWatchIndex(ByRef cmbMarketWatch As GUI.cmpCombobox, Optional ByVal intIndex As Integer = -1)

        ' The method is Shared and gets the combo by parameter, so cmdDelete_Click can reuse it.
        ' When intIndex is -1 the selected item's id is sent. Any other value is sent as the id
        ' itself; for example, 0 from cmdDelete_Click sends 0.
        Dim objRecordhelper As RecordSplitter.RecordHelper
        Dim ArrParam(3) As String
        Dim ArrVal(3) As String

        Dim str As String
        Dim strMarketWatchId As String

        'Load Default MW
        If intIndex = -1 Then
            ' The numeric id is converted implicitly into the string that goes into ArrVal.
            strMarketWatchId = CType(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId
        Else
            strMarketWatchId = intIndex
        End If


        'Get the MW ID
        ArrParam(0) = Constants.MarketwatchConstants.MARKETWATCHID
        ArrVal(0) = strMarketWatchId

        Try
            If Not gblnIsRDBMS Then
                ' The non-RDBMS path posts the id to the save-default URL.
                str = SendRequest(Constants.MarketwatchConstants.URL_SAVE_DEFAULT_MARKET_WATCH, _
                        ArrParam, ArrVal, False, Nothing, False, "")

                objRecordhelper = New RecordSplitter.RecordHelper(str)

                ' The server message in field 1 is shown whatever the result. The local default
                ' changes only when field 0 is zero.
                MyMessage.Show(objRecordhelper.getField(0, 1), ScripDisplayName, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)

                If CDbl(objRecordhelper.getField(0, 0)) = 0 Then
                    goUserBean.DefaultMWID = strMarketWatchId
                End If
            Else
                ' The RDBMS path calls UpdateDefaultMarketWatch, which takes no id here. On True
                ' the local DefaultMWID takes strMarketWatchId, and on False a fixed failure
                ' message is shown.
                Dim blnResult As Boolean = False
                blnResult = UpdateDefaultMarketWatch()
                If blnResult Then
                    MyMessage.Show(ProjectConstants.Defaultmarket_watch_successfully, ScripDisplayName, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                    goUserBean.DefaultMWID = strMarketWatchId
                Else
                    MyMessage.Show(ProjectConstants.DEFAULT_MW_CAN_NOT_UPDATED, ScripDisplayName, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                End If

            End If
        Catch ex As Exception
            ' Any exception from either path, including a parse or conversion failure, is shown as
            ' an error dialog instead of propagating.
            MyMessage.Show(ex.Message, ScripDisplayName, GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Ticks the set default checkbox when the selected marketwatch is the default marketwatch.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmbMarketWatch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMarketWatch.SelectedIndexChanged
        ' The box is cleared first so it is ticked only for a match. For example, with DefaultMWID
        ' "12", selecting the item with id 12 ticks it and selecting any other item leaves it
        ' clear.
        chkSetDefault.Checked = False
        ' DefaultMWID is a string that is trimmed here, and when it is not empty CLng must be able
        ' to convert it.
        If goUserBean.DefaultMWID.Trim() <> Constants.Miscellaneous.EMPTY_STRING Then
            If CType(CType(sender, ComboBox).SelectedItem, ComboBoxItem).MarketWatchId = CLng(goUserBean.DefaultMWID) Then
                chkSetDefault.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the set default checkbox when one of the first three tabs is clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tbMarketWatch_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles tbMarketwatch.Click


        ' The handler runs on tab Click, not on index change. Because Load may remove tabs,
        ' positions 0 to 2 refer to whichever tabs remain there.
        If tbMarketwatch.SelectedIndex = 0 Or tbMarketwatch.SelectedIndex = 1 Or tbMarketwatch.SelectedIndex = 2 Then
            chkSetDefault.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Counts the live windows in goMarketWatchCol. For example, the entries [window, Nothing,
    ''' disposed window, window] give 2. If an exception is thrown it is logged and 0 is returned,
    ''' which lets the limit check pass.
    ''' </summary>
    Private Shared Function GetUpdateRunTimeMarketWatchCount() As Int32
        Dim numberOfMW As Integer = 0
        Try
            For Mwcount As Integer = 0 To goMarketWatchCol.Count - 1
                If IsNothing(goMarketWatchCol(Mwcount)) = False Then
                    If goMarketWatchCol(Mwcount).IsDisposed = False Then
                        numberOfMW += 1
                    End If
                End If
            Next
            Return numberOfMW
        Catch ex As Exception
            Logger.WriteLog("Load me.error" & ex.Message)
        End Try
        Return 0
    End Function

    Private Function IsScripWindowsLimitExceed() As Boolean
        Dim ScripWindowsCount As Integer = GetUpdateRunTimeMarketWatchCount()
        ' A limit of zero or below means no limit. Otherwise the limit is reached when the live
        ' count equals it: with a limit of 4, a count of 3 gives False and a count of 4 gives
        ' True.
        If (goUserConfig.MaxAllowedWindows <= 0) Then
            Return False
        Else
            If ScripWindowsCount < goUserConfig.MaxAllowedWindows Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Lists the UserDefined entries of the controller's collection with no count cap. A controller
    ''' or collection that is Nothing leaves the combo as it is.
    ''' </summary>
    Private Sub SetWebMarketWatchValue()
        'Fill the combo with the available market watch
        If IsNothing(objMwController) = False Then
            If IsNothing(objMwController.MarketWatchCollection) = False Then
                For Each objMW As ZALRORO.LocalMarketWatch.MarketWatch In objMwController.MarketWatchCollection
                    If objMW.Type = ZALRORO.LocalMarketWatch.MarketWatch.MWType.UserDefined Then
                        cmbMarketWatch.Items.Add(New ComboBoxItem(objMW.Id, objMW.Name))
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the mareketwatchlist combo.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub RefreshMarketWatchList(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        ' Nothing is reloaded here. Every activation moves the selection back to the first watch,
        ' which replaces a pick the user made before switching away.
        If cmbMarketWatch.Items.Count > 0 Then
            cmbMarketWatch.SelectedIndex = 0
        End If

    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboExchange.SelectedIndexChanged
        ' cboExchange and cboMarket supply the exchange and market ids for the ranking requests in
        ' GetDataForIndexed, and cboExchange also supplies them for the industries branch of
        ' PopulateIndexesList.
        goUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
    End Sub

    Private Sub cboOMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboOMarket.SelectedIndexChanged
        ' The market id comes from the combo text, and lintExchangeId must already be set by the
        ' exchange handler.
        lintMarketId = CInt(goUtilityEMS.GetMarketId(cboOMarket.Text))
        Try
            ' Only the pairing of EX_ZALVITRO_VALUE with MKT_DERIVATIVE_VALUE passes True as the
            ' fifth argument. All other arguments are the same in both calls.
            If lintExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso lintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                cboOSymbol.Choices = ScripDetails.GetScriptSymbols(lintExchangeId, lintMarketId, cStr_NIFTY11FEB09, "", True, False, "", "")
            Else
                cboOSymbol.Choices = ScripDetails.GetScriptSymbols(lintExchangeId, lintMarketId, cStr_NIFTY11FEB09, "", False, False, "", "")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in cboMarket_SelectedIndexChanged :" & ex.Message)
        End Try
    End Sub

    Private Sub cboOSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboOSymbol.SelectedIndexChanged
        ' A blank symbol leaves the expiry and strike lists unchanged.
        Dim strScriptSymbol As String = cboOSymbol.Text
        If Not String.IsNullOrWhiteSpace(strScriptSymbol) Then
            Try
                ' The same exchange and market pairing switches the last flag of both lookups to
                ' True. On an exception the error is logged and whatever DataSource was assigned
                ' before the failure stays in place.
                If lintExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso _
                    lintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                    cboOExpiry.DataSource = ScripDetails.GetExpiryDates(lintExchangeId, lintMarketId, _
                                                                        strScriptSymbol, "", False, True)
                    cboOStrikePrice.DataSource = ScripDetails.GetStrikePrices(lintExchangeId, strScriptSymbol, "", 0, _
                                                                              lintMarketId, True)
                Else
                    cboOExpiry.DataSource = ScripDetails.GetExpiryDates(lintExchangeId, lintMarketId, _
                                                                        strScriptSymbol, "", False, False)
                    cboOStrikePrice.DataSource = ScripDetails.GetStrikePrices(lintExchangeId, strScriptSymbol, "", 0, _
                                                                              lintMarketId, False)
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in cboOSymbol_SelectedIndexChanged" & ex.Message)
            End Try

        End If
    End Sub

    Private Sub cboIndicesExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboIndicesExchange.SelectedIndexChanged
        ' The market handler is called directly, so the index list is rebuilt on every exchange
        ' change whether or not the market combo raised its own event.
        goUtilityEMS.OnExchangesChanged(cboIndicesExchange, cboIndicesMarket, Nothing, False, Nothing, False)
        cboIndicesMarket_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub cboIndustriesExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboIndustriesExchange.SelectedIndexChanged
        ' Same order as the indices pair: refill the markets, then rebuild the industry list.
        goUtilityEMS.OnExchangesChanged(cboIndustriesExchange, cboIndustriesMarket, Nothing, False, Nothing, False)
        cboIndustriesMarket_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Dispatches on strServlet, ignoring case, to a request that fills str. pintPriceOrVolume is
    ''' the count the reply must exceed: the default 0 needs at least one row, and btnMyStocks_Click
    ''' passes 1, so at least two rows are needed.
    ''' </summary>
    Private Sub GetDataForIndexed(ByVal strServlet As String, Optional ByVal pintPriceOrVolume As Int16 = 0)
        Dim ArrParam(4) As String
        Dim ArrVal(4) As String
        Dim str As String = Constants.Miscellaneous.EMPTY_STRING

        Dim objRecordhelper As RecordSplitter.RecordHelper
        Dim strRequiredServlet As String = Constants.Miscellaneous.EMPTY_STRING

        Try
            Cursor = Cursors.WaitCursor
            ' The user stock list is keyed on the back office id and the login id. The exchange
            ' combos are not sent in this branch.
            If UCase(strServlet) = UCase(IndicesConstants.ACTIVE_MY_STOCKS) Then
                ArrParam(0) = Constants.UserBean.f_BackOfficeId
                ArrParam(1) = Constants.UserBean.f_LoginId

                ArrVal(0) = goUserBean.UserBackOfficeId
                ArrVal(1) = goUserBean.UserLoginId

                'Call the servlet
                str = SendRequest(Constants.UserConstants.URL_LIST_USER_STOCKS, _
                                                    ArrParam, ArrVal, False, Nothing, False, "")

                strRequiredServlet = IndicesConstants.ACTIVE_MY_STOCKS
            ElseIf UCase(strServlet) = UCase(IndicesConstants.ACTIVE_BY_VOLUME) Then
                ' The volume, value, gainer and loser branches all send the exchange and market
                ' ids of cboExchange and cboMarket under their own parameter names.
                ArrParam(0) = Constants.MostActiveByVolumeBean.f_ExId
                ArrParam(1) = Constants.MostActiveByVolumeBean.f_Market

                ArrVal(0) = goUtilityEMS.GetExchangeId(cboExchange)
                ArrVal(1) = goUtilityEMS.GetMarketId(cboMarket)
                'Call the servlet
                str = SendRequest(Constants.MostActiveByVolumeBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME, _
                                                    ArrParam, ArrVal, False, Nothing, False, "")

                strRequiredServlet = IndicesConstants.ACTIVE_BY_VOLUME
            ElseIf UCase(strServlet) = UCase(IndicesConstants.ACTIVE_BY_VALUE) Then
                ArrParam(0) = Constants.MostActiveByValueBean.f_ExId
                ArrParam(1) = Constants.MostActiveByValueBean.f_Market

                ArrVal(0) = goUtilityEMS.GetExchangeId(cboExchange)
                ArrVal(1) = goUtilityEMS.GetMarketId(cboMarket)
                'Call the servlet
                str = SendRequest(Constants.MostActiveByValueBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE, _
                                                    ArrParam, ArrVal, False, Nothing, False, "")

                strRequiredServlet = IndicesConstants.ACTIVE_BY_VALUE
            ElseIf UCase(strServlet) = UCase(IndicesConstants.TOP_GAINERS) Then
                ArrParam(0) = Constants.TopGainerBean.f_ExId
                ArrParam(1) = Constants.TopGainerBean.f_Market

                ArrVal(0) = goUtilityEMS.GetExchangeId(cboExchange)
                ArrVal(1) = goUtilityEMS.GetMarketId(cboMarket)
                'Call the servlet
                str = SendRequest(Constants.TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS, _
                                                    ArrParam, ArrVal, False, Nothing, False, "")

                strRequiredServlet = IndicesConstants.TOP_GAINERS

            ElseIf UCase(strServlet) = UCase(IndicesConstants.TOP_LOSERS) Then
                ArrParam(0) = Constants.TopLoserBean.f_ExId
                ArrParam(1) = Constants.TopLoserBean.f_Market

                ArrVal(0) = goUtilityEMS.GetExchangeId(cboExchange)
                ArrVal(1) = goUtilityEMS.GetMarketId(cboMarket)

                'Call the servlet
                str = SendRequest(Constants.TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS, _
                                                    ArrParam, ArrVal, False, Nothing, False, "")
                strRequiredServlet = IndicesConstants.TOP_LOSERS
            ElseIf UCase(strServlet) = IndicesConstants.DEFAULT_NEWS_REUTERS Then
                ' Only strServlet is upper-cased in this comparison, so this branch matches only
                ' when the constant itself is upper case. The contracts come from ScripDetails
                ' locally, without any server request.
                objSearchListCollection = BSEclsCMMaster.ScriptDetails.GetContracts(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_CURRENCY_VALUE), NEWS, 10000000)
                If objSearchListCollection IsNot Nothing AndAlso objSearchListCollection.Count > 0 Then
                    objSearchArgs = New SearchEventArgs(objSearchListCollection, Nothing, Constants.Miscellaneous.EMPTY_STRING)
                    objTempMW = New NewTemporaryMW(strServlet, objSearchArgs, Constants.Miscellaneous.SEARCH_, False, False, True)
                    Me.Close()
                Else
                    MyMessage.Show(ProjectConstants.NO_SCRIP_FOUND, ScripDisplayName, Me.Text, CustomDialogIcons.Error)
                End If


                ' Returns before the reply parsing below, which applies only to the server lists.
                Return
            End If

            objRecordhelper = New RecordSplitter.RecordHelper(str)
            ' Field 0 of record 0 is the result code, zero on success. Otherwise field 1 is shown
            ' as the error.
            If Convert.ToInt16(objRecordhelper.getField(0, 0)) = 0 Then

                ' Field 2 of record 0 is the row count. For example, with the user stock threshold
                ' of 1, a count of 1 shows the no-stocks message.
                If CInt(objRecordhelper.getField(0, 2)) > pintPriceOrVolume Then

                    Call PopulateIndexesList(objRecordhelper, strRequiredServlet)

                    ' The collection can be empty even with a positive count, because rows whose
                    ' script is not found are skipped. That case shows the no-scrip message.
                    If objSearchListCollection IsNot Nothing AndAlso objSearchListCollection.Count > 0 Then
                        objSearchArgs = New SearchEventArgs(objSearchListCollection, Nothing, Constants.Miscellaneous.EMPTY_STRING)
                        objTempMW = New NewTemporaryMW(strServlet, objSearchArgs, Constants.Miscellaneous.SEARCH_, False, False, True)
                        Me.Close()
                    Else
                        MyMessage.Show(ProjectConstants.NO_SCRIP_FOUND, ScripDisplayName, Me.Text, CustomDialogIcons.Error)
                    End If
                Else
                    MyMessage.Show(ProjectConstants.MESSAGE_NO_STOCKS_TO_DISPLAY, ScripDisplayName, Me.Text, CustomDialogIcons.Error)
                End If
            Else
                MyMessage.Show(objRecordhelper.getField(0, 1), ScripDisplayName, Me.Text, CustomDialogIcons.Error)

            End If

            objRecordhelper = Nothing
            ArrParam = Nothing
            ArrVal = Nothing
        Catch ex As Exception
            ' Exceptions are only logged, so the user sees no message for them.
            Logger.WriteLog("Exception in GetDataForIndexed of frmListMarketWatch " & strServlet & " :" & ex.Message.ToString)
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds objSearchListCollection from the rows of a reply. The count comes from field 2 of
    ''' record 0, and row i is record 5 + i. For example, a count of 3 reads records 5, 6 and 7.
    ''' </summary>
    Private Sub PopulateIndexesList(ByRef objRecordhelper As RecordSplitter.RecordHelper, ByVal pstrIndicesName As String)
        Dim objSearchScript As Utilities.IScript
        Dim strExchange, strMarketId, strSegment, strScripName, strToken, strKey As String
        Dim intCount As Integer = CInt(objRecordhelper.getField(0, 2))
        Dim scripNameStartsFromHere As Integer = 5

        If objSearchListCollection IsNot Nothing Then
            ' The previous collection is emptied and dropped before a new one is built, so results
            ' from an earlier list never carry over.
            objSearchListCollection.Clear()
            objSearchListCollection = Nothing
        End If

        objSearchListCollection = New ScriptCollection

        Try
            For count As Integer = 0 To intCount - 1

                If UCase(pstrIndicesName) <> UCase(IndicesConstants.INDEX_BASED_ON_INDUSTRIES) Then
                    ' For lists other than industries, GetValue returns a FormColumnMap for the
                    ' key and the list name. Its ActualColumnName is the column to read, so each
                    ' list can name its columns differently in its reply.
                    strExchange = objRecordhelper.getFieldByName(scripNameStartsFromHere + count, CType(GetValue(KeyMapConstants.EXCHANGE, pstrIndicesName), FormColumnMap).ActualColumnName, 1)
                    strExchange = goUtilityEMS.GetExchangeId(strExchange)

                    strSegment = objRecordhelper.getFieldByName(scripNameStartsFromHere + count, CType(GetValue(KeyMapConstants.MARKET, pstrIndicesName), FormColumnMap).ActualColumnName, 1)
                    strSegment = goUtilityEMS.GetSegmentId(strSegment)

                    strScripName = objRecordhelper.getFieldByName(scripNameStartsFromHere + count, CType(GetValue(KeyMapConstants.INSTRUMENT, pstrIndicesName), FormColumnMap).ActualColumnName, 1)
                    ' The market id is taken from field 1 of the row directly, not through the key
                    ' map.
                    strMarketId = goUtilityEMS.GetMarketId(objRecordhelper.Records(scripNameStartsFromHere + count)(1))

                    strToken = objRecordhelper.getFieldByName(scripNameStartsFromHere + count, CType(GetValue(KeyMapConstants.TOKEN, pstrIndicesName), FormColumnMap).ActualColumnName, 1)
                Else
                    ' For industries, the exchange comes from cboExchange, the market from the
                    ' equity segment, and the token from the ScripName_ column.
                    strExchange = goUtilityEMS.GetExchangeId(cboExchange.Text)
                    strMarketId = goUtilityEMS.GetSegmentId(Constants.General.MKT_EQUITY)
                    strToken = objRecordhelper.getFieldByName(scripNameStartsFromHere + count, ClsFormConstants.ScripName_, 1)
                End If

                ' Rows missing an exchange, market or token are skipped.
                If strExchange IsNot Nothing AndAlso strMarketId IsNot Nothing AndAlso strToken IsNot Nothing Then
                    strKey = strToken & Delimiter.Hat & strExchange & Delimiter.Hat & strMarketId

                    ' The ids are converted with CInt and CLng. A value that is not numeric
                    ' throws, which ends the whole loop at the Catch. Scripts added before that
                    ' row stay in the collection.
                    objSearchScript = ScripDetails.GetScript(CInt(strExchange), CLng(strToken), CInt(strMarketId))

                    If objSearchScript IsNot Nothing Then
                        objSearchListCollection.Add(objSearchScript)
                    End If

                End If
            Next
            objSearchScript = Nothing
        Catch ex As Exception
            Logger.WriteLog("Exception in New List indexes through " & pstrIndicesName & ex.Message.ToString)
        End Try
    End Sub

    Private Sub tbMarketwatch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbMarketwatch.SelectedIndexChanged
        ' The tests run in this order: index 1, then any tab whose caption contains "Predefined",
        ' then indexes 0 and 2. For example, a tab at index 2 with Predefined in its caption takes
        ' the second branch (heights 150 and 190). Tabs 1 and the predefined tab hide the default
        ' controls.
        If tbMarketwatch.SelectedIndex = 1 Then
            chkSetDefault.Visible = False
            btnSaveDefaultMW.Visible = False
            tbMarketwatch.Height = 140
            Me.Height = 190
        ElseIf tbMarketwatch.SelectedTab.Text.Contains("Predefined") Then
            chkSetDefault.Visible = False
            btnSaveDefaultMW.Visible = False
            tbMarketwatch.Height = 150
            Me.Height = 190
        ElseIf tbMarketwatch.SelectedIndex = 0 Then
            chkSetDefault.Visible = True
            btnSaveDefaultMW.Visible = True
            tbMarketwatch.Height = 145
            Me.Height = 200
        ElseIf tbMarketwatch.SelectedIndex = 2 Then
            chkSetDefault.Visible = True
            btnSaveDefaultMW.Visible = True
            tbMarketwatch.Height = 125
            Me.Height = 180
        Else
            chkSetDefault.Visible = True
            btnSaveDefaultMW.Visible = True
            Me.Height = 180
        End If
    End Sub

    Private Sub btnMyStocks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMyStocks.Click
        ' Exchanges other than ZALVITRO and NSE do nothing here and show no message.
        If goUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE OrElse _
            goUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE Then
            ' The threshold 1 passed next means the user stock reply must report at least two
            ' rows.
            objTempMW = Nothing
            objSearchArgs = Nothing
            GetDataForIndexed(IndicesConstants.ACTIVE_MY_STOCKS, 1)
        End If
    End Sub

    Private Sub btnActiveByVol_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnActiveByVol.Click
        ' The earlier temporary watch and search args are dropped before each ranking request.
        objTempMW = Nothing
        objSearchArgs = Nothing
        GetDataForIndexed(IndicesConstants.ACTIVE_BY_VOLUME)
    End Sub

    Private Sub btnActiveByVal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnActiveByVal.Click
        objTempMW = Nothing
        objSearchArgs = Nothing
        GetDataForIndexed(IndicesConstants.ACTIVE_BY_VALUE)
    End Sub

    Private Sub btnTopGainers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTopGainers.Click
        objTempMW = Nothing
        objSearchArgs = Nothing
        GetDataForIndexed(IndicesConstants.TOP_GAINERS)
    End Sub

    Private Sub btnTopLosers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTopLosers.Click
        objTempMW = Nothing
        objSearchArgs = Nothing
        GetDataForIndexed(IndicesConstants.TOP_LOSERS)
    End Sub

    Private Sub btnReaturesFeed_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReaturesFeed.Click
        objTempMW = Nothing
        objSearchArgs = Nothing
        GetDataForIndexed(IndicesConstants.DEFAULT_NEWS_REUTERS)
    End Sub

    Private Sub cboIndicesMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboIndicesMarket.SelectedIndexChanged
        ' Rebuilt on every call, including direct calls from
        ' cboIndicesExchange_SelectedIndexChanged.
        cboIndices.Items.Clear()
        Dim strIndexArray(), strArray() As String
        Dim strIndustry, strExchange, strMarket, strSplitedExchangeID, strSplittedMarket As String
        If goHshIndices IsNot Nothing Then
            ' The exchange comes from the indices exchange combo, while the market is fixed to
            ' MKT_EQUITY_VALUE whatever cboIndicesMarket shows.
            strExchange = goUtilityEMS.GetExchangeId(cboIndicesExchange)
            strMarket = Constants.General.MKT_EQUITY_VALUE
            For Each indexes As ZALRORO.LocalMarketWatch.MarketWatch In goHshIndices

                strIndustry = indexes.ArbitrageMWType
                If Not strIndustry Is Nothing AndAlso strIndustry.Trim.Length > 0 Then

                    ' Only the first comma-separated part of ArbitrageMWType is used, and it is
                    ' split on Delimiter.Hat. Pieces 1 and 2 are the exchange and market: for a
                    ' first part a^1^2 the pair compared is 1 and 2.
                    strIndexArray = strIndustry.Split(Delimiter.CommaSeparater)

                    If strIndexArray.Length > 0 Then
                        ' A non-blank ArbitrageMWType whose first part has fewer than three Hat
                        ' pieces makes strArray(2) throw, and nothing here catches it.
                        strArray = strIndexArray(0).Split(Delimiter.Hat)
                        strSplitedExchangeID = strArray(1).Trim
                        strSplittedMarket = strArray(2).Trim

                        If strSplitedExchangeID = strExchange AndAlso strSplittedMarket = strMarket Then
                            cboIndices.Items.Add(New ComboBoxItem(CStr(indexes.Id), indexes.Name))

                        End If
                    End If
                End If
            Next

            If cboIndices.Items.Count > 0 Then
                cboIndices.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub cboIndustriesMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboIndustriesMarket.SelectedIndexChanged
        ' Same filter as the index list, but over goHshUserDefinedMW, with the market fixed to
        ' MKT_EQUITY_VALUE.
        cboIndustries.Items.Clear()
        Dim strIndexArray(), strArray() As String
        Dim strIndustry, strExchange, strMarket, strSplitedExchangeID, strSplitedMarketId As String
        strExchange = goUtilityEMS.GetExchangeId(cboIndustriesExchange)
        strMarket = Constants.General.MKT_EQUITY_VALUE
        ' The early exit tests goHshIndices, while the loop below walks goHshUserDefinedMW.
        If goHshIndices Is Nothing Then
            Exit Sub
        End If
        For Each indexes As ZALRORO.LocalMarketWatch.MarketWatch In goHshUserDefinedMW


            strIndustry = indexes.ArbitrageMWType
            If Not strIndustry Is Nothing AndAlso strIndustry.Trim.Length > 0 Then

                strIndexArray = strIndustry.Split(Delimiter.CommaSeparater)

                If strIndexArray.Length > 0 Then

                    strArray = strIndexArray(0).Split(Delimiter.Hat)
                    strSplitedExchangeID = strArray(1).Trim
                    strSplitedMarketId = strArray(2).Trim
                    If strSplitedExchangeID = strExchange AndAlso strSplitedMarketId = strMarket Then
                        cboIndustries.Items.Add(New ComboBoxItem(CStr(indexes.Id), indexes.Name))
                    End If
                End If
            End If

        Next

        ' Sorting and selection happen only when at least one industry matched.
        If cboIndustries.Items.Count > 0 Then
            cboIndustries.Sorted = True
            cboIndustries.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnImportMw_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportMw.Click
        ImportMWFile()
    End Sub

    ''' <summary>
    ''' Loads a market watch from a chosen XML file and posts its header and scrips to the add URL.
    ''' On success it records the watch locally, posts the span ids and opens the watch. When the
    ''' server reports the name already exists, the user can retry with a random suffix.
    ''' </summary>
    Private Sub ImportMWFile()
        Dim intNewMwId As Long
        Dim arlParamToSaveMW As ArrayList
        Dim arlParamValueToSaveMW As ArrayList
        Dim strNewMWName As String = Constants.Miscellaneous.EMPTY_STRING
        Dim intRandom As Random
        Dim arlColumnName As ArrayList
        Dim arlColumnVal As ArrayList
        Dim strUrl As String
        Dim openFileToImportMW As New OpenFileDialog

        ' The dialog is limited to the XML filter, and cancelling it leaves without any change.
        openFileToImportMW.Filter = ProjectConstants.MW_IMPORT_FILTER_XML

        Dim filToImportMW As FileInfo

        If openFileToImportMW.ShowDialog() = Windows.Forms.DialogResult.OK Then
            filToImportMW = New FileInfo(openFileToImportMW.FileName)
        Else
            Exit Sub
        End If

        Dim strPath As String = openFileToImportMW.FileName
        Dim xmlImportedMW As XmlDocument = Nothing

        xmlImportedMW = New XmlDocument

        Dim arlNodeList As XmlNodeList
        Dim arrParam() As String
        Dim arrVal() As String
        Dim strResponse As String
        Dim objImprtedRec As RecordSplitter.RecordHelper
        Dim flgMarketWatchExist As Boolean

        Try
            ' A file that does not load as XML shows the import error and ends the import.
            xmlImportedMW.Load(strPath)
        Catch ex As Exception
            ShowMessage(Me, ProjectConstants.ERROR_WHILE_IMPORTING_MW, ScripDisplayName, Me.Text, MessageBoxIcon.Information)
            Logger.WriteLog(ProjectConstants.IMPORT_MW_EXCEPTION & ex.Message)
            Exit Sub
        End Try

        ' Each pass rebuilds all four lists from the document. Only the rename answer uses
        ' Continue While; every other outcome leaves through Return or Exit While.
        While True
            arlParamToSaveMW = New ArrayList
            arlParamValueToSaveMW = New ArrayList
            arlColumnName = New ArrayList
            arlColumnVal = New ArrayList
            Try
                arlNodeList = xmlImportedMW.SelectNodes(ProjectConstants.XML_PATH_FOR_SELECT_MW)
                For Each node As XmlNode In arlNodeList
                    ' Every header node contributes all its child elements except the last two.
                    ' For example, a node with 7 children sends children 0 to 4.
                    For index As Integer = 0 To (node.ChildNodes.Count - 3)
                        arlParamToSaveMW.Add(node.ChildNodes.Item(index).Name)
                        ' A child whose name contains USER_ID gets the current user's id instead
                        ' of the value in the file.
                        If node.ChildNodes.Item(index).Name.Contains(ProjectConstants.USER_ID) Then
                            arlParamValueToSaveMW.Add(goUserBean.UserId.ToString)
                        ElseIf node.ChildNodes.Item(index).Name.Contains(ProjectConstants.MW_NAME) Then
                            ' On a retry pass, strNewMWName holds the random number, so the name
                            ' becomes the file name plus DASH plus that number. It is cleared
                            ' after use.
                            If strNewMWName <> Constants.Miscellaneous.EMPTY_STRING Then
                                arlParamValueToSaveMW.Add(node.ChildNodes.Item(index).InnerText + ProjectConstants.DASH + strNewMWName)
                                strNewMWName = Constants.Miscellaneous.EMPTY_STRING
                            Else
                                arlParamValueToSaveMW.Add(node.ChildNodes.Item(index).InnerText)
                            End If
                        ElseIf node.ChildNodes.Item(index).Name.Contains(ProjectConstants.MW_NUMBER_OF_LEG) Then
                            ' The leg count sent is one less than the file value, for example "4"
                            ' becomes "3". The text is converted implicitly, so a non-numeric
                            ' value throws into the Catch and the request goes out with the lists
                            ' built so far.
                            arlParamValueToSaveMW.Add((node.ChildNodes.Item(index).InnerText - 1).ToString)
                        Else
                            arlParamValueToSaveMW.Add(node.ChildNodes.Item(index).InnerText)
                        End If
                        Console.Write(node.ChildNodes.Item(index).Name + ProjectConstants.EQUAL_SYMBOL + node.ChildNodes.Item(index).InnerText)
                        Console.Write(ProjectConstants.NEW_LINE)
                    Next
                Next

                ' Each scrip child's name gets the scrip's position appended: the second scrip's
                ' child X is sent as X1.
                arlNodeList = xmlImportedMW.SelectNodes(ProjectConstants.XML_PATH_FOR_SELECT_MWSCRIP)
                Dim intindex As Integer = 0
                For Each node As XmlNode In arlNodeList
                    For index As Integer = 0 To node.ChildNodes.Count - 1
                        arlParamToSaveMW.Add(node.ChildNodes.Item(index).Name & intindex.ToString)
                        If node.ChildNodes.Item(index).Name.Contains(ProjectConstants.MWSCRIP_BUY_OR_SELL) Then
                            ' A buy-or-sell child with a non-zero value is replaced by the formula
                            ' id that CheckOrInsertFormula returns, 0 when that fails. The new
                            ' value is written into the XmlDocument itself, so a retry pass reads
                            ' the replaced id rather than the original.
                            If CInt(node.ChildNodes.Item(index).InnerText.ToString) <> 0 Then
                                node.ChildNodes.Item(index).InnerText = CheckOrInsertFormula(node.ChildNodes.Item(index).InnerText)
                            End If
                        End If
                        arlParamValueToSaveMW.Add(node.ChildNodes.Item(index).InnerText)
                        Console.Write(node.ChildNodes.Item(index).Name & intindex.ToString + ProjectConstants.EQUAL_SYMBOL + node.ChildNodes.Item(index).InnerText)
                        Console.Write(ProjectConstants.NEW_LINE)
                    Next
                    intindex += 1
                Next

            Catch ex As Exception
                Logger.WriteLog(ex.ToString)
            End Try

            ' Two empty name and value pairs close the list. The span request below ends the same
            ' way.
            arlParamToSaveMW.Add(Constants.Miscellaneous.EMPTY_STRING)
            arlParamValueToSaveMW.Add(Constants.Miscellaneous.EMPTY_STRING)

            arlParamToSaveMW.Add(Constants.Miscellaneous.EMPTY_STRING)
            arlParamValueToSaveMW.Add(Constants.Miscellaneous.EMPTY_STRING)

            strUrl = Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH

            ' ToArray with GetType(String) returns an Array, which is converted implicitly into
            ' the String arrays that SendRequest takes.
            arrParam = arlParamToSaveMW.ToArray(GetType(String))
            arrVal = arlParamValueToSaveMW.ToArray(GetType(String))

            strResponse = SendRequest(strUrl, arrParam, arrVal, False, Nothing, False, "")

            objPrevListUserStocks = New RecordSplitter.RecordHelper(strResponse)

            objImprtedRec = New RecordSplitter.RecordHelper(strResponse)

            ' On success, record 1 describes the stored watch: field 0 is its id and field 2 its
            ' name.
            If CDbl(objImprtedRec.getField(0, 0)) = 0 Then 'RowSate

                flgMarketWatchExist = False
                ' When the id is already in the local list, only its name is updated, and the
                ' count and intNewMwId are left as they were.
                For Each objMW As ZALRORO.LocalMarketWatch.MarketWatch In goUserConfig.MarketWatch
                    If objMW.Id = CDbl(objImprtedRec.getField(1, 0)) Then
                        flgMarketWatchExist = True
                        objMW.Name = objImprtedRec.getField(1, 2)
                        Exit For
                    End If
                Next

                ' A new id becomes a UserDefined entry, is kept in intNewMwId, and raises the
                ' count that cmdNew_Click checks. intNewMwId is assigned only in this branch;
                ' otherwise it keeps its initial 0.
                If Not flgMarketWatchExist Then
                    Dim objMW As New ZALRORO.LocalMarketWatch.MarketWatch
                    objMW.Id = CInt(objImprtedRec.getField(1, 0))
                    objMW.Name = objImprtedRec.getField(1, 2)
                    objMW.Type = ZALRORO.LocalMarketWatch.MarketWatch.MWType.UserDefined
                    goUserConfig.MarketWatch.Add(objMW)

                    intNewMwId = CLng(objImprtedRec.getField(1, 0))

                    goUserConfig.UserDefinedMW = goUserConfig.UserDefinedMW + 1
                End If
                ' Open frmMasters and frmMultipleMW windows refill their watch combos so the
                ' imported watch shows up. Errors here are ignored.
                Try
                    Dim objMaster As frmMasters = CType(OpenForm(GetType(frmMasters)), frmMasters)
                    Dim objMultipleMW As frmMultipleMW = CType(OpenForm(GetType(frmMultipleMW)), frmMultipleMW)
                    If IsNothing(objMaster) = False Then
                        objMaster.FillMarketWatchCombo()
                    End If
                    If IsNothing(objMultipleMW) = False Then
                        objMultipleMW.FillMarketWatchCombo()
                    End If
                    objMultipleMW = Nothing
                    objMaster = Nothing
                Catch ex As Exception

                End Try

                UpdateMarketWatchName(CInt(intNewMwId))
                Try
                    If xmlImportedMW Is Nothing Then
                        xmlImportedMW = New XmlDocument
                        xmlImportedMW.Load(strPath)
                    End If

                    ' The span request starts with a SPAN_ID pair holding the number of span nodes
                    ' and an MW_ID pair with an empty value. Each span node's children follow with
                    ' their position appended.
                    arlNodeList = xmlImportedMW.SelectNodes(ProjectConstants.XML_PATH_FOR_SELECT_MWSCRIPSPANID)
                    Dim intindex As Integer = 0
                    arlColumnName.Add(BroadCastConstants.SPAN_ID)
                    arlColumnVal.Add(arlNodeList.Count.ToString)
                    arlColumnName.Add(BroadCastConstants.MW_ID)
                    arlColumnVal.Add(Constants.Miscellaneous.EMPTY_STRING)
                    For Each node As XmlNode In arlNodeList
                        For index As Integer = 0 To node.ChildNodes.Count - 1
                            arlColumnName.Add(node.ChildNodes.Item(index).Name & intindex.ToString)
                            ' A span child whose name contains MW_ID is sent with the new watch id
                            ' instead of the file value.
                            If node.ChildNodes.Item(index).Name.Contains(ProjectConstants.MW_ID) Then
                                arlColumnVal.Add(intNewMwId.ToString)
                            Else
                                arlColumnVal.Add(node.ChildNodes.Item(index).InnerText)
                            End If
                            Console.Write(node.ChildNodes.Item(index).Name & intindex.ToString + ProjectConstants.EQUAL_SYMBOL + node.ChildNodes.Item(index).InnerText)
                            Console.Write(ProjectConstants.NEW_LINE)
                        Next
                        intindex += 1
                    Next
                Catch ex As Exception
                    Logger.WriteLog(ProjectConstants.EXCEPTION_IMPORTED_MW & ex.Message)
                End Try

                arlColumnName.Add(Constants.Miscellaneous.EMPTY_STRING)
                arlColumnVal.Add(Constants.Miscellaneous.EMPTY_STRING)

                arlColumnName.Add(Constants.Miscellaneous.EMPTY_STRING)
                arlColumnVal.Add(Constants.Miscellaneous.EMPTY_STRING)

                Dim arrcolParam() As String = arlColumnName.ToArray(GetType(String))
                Dim arrcolVal() As String = arlColumnVal.ToArray(GetType(String))

                ' The span pairs go to a separate URL. The watch itself is already stored at this
                ' point.
                strResponse = SendRequest(ProjectConstants.URLFORSaveIndice, arrcolParam, arrcolVal, False, Nothing, False, "")

                objImprtedRec = New RecordSplitter.RecordHelper(strResponse)

                ' Only a zero result opens the watch. Any other result returns silently, leaving
                ' the watch saved and listed but not opened.
                If CDbl(objImprtedRec.getField(0, 0)) = 0 Then
                    Dim objMarketWatch As New frmListMarketWatch
                    ' OpenMarketWatch is an instance method, so a fresh list form is created just
                    ' to call it. The title is looked up with IndexOf, which needs a header child
                    ' named exactly MW_NAME; if none exists the index is -1 and the lookup throws.
                    objMarketWatch.OpenMarketWatch(CInt(intNewMwId), CStr(arlParamValueToSaveMW(arlParamToSaveMW.IndexOf(ProjectConstants.MW_NAME))), False)
                    objMarketWatch = Nothing
                    Me.Close()
                End If
                Return

            ElseIf objImprtedRec.getField(0, 1).Contains(ProjectConstants.ALREADY_EXISTS) Then
                ' The already-exists case is detected by searching the server message in field 1
                ' for the ALREADY_EXISTS text.
                If MyMessage.Show(ProjectConstants.MARKETWATCH_ALREADY_EXIST_O_RRENAME, _
                                    ScripDisplayName, Me.Text, CustomDialogButtons.YesNo, _
                                    CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                    intRandom = New Random
                    ' Random.Next(999) gives 0 to 998, and the integer is stored as text for the
                    ' next pass. For example, file name Alpha and draw 42 give Alpha, then DASH,
                    ' then 42.
                    strNewMWName = intRandom.Next(999)
                    Continue While
                Else
                    Exit While
                End If
            Else
                ' Any other server error is shown and the import stops.
                MyMessage.Show(objImprtedRec.getField(0, 1), ScripDisplayName, Me.Text, CustomDialogIcons.Information)
                Exit While
            End If
        End While

    End Sub

    ''' <summary>
    ''' Copies a formula for the current user and returns its new id. It looks the formula up by the
    ''' id from the file, adds a copy with that formula's name, text and leg count, then looks the
    ''' copy up by name. A failure at any step, or an exception, gives 0.
    ''' </summary>
    Private Function CheckOrInsertFormula(ByVal pStrFormulaId As String) As Integer

        Dim saveParam(4) As String
        Dim Values(4) As String
        Dim str As String
        Dim strObjectRecord As String = Constants.Miscellaneous.EMPTY_STRING

        Try

            saveParam(0) = Constants.Formula.f_Id
            Values(0) = pStrFormulaId
            str = SendRequest(Constants.UserConstants.URL_LIST_Formula, _
                                                saveParam, Values, False, Nothing, False, "")
            ' The first lookup reply is kept so its formula name can be read again after
            ' ObjRecordhelper is reused for the add reply.
            strObjectRecord = str

            Dim ObjRecordhelper As New RecordSplitter.RecordHelper(str)
            If Convert.ToInt16(ObjRecordhelper.getField(0, 0)) = 0 Then

                ' The add request uses the SaveParameters layout of seven slots, which replaces
                ' the five-slot arrays of the lookup.
                ReDim saveParam(SaveParameters.size)
                ReDim Values(SaveParameters.size)

                ' The BackOfficeId slot is filled with the user's login id. The later lookup by
                ' name does the same.
                saveParam(SaveParameters.BackOfficeId) = Constants.UserConstants.PARAMUSERBACKOFFICEID
                Values(SaveParameters.BackOfficeId) = goUserBean.UserLoginId
                saveParam(SaveParameters.FormulaName) = Constants.Formula.f_Name
                Values(SaveParameters.FormulaName) = ObjRecordhelper.getFieldByName(5, Constants.Formula.f_Name, 1)
                saveParam(SaveParameters.Formula) = Constants.Formula.f_FormuLa
                ' The formula text is URL-encoded before sending, while the name and leg count go
                ' as read. Record 5 is the formula row in the lookup reply.
                Values(SaveParameters.Formula) = HttpUtility.UrlEncode(ObjRecordhelper.getFieldByName(5, Constants.Formula.f_FormuLa _
                                                , 1))
                saveParam(SaveParameters.NoOfLegs) = Constants.Formula.f_NoofleGs
                Values(SaveParameters.NoOfLegs) = ObjRecordhelper.getFieldByName(5, Constants.Formula.f_NoofleGs, 1)

                str = SendRequest(Constants.UserConstants.URL_ADD_Formula, _
                                                    saveParam, Values, False, Nothing, False, "")

                ObjRecordhelper = New RecordSplitter.RecordHelper(str)
                If Convert.ToInt16(ObjRecordhelper.getField(0, 0)) = 0 Then
                    ReDim saveParam(4)
                    ReDim Values(4)

                    ' The original lookup reply is parsed again to get the formula name, because
                    ' ObjRecordhelper now holds the add reply.
                    ObjRecordhelper = New RecordSplitter.RecordHelper(strObjectRecord)

                    ' The name-based lookup uses slot 0 for the name and slot 1 for the back
                    ' office value. Slots 2 to 4 stay Nothing after ReDim.
                    saveParam(1) = Constants.UserConstants.PARAMUSERBACKOFFICEID
                    Values(1) = goUserBean.UserLoginId

                    saveParam(0) = Constants.Formula.f_Name
                    Values(0) = ObjRecordhelper.getFieldByName(5, Constants.Formula.f_Name, 1)

                    str = SendRequest(Constants.UserConstants.URL_LIST_Formula, _
                                                        saveParam, Values, False, Nothing, False, "")

                    ObjRecordhelper = New RecordSplitter.RecordHelper(str)
                    If CDbl(ObjRecordhelper.getField(0, 0)) = 0 Then

                        ' The id of the copy is read from record 5 of the name lookup and returned
                        ' as an Integer. The caller writes it back into the XML node as text.
                        Return CInt(ObjRecordhelper.getFieldByName(5, Constants.Formula.f_Id, 1))

                    End If
                Else

                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(ProjectConstants.EXCEPTION_FORMULA_ADD + ex.Message)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Only the strike price radio's event is handled. Because the radios switch together,
    ''' unchecking it when the expiry radio is chosen also runs this handler, which shows the expiry
    ''' panel.
    ''' </summary>
    Private Sub rdPredefinethridoption_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radBasedOnStrikePrice.CheckedChanged
        If radBasedOnStrikePrice.Checked Then
            pnlExpiryDateSelector.Visible = False
            pnlStrikePriceSelector.Visible = True
        Else
            pnlExpiryDateSelector.Visible = True
            pnlStrikePriceSelector.Visible = False
        End If
    End Sub

    Private Sub cboOExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboOExchange.SelectedIndexChanged
        ' lintExchangeId is set before the market combo refills, so the market and symbol handlers
        ' that fire from the refill see the new exchange.
        lintExchangeId = CInt(goUtilityEMS.GetExchangeId(cboOExchange.Text))
        goUtilityEMS.OnExchangesChanged(cboOExchange, cboOMarket, Nothing, False, Nothing, False)
        ' Equity and commodities are taken out so the option chain market list holds only the
        ' remaining markets. Items.Remove matches by equality, so the entries must equal these
        ' constants.
        cboOMarket.Items.Remove(Constants.General.MKT_EQUITY)
        cboOMarket.Items.Remove(Constants.General.MKT_COMMODITIES)
        ' Selecting the first remaining market fires cboOMarket_SelectedIndexChanged, which loads
        ' the symbols.
        If cboOMarket.Items.Count > 0 Then cboOMarket.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds an option chain temporary watch for the chosen symbol, either by expiry date or by
    ''' strike price, depending on the radio. A blank symbol, expiry or strike shows a message and
    ''' focuses that combo.
    ''' </summary>
    Private Sub btnOpenOptionChainMW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenOptionChainMW.Click
        Dim strIndustry As String = cboOSymbol.Text
        Dim strExpiry As String = cboOExpiry.Text
        Dim strStrike As String = cboOStrikePrice.Text

        If Not String.IsNullOrWhiteSpace(strIndustry) Then

            If radBasedOnExpiryDate.Checked Then 'Expiry
                If Not String.IsNullOrWhiteSpace(strExpiry) Then
                    ' Expiry mode passes the expiry text and a strike of 0.
                    objSearchListCollection = ScripDetails.GetOptionContracts(lintExchangeId, lintMarketId, _
                                                                              strIndustry, cboOExpiry.Text, 0)
                Else
                    MyMessage.Show(ProjectConstants.STR_EXPIRY_DATE_NOT_SELECTED, ProjectConstants.blank_, _
                                   ProjectConstants.STR_OPTION_CHAIN, CustomDialogButtons.OK, CustomDialogIcons.Information)
                    cboOExpiry.Focus()
                    Exit Sub
                End If
            Else
                If Not String.IsNullOrWhiteSpace(strStrike) Then
                    ' Strike mode passes an empty expiry and the strike as GetActualStrikePrice
                    ' returns it for the market, converted with CInt.
                    objSearchListCollection = ScripDetails.GetOptionContracts(lintExchangeId, _
                                                lintMarketId, strIndustry, "", _
                                                CInt(UtilitiesHelper.UtilityScript.GetActualStrikePrice(strStrike, lintMarketId)))
                Else
                    MyMessage.Show(ProjectConstants.STR_STRIKE_PRICE_NOT_SELECTED, ProjectConstants.blank_, _
                                   ProjectConstants.STR_OPTION_CHAIN, CustomDialogButtons.OK, CustomDialogIcons.Information)
                    cboOStrikePrice.Focus()
                    Exit Sub
                End If
            End If


            ' An empty or Nothing result shows the no-scrip message and keeps this form open.
            If objSearchListCollection IsNot Nothing AndAlso objSearchListCollection.Count > 0 Then
                objSearchArgs = New SearchEventArgs(objSearchListCollection, Nothing, Constants.Miscellaneous.EMPTY_STRING)

                ' The title joins HDR_OPTION_CHAIN, the symbol, HDR_EXPIRY and then the strike or
                ' the expiry. The fourth argument is True only in strike mode.
                If radBasedOnStrikePrice.Checked Then
                    objTempMW = New NewTemporaryMW((ProjectConstants.HDR_OPTION_CHAIN & strIndustry & ProjectConstants.HDR_EXPIRY & strStrike), _
                                    objSearchArgs, ProjectConstants.STR_SEARCH_TYPE, True, False, True)
                Else
                    objTempMW = New NewTemporaryMW((ProjectConstants.HDR_OPTION_CHAIN & strIndustry & ProjectConstants.HDR_EXPIRY & strExpiry), _
                                    objSearchArgs, ProjectConstants.STR_SEARCH_TYPE, False, False, True)
                End If
                ' This form closes only after a temporary watch has been built.
                Me.Close()
            Else
                MyMessage.Show(ProjectConstants.STR_NO_SCRIP_IS_AVAILABLE_FOR_OPTION_CHAIN, ProjectConstants.blank_, _
                               ProjectConstants.STR_OPTION_CHAIN, CustomDialogButtons.OK, CustomDialogIcons.Information)
            End If
        Else
            MyMessage.Show(ProjectConstants.STR_INDUSTRY_NOT_SELECTED, ProjectConstants.blank_, _
                           ProjectConstants.STR_OPTION_CHAIN, CustomDialogButtons.OK, CustomDialogIcons.Information)
            cboOSymbol.Focus()
            Exit Sub
        End If
    End Sub

End Class
