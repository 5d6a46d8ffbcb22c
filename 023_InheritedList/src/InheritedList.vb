' Shows a delimited record set as a WinForms list. The list keeps a pinned totals row, sorts when
' a column header is clicked, colours rows by rules from a shared ColorController, and has a
' context menu for saving the column layout, choosing columns, copying, exporting to a text file
' and resizing. Data enter through either SetMessage overload, which runs ProcessData under a
' lock. ProcessData reads the status, row count, column count and totals index from header record
' 0, builds headers from records 1 to 4 in PopulateColumns, then adds rows and applies colours in
' PopulateLiveMatrix. The totals flag and index set there are also read by the sorter, the
' ItemCheck handler and the colouring pass. A shared font and a shared event keep every instance's
' font the same.
Imports System.Data.SqlClient
Imports DataForStocks
Imports GUI
Imports GUI.Constants
Imports RecordSplitter
Imports CommonDialog
Imports Vs2010Renderers.Controls
Imports Utilities.UtilitiesHelper
Imports MyColorConfiguration
Imports Infrastructure.Logger
Imports Constants.General

''' <summary>
''' Every instance that has run InitializeStyle listens to the shared FontSettingsChanged event, so
''' setting ListViewFont once changes the font of every such list.
''' </summary>
Public Class InheritedList
    ''' <summary>
    ''' Raised only by the ListViewFont setter, and only when a non-Nothing font is supplied.
    ''' </summary>
    Public Shared Event FontSettingsChanged()
    ''' <summary>
    ''' Raised by the save-settings menu handler with a Nothing collection passed ByRef; a handler
    ''' may fill it with another column collection, which is then persisted instead of this list's
    ''' own Columns.
    ''' </summary>
    Public Event GetColumnProperties(ByRef lobjColHeaderColl As ListView.ColumnHeaderCollection)
    ''' <summary>
    ''' Raised after the select-columns dialog closes, and after save settings when the reply passes
    ''' its test, so the host can reapply widths and positions.
    ''' </summary>
    Public Event ColumnResizePositionComplete()
    ''' <summary>
    ''' Raised first thing in SaveToTextFile, before the dialog opens, so the host can refill the
    ''' list before its rows are written out.
    ''' </summary>
    Public Event RefreshListView()
#Region "Member Variables"
    ''' <summary>
    ''' Set by ColumnWidthChanging and cleared by ColumnWidthChanged, so the 20 pixel minimum is
    ''' enforced only after a changing event, not for every width set in code.
    ''' </summary>
    Private mblnIsWidthChanged As Boolean = False
    Private mintRowNum As Integer = 0
#End Region

    ''' <summary>
    ''' Shared switch; when False, ApplyColorToListView returns without doing anything for every
    ''' instance.
    ''' </summary>
    Public Shared USE_COLORS As Boolean = True
    Private mstrScreenId As String
    Private mlngUserId As Long
    ''' <summary>
    ''' Copied onto each frmScreenFields form built by the save-settings and select-columns
    ''' handlers.
    ''' </summary>
    Private mblnFetchNSaveToZALRORO As Boolean
    Private mobjGetDataForStocks As GetDataForStocks
    Private mobjSplitter As RecordHelper
    ''' <summary>
    ''' Row count taken from field 2 of header record 0. It bounds the row loops in
    ''' ApplyColorToListView, which index Items directly, so it must not exceed Items.Count;
    ''' DecrementRecordCount lowers it by one.
    ''' </summary>
    Private mintOriginalRowCount As Integer
    ''' <summary>
    ''' Column count taken from field 3 of header record 0; it sizes mobjColDetail and sets how many
    ''' fields of each record become subitems.
    ''' </summary>
    Private mintColumnCount As Integer
    ''' <summary>
    ''' One ColumnDetail per data column, in data order. PopulateColumns adds a header for every
    ''' column, with hidden ones at width 0, so an index here matches the ListView column index used
    ''' by the sorter and by AddListView.
    ''' </summary>
    Private mobjColDetail() As ColumnDetail
    Private mblnAutoAdjustSize As Boolean
    ''' <summary>
    ''' Replaced by a new instance on every header click, so sort flags from an earlier click never
    ''' carry over.
    ''' </summary>
    Private mobjSortClass As New SortClass
    ''' <summary>
    ''' Last column clicked. It is reset to -1 after a second click on the same column, so the third
    ''' click sorts in the normal direction again.
    ''' </summary>
    Private mintSortColumn As Integer
    Private mblnTextFileSaveOption As Boolean
    Private mblnDisableRightClick As Boolean
    Private mstrControlHeading As String = NULL_STRING
    Private midxControlIndex As Int16 = 1
    ''' <summary>
    ''' Handed to the screen-fields form in the save-settings handler; nothing shown here opens or
    ''' assigns them.
    ''' </summary>
    Private cn, lclCn As SqlConnection
    Private mblnShowSaveSettings As Boolean = True
    Private mblnShowSelectColumns As Boolean = True
    Private mblnShowGetColumnsWidth As Boolean
    Private mblnShowSaveToTextFile As Boolean = True
    Private mblnSaveCheckBoxColumn As Boolean
    ''' <summary>
    ''' True when a totals row is present and pinned. ProcessData recalculates it on every load, and
    ''' it is read by the sorter setup, ItemCheck and the colouring pass.
    ''' </summary>
    Private mblnShowTotals As Boolean
    ''' <summary>
    ''' Row index of the totals row, or -1 when there is none; ProcessData keeps any negative value
    ''' at -1.
    ''' </summary>
    Private mintRowIndexOfTotals As Int32 = -1
    ''' <summary>
    ''' Read from the SAVE_SELECTION_BY app setting in the constructor. 0 leaves widths as
    ''' delivered, while 1, 2 and 3 choose the auto-sizing mode in AddListView.
    ''' </summary>
    Private mintWidthOption As Integer = 0
    ''' <summary>
    ''' Shared by all instances and created on first use by the Font setter with a fixed 11 pixel
    ''' regular face.
    ''' </summary>
    Private Shared mobjListFont As Font
    ''' <summary>
    ''' Set once a form's context menu has been merged into cmPersistInfo; from then on
    ''' cmPersistInfo_Opening returns at once, so the merge and the item rebuild happen only once.
    ''' </summary>
    Private mblnStyleInitialized As Boolean = False
    ''' <summary>
    ''' Created in InitializeStyle; both SetMessage overloads lock on it, so two loads cannot run
    ''' ProcessData at the same time.
    ''' </summary>
    Private mobjLock As Object
    ''' <summary>
    ''' Set True by the menu handlers and passed to UtilityEMS, which receives only True from this
    ''' class.
    ''' </summary>
    Public ilblnfittocolumn As Boolean = False
    Public ilblnfittoheaderdata As Boolean = False
    Private mobjClientMargin As UtilityEMS = UtilityEMS.GetInstance

    ''' <summary>
    ''' When True, WndProc paints the background itself for the message number held in X and leaves
    ''' the rectangles of the two freeze items untouched.
    ''' </summary>
    Private mblnStopFlicker As Boolean = False
    ''' <summary>
    ''' Rows whose rectangles WndProc keeps out of the background fill; each may be Nothing, in
    ''' which case no area is excluded for it.
    ''' </summary>
    Private firstItemToFreeze As ListViewItem = Nothing
    Private lasttemToFreeze As ListViewItem = Nothing
    ''' <summary>
    ''' Message number that WndProc intercepts while stopFlicker is on; every other message goes to
    ''' the base class.
    ''' </summary>
    Private X As Integer = 20


    ''' <summary>
    ''' InitializeStyle runs before anything else, so the shared font event is wired even if the
    ''' rest of construction fails.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.InitializeStyle()

        ' Double buffering together with Opaque makes the control skip the framework's default
        ' background painting; WndProc can take over that part while stopFlicker is on.
        Call SetStyle(ControlStyles.DoubleBuffer, True)
        Call SetStyle(ControlStyles.Opaque, True)

        mntSaveToTextFile.Visible = True
        mntCopy.Visible = True
        mntSizeToFit.Visible = True
        mntFitToHeader.Visible = True

        ' If the key is missing or does not convert to an integer, GetValue throws; the miss is
        ' logged and mintWidthOption stays 0, so no auto-sizing happens.
        Dim lAppReader As New System.Configuration.AppSettingsReader
        Try
            mintWidthOption = CType(lAppReader.GetValue(SAVE_SELECTION_BY, GetType(System.Int32)), Integer)
        Catch ex As Exception
            WriteLog(MISSED_VALUE_FOR_KEY)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the GetDataForStocks singleton and its user id, and creates the lock object that
    ''' SetMessage needs.
    ''' </summary>
    Private Sub InitializeStyle()

        mobjGetDataForStocks = GetDataForStocks.GetInstance
        mlngUserId = mobjGetDataForStocks.UserId
        Me.mobjLock = New Object
        ' Removing before adding keeps a repeated call from attaching the handler twice, which
        ' would otherwise set the font twice per change.
        RemoveHandler FontSettingsChanged, AddressOf InhertedList_FontSettingsChanged
        AddHandler FontSettingsChanged, AddressOf InhertedList_FontSettingsChanged
    End Sub

    Public Property stopFlicker() As Boolean
        Get
            Return Me.mblnStopFlicker
        End Get
        Set(ByVal value As Boolean)
            Me.mblnStopFlicker = value
        End Set
    End Property

    Public WriteOnly Property ItemToFreeze() As ListViewItem
        Set(ByVal value As ListViewItem)
            Me.firstItemToFreeze = value
        End Set
    End Property

    Public WriteOnly Property LastItemToFreeze() As ListViewItem
        Set(ByVal value As ListViewItem)
            Me.lasttemToFreeze = value
        End Set
    End Property

    ''' <summary>
    ''' While stopFlicker is on and the message is X, the message's WParam is used as a device
    ''' context handle and the control's whole clip area is filled except the freeze rows. The base
    ''' procedure is not called, so the default handling of that message is replaced.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)


        If Me.mblnStopFlicker Then
            If (m.Msg = X) Then


                Try
                    ' Disabled lists are filled with the system Control colour instead of
                    ' BackColor.
                    Dim clr As Color = IIf(Me.Enabled, Me.BackColor, Color.FromKnownColor(KnownColor.Control))
                    Dim g As System.Drawing.Graphics = Drawing.Graphics.FromHdc(m.WParam)
                    If Not Me.firstItemToFreeze Is Nothing Then
                        ' The excluded rectangle starts 2 pixels right of the item's left edge.
                        ' For an item with Left 0 and Width 300, the area from x=2 to x=300 is
                        ' kept, so a 2 pixel strip at the left is still filled.
                        g.ExcludeClip(New Drawing.Rectangle(Me.firstItemToFreeze.Bounds.Left + 2, Me.firstItemToFreeze.Bounds.Top, Me.firstItemToFreeze.Bounds.Width - 2, Me.firstItemToFreeze.Bounds.Height))
                    End If
                    If Not Me.lasttemToFreeze Is Nothing Then
                        g.ExcludeClip(New Drawing.Rectangle(Me.lasttemToFreeze.Bounds.Left + 2, Me.lasttemToFreeze.Bounds.Top, Me.lasttemToFreeze.Bounds.Width - 2, Me.lasttemToFreeze.Bounds.Height))
                    End If
                    ' Fills whatever clip region remains after the exclusions. Any exception in
                    ' this block is swallowed, which leaves that background unpainted for this
                    ' message.
                    Dim bBrush As New System.Drawing.SolidBrush(clr)
                    g.FillRegion(bBrush, g.Clip)
                    g.Dispose()
                    bBrush.Dispose()
                Catch ex As Exception

                End Try
            Else
                MyBase.WndProc(m)
            End If
        Else
            MyBase.WndProc(m)
        End If
    End Sub

    ''' <summary>
    ''' Copies the shared font onto this instance; it runs for every listening list each time
    ''' ListViewFont is set.
    ''' </summary>
    Private Sub InhertedList_FontSettingsChanged()
        MyBase.Font = mobjListFont
    End Sub

    ''' <summary>
    ''' A Nothing value is ignored, so once set the shared font is never cleared through this
    ''' property; each accepted value raises FontSettingsChanged for all listening lists.
    ''' </summary>
    Public Shared Property ListViewFont() As Font

        Get
            Return mobjListFont
        End Get
        Set(ByVal Value As Font)
            If Not Value Is Nothing Then
                mobjListFont = Value
                RaiseEvent FontSettingsChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores Value and always applies the shared font, creating it from
    ''' INHERITED_LIST_FONT at 11 pixels on first use. One list therefore cannot be given its own
    ''' font through this property.
    ''' </summary>
    Public Overloads Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)

            If mobjListFont Is Nothing Then
                mobjListFont = New System.Drawing.Font(INHERITED_LIST_FONT, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
            End If

            MyBase.Font = mobjListFont
        End Set
    End Property

    ''' <summary>
    ''' The setter discards its argument and always writes False, so the selection stays visible
    ''' when the list loses focus.
    ''' </summary>
    Public Shadows Property HideSelection() As Boolean
        Get
            Return MyBase.HideSelection
        End Get
        Set(ByVal Value As Boolean)
            MyBase.HideSelection = False
        End Set
    End Property

    Public Property SaveCheckBoxColumn() As Boolean
        Get
            Return mblnSaveCheckBoxColumn
        End Get
        Set(ByVal Value As Boolean)
            mblnSaveCheckBoxColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter discards its argument and always writes False, so hovering never selects a row.
    ''' </summary>
    Public Shadows Property HoverSelection() As Boolean
        Get
            Return MyBase.HoverSelection
        End Get
        Set(ByVal Value As Boolean)
            MyBase.HoverSelection = False
        End Set
    End Property

    ''' <summary>
    ''' The setter discards its argument and always writes True; the copy and the single-value
    ''' lookups rely on whole rows being selected.
    ''' </summary>
    Public Shadows Property FullRowSelect() As Boolean
        Get
            Return MyBase.FullRowSelect
        End Get
        Set(ByVal Value As Boolean)
            MyBase.FullRowSelect = True
        End Set
    End Property

    ''' <summary>
    ''' Keeps the colouring loops within the current item count when a caller removes a row without
    ''' reloading.
    ''' </summary>
    Public Sub DecrementRecordCount()
        'Decrements the record count by 1 
        mintOriginalRowCount -= 1
    End Sub
    Public Property ScreenId() As String
        Get
            Return (mstrScreenId)
        End Get
        Set(ByVal value As String)
            mstrScreenId = value
        End Set
    End Property

    Public Property FetchNSaveToZALRORO() As Boolean
        Get
            Return (mblnFetchNSaveToZALRORO)
        End Get
        Set(ByVal value As Boolean)
            mblnFetchNSaveToZALRORO = value
        End Set
    End Property

    Public Property AutoAdjustSize() As Boolean
        Get
            Return (mblnAutoAdjustSize)
        End Get
        Set(ByVal value As Boolean)
            mblnAutoAdjustSize = value
        End Set
    End Property

    ''' <summary>
    ''' Also shows or hides the save menu item at once. cmPersistInfo_Opening sets that item's
    ''' visibility again from ShowSaveToTextFile each time the menu opens.
    ''' </summary>
    Public Property AllowTextFileSaveOption() As Boolean
        Get
            Return (mblnTextFileSaveOption)
        End Get
        Set(ByVal value As Boolean)
            mblnTextFileSaveOption = value
            mntSaveToTextFile.Visible = value


        End Set
    End Property

    ''' <summary>
    ''' When True, each opening of the context menu hides every item except copy and the two fit
    ''' entries, then returns before the menu is rebuilt.
    ''' </summary>
    Public Property DisableRightClick() As Boolean
        Get
            Return (mblnDisableRightClick)
        End Get
        Set(ByVal value As Boolean)
            mblnDisableRightClick = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return (mstrControlHeading)
        End Get
        Set(ByVal value As String)
            mstrControlHeading = value
        End Set
    End Property

    Public Property ControlIndex() As Short
        Get
            Return (midxControlIndex)
        End Get
        Set(ByVal value As Short)
            midxControlIndex = value
        End Set
    End Property

    Public Property ShowSaveSettings() As Boolean
        Get
            Return mblnShowSaveSettings
        End Get
        Set(value As Boolean)
            mblnShowSaveSettings = value
        End Set
    End Property

    Public Property ShowSelectColumns() As Boolean
        Get
            Return mblnShowSelectColumns
        End Get
        Set(value As Boolean)
            mblnShowSelectColumns = value
        End Set
    End Property

    Public Property ShowGetColumnsWidth() As Boolean
        Get
            Return mblnShowGetColumnsWidth
        End Get
        Set(value As Boolean)
            mblnShowGetColumnsWidth = value
        End Set
    End Property

    Public Property ShowSaveToTextFile() As Boolean
        Get
            Return mblnShowSaveToTextFile
        End Get
        Set(value As Boolean)
            mblnShowSaveToTextFile = value
        End Set
    End Property

    ''' <summary>
    ''' ProcessData overwrites this whenever header record 0 has a fifth field, so a value set
    ''' before SetMessage may not survive.
    ''' </summary>
    Public Property TotalIncluded() As Boolean
        Get
            Return mblnShowTotals
        End Get
        Set(value As Boolean)
            mblnShowTotals = value
        End Set
    End Property

    ''' <summary>
    ''' Also overwritten by ProcessData on each load; it is passed to each new SortClass on every
    ''' header click.
    ''' </summary>
    Public Property RowIndexOfTotals() As Integer
        Get
            Return mintRowIndexOfTotals
        End Get
        Set(value As Integer)
            mintRowIndexOfTotals = value
        End Set
    End Property

    ''' <summary>
    ''' Parses the raw string into a new RecordHelper that becomes the current data source for later
    ''' header and export calls.
    ''' </summary>
    Public Sub SetMessage(ByVal pData As String)
        SyncLock (mobjLock)
            mobjSplitter = New RecordHelper(pData)
            ProcessData()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Uses the caller's RecordHelper as it is. ProcessData may change its field (0,4) from
    ''' ZERO_STRING to "-1", and the caller sees that change.
    ''' </summary>
    Public Sub SetMessage(ByVal pData As RecordHelper)
        SyncLock (mobjLock)
            mobjSplitter = pData
            ProcessData()
        End SyncLock
    End Sub
    ''' <summary>
    ''' Populue Listview data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcessData()
        ' Header record 0 layout: field 0 is a status, and any positive value ends the load
        ' without touching the list. Field 2 is the row count, field 3 the column count, and field
        ' 4, when present, the totals row index.
        Try
            ' Non-numeric status text makes Convert.ToInt16 throw; the outer handler logs it and
            ' the list keeps its previous contents.
            If Convert.ToInt16(mobjSplitter.getField(0, 0)) > 0 Then
                Exit Sub
            End If
            'Saves the original data that was brought in 
            mintOriginalRowCount = Convert.ToInt32(mobjSplitter.getField(0, 2))
            'Saves the number of columns that originally was in the data 
            mintColumnCount = Convert.ToInt16(mobjSplitter.getField(0, 3))
            'Saves the RowIndex of totals that originally was in the data.
            If mobjSplitter.getRecord(0).Length > 4 Then
                ' A totals index of ZERO_STRING is rewritten as -1 in the helper itself, so row 0
                ' is never treated as a totals row. A header ending in fields 12, 5 and 0 gives 12
                ' rows, 5 columns and no totals.
                If mobjSplitter.getField(0, 4).Trim = ZERO_STRING Then
                    mobjSplitter.setField(0, 4, "-1")
                End If
                ' A negative or missing index disables totals below; any index of 0 or more keeps
                ' them on unless the list has one of the two excluded names.
                mintRowIndexOfTotals = Convert.ToInt32(mobjSplitter.getField(0, 4))
                ' Lists named CONST_LVSORPOS or CONST_LVSHSELT never turn totals on here, even
                ' with a valid index.
                If Me.Name <> CONST_LVSORPOS AndAlso Me.Name <> CONST_LVSHSELT Then mblnShowTotals = True
                If mintRowIndexOfTotals < 0 Then
                    mintRowIndexOfTotals = -1
                    mblnShowTotals = False
                End If
            Else
                mblnShowTotals = False
                mintRowIndexOfTotals = -1
            End If

            ' Layout and redraw are suspended for the whole rebuild, and the Finally always
            ' resumes them, even if a step throws. Columns must exist before rows, because the row
            ' fill checks Columns.Count. Sizing needs rows, because it measures item 0.
            ' AddListView runs last, because width -1 measures content.
            Call SuspendLayout()
            BeginUpdate()
            Try
                ' PopulateColumns also calls Clear, which removes columns as well as items, so
                ' both start empty.
                Items.Clear()
                PopulateColumns()
                PopulateLiveMatrix()
                If (mblnAutoAdjustSize) Then
                    SizeToFitGrid()
                End If

                AddListView()
            Finally
                EndUpdate()
                Me.ResumeLayout(True)
            End Try
        Catch ex As Exception
            WriteLog(CONST_PROCESSDATA & ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Populates the Column properties 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateColumns()
        ' Sized from mintColumnCount, so a count of 0 gives an empty array and no columns.
        ReDim mobjColDetail(mintColumnCount - 1)

        ' Clear removes both columns and items, so headers from an earlier load never remain.
        Clear()
        'Create the column collections
        For intIndex As Integer = 0 To mintColumnCount - 1
            mobjColDetail(intIndex) = New ColumnDetail
            ' Records 1 to 4 hold one attribute per column: name, type, length and position. The
            ' record index selects the attribute and the field index selects the column.
            mobjColDetail(intIndex).Name = mobjSplitter.getField(1, intIndex)
            mobjColDetail(intIndex).SetType(mobjSplitter.getField(2, intIndex))
            mobjColDetail(intIndex).Length = Convert.ToInt16(mobjSplitter.getField(3, intIndex))
            mobjColDetail(intIndex).Position = Convert.ToInt16(mobjSplitter.getField(4, intIndex))
            ' Hidden columns get length 0. AddListView's mode 3 keeps them at width 0, and copy
            ' and export skip any column whose width is 0.
            If mobjColDetail(intIndex).Visible = CONST_NO Then mobjColDetail(intIndex).Length = 0
            Dim objColumnHeader As InhtColumnHeader

            ' The two visible branches differ only in alignment: CONST_LEFT gives left alignment,
            ' and every other value gives right alignment.
            If mobjColDetail(intIndex).Visible <> CONST_NO Then
                If mobjColDetail(intIndex).Alignment = CONST_LEFT Then
                    objColumnHeader = New InhtColumnHeader(mobjColDetail(intIndex).Name, mobjColDetail(intIndex).Position)
                    objColumnHeader.Width = Convert.ToInt16(mobjColDetail(intIndex).Length)
                    objColumnHeader.TextAlign = HorizontalAlignment.Left
                    Me.Columns.Add(objColumnHeader)
                Else
                    objColumnHeader = New InhtColumnHeader(mobjColDetail(intIndex).Name, mobjColDetail(intIndex).Position)
                    objColumnHeader.Width = Convert.ToInt16(mobjColDetail(intIndex).Length)
                    objColumnHeader.TextAlign = HorizontalAlignment.Right
                    Me.Columns.Add(objColumnHeader)
                End If
            Else
                ' Hidden columns are still added, at width 0, so the ListView column index keeps
                ' matching the data column and mobjColDetail index.
                objColumnHeader = New InhtColumnHeader(mobjColDetail(intIndex).Name, mobjColDetail(intIndex).Position)
                objColumnHeader.Width = 0
                objColumnHeader.TextAlign = HorizontalAlignment.Right
                Me.Columns.Add(objColumnHeader)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Add the data in the underline string to the listview in one record at a time.  The underline String needs to have records delimited by a " | ".  This function is used with MDDE sources.
    ''' </summary>
    Public Sub AddRow(ByVal pstrRowString As String)
        ' Splits on the bare "|" character, so spaces around the delimiter stay in the fields. A
        ' row with more fields than columns is dropped without a log entry. "A|B" in a 3-column
        ' list adds an item with only two cells.
        Try

            Dim strSplitString() As String = pstrRowString.Split(CChar("|"))
            If strSplitString.Length > Me.Columns.Count Then
                'Reject the record row. Columns count mismatch.
            Else
                Items.Add(New ListViewItem(strSplitString))
            End If
        Catch ex As Exception
            WriteLog(CONST_INHTLISTADDROW & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Add the data in the underline recordHelper to the listview in one record at a time.  The underline mobjSplitter needs to have column names; Good for populating columns at runtime.
    ''' This function is used with MDDE sources.
    ''' </summary>
    Public Sub AddListViewRows(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        ' Appends rows without clearing the list. The row count comes from the given helper's
        ' field (0,2), but the number of cells per row still comes from mintColumnCount of the
        ' last ProcessData, and colours are applied again afterwards.
        Call Me.SuspendLayout()
        BeginUpdate()
        PopulateLiveMatrix(pobjRecordHelper)
        EndUpdate()
        Call Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Populates the data in the listview
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateLiveMatrix(Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        ' Rows are the last N records, where N is field 2 of record 0. With 8 records and N = 3,
        ' records 5, 6 and 7 become rows, leaving records 0 to 4 as header data. Nothing is added
        ' when there are fewer records than N, or when N is blank, not positive or missing.
        Dim lintIndex As Integer
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        If pobjRecordHelper Is Nothing Then
            lobjRecordHelper = Me.mobjSplitter
        Else
            lobjRecordHelper = pobjRecordHelper
        End If

        ' The sorter is removed before adding so new items stay in insertion order; the totals row
        ' index is an insertion position.
        Me.ListViewItemSorter = Nothing

        Try

            If Not lobjRecordHelper Is Nothing Then
                If lobjRecordHelper.numberOfRecords > 0 Then
                    If lobjRecordHelper.getRecord(0).Length > 2 Then
                        If lobjRecordHelper.getField(0, 2).Trim.Length > 0 Then
                            If CDbl(lobjRecordHelper.getField(0, 2).Trim) > 0 Then
                                If lobjRecordHelper.numberOfRecords >= CDbl(lobjRecordHelper.getField(0, 2)) Then
                                    For lintIndex = Convert.ToInt32(lobjRecordHelper.numberOfRecords - CDbl(lobjRecordHelper.getField(0, 2))) To lobjRecordHelper.numberOfRecords - 1
                                        If lobjRecordHelper.getRecord(lintIndex).Length > 0 Then
                                            ' The first field, with trailing spaces removed,
                                            ' becomes the item text. Only a non-empty record
                                            ' creates a new item.
                                            Me.Items.Add(lobjRecordHelper.getField(lintIndex, 0).TrimEnd)
                                        End If

                                        ' Cells are only added when the list has at least as many
                                        ' headers as data columns; otherwise rows keep only their
                                        ' first cell.
                                        If Not mintColumnCount > Columns.Count Then
                                            For lintColCount As Integer = 1 To mintColumnCount - 1
                                                If Not lobjRecordHelper.getField(lintIndex, lintColCount) Is Nothing _
                                                    AndAlso lobjRecordHelper.getField(lintIndex, lintColCount).Trim.Length > 0 Then
                                                    ' Blank or missing fields are stored as ZERO_STRING,
                                                    ' which the sorter treats as equal to everything and
                                                    ' the totals styling leaves plain.
                                                    Me.Items(Me.Items.Count - 1).SubItems.Add(lobjRecordHelper.getField(lintIndex, lintColCount).TrimEnd)
                                                Else
                                                    Me.Items(Me.Items.Count - 1).SubItems.Add(ZERO_STRING)
                                                End If
                                                ' In the totals row, each cell that is not
                                                ' ZERO_STRING is made bold. UseItemStyleForSubItems
                                                ' must be False, or the item's own font would hide
                                                ' the cell font.
                                                If mblnShowTotals AndAlso ((Me.Items.Count - 1) = mintRowIndexOfTotals) Then
                                                    If Me.Items(Me.Items.Count - 1).SubItems(lintColCount).Text <> ZERO_STRING Then
                                                        Me.Items(Me.Items.Count - 1).UseItemStyleForSubItems = False
                                                        Me.Items(Me.Items.Count - 1).SubItems(lintColCount).Font = New System.Drawing.Font(Me.Items(Me.Items.Count - 1).SubItems(lintColCount).Font, System.Drawing.FontStyle.Bold)
                                                    End If

                                                End If

                                            Next

                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If


                End If

            End If

        Catch ex As Exception
            WriteLog(CONST_INHT_TOTAL_COLUMN & ex.Message)
            WriteLog(CONST_INHT_TOTAL_COLUMN & ex.StackTrace)
        End Try
        ' Colouring runs after the fill even when the fill threw and logged, and it colours
        ' whatever rows were added.
        ApplyColorToListView()

    End Sub


    ''' <summary>
    ''' Get the header titles for all the columns and return them as a array list
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetColumnHeaders() As String()
        ' The helper's raw text is split on DESTKN, and segment 1 is split on PIPE to give the
        ' header names. Nothing is returned, with a log entry, when there is no helper or fewer
        ' than two segments.
        If Not mobjSplitter Is Nothing Then
            Dim objStrBldr As String = (mobjSplitter.GetActualData)
            Dim objStrArr As String() = objStrBldr.Split(CChar(DESTKN))
            If Not objStrArr Is Nothing AndAlso objStrArr.Length > 1 Then
                Return objStrArr(1).Split(CChar(PIPE))
            Else
                'Log error here
                WriteLog(GETCOLHDR_NULL_DATASTR)
                Return Nothing
            End If
        Else
            'Log error here
            WriteLog(GETCOLHDR_NULL_DATAOBJ)
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Joins segments 1 to 4 of the raw text with CONST_PIPE. The raw text needs at least five
    ''' DESTKN segments; with fewer, the array index throws, and nothing here catches it.
    ''' </summary>
    Public Function GetHeaderString() As String
        Dim objStrBldr As New System.Text.StringBuilder
        If Not mobjSplitter Is Nothing Then
            Dim objStrArr As String() = (mobjSplitter.GetActualData).Split(CChar(DESTKN))
            objStrBldr.Append(objStrArr(1))
            objStrBldr.Append(CONST_PIPE)
            objStrBldr.Append(objStrArr(2))
            objStrBldr.Append(CONST_PIPE)
            objStrBldr.Append(objStrArr(3))
            objStrBldr.Append(CONST_PIPE)
            objStrBldr.Append(objStrArr(4))
            Return objStrBldr.ToString
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Get the total width of the columns
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetListHeight() As Integer
        ' Sums the widths of all columns, including hidden ones at width 0; SizeToFitGrid uses the
        ' sum as the control width.
        Dim lintIndex As Integer
        Dim lintWidth As Integer = 0

        For lintIndex = 0 To Columns.Count - 1
            lintWidth += Columns(lintIndex).Width
        Next
        Return lintWidth
    End Function
    ''' <summary>
    ''' Resize the listview 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SizeToFitGrid()
        ' The size is measured from item 0. Width is the sum of column widths plus 20, and height
        ' is (item count + 1) times the row height, plus 10. Five rows of height 17 with columns
        ' totalling 300 give 320 by 112. An empty list is left unchanged.
        Try
            If Items.Count > 0 Then
                Dim objRec As Rectangle = Items.Item(0).GetBounds(ItemBoundsPortion.Entire)
                objRec.Width = GetListHeight() + 20
                objRec.Height = CType(((Items.Count * objRec.Height) + objRec.Height + 10), Integer)
                MyBase.SetBounds(MyBase.Bounds.X, MyBase.Bounds.Y, objRec.Width, objRec.Height)
            End If
        Catch ex As Exception
            WriteLog(CONST_SIZEGRID & ex.Message)
        End Try
    End Sub

    Private Sub AddListView()
        ' Column 0 is never resized here. Mode 3 sizes each other column to its content (width -1)
        ' but not below its data length, and keeps length-0 columns hidden. Mode 1 sizes them to
        ' the header (-2), and mode 2 sizes them to content only.
        If (mintWidthOption) <> 0 Then
            If mintWidthOption = 3 Then
                Dim lintIndex As Integer
                For lintIndex = 1 To Columns.Count - 1
                    Columns(lintIndex).Width = -1
                Next
                For lintIndex = 1 To Columns.Count - 1
                    ' In mode 3, a column of data length 80 whose content fits in 60 ends at 80,
                    ' and one whose content needs 120 keeps 120.
                    If mobjColDetail(lintIndex).Length <> 0 Then
                        If Columns(lintIndex).Width < mobjColDetail(lintIndex).Length Then
                            Columns(lintIndex).Width = mobjColDetail(lintIndex).Length
                        End If
                    Else
                        Columns(lintIndex).Width = 0
                    End If
                Next
            Else
                If mintWidthOption = 1 Then
                    Dim lintIndex As Integer
                    For lintIndex = 1 To Columns.Count - 1
                        Columns(lintIndex).Width = -2
                    Next
                Else
                    If mintWidthOption = 2 Then
                        Dim lintIndex As Integer
                        For lintIndex = 1 To Columns.Count - 1
                            Columns(lintIndex).Width = -1
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub InheritedList_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged
    End Sub

    ''' <summary>
    ''' Each click builds a new sorter. A second click on the same column sets AltSort, and the
    ''' stored column is reset to -1. Assigning ListViewItemSorter at the end makes the ListView
    ''' sort at once.
    ''' </summary>
    Private Sub InhtColumnHeader_Click(ByVal Obj As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        Try

            mobjSortClass = New SortClass
            mobjSortClass.column = e.Column
            ' In the CONST_LVSORPOS list the totals row is never pinned, even when totals are on.
            If Me.Name = CONST_LVSORPOS Then
                mobjSortClass.TotalIncluded = False
            Else
                mobjSortClass.TotalIncluded = mblnShowTotals
            End If
            mobjSortClass.RowIndexOfTotals = mintRowIndexOfTotals

            If mintSortColumn = e.Column Then
                mobjSortClass.AltSort = True
                mintSortColumn = -1
            Else
                mintSortColumn = e.Column
            End If

            'Set the type of sort based upon the column type
            If Not mobjColDetail Is Nothing Then
                ' Indexing mobjColDetail by the clicked column works because every data column has
                ' a header. TYPE_CURRENCY sets no flag, so currency columns sort as text.
                Dim lstrColumnType As String = mobjColDetail(e.Column).DataType


                Select Case lstrColumnType
                    Case TYPE_NUMERIC
                        mobjSortClass.Numeric = True
                    Case TYPE_CURRENCY

                    Case TYPE_DATE
                        mobjSortClass.Dates = True
                End Select
            End If
            'Set the listview's new sorter equal to the object we've already initialized
            Me.ListViewItemSorter = mobjSortClass
        Catch ex As Exception
            WriteLog(CONST_INHT_COLUMNHDRCLK & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' The totals row can never become checked. With single select and check boxes on, checking any
    ''' row clears the check from every other row, so at most one row stays checked.
    ''' </summary>
    Private Sub InhtColumnHeader_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles Me.ItemCheck

        If mblnShowTotals Then
            If e.Index = mintRowIndexOfTotals Then
                e.NewValue = CheckState.Unchecked
            End If
        End If

        ' Unchecking also clears every other row; since e.Index is skipped, the clicked row takes
        ' whatever new state the event carries.
        If MultiSelect = False AndAlso CheckBoxes Then
            If Items.Count > 0 Then
                Dim lobjEnumr As System.Collections.IEnumerator
                Try
                    lobjEnumr = Items.GetEnumerator()
                    While lobjEnumr.MoveNext

                        Dim lobjCtr As ListViewItem = CType(lobjEnumr.Current, ListViewItem)

                        If e.Index <> lobjCtr.Index Then
                            lobjCtr.Checked = False
                        End If
                    End While
                Finally
                    If TypeOf lobjEnumr Is System.IDisposable Then
                        TryCast(lobjEnumr, System.IDisposable).Dispose()
                    End If
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds a hidden screen-fields form with the screen id, data source, connections and flag,
    ''' then asks it to persist the column layout. CLng on a non-numeric ScreenId throws, and
    ''' nothing here catches it.
    ''' </summary>
    Private Sub mntSaveSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSaveSettings.Click
        Dim pfrmScreenFields As New frmScreenFields
        Dim lstrReturnString As String
        Dim collHeaders As ListView.ColumnHeaderCollection = Nothing

        pfrmScreenFields.Visible = False
        pfrmScreenFields.ScreenId = CLng(mstrScreenId)
        pfrmScreenFields.DataForStocks = mobjGetDataForStocks
        pfrmScreenFields.SetLocalDatabaseConnections(cn, lclCn)
        pfrmScreenFields.FetchNSaveToZALRORO = mblnFetchNSaveToZALRORO
        pfrmScreenFields.Visible = False

        ' The user id is passed when there is no data source or when the stored id is positive.
        If mobjGetDataForStocks Is Nothing Or mlngUserId > 0 Then
            pfrmScreenFields.UserId = mlngUserId
        End If

        Dim lobjRecordHelper As RecordHelper
        RaiseEvent GetColumnProperties(collHeaders)

        ' When the host supplied a collection, the reply is parsed as a record set and its field
        ' (0,1) is shown. Otherwise the reply text itself is shown.
        If Not collHeaders Is Nothing Then
            lstrReturnString = pfrmScreenFields.PersistInformation(collHeaders)
            lobjRecordHelper = New RecordHelper(lstrReturnString)
            MyMessage.Show(lobjRecordHelper.getField(0, 1), NULL_STRING, MY_TITLE, CustomDialogIcons.Information)
        Else
            lstrReturnString = pfrmScreenFields.PersistInformation(Me.Columns)
            MyMessage.Show(lstrReturnString, NULL_STRING, MY_TITLE, CustomDialogIcons.Information)
        End If

        pfrmScreenFields = Nothing
        If lstrReturnString <> NULL_STRING Or lstrReturnString = PERSIST_CANCELLED Then
            RaiseEvent ColumnResizePositionComplete()
        End If

    End Sub

    ''' <summary>
    ''' The parent is hidden while the modal dialog is open and shown again afterwards. The
    ''' completion event is raised whatever the dialog result.
    ''' </summary>
    Private Sub mntSelectColumns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSelectColumns.Click
        Dim pfrmScreenFields As New frmScreenFields

        pfrmScreenFields.ScreenId = CLng(mstrScreenId)
        pfrmScreenFields.DataForStocks = mobjGetDataForStocks

        If mobjGetDataForStocks Is Nothing Or mlngUserId > 0 Then
            pfrmScreenFields.UserId = mlngUserId
        End If

        pfrmScreenFields.FetchNSaveToZALRORO = mblnFetchNSaveToZALRORO
        Me.Parent.Visible = False
        ' For these two screens the form also gets the live column collection, which it can
        ' reorder.
        If CDbl(mstrScreenId) = 86 OrElse CDbl(mstrScreenId) = 9000 Then
            'If the ScreenID happens to be Net Position screen then we change the column sort for specific fields.
            'sort the column collection for those fields in the order we need it
            pfrmScreenFields.ColumnsForNetPosition = Me.Columns
        End If
        pfrmScreenFields.ShowDialog(Me)
        Me.Parent.Visible = True
        RaiseEvent ColumnResizePositionComplete()
    End Sub

    ''' <summary>
    ''' Checks every row. The menu offers this only with check boxes and MultiSelect on, so
    ''' ItemCheck's single-check clearing does not apply, but the totals row is still forced
    ''' unchecked.
    ''' </summary>
    Private Sub mntSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSelectAll.Click
        If Items.Count > 0 Then
            Dim lobjEnumr As System.Collections.IEnumerator
            Try

                lobjEnumr = Items.GetEnumerator()
                Dim lobjItemCollection As ListViewItem
                While lobjEnumr.MoveNext

                    lobjItemCollection = CType(lobjEnumr.Current, ListViewItem)
                    lobjItemCollection.Checked = True
                End While
            Finally
                If TypeOf lobjEnumr Is System.IDisposable Then
                    TryCast(lobjEnumr, System.IDisposable).Dispose()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Unchecks every row by going through the same ItemCheck handler for each item.
    ''' </summary>
    Private Sub mntDeSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDeSelectAll.Click
        If Items.Count > 0 Then
            Dim lobjEnumr As System.Collections.IEnumerator
            Try

                lobjEnumr = Items.GetEnumerator()
                Dim lobjItemCollection As ListViewItem
                While lobjEnumr.MoveNext

                    lobjItemCollection = CType(lobjEnumr.Current, ListViewItem)
                    lobjItemCollection.Checked = False
                End While
            Finally
                If TypeOf lobjEnumr Is System.IDisposable Then
                    TryCast(lobjEnumr, System.IDisposable).Dispose()
                End If
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Runs on every opening until a form menu has been merged. With right click disabled, only
    ''' visibility is set. Otherwise the handler enables items by column presence, sets visibility
    ''' from the Show flags, rebuilds the items in a fixed order and sets the toggle text.
    ''' </summary>
    Private Sub cmPersistInfo_Opening(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmPersistInfo.Opening
        If mblnStyleInitialized Then Return

        mntSaveSettings.Visible = Not mblnDisableRightClick
        mntSelectColumns.Visible = Not mblnDisableRightClick
        mntGetColumnsWidth.Visible = Not mblnDisableRightClick
        mntSaveSettings.Visible = Not mblnDisableRightClick
        mntSaveToTextFile.Visible = Not mblnDisableRightClick
        mntMenuItemSeperator1.Visible = Not mblnDisableRightClick
        mntSelectAll.Visible = Not mblnDisableRightClick
        mntDeSelectAll.Visible = Not mblnDisableRightClick
        mntMenuItemSeperator2.Visible = False
        mntToggleCheckBox.Visible = False
        If mblnDisableRightClick Then
            Return
        End If

        If Columns.Count > 0 Then
            mntSaveSettings.Enabled = True
            mntSelectColumns.Enabled = True
        Else
            mntSaveSettings.Enabled = False
            mntSelectColumns.Enabled = False
        End If

        mntSaveSettings.Visible = mblnShowSaveSettings
        mntSelectColumns.Visible = mblnShowSelectColumns
        mntGetColumnsWidth.Visible = mblnShowGetColumnsWidth
        mntSaveSettings.Visible = mblnShowSaveSettings
        mntSaveToTextFile.Visible = mblnShowSaveToTextFile
        mntCopy.Visible = True
        mntSizeToFit.Visible = True
        mntFitToHeader.Visible = True


        Dim lblnChecked As Boolean = False
        ' Select and deselect all are offered only with check boxes, MultiSelect and at least one
        ' row.
        If CheckBoxes = False Then
            lblnChecked = False
        ElseIf CheckBoxes AndAlso MultiSelect AndAlso Items.Count > 0 Then
            lblnChecked = True
        End If

        mntMenuItemSeperator1.Visible = lblnChecked
        mntSelectAll.Visible = lblnChecked
        mntDeSelectAll.Visible = lblnChecked


        ' Clearing and re-adding in a fixed order restores the layout on each opening. Items
        ' hidden above stay hidden, because Visible is kept on each item.
        cmPersistInfo.Items.Clear()
        cmPersistInfo.Items.AddRange(New ToolStripMenuItem() {mntCopy, mntSaveSettings, mntSelectColumns, mntGetColumnsWidth, mntSaveToTextFile, mntSizeToFit, mntFitToHeader})
        cmPersistInfo.Items.Add(mntMenuItemSeperator1)
        cmPersistInfo.Items.AddRange(New ToolStripMenuItem() {mntSelectAll, mntDeSelectAll})
        cmPersistInfo.Items.Add(mntMenuItemSeperator2)
        cmPersistInfo.Items.AddRange(New ToolStripMenuItem() {mntToggleCheckBox})

        If CheckBoxes Then
            mntToggleCheckBox.Text = SHOW_CHECK_BOX
        Else
            mntToggleCheckBox.Text = HIDE_CHECK_BOX
        End If

        ' The form's menu is merged only when this control already has a ContextMenuStrip and the
        ' form's menu has items. mblnStyleInitialized then stops all later rebuilds, freezing the
        ' menu as it is now.
        If Me.FindForm IsNot Nothing Then

            If Me.ContextMenuStrip IsNot Nothing Then
                If Me.FindForm.ContextMenuStrip IsNot Nothing AndAlso Me.FindForm.ContextMenuStrip.Items.Count > 0 Then

                    Dim seperator = New ToolStripSeparator
                    Me.cmPersistInfo.Items.Add(seperator)

                    Me.cmPersistInfo.AllowMerge = True

                    ' Appends the form's context menu items into cmPersistInfo after the
                    ' separator.
                    ToolStripManager.Merge(Me.FindForm.ContextMenuStrip, Me.cmPersistInfo)
                    Me.mblnStyleInitialized = True

                    Me.cmPersistInfo.Items.Add(seperator)
                End If
            End If

        End If

        ' Attaches the rebuilt menu, so the items above are what the user sees on the next right
        ' click.
        Me.ContextMenuStrip = Me.cmPersistInfo

    End Sub

    'We will copy the selected rows from listView to clipboard 
    'We will use the context menu to do the same.

    Private Sub GetCopyDataOnClipBoard()
        ' Copies the selected rows as tab-separated text, one line each, keeping only columns with
        ' a width above 0. Each cell is followed by a tab, so a row A, hidden B, C gives A, tab,
        ' C, tab, then CONST_NEWLINE. Failures are swallowed.
        Try
            Dim Str As System.Text.StringBuilder
            If Me.Items.Count > 0 Then
                Str = New System.Text.StringBuilder
                Dim lobjEnum As System.Collections.IEnumerator
                Try
                    lobjEnum = Me.SelectedItems.GetEnumerator
                    While lobjEnum.MoveNext
                        Dim tmpItem As System.Windows.Forms.ListViewItem = CType(lobjEnum.Current, ListViewItem)
                        ' Cells are counted per item, and Columns(idx) is read for each cell, so
                        ' an item with more cells than columns throws; that failure is swallowed
                        ' as well.
                        Dim count As Short = CType(tmpItem.SubItems.Count - 1, Short)
                        For idx As Short = 0 To count
                            If Columns(idx).Width > 0 Then Str.Append(tmpItem.SubItems(idx).Text + CONST_TAB)
                        Next
                        Str.Append(CONST_NEWLINE)
                    End While
                Finally
                    If TypeOf lobjEnum Is System.IDisposable Then
                        TryCast(lobjEnum, System.IDisposable).Dispose()
                    End If
                End Try
                ' Passing True keeps the copied text on the clipboard after the application exits.
                Clipboard.SetDataObject(Str.ToString, True)
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Writes an optional header line of visible column names, then one line per row, joined with
    ''' DELIMITER_DEFAULT. Column 0 is left out when check boxes are on and SaveCheckBoxColumn is
    ''' False. Afterwards the file is offered for opening by its extension.
    ''' </summary>
    Public Sub SaveToTextFile(Optional ByVal pblnSkipHeader As Boolean = False)

        Dim strmWrtr As System.IO.StreamWriter = Nothing
        Dim lobjsaveFileDialog As SaveFileDialog
        Dim lstrFileName As String

        Dim lstrBuilder As System.Text.StringBuilder

        RaiseEvent RefreshListView()

        Try

            lobjsaveFileDialog = New SaveFileDialog

            lstrBuilder = New System.Text.StringBuilder
            Try
                ' TopLevelControl can be Nothing when the list is not on a form; the error is
                ' ignored and the dialog keeps its default file name.
                lobjsaveFileDialog.FileName = Me.TopLevelControl.Text
            Catch ex As System.Exception
            End Try

            lobjsaveFileDialog.AddExtension = True
            lobjsaveFileDialog.DefaultExt = DEFAULT_EXTENSION_TXT
            lobjsaveFileDialog.Filter = XLS_FILE_TEXT
            lobjsaveFileDialog.InitialDirectory = Application.StartupPath

            ' Cancelling the dialog leaves the method here, before any file is created.
            If lobjsaveFileDialog.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If
        Catch ex As Exception
            WriteLog(SAVE_TEXTFILE_ERROR & ex.Message)
        End Try


        Try

            ' CheckPathExists and CheckFileExists are the dialog's option flags, not tests of the
            ' chosen path; CheckPathExists defaults to True, so the write block runs once a file
            ' was chosen.
            If lobjsaveFileDialog.CheckPathExists Then

                If lobjsaveFileDialog.CheckFileExists Then

                End If

                Cursor = Cursors.WaitCursor
                lstrFileName = lobjsaveFileDialog.FileName
                ' False truncates any existing file, so a chosen file is always overwritten, never
                ' appended to.
                strmWrtr = New System.IO.StreamWriter(lstrFileName, False)
                If Not pblnSkipHeader Then
                    Dim lobjEnumr As System.Collections.IEnumerator
                    Try
                        lobjEnumr = Me.Columns.GetEnumerator()

                        Dim lobjColHeader As ColumnHeader
                        While lobjEnumr.MoveNext
                            lobjColHeader = CType(lobjEnumr.Current, ColumnHeader)
                            If lobjColHeader.Width > 0 Then
                                ' The delimiter is added only between names. Visible columns Sym
                                ' and Qty give Sym, the delimiter, then Qty.
                                If lstrBuilder.Length > 0 Then
                                    lstrBuilder.Append(DELIMITER_DEFAULT)
                                End If
                                If Me.CheckBoxes AndAlso Me.mblnSaveCheckBoxColumn = False Then
                                    If lobjColHeader.Index <> 0 Then
                                        lstrBuilder.Append(lobjColHeader.Text)
                                    End If
                                Else
                                    lstrBuilder.Append(lobjColHeader.Text)
                                End If
                            End If
                        End While
                    Finally
                        If TypeOf lobjEnumr Is System.IDisposable Then
                            TryCast(lobjEnumr, System.IDisposable).Dispose()
                        End If
                    End Try
                    strmWrtr.WriteLine(lstrBuilder.ToString())
                End If
                lstrBuilder.Remove(0, lstrBuilder.Length)

                Dim lobjenmr As System.Collections.IEnumerator

                Try
                    lobjenmr = Items.GetEnumerator

                    While lobjenmr.MoveNext
                        Dim lintIndex As Integer
                        Dim lobjCntr As ListViewItem = DirectCast(lobjenmr.Current, ListViewItem)
                        For lintIndex = 0 To lobjCntr.SubItems.Count - 1
                            If Columns(lintIndex).Width > 0 Then
                                ' The empty branch skips cell 0 under the same rule the header
                                ' uses, so the data columns line up with the header names.
                                If lintIndex = 0 AndAlso CheckBoxes AndAlso mblnSaveCheckBoxColumn = False Then
                                Else
                                    If lstrBuilder.Length > 0 Then
                                        lstrBuilder.Append(DELIMITER_DEFAULT)
                                    End If
                                    ' Delimiter characters are removed from cell text, so a value
                                    ' cannot split into extra fields. With a comma delimiter,
                                    ' 1,000 would be written as 1000.
                                    lstrBuilder.Append(Replace(lobjCntr.SubItems(lintIndex).Text, DELIMITER_DEFAULT, NULL_STRING))
                                End If
                            End If
                        Next
                        strmWrtr.WriteLine(lstrBuilder.ToString())
                        lstrBuilder.Remove(0, lstrBuilder.Length)
                    End While
                Finally
                    If TypeOf lobjenmr Is System.IDisposable Then
                        TryCast(lobjenmr, System.IDisposable).Dispose()
                    End If
                End Try
                lstrBuilder = Nothing
                ' After closing, the writer is set to Nothing so the Finally below does not close
                ' it a second time.
                strmWrtr.Flush()
                strmWrtr.Close()
                strmWrtr = Nothing
                Cursor = Cursors.Default

                MyMessage.Show(RECORDS_WRITTEN_SUCCESSFULLY & lstrFileName, NULL_STRING, MY_TITLE, CustomDialogIcons.Information)

                Cursor = Cursors.WaitCursor
                'Prompt the user to open the file 

                If Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = XLS_FILE_ROWTEXT.ToUpper Then
                    Try
                        Shell(OPEN_XLS_FILE & lstrFileName, AppWinStyle.MaximizedFocus, False)
                    Catch ex As Exception
                        Shell(OPEN_TXT_FILE & lstrFileName, AppWinStyle.NormalFocus, False)
                    End Try
                ElseIf Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = FILE_TXT_STRING.ToUpper Then
                    Shell(OPEN_TXT_FILE & lstrFileName, AppWinStyle.NormalFocus, False)
                End If
                Cursor = Cursors.Default
            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show(UNABLE_TO_WRITE_FILE & ex.Message, NULL_STRING, MY_TITLE, CustomDialogIcons.Error)
        Finally
            ' Closes the writer when an exception left it open; on the success path it was already
            ' closed and cleared.
            If Not strmWrtr Is Nothing Then
                strmWrtr.Close()
            End If
        End Try

        Cursor = Cursors.Default

    End Sub

    Private Sub mntSaveToTextFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSaveToTextFile.Click

        SaveToTextFile()

    End Sub
    Private Sub mntSelectedToClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntCopy.Click

        GetCopyDataOnClipBoard()

    End Sub

    Public Sub mntSizeToFit_Click(sender As Object, e As EventArgs) Handles mntSizeToFit.Click
        FitToColumn()
        ilblnfittocolumn = True
        ' The flag is only ever set to True here, and UtilityEMS receives it on every click.
        mobjClientMargin.clientMarginFitColumn(ilblnfittocolumn)
    End Sub

    Public Sub mntFitToHeader_Click(sender As Object, e As EventArgs) Handles mntFitToHeader.Click
        FitToHeaderData()
        ilblnfittoheaderdata = True
        mobjClientMargin.clientMarginFitHeader(ilblnfittoheaderdata)
    End Sub
    ''' <summary>
    ''' The control is resized first, so SizeToFitGrid measures the widths as they were before the
    ''' columns are refitted. Each visible column is then sized to its content, unless the menu item
    ''' is checked. Hidden width-0 columns stay hidden.
    ''' </summary>
    Public Sub FitToColumn()
        SizeToFitGrid()
        If mntSizeToFit.Checked = False Then
            Dim lintIndex As Integer
            For lintIndex = 0 To Columns.Count - 1
                If Columns(lintIndex).Width > 0 Then
                    Columns(lintIndex).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same as FitToColumn, except that the visible columns are sized to their header text and the
    ''' menu item's checked state is ignored.
    ''' </summary>
    Public Sub FitToHeaderData()
        SizeToFitGrid()
        Dim lintIndex As Integer
        For lintIndex = 0 To Columns.Count - 1
            If Columns(lintIndex).Width > 0 Then
                Columns(lintIndex).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Lists every column's text and width, hidden ones included, in the log and in a message box.
    ''' </summary>
    Private Sub mntGetColumnsWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntGetColumnsWidth.Click
        Dim lstr As New System.Text.StringBuilder
        Dim column As ColumnHeader

        WriteLog(RGVR_COLS_START)

        WriteLog(ITEM_WIDTH_STARTS)


        For Each column In Me.Columns
            lstr.Append(column.Text & COL_WIDTH & column.Width)
            WriteLog(column.Text & COL_WIDTH & column.Width)
        Next
        WriteLog(ITEM_WIDTH_STARTS)
        MyMessage.Show(lstr.ToString, NULL_STRING, MY_TITLE, CustomDialogIcons.Information)

    End Sub

    ''' <summary>
    ''' Cancels every label edit, so item text can change only through code.
    ''' </summary>
    Private Sub myListView_LabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles Me.BeforeLabelEdit
        e.CancelEdit = True
    End Sub

    ''' <summary>
    ''' Applies the colours and font to every cell of the row. A colour equal to the default Color
    ''' value, or a Nothing font, leaves that property unchanged. Cell colours and fonts show only
    ''' when the item's UseItemStyleForSubItems is False. Failures are logged.
    ''' </summary>
    Public Sub CustomizeInheritedListRow(ByVal rowNum As Integer, ByVal pobjBackColor As Color, ByVal pobjForeColor As Color, ByVal pobjFont As Font)
        Dim i As Integer = 0

        Try
            If rowNum <= Items.Count Then
                While i < Me.Items(rowNum).SubItems.Count

                    If pobjBackColor.Equals(Nothing) = False Then
                        Me.Items(rowNum).SubItems(i).BackColor = pobjBackColor
                    End If
                    If pobjForeColor.Equals(Nothing) = False Then
                        Me.Items(rowNum).SubItems(i).ForeColor = pobjForeColor
                    End If
                    If Not pobjFont Is Nothing Then
                        Me.Items(rowNum).SubItems(i).Font = pobjFont
                    End If

                    ' Advances i by one; the result of Math.Min is not used.
                    Math.Min(System.Threading.Interlocked.Increment(i), i - 1)

                End While
            End If
        Catch ex As Exception
            WriteLog(CONST_INHT_ROWCOLOR & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Colours only odd rows: row 3 gets colr in every cell and row 4 is left as it is. An
    ''' out-of-range row throws to the caller.
    ''' </summary>
    Public Sub setRowColor(ByVal rowNum As Integer, ByVal colr As Color)
        Dim i As Integer = 0
        While i < Me.Items(rowNum).SubItems.Count
            If (rowNum Mod 2) <> 0 Then
                Me.Items(rowNum).SubItems(i).BackColor = colr
            End If
            Math.Min(System.Threading.Interlocked.Increment(i), i - 1)

        End While
    End Sub

    ''' <summary>
    ''' An odd row gets colr; an even row gets a fixed grey. Column 0 is then overridden with fixed
    ''' foreground and background colours, while the other columns get a fixed dark foreground.
    ''' </summary>
    Public Sub setColColor(ByVal rowNum As Integer, ByVal colNum As Integer, ByVal colr As Color)

        If (rowNum Mod 2) <> 0 Then
            Me.Items(rowNum).SubItems(colNum).BackColor = colr
        Else
            Me.Items(rowNum).SubItems(colNum).BackColor = Drawing.Color.FromArgb(248, 248, 248)
        End If


        If colNum = 0 Then
            Me.Items(rowNum).SubItems(colNum).ForeColor = Drawing.Color.FromArgb(128, 0, 64)
            Me.Items(rowNum).SubItems(colNum).BackColor = Drawing.Color.FromArgb(197, 197, 182)
        Else
            Me.Items(rowNum).SubItems(colNum).ForeColor = Drawing.Color.FromArgb(20, 20, 20)
        End If

    End Sub

    ''' <summary>
    ''' Highlights one cell with the given background and a white foreground, whatever the row's
    ''' parity.
    ''' </summary>
    Public Sub setColColorHL(ByVal rowNum As Integer, ByVal colNum As Integer, ByVal colr As Color)
        Me.Items(rowNum).SubItems(colNum).BackColor = colr
        Me.Items(rowNum).SubItems(colNum).ForeColor = Drawing.Color.FromArgb(255, 255, 255)
    End Sub
    ''' <summary>
    ''' returns the selected value of the specific column header.
    ''' </summary>
    ''' <param name="pstrColumnHeader">the text of the column header</param>
    ''' <returns>String if success. Nothing if the value was not selected</returns>
    ''' <remarks></remarks>
    Public Function GetSelectedValue(ByVal pstrColumnHeader As String) As String

        ' Header names match after trimming and ignoring case, so " qty " matches QTY. With check
        ' boxes and exactly one checked row, that row's cell is returned. Otherwise exactly one
        ' selected row is needed. A name that is not found, or other counts, gives Nothing.
        Try
            If Not pstrColumnHeader Is Nothing Then
                If CheckBoxes Then
                    If CheckedItems.Count = 1 Then
                        Dim clmn As ColumnHeader
                        Dim lobjEnumr As System.Collections.IEnumerator
                        Try
                            lobjEnumr = Columns.GetEnumerator()
                            While lobjEnumr.MoveNext
                                clmn = CType(lobjEnumr.Current, ColumnHeader)
                                If clmn.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                                    Return CheckedItems(0).SubItems(clmn.Index).Text
                                End If
                            End While
                        Finally
                            If TypeOf lobjEnumr Is System.IDisposable Then
                                TryCast(lobjEnumr, System.IDisposable).Dispose()
                            End If
                        End Try
                    End If
                End If

                If SelectedItems.Count = 1 Then
                    Dim clmn As ColumnHeader
                    Dim lobjEnumr As System.Collections.IEnumerator
                    Try
                        lobjEnumr = Columns.GetEnumerator()
                        While lobjEnumr.MoveNext
                            clmn = CType(lobjEnumr.Current, ColumnHeader)
                            If clmn.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                                Return SelectedItems(0).SubItems(clmn.Index).Text
                            End If
                        End While
                    Finally
                        If TypeOf lobjEnumr Is System.IDisposable Then
                            TryCast(lobjEnumr, System.IDisposable).Dispose()
                        End If
                    End Try
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try


    End Function


    Public Function GetColumnIndexForMultinames(ByVal pstrColumnHeader As String, pstrAlternateNM As String) As Integer
        ' Returns the index of the first column matching either name after trimming and ignoring
        ' case, or -999 when none matches. A Nothing name throws inside Trim, is caught, and gives
        ' 0, the same value as a real first-column match.
        Try
            Dim lintIndex As Integer = -999
            Dim clmn As ColumnHeader
            Dim lobjEnumr As System.Collections.IEnumerator
            Try
                lobjEnumr = Columns.GetEnumerator()
                While lobjEnumr.MoveNext
                    clmn = CType(lobjEnumr.Current, ColumnHeader)
                    If clmn.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper OrElse clmn.Text.Trim.ToUpper = pstrAlternateNM.Trim.ToUpper Then
                        lintIndex = clmn.Index
                        Exit While
                    End If
                End While
            Finally
                If TypeOf lobjEnumr Is System.IDisposable Then
                    TryCast(lobjEnumr, System.IDisposable).Dispose()
                End If
            End Try
            Return lintIndex
        Catch ex As Exception
        End Try
        Return 0
    End Function

    Public Function GetColumnIndex(ByVal pstrColumnHeader As String) As Integer
        ' Same lookup with a single name: -999 when no column matches, 0 when the name is Nothing
        ' and the search throws.
        Try
            Dim lintIndex As Integer = -999
            Dim clmn As ColumnHeader
            Dim lobjEnumr As System.Collections.IEnumerator
            Try
                lobjEnumr = Columns.GetEnumerator()
                While lobjEnumr.MoveNext
                    clmn = CType(lobjEnumr.Current, ColumnHeader)
                    If clmn.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                        lintIndex = clmn.Index
                        Exit While
                    End If
                End While
            Finally
                If TypeOf lobjEnumr Is System.IDisposable Then
                    TryCast(lobjEnumr, System.IDisposable).Dispose()
                End If
            End Try
            Return lintIndex
        Catch ex As Exception
        End Try
        Return 0
    End Function

    Public Function GetAllTheSelectedValues(ByVal pstrColumnHeader As String) As String()
        ' Returns the named column's text for every row, selected or not, in row order. An unknown
        ' or Nothing name gives an array of Nothing entries with one slot per row, an empty list
        ' gives an empty array, and an exception gives Nothing.
        Dim strArr(Me.Items.Count - 1) As String
        Dim lintIndex As Integer = -999
        Try
            If Not pstrColumnHeader Is Nothing Then
                Dim clmn As ColumnHeader
                Dim lobjEnumr As System.Collections.IEnumerator
                Try
                    lobjEnumr = Columns.GetEnumerator()
                    While lobjEnumr.MoveNext
                        clmn = CType(lobjEnumr.Current, ColumnHeader)
                        If clmn.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                            lintIndex = clmn.Index
                            Exit While
                        End If
                    End While
                Finally
                    If TypeOf lobjEnumr Is System.IDisposable Then
                        TryCast(lobjEnumr, System.IDisposable).Dispose()
                    End If
                End Try
                If Not lintIndex = -999 Then
                    For jintIndex As Integer = 0 To Items.Count - 1
                        strArr(jintIndex) = Items(jintIndex).SubItems(lintIndex).Text
                    Next
                End If
            End If

            Return (strArr)
        Catch ex As Exception
        End Try
        Return Nothing
    End Function


#Region "ColorController"


    ''' <summary>
    ''' Must be set before colouring runs; otherwise GetInfo is called on Nothing, and the resulting
    ''' error is logged and leaves the rows uncoloured.
    ''' </summary>
    Public Shared Property ListColorController As ColorController

    ''' <summary>
    ''' Applies the rules for this form to the whole list, or only to pintRowNum when it is given.
    ''' Rules are placed by Priority and applied from the highest slot to the lowest, so a lower
    ''' priority number is applied later and overwrites. Each matching rule colours whole rows whose
    ''' cell in the rule's column passes CompareColValue.
    ''' </summary>
    Public Sub ApplyColorToListView(Optional ByVal pintRowNum As Int16 = -1)
        Dim lobjInfoCollection As ColorInfoCollection
        Dim lintColIndex As Integer
        Dim lintTotalNumberRows As Integer
        Dim objShadowMargin As ColorInfo()
        Dim lshadowQueue As Queue

        If USE_COLORS Then
            lshadowQueue = Nothing
            Try

                ' A list that is not on a form has no FindForm, so the resulting error is logged
                ' and nothing is coloured.
                Dim lstrFormName As String = Me.FindForm.Name


                ' The extract form shares the rule set of the screen form.
                If lstrFormName = FORMSCREENEXTRACT Then lstrFormName = FORMSCREENSCREEN

                lobjInfoCollection = ListColorController.GetInfo(lstrFormName)

                If (Not lobjInfoCollection Is Nothing) AndAlso lobjInfoCollection.Count > 0 Then
                    lintTotalNumberRows = lobjInfoCollection.Count
                    ' n rules get n + 2 slots, indexes 0 to n + 1. Each rule takes the slot of its
                    ' Priority when that slot is free and in range; otherwise it is queued.
                    objShadowMargin = New ColorInfo(lintTotalNumberRows + 1) {}

                    For Each lobjInfoInLoop As ColorInfo In lobjInfoCollection
                        If lobjInfoInLoop.Priority < objShadowMargin.Length AndAlso objShadowMargin(lobjInfoInLoop.Priority) Is Nothing Then
                            objShadowMargin(lobjInfoInLoop.Priority) = lobjInfoInLoop
                        Else
                            If lshadowQueue Is Nothing Then
                                lshadowQueue = New Queue
                            End If
                            lshadowQueue.Enqueue(lobjInfoInLoop)
                        End If
                    Next
                    If Not lshadowQueue Is Nothing Then
                        ' Queued rules fill empty slots from 1 upward in queue order; slot 0 is
                        ' never filled from the queue. With priorities 1, 1 and 5 there are 5
                        ' slots: the first 1 takes slot 1, the second goes to slot 2, and 5, being
                        ' out of range, goes to slot 3.
                        For idx As Integer = 1 To lintTotalNumberRows + 1
                            If objShadowMargin(idx) Is Nothing Then
                                If (lshadowQueue.Count > 0) Then
                                    objShadowMargin(idx) = CType(lshadowQueue.Dequeue(), ColorInfo)
                                End If
                            End If
                        Next
                    End If
                    ' Reversing makes the loop apply slot n + 1 first and slot 0 last. In the
                    ' example the rules run in the order 5, second 1, first 1, so the first
                    ' priority-1 rule wins.
                    Array.Reverse(objShadowMargin)

                    For Each lobjShadowMargin As ColorInfo In objShadowMargin
                        If Not lobjShadowMargin Is Nothing Then

                            lintColIndex = GetColumnID(lobjShadowMargin.ColumnIdentifier, lobjShadowMargin.ColumnId)
                            If lintColIndex >= 0 Then
                                If pintRowNum = -1 Then 'Then use all of the legthy columns

                                    If Me.mblnShowTotals Then
                                        ' With totals on, the loop stops one row short of
                                        ' mintOriginalRowCount; a count of 10 colours rows 0 to 8.
                                        ' Only item-level colours are set here, so rule fonts are
                                        ' not applied.
                                        For lintRowIndex As Integer = 0 To mintOriginalRowCount - 2
                                            If Not Me.CompareColValue(lobjShadowMargin.ComparisonCondition, Items(lintRowIndex).SubItems(lintColIndex).Text.ToString, lobjShadowMargin.CompareValue) Then
                                            Else
                                                Try
                                                    If lobjShadowMargin.BackColor.Equals(Nothing) = False Then
                                                        Items(lintRowIndex).BackColor = lobjShadowMargin.BackColor
                                                    End If
                                                    If lobjShadowMargin.ForeColor.Equals(Nothing) = False Then
                                                        Items(lintRowIndex).ForeColor = lobjShadowMargin.ForeColor
                                                    End If
                                                Catch ex As Exception
                                                    WriteLog(CONST_INHT_ROWCOLOR & ex.Message)
                                                End Try

                                            End If
                                        Next
                                    Else

                                        ' Without totals, every counted row is checked, and
                                        ' matches go through CustomizeInheritedListRow, which also
                                        ' applies the rule's font to each cell.
                                        For lintRowIndex As Integer = 0 To mintOriginalRowCount - 1
                                            If Not Me.CompareColValue(lobjShadowMargin.ComparisonCondition, Items(lintRowIndex).SubItems(lintColIndex).Text.ToString, lobjShadowMargin.CompareValue) Then
                                            Else
                                                CustomizeInheritedListRow(lintRowIndex, lobjShadowMargin.BackColor, lobjShadowMargin.ForeColor, lobjShadowMargin.Font)
                                            End If
                                        Next
                                    End If

                                Else
                                    'Use color only for the specific row index 
                                    If Not Me.CompareColValue(lobjShadowMargin.ComparisonCondition, Items(pintRowNum).SubItems(lintColIndex).Text.ToString, lobjShadowMargin.CompareValue) Then
                                    Else
                                        Try
                                            If lobjShadowMargin.BackColor.Equals(Nothing) = False Then
                                                Items(pintRowNum).BackColor = lobjShadowMargin.BackColor
                                            End If
                                            If lobjShadowMargin.ForeColor.Equals(Nothing) = False Then
                                                Items(pintRowNum).ForeColor = lobjShadowMargin.ForeColor
                                            End If
                                        Catch ex As Exception
                                            WriteLog(CONST_INHT_ROWCOLOR & ex.Message)
                                        End Try

                                    End If

                                End If
                            End If
                        End If
                    Next

                End If

            Catch ex As Exception
                WriteLog(CONST_INHT_ROWCOLOR & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Finds a column either by the numeric position stored on its header or by header text,
    ''' ignoring case and spaces. -1 means no match. The position search casts every column to
    ''' InhtColumnHeader and needs numeric text.
    ''' </summary>
    Private Function GetColumnID(ByVal pstrColumn As String, ByVal pblnCntId As Boolean) As Integer

        If pblnCntId Then
            For i As Integer = 0 To Columns.Count - 1
                If CType(Columns(i), InhtColumnHeader).PositionInDataString = Convert.ToInt16(pstrColumn) Then
                    Return Columns(i).Index
                End If
            Next
        Else
            For i As Integer = 0 To Columns.Count - 1
                If Columns(i).Text.Trim.ToUpper = pstrColumn.Trim.ToUpper Then
                    Return Columns(i).Index
                End If
            Next
        End If
        Return -1

    End Function

    ''' <summary>
    ''' Equality compares trimmed text without regard to case when both values are non-numeric;
    ''' String.Compare returns 0, which converts to False and is then negated to True. Otherwise it
    ''' needs exact text, so 5 and 5.0 differ. The other operators treat a blank cell as
    ''' ZERO_DOT_ZERO and use Convert.ToInt32, which throws on decimal text; ApplyColorToListView
    ''' logs that and ends the pass. An unknown operator returns False.
    ''' </summary>
    Private Function CompareColValue(ByVal pstrComparison As String, ByVal pstrVal As String, ByVal pstrChangeVal As String) As Boolean

        Select Case pstrComparison
            Case COMPARE_EQUAL
                If Not IsNumeric(pstrVal) AndAlso Not IsNumeric(pstrChangeVal) Then
                    Return Not Convert.ToBoolean(String.Compare(pstrVal.Trim, pstrChangeVal.Trim, True))
                End If
                Return (pstrVal = pstrChangeVal)
            Case COMPARE_GREATER_THAN
                If pstrVal.Trim.Length = 0 Then pstrVal = ZERO_DOT_ZERO
                Return (Convert.ToInt32(pstrVal) > Convert.ToInt32(pstrChangeVal))
            Case COMPARE_LESSER_THAN
                If pstrVal.Trim.Length = 0 Then pstrVal = ZERO_DOT_ZERO
                Return (Convert.ToInt32(pstrVal) < Convert.ToInt32(pstrChangeVal))
            Case COMPARE_LESSER_EQUAL_THAN
                If pstrVal.Trim.Length = 0 Then pstrVal = ZERO_DOT_ZERO
                Return (Convert.ToInt32(pstrVal) <= Convert.ToInt32(pstrChangeVal))
            Case COMPARE_GREATER_EQUAL_THAN
                If pstrVal.Trim.Length = 0 Then pstrVal = ZERO_DOT_ZERO
                Return (Convert.ToInt32(pstrVal) >= Convert.ToInt32(pstrChangeVal))
        End Select
        Return False

    End Function
#End Region

    ''' <summary>
    ''' When both this control and its form have old-style ContextMenus and the form's menu has
    ''' items, the form's items are merged in between two separators. This runs on every parent
    ''' change.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(e As System.EventArgs)


        If Me.FindForm IsNot Nothing Then

            If Me.ContextMenu IsNot Nothing Then
                If Me.FindForm.ContextMenu IsNot Nothing Then
                    If Me.FindForm.ContextMenu.MenuItems.Count > 0 Then
                        Me.ContextMenu.MenuItems.Add(ActionConstants.FILE_MENU_SEPERATOR)
                        Me.ContextMenu.MergeMenu(Me.FindForm.ContextMenu)
                        Me.ContextMenu.MenuItems.Add(ActionConstants.FILE_MENU_SEPERATOR)
                    End If
                End If
            End If

        End If

    End Sub

    Private Sub mntToggleCheckBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntToggleCheckBox.Click
        ' Switches check boxes on or off; the next opening of the menu updates the toggle text.
        CheckBoxes = Not CheckBoxes

    End Sub

    Private Sub mntToggleCheckBox_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntToggleCheckBox.DropDownOpening
        If CheckBoxes Then
            Me.Text = SHOW_CHECK_BOX
        Else
            Me.Text = HIDE_CHECK_BOX
        End If
    End Sub

    Private Sub InhtColumnHeader_WidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles Me.ColumnWidthChanging
        mblnIsWidthChanged = True
    End Sub

    ''' <summary>
    ''' Only widths that follow a ColumnWidthChanging event are limited, so width 0 set in code for
    ''' hidden columns stays 0. A column dragged to 12 pixels is set back to 20.
    ''' </summary>
    Private Sub InhtColumnHeader_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles Me.ColumnWidthChanged
        'Set the min column width to 20. Column cannot be less than 20 pixels
        Dim index As Integer = e.ColumnIndex
        Dim minColumnWidth As Integer = 20
        If mblnIsWidthChanged = True Then
            mblnIsWidthChanged = False
            If Me.Columns(index).Width < minColumnWidth Then
                Me.Columns(index).Width = minColumnWidth
            End If
        End If


    End Sub


    ''' <summary>
    ''' Compares two rows by the cell in one column, for the ListView sorter. Numeric cells compare
    ''' as doubles, date cells compare as text in the reverse direction, and other cells compare as
    ''' text. AltSort reverses each mode. Any comparison involving the totals row returns 0.
    ''' </summary>
    Public Class SortClass
        Implements IComparer

        Private mintPosition As Integer
        Private mblnNumeric As Boolean
        Private mblnDates As Boolean
        Private mblnReverse As Boolean
        Private mblnTotalIncluded As Boolean
        Private mintRowIndexOfTotals As Integer

        Public Property column() As Integer
            Get
                Return mintPosition
            End Get
            Set(ByVal value As Integer)
                mintPosition = value
            End Set
        End Property
        Public Property Numeric() As Boolean
            Get
                Return mblnNumeric
            End Get
            Set(ByVal value As Boolean)
                mblnNumeric = value
            End Set
        End Property
        Public Property Dates() As Boolean
            Get
                Return mblnDates
            End Get
            Set(ByVal value As Boolean)
                mblnDates = value
            End Set
        End Property
        Public Property AltSort() As Boolean
            Get
                Return mblnReverse
            End Get
            Set(ByVal value As Boolean)
                mblnReverse = value
            End Set
        End Property

        Public Property TotalIncluded() As Boolean
            Get
                Return mblnTotalIncluded
            End Get
            Set(value As Boolean)
                mblnTotalIncluded = value
            End Set
        End Property

        Public Property RowIndexOfTotals() As Integer
            Get
                Return mintRowIndexOfTotals
            End Get
            Set(value As Integer)
                mintRowIndexOfTotals = value
            End Set
        End Property

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim itemX As ListViewItem = CType(x, System.Windows.Forms.ListViewItem)
            Dim itemY As ListViewItem = CType(y, System.Windows.Forms.ListViewItem)

            If mblnTotalIncluded Then   'With Totals included in ListView and Applying a sort on a particular column.
                'Keep the Total Row in place while sorting.
                If itemY.Index = mintRowIndexOfTotals Or itemX.Index = mintRowIndexOfTotals Then
                    Return 0
                End If
            End If

            'This is only for those columns that have numeric data
            Try
                ' Numeric mode: a ZERO_STRING cell on either side compares as equal. The normal
                ' direction is descending: for x = 5 and y = 10 it returns 1, so 10 comes before
                ' 5. AltSort returns the opposite.
                If mblnNumeric Then
                    If itemY.SubItems(mintPosition).Text = ZERO_STRING Or itemY.SubItems(mintPosition).Text Is Nothing _
                        Or itemX.SubItems(mintPosition).Text = ZERO_STRING Or itemX.SubItems(mintPosition).Text Is Nothing Then
                        Return 0
                    End If
                    If mblnReverse Then
                        If Convert.ToDouble(itemY.SubItems(mintPosition).Text) = Convert.ToDouble(itemX.SubItems(mintPosition).Text) Then Return 0
                        If Convert.ToDouble(itemY.SubItems(mintPosition).Text) > Convert.ToDouble(itemX.SubItems(mintPosition).Text) Then Return -(1)
                        If Convert.ToDouble(itemY.SubItems(mintPosition).Text) < Convert.ToDouble(itemX.SubItems(mintPosition).Text) Then Return 1
                    Else
                        If Convert.ToDouble(itemY.SubItems(mintPosition).Text) = Convert.ToDouble(itemX.SubItems(mintPosition).Text) Then Return 0
                        If Convert.ToDouble(itemY.SubItems(mintPosition).Text) > Convert.ToDouble(itemX.SubItems(mintPosition).Text) Then Return 1
                        If Convert.ToDouble(itemY.SubItems(mintPosition).Text) < Convert.ToDouble(itemX.SubItems(mintPosition).Text) Then Return -(1)
                    End If
                ElseIf Me.mblnDates Then
                    ' Dates are compared as plain text, so the order follows the characters rather
                    ' than the calendar. The normal direction compares y with x, which gives
                    ' descending text order.
                    If itemY.SubItems(mintPosition).Text = ZERO_STRING Or itemY.SubItems(mintPosition).Text Is Nothing _
                        Or itemX.SubItems(mintPosition).Text = ZERO_STRING Or itemX.SubItems(mintPosition).Text Is Nothing Then
                        Return 0
                    End If
                    If mblnReverse Then
                        Return (String.Compare(CType(x, ListViewItem).SubItems(mintPosition).Text, CType(y, ListViewItem).SubItems(mintPosition).Text))
                    Else
                        Return (String.Compare(CType(y, ListViewItem).SubItems(mintPosition).Text, CType(x, ListViewItem).SubItems(mintPosition).Text))
                    End If
                Else
                    ' Text mode: the normal direction is ascending by culture-aware string
                    ' comparison, and AltSort gives descending.
                    If mblnReverse Then
                        Return (String.Compare(itemY.SubItems(mintPosition).Text, itemX.SubItems(mintPosition).Text))
                    Else
                        Return (String.Compare(itemX.SubItems(mintPosition).Text, itemY.SubItems(mintPosition).Text))
                    End If
                End If
            Catch ex As Exception
                ' If a cell is missing or numeric text does not parse, the error is logged and the
                ' function returns its default of 0, so those two rows count as equal.
                WriteLog(CONST_INHT_SORTCLASS & ex.Message)
                WriteLog(CONST_INHT_SORTCLASS)
            End Try
        End Function


    End Class

    ''' <summary>
    ''' A header that keeps the column's numeric position from record 4, so GetColumnID can find a
    ''' column by position instead of by name.
    ''' </summary>
    Private Class InhtColumnHeader
        Inherits ColumnHeader
        Private mintPositionNumber As Integer = -1

        Public ReadOnly Property PositionInDataString() As Integer
            Get
                Return mintPositionNumber
            End Get
        End Property

        Public Sub New(ByVal pstrText As String, ByVal pstrNumber As String)
            MyBase.New()
            MyBase.Text = pstrText
            ' Only non-blank numeric text sets the position: "7" gives 7, while "" or "x" leaves
            ' -1, which no position lookup can match.
            If Not pstrNumber Is Nothing AndAlso pstrNumber.Trim.Length > 0 AndAlso IsNumeric(pstrNumber) Then
                mintPositionNumber = CType(pstrNumber, Integer)
            End If
        End Sub
    End Class


End Class
