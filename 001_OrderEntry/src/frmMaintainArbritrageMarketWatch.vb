' Lets a user create or edit a multi-leg market watch: its name, its number of legs, the fields
' and the underlying, exchange and market of each leg, and up to four formula columns. With
' isLocalDB or IsTemporaryMarketWatch set, a MarketWatchController supplies the fields,
' MarketWatchLegInfo controls show the legs and FormValid saves. Otherwise a background request
' returns records that are read in sequence by a pointer handed from FillDataLocal through
' CreateListViews, FillColumnFieldsFromServer and FillFormulaColumns, and SaveData posts parallel
' name and value arrays. objHash and objSelectedFields hold the fields already in the watch, and
' they must be filled before the list views are built, because the check marks and
' GetSelectedFields depend on them.
Imports GUI
Imports CommonDialog
Imports RecordSplitter
Imports Constants
Imports Constants.General
Imports ZALRORO
Imports ZALRORO.LocalMarketWatch
Imports Utilities.UtilitiesHelper

Public Class frmMaintainArbritrageMarketWatch
    Inherits cmpForm

#Region " ---- Structures"

    ''' <summary>
    ''' Header of one market watch, with every value kept as a string. It is either read by position
    ''' from a server record or built from the typed name and leg count. AddMWParamValues sends its
    ''' members in a fixed order. When the second constructor is used, the defaults (segment "1",
    ''' format "0", type "1", admin "N") are what gets posted.
    ''' </summary>
    Private Class MarketWatchRow
        Public bxMarketWatchId As String = EMPTY_STRING
        Public bxUserID As String = EMPTY_STRING
        Public bxMarketWatchName As String = EMPTY_STRING
        Public bxSegmentId As String = "1"
        Public bxFormat As String = "0"
        Public bxField1 As String = EMPTY_STRING
        Public bxField2 As String = EMPTY_STRING
        Public bxField3 As String = EMPTY_STRING
        Public bxField4 As String = EMPTY_STRING
        Public bxRowState As String = EMPTY_STRING
        Public bxType As String = "1"
        Public bxAdmin As String = "N"
        Public bxNoOfLegs As String = EMPTY_STRING
        Public bxSortType As String = EMPTY_STRING
        Public bxSortOrder As String = EMPTY_STRING
        Public bxSortFrequency As String = EMPTY_STRING

        ''' <summary>
        ''' Maps the server record by index. Indexes 5 to 8, named CreatedBy to UpdatedOn in
        ''' bxField, are skipped. bxSortOrder is not read, so it keeps its empty default. The record
        ''' needs at least 19 entries, or the indexing throws and the pre-edit load fails.
        ''' </summary>
        Public Sub New(ByVal pobjRec As String())
            bxMarketWatchId = pobjRec(0)
            bxUserID = pobjRec(1)
            bxMarketWatchName = pobjRec(2)
            bxSegmentId = pobjRec(3)
            bxFormat = pobjRec(4)
            bxField1 = pobjRec(9)
            bxField2 = pobjRec(10)
            bxField3 = pobjRec(11)
            bxField4 = pobjRec(12)
            bxRowState = pobjRec(13)
            bxType = pobjRec(14)
            bxAdmin = pobjRec(15)
            bxNoOfLegs = pobjRec(16)
            bxSortType = pobjRec(17)
            bxSortFrequency = pobjRec(18)
        End Sub

        ''' <summary>
        ''' Used by cmdSave_Click for a watch that has no loaded header. bxMarketWatchId stays
        ''' empty, which is harmless because the Id parameter is only sent when mpintMarketWatchId
        ''' is above zero.
        ''' </summary>
        Public Sub New(ByVal pstrMarketWatchName As String, ByVal pstrNoOfLegs As String, Optional ByVal pstrUserId As String = "")
            bxMarketWatchName = pstrMarketWatchName
            bxUserID = pstrUserId
            bxNoOfLegs = pstrNoOfLegs
        End Sub

        ''' <summary>
        ''' The values match the record positions read by the first constructor, for example Field1
        ''' = 9 and SortFrequency = 18.
        ''' </summary>
        Public Enum bxField
            Id
            UserId
            Name
            SegmentId
            Format
            CreatedBy
            CreatedOn
            UpdatedBy
            UpdatedOn
            Field1
            Field2
            Field3
            Field4
            RowState
            MWType
            Admin
            NoOfLegs
            SortType
            SortFrequency
        End Enum

    End Class

    ''' <summary>
    ''' One field or formula column of a watch, kept as strings for posting. Rows read from the
    ''' server keep their id, position and row state, so a save sends them back unchanged. Rows
    ''' built for new picks get their position from GetSelectedFields. Field id, leg id, formula id
    ''' and position start as PIPE_SEPERATOR until a constructor sets them.
    ''' </summary>
    Private Class MarketWatchFieldRow
        Implements IComparable(Of MarketWatchFieldRow)

        Public dblID As String = EMPTY_STRING
        Public intFieldId As String = PIPE_SEPERATOR
        Public strLegId As String = PIPE_SEPERATOR
        Public strFormulaId As String = PIPE_SEPERATOR
        Public intSortSequence As String = EMPTY_STRING
        Public intSortOrder As String = EMPTY_STRING
        Public intPosition As String = PIPE_SEPERATOR
        Public intField1 As String = EMPTY_STRING
        Public intField2 As String = EMPTY_STRING
        Public intField3 As String = EMPTY_STRING
        Public intField4 As String = EMPTY_STRING
        Public intRowState As String = EMPTY_STRING
        Public intDisplayName As String = EMPTY_STRING
        Public intRemovable As String = EMPTY_STRING
        Public intName As String = EMPTY_STRING
        Public intIsPut As String = EMPTY_STRING
        Public FormatInfo As String = EMPTY_STRING

        ''' <summary>
        ''' Reads a field record in the order given by bzField, from Id up to FormatInfo, so it
        ''' needs at least 11 entries. An empty IsPut entry is what Save_PreEdit_MWF_Parms uses to
        ''' tell a leg field from a formula.
        ''' </summary>
        Public Sub New(ByVal pobjRecordHelper() As String)
            dblID = pobjRecordHelper(0)
            intRowState = pobjRecordHelper(1)
            strLegId = pobjRecordHelper(2)
            intPosition = pobjRecordHelper(3)
            intFieldId = pobjRecordHelper(4)
            intDisplayName = pobjRecordHelper(5)
            intRemovable = pobjRecordHelper(6)
            strFormulaId = pobjRecordHelper(7)
            intName = pobjRecordHelper(8)
            intIsPut = pobjRecordHelper(9)
            FormatInfo = pobjRecordHelper(10)
        End Sub

        ''' <summary>
        ''' Copies a local MarketWatchField and turns numbers into text with CStr. FillFields uses
        ''' it to record formulas already in a watch. intIsPut stays empty.
        ''' </summary>
        Public Sub New(ByVal pobjMarketWatchField As MarketWatchField)
            dblID = CStr(pobjMarketWatchField.Id)
            intFieldId = CStr(pobjMarketWatchField.FieldId)
            strLegId = CStr(pobjMarketWatchField.LegId)
            strFormulaId = CStr(pobjMarketWatchField.FormulaID)
            intSortSequence = CStr(pobjMarketWatchField.SortSequence)
            intSortOrder = CStr(pobjMarketWatchField.SortOrder)
            intPosition = CStr(pobjMarketWatchField.Position)
            intField3 = pobjMarketWatchField.Field3
            intRowState = CStr(pobjMarketWatchField.RowState)
            intDisplayName = pobjMarketWatchField.DisplayName
            intRemovable = CStr(pobjMarketWatchField.Removeable)
            intName = pobjMarketWatchField.Name
            FormatInfo = pobjMarketWatchField.FormatInfo
        End Sub

        ''' <summary>
        ''' A Nothing leg marks a formula. The id then goes to strFormulaId, the leg becomes "0",
        ''' and intFieldId keeps its default. Otherwise the id is a field id on the given leg.
        ''' GetSelectedFields uses both forms, and FillColumnFieldsFromServer uses the second.
        ''' </summary>
        Public Sub New(ByVal pstrFieldId As String, ByVal pstrLegId As String, ByVal pstrName As String)
            If pstrLegId Is Nothing Then
                strFormulaId = pstrFieldId
                strLegId = CStr(0)
            Else
                intFieldId = pstrFieldId
                strLegId = pstrLegId
            End If
            intDisplayName = pstrName
        End Sub

        ''' <summary>
        ''' Positions compare as text, not as numbers, so "10" orders before "9".
        ''' </summary>
        Public Function CompareTo(ByVal other As MarketWatchFieldRow) As Integer Implements System.IComparable(Of MarketWatchFieldRow).CompareTo
            Return Me.intPosition.CompareTo(other.intPosition)
        End Function

        ''' <summary>
        ''' Names the record positions read by the first constructor. Value has no counterpart
        ''' there.
        ''' </summary>
        Public Enum bzField
            Id
            RowState
            LegId
            Position
            FieldId
            DisplayName
            Removable
            FormulaId
            Name
            IsPut
            FormatInfo
            Value
        End Enum
    End Class

    ''' <summary>
    ''' One leg parsed from the comma and caret list kept in a watch's Field4. Field4Details gives
    ''' each part's index inside a leg: name 0, exchange 1, market 2. FillFields uses the same
    ''' indexes.
    ''' </summary>
    Public Class Field4
        Public Name As String = EMPTY_STRING
        Public MarketId As Integer
        Public ExchangeId As Integer

        Public Enum Field4Details
            Name = 0
            MarketId = 2
            ExchangeId = 1
        End Enum
    End Class

#End Region

#Region " NESTED CLASS FOR MAINTAINING ORDER OF FIELDS AND FORMULA IN LISTVIEW itself "
    ''' <summary>
    ''' List item for a market watch field, checked according to the field's selection
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ScreenFieldListView
        Inherits ListViewItem

        ''' <summary>
        ''' The controller's field object. lvwGrid_ItemCheckLocal writes the Selected flag back to
        ''' it, so checking an item changes what the controller will save.
        ''' </summary>
        Private pobjMarketWatchField As MarketWatchField

        ''' <summary>
        ''' used when we click on Edit MarketWatch
        ''' </summary>
        ''' <remarks></remarks>
        Private pintMarketWatchId As Integer

#Region " --- Structors "
        ''' <summary>
        ''' Builds the sub-items at construction, so the item is complete before FillColumnFields
        ''' inserts it into a list.
        ''' </summary>
        Public Sub New(ByRef pobjMWField As MarketWatchField, ByVal pintMWId As Integer)
            MyBase.New()
            pobjMarketWatchField = pobjMWField
            pintMarketWatchId = pintMWId
            LoadScreenFieldList()
        End Sub
#End Region

#Region " --- Properties "

        Public ReadOnly Property MarketWatchField() As MarketWatchField
            Get
                Return pobjMarketWatchField
            End Get
        End Property

#End Region

#Region " --- Private functions -- LoadScreenFieldList "
        ''' <summary>
        ''' Column layout: Text holds Removeable as "True" or "False", sub-item 1 the display name,
        ''' sub-item 2 the field id. When editing, the saved Selected flag sets the check. For a new
        ''' watch the DefaultField flag sets it.
        ''' </summary>
        Private Sub LoadScreenFieldList()
            Me.Text = CStr(pobjMarketWatchField.Removeable)
            Me.SubItems.Add(pobjMarketWatchField.DisplayName)
            Me.SubItems.Add(CStr(pobjMarketWatchField.FieldId))
            If pintMarketWatchId > 0 Then
                Me.Checked = pobjMarketWatchField.Selected
            Else
                Me.Checked = pobjMarketWatchField.DefaultField
            End If
        End Sub
#End Region

    End Class

#End Region

#Region " --- Private Variables "

    ''' <summary>
    ''' Joins leg and field id into objHash keys. Leg "1" with field "25" gives "1_25".
    ''' </summary>
    Private Const cstrKeySeparator As String = "_"
    ''' <summary>
    ''' Marker returned by LegCollection and FieldCollection when a leg of a multi-leg watch has no
    ''' underlying. Callers compare it after Trim and ToUpper.
    ''' </summary>
    Private Const cstrNoUnderlying As String = "WUNDERLYING"
    ''' <summary>
    ''' Second marker compared against the results of LegCollection and FieldCollection by
    ''' cmdSave_Click and FormValid.
    ''' </summary>
    Private Const cstrEndOfKeyData As String = "ENDOFKEYDATA"

    Private alstGridStrings As New ArrayList           'Array List containing the field listviews of the legs
    ''' <summary>
    ''' Exchange combo of each server-path leg. The index is the leg number, kept in step with
    ''' alstGridStrings by CreateListViews.
    ''' </summary>
    Private alstGrdComboItems As New ArrayList
    ''' <summary>
    ''' Market combo of each server-path leg. The cmpCmbof combos are stored here, and LegCollection
    ''' reads the market id from them.
    ''' </summary>
    Private alstGrdTextBoxItems As New ArrayList
    Private alstGrdLabels As New ArrayList
    ''' <summary>
    ''' Underlying text box of each server-path leg. LegCollection reads it to build Field4.
    ''' </summary>
    Private alstGrdHdrs As New ArrayList
    ''' <summary>
    ''' Header of the watch being edited. It is Nothing for a new watch until cmdSave_Click creates
    ''' it. CreateListViews reads its bxField4 to pre-fill leg details.
    ''' </summary>
    Private objMarketWatch As MarketWatchRow
    ''' <summary>
    ''' Leg fields already in the watch, keyed leg_fieldId. On edit Save_PreEdit_MWF_Parms fills it.
    ''' For a new watch FillColumnFieldsFromServer fills it with default fields. GetSelectedFields
    ''' reuses the rows found here instead of creating new ones.
    ''' </summary>
    Private objHash As New Dictionary(Of String, MarketWatchFieldRow)
    ''' <summary>
    ''' Formula columns already in the watch, keyed by formula id. Checking an id found here adds
    ''' nothing to pobjMarketWatch, and FillFormulaColumns uses it to pre-check items.
    ''' </summary>
    Private objSelectedFields As New Dictionary(Of Integer, MarketWatchFieldRow)
    ''' <summary>
    ''' Formula fields picked on the local path, collected by lvwFormulaColumns_ItemCheck and handed
    ''' to the controller as MarketWatchSelectedFormulas when FormValid saves.
    ''' </summary>
    Private pobjMarketWatch As MarketWatchFieldsCollection
    ''' <summary>
    ''' Request URL chosen by FormLoadBO and read by the background task when it runs.
    ''' </summary>
    Private strXML As String = EMPTY_STRING
    ''' <summary>
    ''' Parsed server response. Its rows are read by position, and the current row index is passed
    ''' between methods as a Short pointer.
    ''' </summary>
    Private objRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Zero means a new watch. Any positive value switches every method to edit behaviour. SaveData
    ''' sets it after a new watch is added.
    ''' </summary>
    Private mpintMarketWatchId As Long
    Public mLoaded As Boolean
    ''' <summary>
    ''' Zero means pobjMarketWatch has not been created yet. After that it is the position given to
    ''' the next picked formula. FormValid resets it to zero after a save.
    ''' </summary>
    Private intFieldCounter As Integer = 0
    ''' <summary>
    ''' Set by SaveData or FormValid. cmdSave_Click reads it to decide whether to offer opening the
    ''' watch.
    ''' </summary>
    Private IsNewMarketWatch As Boolean
    Private mblnFormDirty As Boolean
    Public Event MarketWatchUpdated(ByVal pintMarketWatchId As Integer)
    ''' <summary>
    ''' Created by FormLoad on the local path only. On the server path it stays Nothing, and
    ''' FormValid then returns False.
    ''' </summary>
    Private mobjMWController As MarketWatchController

    Private FormulaForm As MultiLegMW.frmFormulaBuilder
#End Region

#Region " Variable For Local DB "

    ''' <summary>
    ''' Request arrays for the formula list, five slots each. Fetch_MWFormula_Parms sets only the
    ''' first two, and the remaining slots stay Nothing.
    ''' </summary>
    Private strParamNames(4) As String
    Private strMethodNames(4) As String
    ''' <summary>
    ''' Formulas by name, filled by FillDictionaryData and handed to the formula builder.
    ''' </summary>
    Public dctFormula As System.Collections.Generic.Dictionary(Of String, MultiLegMW.struFormula)
    ''' <summary>
    ''' Connection passed to FormulaLocal by EditFormulaLocal.
    ''' </summary>
    Private mcnMWBuilder As Finisar.SQLite.SQLiteConnection

#End Region

#Region "GUI Properties"

    ''' <summary>
    ''' Set by the caller before the form loads. A value above zero selects edit mode in Load, the
    ''' fill methods and the save methods.
    ''' </summary>
    Public Property MarketWatchId() As Long
        Get
            Return mpintMarketWatchId
        End Get
        Set(ByVal Value As Long)
            mpintMarketWatchId = Value
        End Set
    End Property
    ''' <summary>
    ''' When True, the form takes the local path even if isLocalDB is False, and Load hides the
    ''' arbitrage checkbox.
    ''' </summary>
    Public Property IsTemporaryMarketWatch() As Boolean
        Get
            Return mblnFormDirty
        End Get
        Set(ByVal Value As Boolean)
            mblnFormDirty = Value
        End Set
    End Property

#End Region

#Region " Methods And Functions "

    ''' <summary>
    ''' Rebuilds the leg panes for the typed leg count. Load and the arbitrage checkbox also call it
    ''' with Nothing arguments. Local path: the controller gets the new count, regenerates its field
    ''' list, FillFields rebuilds the MarketWatchLegInfo controls, and pobjMarketWatch is replaced,
    ''' which drops formula picks made so far. Server path: CreateListViews grows or shrinks the
    ''' list views, and the count decides which extra controls are shown.
    ''' </summary>
    Private Sub txtNoOfLegs_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoOfLegs.LostFocus
        If isLocalDB = True OrElse IsTemporaryMarketWatch = True Then
            ' Non-numeric or negative input shows a message and leaves the panes as they are.
            If ((IsNumeric(txtNoOfLegs.Text) = False) OrElse (CInt(txtNoOfLegs.Text) < 0)) Then
                MyMessage.Show("No. of legs must numeric and greater than zero", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
            Else
                ' A count of 0 is turned into 1, so at least one leg pane always exists.
                If CDbl(txtNoOfLegs.Text) = 0 Then
                    txtNoOfLegs.Text = CStr(1)
                End If
                Me.cmdSave.Enabled = True
                mobjMWController.MarketWatch.NoOfLegs = CInt(txtNoOfLegs.Text)
                ' Order matters: FillFields reads the controller's MarketWatchFields per leg, so
                ' the list must be regenerated first.
                mobjMWController.GenerateMWFieldList()
                FillFields(Integer.Parse(txtNoOfLegs.Text))
                ' intFieldCounter is not reset here, so later formula picks keep numbering from
                ' its current value.
                pobjMarketWatch = New MarketWatchFieldsCollection
                Me.cmdSave.Enabled = True
            End If
        Else
            If ((IsNumeric(txtNoOfLegs.Text) = False) OrElse (CInt(txtNoOfLegs.Text) < 0)) Then
                MyMessage.Show("No. of legs must numeric and greater than zero", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
            Else
                If CDbl(txtNoOfLegs.Text) = 0 Then
                    txtNoOfLegs.Text = CStr(1)
                End If
                Me.cmdSave.Enabled = True
                ' Pointer 0: for a new watch, row 0 of the pre-add response carries the field
                ' count, and rows 1 onward are the field rows that each added leg lists.
                CreateListViews(0)
                ' A single leg hides the extra controls and offers the reference watch option.
                ' More legs show the controls and clear the reference choice.
                If txtNoOfLegs.Text = "1" Then
                    SetOtherControlsVisibility(False)
                Else
                    chkreferancemw.Checked = False
                    SetOtherControlsVisibility(True)
                End If

                Me.cmdSave.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' By De Morgan, a control is toggled only when its name equals connTypeLbl, "cmdUp",
    ''' "cmdDown", noOfLegLbl, lvwFormulaColumnsBase or txtNoOfLegsBase. The reference checkbox gets
    ''' the opposite visibility, and its combo stays visible only while it is checked.
    ''' </summary>
    Private Sub SetOtherControlsVisibility(ByVal pblnVisible As Boolean)
        For Each lctlControl As Control In plnListView.Controls
            If Not (lctlControl.Name <> connTypeLbl AndAlso lctlControl.Name <> "cmdUp" _
                AndAlso lctlControl.Name <> "cmdDown" AndAlso lctlControl.Name <> noOfLegLbl _
                AndAlso lctlControl.Name <> lvwFormulaColumnsBase) _
                OrElse lctlControl.Name = txtNoOfLegsBase Then
                lctlControl.Visible = pblnVisible
            End If
        Next
        chkreferancemw.Visible = Not pblnVisible
        cmbMarketWatch.Visible = chkreferancemw.Checked
    End Sub

    ''' <summary>
    ''' Shared by the designer checkbox and each leg's checkbox made in CreateListViews. The last
    ''' character of the sender's name picks the target: a digit selects that leg's list view in
    ''' alstGridStrings, and anything else selects the formula list. Only one character is read, so
    ''' a name ending in "12" selects leg 2.
    ''' </summary>
    Private Sub chkMarkUnmarkAll_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMarkUnmarkAll.CheckedChanged
        Dim lintCounter As Short
        Dim lobjLvw As ListView
        Dim pstrTempStr As String = CStr(sender.Name)

        pstrTempStr = pstrTempStr.Substring(pstrTempStr.Length - 1)

        If IsNumeric(pstrTempStr) Then
            lobjLvw = CType(alstGridStrings(CInt(pstrTempStr)), ListView)
        Else
            lobjLvw = lvwFormulaColumns
        End If

        ' Indeterminate, which is how leg checkboxes start, counts as not checked. Writing the
        ' value back turns an Indeterminate box into Unchecked.
        Dim newValue As CheckState
        If sender.CheckState = CheckState.Checked Then
            newValue = CheckState.Checked
        Else
            newValue = CheckState.Unchecked
        End If

        sender.CheckState = newValue

        ' The CheckState value is assigned to a Boolean: Checked (1) gives True and Unchecked (0)
        ' gives False. Each assignment raises that list's ItemCheck, so per-item rules such as
        ' lvwLegGrid_ItemCheck can override the mark.
        For lintCounter = 0 To CShort(lobjLvw.Items.Count - 1)
            lobjLvw.Items.Item(lintCounter).Checked = newValue
        Next
    End Sub

    ''' <summary>
    ''' The item text is the number of legs a field needs. A field needing more legs than the watch
    ''' has is refused: text "3" with 2 legs forces the item unchecked.
    ''' </summary>
    Private Sub lvwGrid_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim lstLvwBody As ListViewItem = CType(sender.Items(e.Index), ListViewItem)
        If CInt(lstLvwBody.Text) > CInt(txtNoOfLegs.Text) Then
            MyMessage.Show("Field has no of legs " & lstLvwBody.Text & " which is greator than no of legs for current marketwatch", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
            e.NewValue = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Attached to each server-path leg list. Any item whose text is not 1 is forced checked, so
    ''' only single-leg fields can be toggled. An item "2" stays checked even if the user clicks it.
    ''' </summary>
    Private Sub lvwLegGrid_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim lstLvwBody As ListViewItem = CType(sender.Items(e.Index), ListViewItem)
        If CDbl(lstLvwBody.Text) <> 1 Then
            e.NewValue = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Picks the path. Local or temporary: FormLoad runs at once, and for a new watch LostFocus
    ''' builds the leg panes. Server: FormLoadBO starts a background request, and mLoaded is set
    ''' later by its continuation. Any exception here disables Save and makes Cancel the accept
    ''' button.
    ''' </summary>
    Private Sub frmMaintainArbritrageMarketWatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If IsTemporaryMarketWatch = True Then
                chkArbitrageMW.Visible = False
            End If

            ' Numeric-only typing for the leg count, attached on each load.
            AddHandler txtNoOfLegs.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

            If isLocalDB = True OrElse IsTemporaryMarketWatch = True Then

                FormLoad()
                mLoaded = True
                If mpintMarketWatchId = 0 Then
                    txtNoOfLegs_LostFocus(Nothing, Nothing)
                End If

            Else
                If isLocalDB = False Then
                    FormLoadBO()
                End If
            End If

        Catch ex As Exception
            cmdSave.Enabled = False
            Me.AcceptButton = cmdCancel
            mLoaded = False
            MyMessage.Show(ex.Message, myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
        End Try

    End Sub

    ''' <summary>
    ''' Edit mode hides the reference controls and uses the pre-edit URL. New mode fills the
    ''' reference combo with the user's type 1 watches, sorted, and uses the pre-add URL. The
    ''' request then runs on a thread-pool task, and the continuation fills the form.
    ''' </summary>
    Private Sub FormLoadBO()
        cmbMarketWatch.Items.Clear()
        Dim lintCounter As Integer
        If mpintMarketWatchId > 0 Then
            chkreferancemw.Visible = False
            cmbMarketWatch.Visible = False
            strXML = MarketwatchConstants.URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH
        Else
            chkreferancemw.Visible = True
            cmbMarketWatch.Visible = True
            ' Only the first UserMarketWatchCount entries are considered. With a count of 3 and
            ' five watches in the collection, the last two are skipped.
            For Each Mwatch As LocalMarketWatch.MarketWatch In UserMarketWatchCollection
                lintCounter = lintCounter + 1
                If Not lintCounter > UserMarketWatchCount Then
                    If CDbl(Mwatch.Type) = 1 Then
                        cmbMarketWatch.Items.Add(New ComboBoxItem(CStr(Mwatch.Id), Mwatch.Name))
                    End If
                End If
            Next
            cmbMarketWatch.Sorted = True
            strXML = MarketwatchConstants.URL_PRE_ADD_ARBITRAGE_MARKET_WATCH
        End If

        ' Sends the watch id (0 for new) and the user login id. The five-slot arrays keep Nothing
        ' in the unused slots. strXML and mpintMarketWatchId are read when the task runs, not when
        ' it is created.
        Dim task As New System.Threading.Tasks.Task(Of String)(Function()
                                                                   Dim strCallParams(4) As String
                                                                   Dim strCallValues(4) As String
                                                                   strCallParams(0) = MarketWatchBean.f_Id
                                                                   strCallParams(1) = MarketWatchBean.f_UsId
                                                                   strCallValues(0) = CStr(mpintMarketWatchId)
                                                                   strCallValues(1) = muserData.UserLoginId
                                                                   Return callXMLServerAndGetData(strXML, strCallParams, strCallValues, False, Nothing, False, EMPTY_STRING)
                                                               End Function)
        ' The continuation runs on the UI synchronization context captured here, so FillDataLocal
        ' can touch controls. It runs whatever the outcome; on a fault it shows the message and the
        ' form stays with mLoaded False.
        task.ContinueWith(Function(ctask)
                              Try
                                  objRecordHelper = New RecordSplitter.RecordHelper(ctask.Result)
                                  ' A non-zero code in row 0, field 0 is a server error. Its text
                                  ' in field 1 is appended to the message and handled by the catch
                                  ' below.
                                  If CInt(objRecordHelper.getField(0, 0)) <> 0 Then
                                      Throw New Exception(PLEASE_CONTACT_SUPPORT & objRecordHelper.getField(0, 1))
                                  End If
                                  FillDataLocal()
                                  mLoaded = True
                                  ' For a new watch, nothing has built the leg panes yet, so
                                  ' LostFocus does it here, after the response is stored.
                                  If mpintMarketWatchId = 0 Then
                                      Call txtNoOfLegs_LostFocus(Nothing, Nothing)
                                  End If
                              Catch ex As Exception
                                  cmdSave.Enabled = False
                                  Me.AcceptButton = cmdCancel
                                  mLoaded = False
                                  ' Reading Result on a faulted task throws an AggregateException.
                                  ' GetBaseException unwraps it so the user sees the inner
                                  ' message.
                                  Dim lstrMessage As String = If(TypeOf ex Is AggregateException, ex.GetBaseException.Message, ex.Message)
                                  MyMessage.Show(lstrMessage, myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
                              End Try
                              Return EMPTY_STRING
                          End Function,
                          Threading.CancellationToken.None,
                          System.Threading.Tasks.TaskContinuationOptions.None,
                          System.Threading.Tasks.TaskScheduler.FromCurrentSynchronizationContext)
        ' The task was created cold, and the continuation is registered before Start so it cannot
        ' be missed.
        task.Start()
    End Sub

    ''' <summary>
    ''' Walks the response with lintCounter. For an edit with 3 fields: row 0 is status, row 1 the
    ''' header, row 2 status with the field count in field 2, rows 3 to 5 the fields, and from row 6
    ''' the field list block read by CreateListViews, then the formula block. For a new watch, only
    ''' the formula block is read here.
    ''' </summary>
    Private Sub FillDataLocal()

        Try

            Dim lintCounter As Short = 0

            If mpintMarketWatchId > 0 Then

                If CDbl(objRecordHelper.getField(lintCounter, 0)) = 0 Then ' if no error in returning market watch parameters
                    lintCounter = CShort(lintCounter + 1)
                    ' The header row is read at the advanced pointer. The pointer is then moved
                    ' past it below, whatever the status said.
                    Save_PreEdit_MW_Parms(lintCounter)
                End If
                lintCounter = CShort(lintCounter + 1)
                If CDbl(objRecordHelper.getField(lintCounter, 0)) = 0 Then ' if no error in returning fields data
                    Dim lintNoOfMWFields As Short = CShort(objRecordHelper.getField(lintCounter, 2))
                    lintCounter = CShort(lintCounter + 1)
                    ' Cleared first, so a repeated load cannot hit duplicate keys in
                    ' Save_PreEdit_MWF_Parms.
                    objHash.Clear()
                    objSelectedFields.Clear()
                    For lintFieldCounter As Short = 0 To CShort(lintNoOfMWFields - 1)
                        Save_PreEdit_MWF_Parms(lintCounter)
                        lintCounter = CShort(lintCounter + 1)
                    Next
                End If

                ' Must come before CreateListViews, which takes the leg count from
                ' txtNoOfLegs.Text and each leg's details from objMarketWatch.bxField4.
                txtMWName.Text = objMarketWatch.bxMarketWatchName
                txtNoOfLegs.Text = objMarketWatch.bxNoOfLegs
                txtNoOfLegs.Enabled = False

                ' The returned pointer is the row after the field list block. FillFormulaColumns
                ' starts its block there.
                lintCounter = CreateListViews(lintCounter)

                lintCounter = FillFormulaColumns(lintCounter)
            Else
                ' Row 0, field 2 counts the field rows that follow, so the formula block header
                ' sits one row after them. A count of 40 puts it at row 41.
                Dim lintNoOfMWFields As Short = CShort(CDbl(objRecordHelper.getField(lintCounter, 2)) + 1)
                lintCounter = FillFormulaColumns(lintNoOfMWFields)
            End If

            ' Removing before adding keeps exactly one handler if the form loads data again.
            RemoveHandler txtMWName.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_SpecialCharCustomAudit_KeyPress
            AddHandler txtMWName.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_SpecialCharCustomAudit_KeyPress

        Catch ex As Exception
            cmdSave.Enabled = False
            Me.AcceptButton = cmdCancel
            ' Rethrown with context. The continuation's catch shows the message and leaves mLoaded
            ' False.
            Throw New Exception("Error While Loading the Form--" & vbCr & ex.Message, ex)
        End Try

    End Sub

    Public Sub Save_PreEdit_MW_Parms(ByRef pintRecordPointer As Short)
        ' The record at the pointer becomes the edit header used by SaveData and CreateListViews.
        objMarketWatch = New MarketWatchRow(objRecordHelper.getRecord(pintRecordPointer))
    End Sub

    ''' <summary>
    ''' Sorts each saved field into one of two dictionaries. An empty IsPut means a leg field,
    ''' stored in objHash under leg_fieldId, so leg "1", field "25" gives "1_25". Otherwise it is a
    ''' formula, stored in objSelectedFields under its formula id. A duplicate key throws and aborts
    ''' the load.
    ''' </summary>
    Public Sub Save_PreEdit_MWF_Parms(ByRef pintRecordPointer As Short)
        Dim lobjBaseObject As MarketWatchFieldRow
        lobjBaseObject = New MarketWatchFieldRow(objRecordHelper.getRecord(pintRecordPointer))
        If lobjBaseObject.intIsPut = EMPTY_STRING Then
            objHash.Add(lobjBaseObject.strLegId & cstrKeySeparator & lobjBaseObject.intFieldId, lobjBaseObject)
        Else
            objSelectedFields.Add(CInt(lobjBaseObject.strFormulaId), lobjBaseObject)
        End If

    End Sub

    ''' <summary>
    ''' Block layout: the row at the pointer holds the count in field 2, then one row per formula
    ''' with id in field 0, title in field 1 and legs in field 3. It returns the row after the
    ''' block: pointer 10 with count 3 reads rows 11 to 13 and returns 14. The columns (legs, name,
    ''' id) are the layout lvwFormulaColumns_ItemCheck and GetSelectedFields read.
    ''' </summary>
    Public Function FillFormulaColumns(ByVal pintRecordPointer As Short) As Short
        ' The handler is attached before the pre-checks below. Each pre-check runs
        ' lvwFormulaColumns_ItemCheck, which skips ids already in objSelectedFields, so no
        ' duplicates are queued.
        RemoveHandler lvwFormulaColumns.ItemCheck, AddressOf lvwFormulaColumns_ItemCheck
        AddHandler lvwFormulaColumns.ItemCheck, AddressOf lvwFormulaColumns_ItemCheck
        lvwFormulaColumns.Clear()
        lvwFormulaColumns.Columns.Add(EMPTY_STRING, 20, HorizontalAlignment.Right)
        lvwFormulaColumns.Columns.Add(strName_Captial, lvwFormulaColumns.Width, HorizontalAlignment.Left)
        lvwFormulaColumns.Columns.Add(strId_Caps, 10, HorizontalAlignment.Left)
        lvwFormulaColumns.CheckBoxes = True
        Dim lintCounter1 As Short = CShort(objRecordHelper.getField(pintRecordPointer, 2))
        pintRecordPointer = CShort(pintRecordPointer + 1)
        lintCounter1 = CShort(lintCounter1 + pintRecordPointer)

        While pintRecordPointer < lintCounter1

            lvwFormulaColumns.Items.Add(EMPTY_STRING)
            Dim Id As String = objRecordHelper.getField(pintRecordPointer, 0)
            Dim strTitle As String = objRecordHelper.getField(pintRecordPointer, 1)
            Dim intFormulaId As String = objRecordHelper.getField(pintRecordPointer, 3)

            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Text = intFormulaId
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(strTitle)
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(Id)
            If mpintMarketWatchId > 0 Then
                If objSelectedFields.ContainsKey(CInt(Id)) Then
                    lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Checked = True
                End If
            End If
            pintRecordPointer = CShort(pintRecordPointer + 1)
        End While
        ' The formula panel is shown whenever at least one formula exists.
        If lvwFormulaColumns.Items.Count > 0 Then
            chkShowFormulas.CheckState = CheckState.Checked
            pnlFormula.Visible = True
        Else
            chkShowFormulas.CheckState = CheckState.Unchecked
        End If

        Return pintRecordPointer
    End Function

    ''' <summary>
    ''' Local counterpart of FillFormulaColumns. Formulas come from ZALRORO.FormulaLocal.GetFormulas
    ''' for the user's back-office id and fill the same three columns. On edit, ids that FillFields
    ''' has already put in objSelectedFields are pre-checked.
    ''' </summary>
    Public Sub FillFormulaColumnsLocal()
        Dim formulaData As MultiLegMW.FormulaData
        Dim mcnMWBuilder As Finisar.SQLite.SQLiteConnection = Nothing
        Dim GetFormulas As System.Collections.ArrayList
        Dim objformulaLocal As New ZALRORO.FormulaLocal(mcnMWBuilder, muserData.UserId)
        GetFormulas = ZALRORO.FormulaLocal.GetFormulas(mcnMWBuilder, muserData.UserBackOfficeId)
        RemoveHandler lvwFormulaColumns.ItemCheck, AddressOf lvwFormulaColumns_ItemCheck
        AddHandler lvwFormulaColumns.ItemCheck, AddressOf lvwFormulaColumns_ItemCheck
        lvwFormulaColumns.Clear()
        lvwFormulaColumns.Enabled = True
        lvwFormulaColumns.Columns.Add(EMPTY_STRING, 20, HorizontalAlignment.Right)
        lvwFormulaColumns.Columns.Add(strName_Captial, lvwFormulaColumns.Width, HorizontalAlignment.Left)
        lvwFormulaColumns.Columns.Add(strId_Caps, 10, HorizontalAlignment.Left)
        lvwFormulaColumns.CheckBoxes = True
        Dim intFormulaColCount As Integer = GetFormulas.Count - 1
        For intCounter As Integer = 0 To intFormulaColCount
            lvwFormulaColumns.Items.Add(EMPTY_STRING)
            formulaData = CType(GetFormulas(intCounter), MultiLegMW.FormulaData)
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Text = CStr(formulaData.NoOfLegs)
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(formulaData.FormulaName)
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(CStr(formulaData.Id))
            ' Pre-checking raises lvwFormulaColumns_ItemCheck, which also applies the leg-count
            ' and four-formula limits to these items.
            If mpintMarketWatchId > 0 Then
                If objSelectedFields.ContainsKey(formulaData.Id) Then
                    lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Checked = True
                End If
            End If
        Next

        If lvwFormulaColumns.Items.Count > 0 Then
            chkShowFormulas.CheckState = CheckState.Checked
            pnlFormula.Visible = True
        Else
            chkShowFormulas.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck runs before the check changes, so e.NewValue is the pending state and CheckedItems
    ''' does not yet include this item. A formula needing more legs than the watch has is refused.
    ''' With four already checked, a fifth is refused, while three checked lets a fourth through.
    ''' The first call creates pobjMarketWatch and starts the position counter at 1.
    ''' </summary>
    Private Sub lvwFormulaColumns_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        Dim pintLeg As Integer
        Dim pstrMarketWatchFiledName As String
        Dim pintFieldId As Integer

        If intFieldCounter = 0 Then
            pobjMarketWatch = New MarketWatchFieldsCollection
            intFieldCounter += 1
        End If
        ' Reads the legs, name and id from the columns in the order FillFormulaColumns and
        ' FillFormulaColumnsLocal write them.
        pintLeg = CInt(lvwFormulaColumns.Items(e.Index).SubItems.Item(0).Text)
        pstrMarketWatchFiledName = lvwFormulaColumns.Items(e.Index).SubItems.Item(1).Text
        pintFieldId = CInt(lvwFormulaColumns.Items(e.Index).SubItems.Item(2).Text)
        If pintLeg > CDbl(txtNoOfLegs.Text) Then
            MyMessage.Show("Field " & pstrMarketWatchFiledName & " has no of legs " & CStr(pintLeg) & " which is greator than no of legs for current marketwatch", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
            e.NewValue = CheckState.Unchecked
        Else
            If CType(sender, ListView).CheckedItems.Count >= 4 AndAlso e.NewValue <> CheckState.Unchecked Then
                MyMessage.Show("Maximum four formula can be added in a marketwatch", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
                e.NewValue = CheckState.Unchecked
            End If

            Dim lobjMarketWatchField As New MarketWatchField
            'These values are hard coded for formula field
            lobjMarketWatchField.LegId = 0
            lobjMarketWatchField.MarketWatchType = CStr(0)
            lobjMarketWatchField.Field3 = CStr(80)
            lobjMarketWatchField.MarketWatchId = CInt(mpintMarketWatchId)

            ' The position is the counter before it is incremented, so the first picked formula
            ' gets 1 and the next gets 2.
            lobjMarketWatchField.Position = intFieldCounter
            lobjMarketWatchField.Removeable = False
            lobjMarketWatchField.DefaultField = True
            lobjMarketWatchField.DisplayName = pstrMarketWatchFiledName
            lobjMarketWatchField.Name = pstrMarketWatchFiledName
            lobjMarketWatchField.FormulaID = pintFieldId

            ' A check queues the formula only when it is not already in the watch. Unchecking only
            ' removes the id from objSelectedFields, and pobjMarketWatch is not changed.
            If e.NewValue = CheckState.Checked Then
                lobjMarketWatchField.Selected = True
                If Me.objSelectedFields.ContainsKey(lobjMarketWatchField.FormulaID) = False Then
                    Me.pobjMarketWatch.Add(lobjMarketWatchField)
                    intFieldCounter += 1
                End If
            Else
                If Me.objSelectedFields.ContainsKey(lobjMarketWatchField.FormulaID) Then
                    objSelectedFields.Remove(lobjMarketWatchField.FormulaID)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Block layout: the pointer row holds the count in field 2, and each field row holds id in
    ''' field 0, name in field 2, legs in field 3 and a default flag in field 4. The leg number is
    ''' the last character of the list view's name. On edit, fields found in objHash for that leg
    ''' are inserted at the top, checked, in arrival order, and the rest are appended. It returns
    ''' the row after the block.
    ''' </summary>
    Private Function FillColumnFieldsFromServer(ByRef objLvw As ListView, ByVal pintRecordPointer As Short) As Short
        objLvw.Clear()
        objLvw.Columns.Add(EMPTY_STRING, 20, HorizontalAlignment.Right)
        objLvw.Columns.Add(strName_Captial, objLvw.Width, HorizontalAlignment.Left)
        objLvw.Columns.Add(strId_Caps, 10, HorizontalAlignment.Left)
        objLvw.CheckBoxes = True
        Dim intCounter As Integer
        Dim intNoOfFields As Short = CShort(objRecordHelper.getField(pintRecordPointer, 2))
        pintRecordPointer = CShort(pintRecordPointer + 1)
        Dim intCheckedPosition As Integer = 0
        Dim strLegNo As String = objLvw.Name.Substring(objLvw.Name.Length - 1)
        For intCounter = 0 To intNoOfFields - 1
            Dim strFieldId As String = objRecordHelper.getField(pintRecordPointer, 0)
            Dim strFieldName As String = objRecordHelper.getField(pintRecordPointer, 2)
            Dim strNoOfLegs As String = objRecordHelper.getField(pintRecordPointer, 3)
            If mpintMarketWatchId > 0 Then
                ' On edit, a list view whose name does not end in a digit receives no items at
                ' all.
                If IsNumeric(strLegNo) Then
                    If objHash.ContainsKey(strLegNo & cstrKeySeparator & strFieldId) Then
                        Dim lobjItem As New ListViewItem
                        lobjItem.Text = strNoOfLegs
                        lobjItem.SubItems.Add(strFieldName)
                        lobjItem.SubItems.Add(strFieldId)
                        objLvw.Items.Insert(intCheckedPosition, lobjItem)
                        ' CreateListViews attaches lvwLegGrid_ItemCheck only after this fill, so
                        ' these initial checks are not overridden.
                        objLvw.Items(intCheckedPosition).Checked = True
                        intCheckedPosition = intCheckedPosition + 1
                    Else
                        objLvw.Items.Add(EMPTY_STRING)
                        objLvw.Items(objLvw.Items.Count - 1).Text = strNoOfLegs
                        objLvw.Items(objLvw.Items.Count - 1).SubItems.Add(strFieldName)
                        objLvw.Items(objLvw.Items.Count - 1).SubItems.Add(strFieldId)
                    End If
                End If
            Else
                ' Field 4 equal to "1" marks a default field for a new watch. Such fields go to
                ' the top checked and are also recorded in objHash, numbered in the order they
                ' come, so GetSelectedFields treats them as already present.
                If objRecordHelper.getField(pintRecordPointer, 4) = "1" Then
                    Dim lobjItem As New ListViewItem
                    lobjItem.Text = strNoOfLegs
                    lobjItem.SubItems.Add(strFieldName)
                    lobjItem.SubItems.Add(strFieldId)
                    objLvw.Items.Insert(intCheckedPosition, lobjItem)
                    objLvw.Items(intCheckedPosition).Checked = True
                    intCheckedPosition = intCheckedPosition + 1
                    If Not objHash.ContainsKey(strLegNo & cstrKeySeparator & strFieldId) Then
                        objHash.Add(strLegNo & cstrKeySeparator & strFieldId, New MarketWatchFieldRow(strFieldId, strLegNo, strFieldName) With {.intPosition = CStr(objHash.Count + 1)})
                    End If
                Else
                    objLvw.Items.Add(EMPTY_STRING)
                    objLvw.Items(objLvw.Items.Count - 1).Text = strNoOfLegs
                    objLvw.Items(objLvw.Items.Count - 1).SubItems.Add(strFieldName)
                    objLvw.Items(objLvw.Items.Count - 1).SubItems.Add(strFieldId)
                End If
            End If
            pintRecordPointer = CShort(pintRecordPointer + 1)
        Next
        ' After the inserts, the whole list is reordered by ListViewItemComparer on column 1.
        objLvw.ListViewItemSorter = New ListViewItemComparer(1)
        objLvw.Sort()
        intCheckedPosition = 0
        Return pintRecordPointer
    End Function

    ''' <summary>
    ''' Local path: FormValid both validates and saves. On success it raises the event, offers to
    ''' open a new watch, refreshes the combos of any open frmMasters or frmMultipleMW, and closes.
    ''' Exit Sub keeps the server checks below from running on that path.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim lblnSaved As Boolean
            If isLocalDB = True OrElse IsTemporaryMarketWatch = True Then
                lblnSaved = FormValid()
                If lblnSaved Then
                    RaiseEvent MarketWatchUpdated(CInt(mpintMarketWatchId))
                    MyMessage.Show("Market watch saved successfully", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
                    If IsNewMarketWatch Then
                        If MyMessage.Show("Do you want to open the market watch now?", myMessageCaption, Me.Text, CustomDialogButtons.cdbYesNo, CustomDialogIcons.cdiQuestion) = CustomDialogResults.cdrYes Then
                            Dim lobjListMarketWatch As New frmListMarketWatch
                            lobjListMarketWatch.OpenMarketWatch(mobjMWController.MarketWatch.Id, mobjMWController.MarketWatch.Name.Trim, False)
                            lobjListMarketWatch = Nothing
                        End If
                        Try
                            Dim lobjMasters As frmMasters = CType(GetOpenForm(GetType(frmMasters)), frmMasters)
                            Dim lobjMultipleMW As frmMultipleMW = CType(GetOpenForm(GetType(frmMultipleMW)), frmMultipleMW)
                            If lobjMasters IsNot Nothing Then lobjMasters.FillMarketWatchCombo()
                            If lobjMultipleMW IsNot Nothing Then lobjMultipleMW.FillMarketWatchCombo()
                            lobjMultipleMW = Nothing
                            lobjMasters = Nothing
                        Catch lexIgnore As Exception
                        End Try
                    End If
                    Me.Close()
                End If
                Exit Sub
            End If

            ' Server checks in order: blank name, leg count (non-numeric text throws and is shown
            ' by the outer catch), missing reference watch, then the leg details from
            ' LegCollection.
            If txtMWName.Text.Trim.Length = 0 Then
                MyMessage.Show("Market watch name cannot be blank", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
            ElseIf CInt(txtNoOfLegs.Text.Trim) < 1 Then
                MyMessage.Show("No. of legs must be greater than zero", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
            ElseIf chkreferancemw.Visible AndAlso chkreferancemw.Checked AndAlso cmbMarketWatch.SelectedIndex < 0 Then
                MyMessage.Show("Please select a reference market watch", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
                cmbMarketWatch.Focus()
            Else
                Dim lstrLegCollection As String = LegCollection()
                If lstrLegCollection.Trim.ToUpper = cstrNoUnderlying.Trim Then
                    MyMessage.Show("Please enter the underlying for each leg", myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
                    Exit Sub
                End If
                If lstrLegCollection.Trim.ToUpper = cstrEndOfKeyData.Trim Then
                    MyMessage.Show("Invalid leg details", myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
                    Exit Sub
                End If
                ' A new watch gets a header built from the typed values. An edit updates the
                ' header loaded at pre-edit, so its id and sort settings are sent back unchanged.
                If objMarketWatch Is Nothing Then
                    objMarketWatch = New MarketWatchRow(txtMWName.Text.Trim, txtNoOfLegs.Text.Trim, CStr(muserData.UserId))
                Else
                    objMarketWatch.bxMarketWatchName = txtMWName.Text.Trim
                    objMarketWatch.bxNoOfLegs = txtNoOfLegs.Text.Trim
                End If
                ' The joined leg details are stored in Field4. CreateListViews splits them again
                ' when the watch is edited.
                objMarketWatch.bxField4 = lstrLegCollection
                lblnSaved = SaveData()
                If lblnSaved Then
                    Dim lobjMasters As frmMasters
                    Dim lobjMultipleMW As frmMultipleMW
                    ' Refresh failures are ignored, so the event and the close still happen after
                    ' a save.
                    Try
                        lobjMasters = CType(GetOpenForm(GetType(frmMasters)), frmMasters)
                        lobjMultipleMW = CType(GetOpenForm(GetType(frmMultipleMW)), frmMultipleMW)
                        If lobjMasters IsNot Nothing Then lobjMasters.FillMarketWatchCombo()
                        If lobjMultipleMW IsNot Nothing Then lobjMultipleMW.FillMarketWatchCombo()
                        lobjMultipleMW = Nothing
                        lobjMasters = Nothing
                    Catch lexIgnore As Exception
                    End Try
                    ' For a new watch, SaveData has already stored the server's id, so listeners
                    ' receive the new id rather than 0.
                    RaiseEvent MarketWatchUpdated(CInt(mpintMarketWatchId))
                    If IsNewMarketWatch Then
                        If MyMessage.Show("Do you want to open the market watch now?", myMessageCaption, Me.Text, CustomDialogButtons.cdbYesNo, CustomDialogIcons.cdiQuestion) = CustomDialogResults.cdrYes Then
                            Dim lobjListMarketWatch As New frmListMarketWatch
                            lobjListMarketWatch.OpenMarketWatch(CInt(mpintMarketWatchId), objMarketWatch.bxMarketWatchName, False)
                            lobjListMarketWatch = Nothing
                        End If
                    End If
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
        End Try
    End Sub

    ''' <summary>
    ''' Must match AddMWParamValues item for item, because names and values are paired by index. A
    ''' new watch sends 12 names, and an edit adds four more (id and sort settings).
    ''' </summary>
    Private Sub AddMWParamNames(ByRef palstParamNames As ArrayList)
        palstParamNames.Add(MarketWatchBean.f_UsId)
        palstParamNames.Add(MarketWatchBean.f_Name)
        palstParamNames.Add(MarketWatchBean.f_SegmentId)
        palstParamNames.Add(MarketWatchBean.f_Format)
        palstParamNames.Add(MarketWatchBean.f_NoOfLegs)
        palstParamNames.Add(MarketWatchBean.f_Type)
        palstParamNames.Add(MarketWatchBean.f_Admin)
        palstParamNames.Add(MarketWatchBean.f_Field1)
        palstParamNames.Add(MarketWatchBean.f_Field2)
        palstParamNames.Add(MarketWatchBean.f_Field3)
        palstParamNames.Add(MarketWatchBean.f_Field4)
        palstParamNames.Add(MarketWatchBean.f_RowState)
        If mpintMarketWatchId > 0 Then
            palstParamNames.Add(MarketWatchBean.f_Id)
            palstParamNames.Add(MarketWatchBean.f_SortType)
            palstParamNames.Add(MarketWatchBean.f_SortOrder)
            palstParamNames.Add(MarketWatchBean.f_SortFrequency)
        End If
    End Sub

    ''' <summary>
    ''' Same order and same edit condition as AddMWParamNames, or each value would land under the
    ''' wrong name.
    ''' </summary>
    Private Sub AddMWParamValues(ByRef palstParamValues As ArrayList)
        palstParamValues.Add(objMarketWatch.bxUserID)
        palstParamValues.Add(objMarketWatch.bxMarketWatchName)
        palstParamValues.Add(objMarketWatch.bxSegmentId)
        palstParamValues.Add(objMarketWatch.bxFormat)
        palstParamValues.Add(objMarketWatch.bxNoOfLegs)
        palstParamValues.Add(objMarketWatch.bxType)
        palstParamValues.Add(objMarketWatch.bxAdmin)
        palstParamValues.Add(objMarketWatch.bxField1)
        palstParamValues.Add(objMarketWatch.bxField2)
        palstParamValues.Add(objMarketWatch.bxField3)
        palstParamValues.Add(objMarketWatch.bxField4)
        palstParamValues.Add(objMarketWatch.bxRowState)
        If mpintMarketWatchId > 0 Then
            palstParamValues.Add(objMarketWatch.bxMarketWatchId)
            palstParamValues.Add(objMarketWatch.bxSortType)
            palstParamValues.Add(objMarketWatch.bxSortOrder)
            palstParamValues.Add(objMarketWatch.bxSortFrequency)
        End If
    End Sub

    ''' <summary>
    ''' Each field's names carry its index as a suffix (field id 0, leg id 0, and so on): 9 names
    ''' per field, or 12 when editing. Two fields on a new watch give 18 names.
    ''' </summary>
    Private Sub AddMWFieldParamNames(ByRef palstParamNames As ArrayList, ByVal pintNoOfFields As Short)
        For lintCounter As Short = 0 To CShort(pintNoOfFields - 1)
            palstParamNames.Add(MarketWatchFieldBean.f_FieldId & lintCounter.ToString)
            palstParamNames.Add(MarketWatchFieldBean.f_LegId & lintCounter.ToString)
            palstParamNames.Add(MarketWatchFieldBean.f_FMId & lintCounter.ToString)
            palstParamNames.Add(MarketWatchFieldBean.f_Position & lintCounter.ToString)
            palstParamNames.Add(MarketWatchFieldBean.f_Field1 & lintCounter.ToString)
            palstParamNames.Add(MarketWatchFieldBean.f_Field2 & lintCounter.ToString)
            palstParamNames.Add(MarketWatchFieldBean.f_Field3 & lintCounter.ToString)
            palstParamNames.Add(MarketWatchFieldBean.f_Field4 & lintCounter.ToString)
            palstParamNames.Add(MarketWatchFieldBean.f_RowState & lintCounter.ToString)
            If mpintMarketWatchId > 0 Then
                palstParamNames.Add(MarketWatchFieldBean.f_SortOrder & lintCounter.ToString)
                palstParamNames.Add(MarketWatchFieldBean.f_SortSequence & lintCounter.ToString)
                palstParamNames.Add(MarketWatchFieldBean.f_Id & lintCounter.ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Value order per field matches AddMWFieldParamNames. A Nothing row adds no values.
    ''' </summary>
    Private Sub AddMWFieldParamValues(ByRef palstParamValues As ArrayList, ByRef pobjFields() As MarketWatchFieldRow)
        For lintCounter As Short = 0 To CShort(pobjFields.Length - 1)
            If pobjFields(lintCounter) IsNot Nothing Then
                palstParamValues.Add(pobjFields(lintCounter).intFieldId)
                palstParamValues.Add(pobjFields(lintCounter).strLegId)
                palstParamValues.Add(pobjFields(lintCounter).strFormulaId)
                palstParamValues.Add(pobjFields(lintCounter).intPosition)
                palstParamValues.Add(pobjFields(lintCounter).intField1)
                palstParamValues.Add(pobjFields(lintCounter).intField2)
                palstParamValues.Add(pobjFields(lintCounter).intField3)
                palstParamValues.Add(pobjFields(lintCounter).intField4)
                palstParamValues.Add(pobjFields(lintCounter).intRowState)
                If mpintMarketWatchId > 0 Then
                    palstParamValues.Add(pobjFields(lintCounter).intSortOrder)
                    palstParamValues.Add(pobjFields(lintCounter).intSortSequence)
                    palstParamValues.Add(pobjFields(lintCounter).dblID)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects checked formulas first, then each leg's checked fields. Items found in
    ''' objSelectedFields or objHash reuse the saved row with its id, row state and position. Others
    ''' become new rows. The leg key uses the loop index, which is the same trailing digit
    ''' FillColumnFieldsFromServer put in the keys. It returns existing rows followed by new ones.
    ''' </summary>
    Private Function GetSelectedFields() As MarketWatchFieldRow()
        Dim lobjNewFields As New List(Of MarketWatchFieldRow)
        Dim lobjExistingFields As New List(Of MarketWatchFieldRow)
        Dim lobjLvw As ListView
        Dim lstrId, lstrName As String
        Dim lintLegs, lintLastPosition As Integer
        Dim lintNewCount As Short
        Dim lintFormulaCount As Integer = lvwFormulaColumns.Items.Count - 1
        Dim lintCounter As Integer
        For lintCounter = 0 To lintFormulaCount
            If lvwFormulaColumns.Items(lintCounter).Checked Then
                lstrId = lvwFormulaColumns.Items(lintCounter).SubItems(2).Text
                lstrName = lvwFormulaColumns.Items(lintCounter).SubItems(1).Text
                lintLegs = CInt(lvwFormulaColumns.Items(lintCounter).SubItems(0).Text)
                If Not objSelectedFields.ContainsKey(CInt(lstrId)) Then
                    lobjNewFields.Add(New MarketWatchFieldRow(lstrId, Nothing, lstrName))
                Else
                    lobjExistingFields.Add(objSelectedFields(CInt(lstrId)))
                End If
            End If
        Next
        Dim lintLegCount As Short = CShort(alstGridStrings.Count - 1)
        Dim lintLeg As Short
        Dim lintItemCount, lintItem As Integer
        For lintLeg = 0 To lintLegCount
            lobjLvw = CType(alstGridStrings(lintLeg), ListView)
            lintItemCount = lobjLvw.Items.Count - 1
            For lintItem = 0 To lintItemCount
                If lobjLvw.Items(lintItem).Checked Then
                    lstrId = lobjLvw.Items(lintItem).SubItems(2).Text
                    lstrName = lobjLvw.Items(lintItem).SubItems(1).Text
                    If Not objHash.ContainsKey(lintLeg.ToString & cstrKeySeparator & lstrId) Then
                        lobjNewFields.Add(New MarketWatchFieldRow(lstrId, CStr(CInt(lintLeg)), lstrName))
                    Else
                        lobjExistingFields.Add(objHash(lintLeg.ToString & cstrKeySeparator & lstrId))
                    End If
                End If
            Next
        Next
        ' The highest existing position is the base for the new ones. With positions 4 and 2, two
        ' new fields get 5 and 6; with no existing fields they get 1 and 2.
        lobjExistingFields.Reverse()
        ' Only numeric positions count toward the maximum. Non-numeric ones, such as the
        ' PIPE_SEPERATOR default, are ignored.
        If lobjExistingFields.Count > 0 Then
            For Each lobjField As MarketWatchFieldRow In lobjExistingFields
                If IsNumeric(lobjField.intPosition) AndAlso CInt(lobjField.intPosition) > lintLastPosition Then
                    lintLastPosition = CInt(lobjField.intPosition)
                End If
            Next
        End If
        lintNewCount = CShort(lobjNewFields.Count)
        Dim lintNewUpper As Short = CShort(lintNewCount - 1)
        Dim lintNew As Short
        For lintNew = 0 To lintNewUpper
            lobjNewFields(lintNew).intPosition = CStr(lintLastPosition + lintNew + 1)
        Next
        lobjExistingFields.AddRange(lobjNewFields)
        For lintField As Short = 0 To CShort(lobjExistingFields.Count - 1)
            lobjExistingFields(lintField).intPosition = lobjExistingFields(lintField).intPosition
        Next
        Return lobjExistingFields.ToArray
    End Function

    ''' <summary>
    ''' Builds Field4 for the server path: each leg's underlying, exchange id and market id joined
    ''' by MultiLegMWF_Splitter, with legs joined by gstrCommaSeperator. An empty underlying is
    ''' allowed only when there is a single leg. With more legs the no-underlying marker is returned
    ''' at once. An underlying typed as BLANK_STRING, in any case, is stored as empty.
    ''' </summary>
    Private Function LegCollection() As String
        Dim strFieldCol As String = Nothing
        Dim strField4 As String = EMPTY_STRING
        Dim strExchange_id As String = EMPTY_STRING
        Dim strMarket_id As String = EMPTY_STRING
        For i As Short = 0 To CShort(alstGridStrings.Count - 1)
            If i <> 0 Then strFieldCol &= gstrCommaSeperator
            strField4 = CType(alstGrdHdrs(i), TextBox).Text
            strExchange_id = CStr(clsutilli.GetExchangeId(alstGrdComboItems(i)))
            strMarket_id = CStr(clsutilli.GetMarketId(alstGrdTextBoxItems(i)))
            If strField4 = EMPTY_STRING Then
                If alstGrdHdrs.Count = 1 Then
                Else
                    Return cstrNoUnderlying
                End If
            Else
                If strField4.Trim.ToUpper = BLANK_STRING Then strField4 = EMPTY_STRING
            End If
            strFieldCol &= strField4
            strFieldCol = strFieldCol & MultiLegMWF_Splitter & strExchange_id
            strFieldCol = strFieldCol & MultiLegMWF_Splitter & strMarket_id
        Next
        Return strFieldCol
    End Function

    ''' <summary>
    ''' Every leg must have at least one checked field, or an exception naming the 0-based leg is
    ''' thrown and shown by cmdSave_Click. The count includes checked formulas and equals the number
    ''' of rows GetSelectedFields returns, one per checked item.
    ''' </summary>
    Private Function GetNoOfSelectedFields() As Short
        Dim lintCount As Short
        Dim lobjLvw As ListView
        For i As Short = 0 To CShort(alstGridStrings.Count - 1)
            lobjLvw = CType(alstGridStrings(i), ListView)
            If lobjLvw.CheckedItems.Count = 0 Then
                Throw New Exception("Please select atleast one field for leg " & CStr(CInt(i)))
            End If
            lintCount = CShort(lintCount + lobjLvw.CheckedItems.Count)
        Next
        lintCount = CShort(lintCount + lvwFormulaColumns.CheckedItems.Count)
        Return lintCount
    End Function

    ''' <summary>
    ''' Posts header values, the field count, each field's values and two empty name/value pairs. A
    ''' new watch with a reference adds the reference id and two more empty pairs. Response row 0
    ''' holds status and message, and row 1 holds id in field 0 and name in field 2. A known id
    ''' renames the cached watch. An unknown id is added to UserMarketWatchCollection, the count is
    ''' increased and mpintMarketWatchId is set.
    ''' </summary>
    Public Function SaveData() As Boolean
        Dim lalstParamNames As New ArrayList
        Dim lalstParamValues As New ArrayList
        AddMWParamNames(lalstParamNames)
        AddMWParamValues(lalstParamValues)
        Dim lobjFields() As MarketWatchFieldRow
        Dim lstrURL As String
        Dim lintNoOfFields As Short = GetNoOfSelectedFields()
        lalstParamNames.Add(MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS)
        lalstParamValues.Add(lintNoOfFields.ToString)
        lobjFields = GetSelectedFields()
        AddMWFieldParamNames(lalstParamNames, CShort(lobjFields.Length))
        AddMWFieldParamValues(lalstParamValues, lobjFields)
        lalstParamNames.Add(EMPTY_STRING)
        lalstParamValues.Add(EMPTY_STRING)
        lalstParamNames.Add(EMPTY_STRING)
        lalstParamValues.Add(EMPTY_STRING)
        If mpintMarketWatchId > 0 Then
            lstrURL = MarketwatchConstants.URL_EDIT_ARBITRAGE_MARKET_WATCH
        Else
            If chkreferancemw.Visible AndAlso chkreferancemw.Checked Then
                lalstParamNames.Add("ReferenceMarketWatchId")
                lalstParamValues.Add(CType(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId.ToString)
                lalstParamNames.Add(EMPTY_STRING)
                lalstParamValues.Add(EMPTY_STRING)
                lalstParamNames.Add(EMPTY_STRING)
                lalstParamValues.Add(EMPTY_STRING)
            End If
            lstrURL = MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH
            ' Set before the request, so it stays True even if the save then fails.
            IsNewMarketWatch = True
        End If
        Dim lstrParamNames() As String = CType(lalstParamNames.ToArray(GetType(String)), String())
        Dim lstrParamValues() As String = CType(lalstParamValues.ToArray(GetType(String)), String())
        Dim lstrResult As String = callXMLServerAndGetData(lstrURL, lstrParamNames, lstrParamValues, False, Nothing, False, EMPTY_STRING)
        ' The save response replaces the pre-load response held in objRecordHelper.
        objRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
        Dim lobjResult As New RecordSplitter.RecordHelper(lstrResult)
        Dim lblnFound As Boolean
        If CDbl(lobjResult.getField(0, 0)) = 0 Then
            lblnFound = False
            For Each lobjMarketWatch As LocalMarketWatch.MarketWatch In UserMarketWatchCollection
                If lobjMarketWatch.Id = CDbl(lobjResult.getField(1, 0)) Then
                    lblnFound = True
                    lobjMarketWatch.Name = lobjResult.getField(1, 2)
                    Exit For
                End If
            Next
            If Not lblnFound Then
                Dim lobjNewMarketWatch As New LocalMarketWatch.MarketWatch
                lobjNewMarketWatch.Id = CInt(lobjResult.getField(1, 0))
                lobjNewMarketWatch.Name = lobjResult.getField(1, 2)
                lobjNewMarketWatch.Type = CStr(1)
                UserMarketWatchCollection.Add(lobjNewMarketWatch)
                mpintMarketWatchId = CLng(lobjResult.getField(1, 0))
                UserMarketWatchCount = UserMarketWatchCount + 1
            End If
            MyMessage.Show("Market watch saved", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
            Return True
        Else
            MyMessage.Show(lobjResult.getField(0, 1), myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Keeps one set of leg controls per leg in txtNoOfLegs. Equal counts return 0 at once. A lower
    ''' count removes the controls whose trailing digit is at or above the new count and resets the
    ''' remaining combos and text boxes. A higher count adds legs from the current count upward,
    ''' placed left to right. It returns the pointer after the last filled field block, or 0 on
    ''' error.
    ''' </summary>
    Public Function CreateListViews(ByVal pintRecordPointer As Short) As Short
        Dim xAxisStartPos As Short
        Dim lintRecordPointer As Short
        Dim intNoOfListViews As Short = CShort(CInt(txtNoOfLegs.Text))
        Try
            If alstGridStrings.Count = intNoOfListViews Then
                Return 0
            End If
            'if we go back and select less no of legs, the excess controls have to be removed
            If alstGridStrings.Count > intNoOfListViews Then 'remove
                Dim strControlLastPart As String 'control name last part
                Dim aLstToBeRemovedControls As ArrayList = New ArrayList
                Dim obj As Object
                For Each lctlControl As Object In plnListView.Controls
                    If lctlControl IsNot Nothing Then
                        ' By De Morgan, the test matches controls whose exact type is cmpCheckbox,
                        ' cmpTextbox, cmpCombobox, cmpLabel or ListView.
                        If Not (lctlControl.GetType IsNot GetType(cmpCheckbox) _
                           AndAlso lctlControl.GetType IsNot GetType(cmpTextbox) _
                           AndAlso lctlControl.GetType IsNot GetType(cmpCombobox) _
                           AndAlso lctlControl.GetType IsNot GetType(cmpLabel)) _
                           OrElse lctlControl.GetType Is GetType(ListView) Then
                            ' Shrinking from 3 legs to 2 removes every control named with a
                            ' trailing "2" and clears the "0" and "1" combos and text boxes.
                            strControlLastPart = lctlControl.Name.ToString.Trim.Substring(lctlControl.Name.ToString.Length - 1)
                            If IsNumeric(strControlLastPart) Then
                                If Not CInt(strControlLastPart) < intNoOfListViews Then
                                    aLstToBeRemovedControls.Add(lctlControl)
                                Else
                                    If lctlControl.GetType Is GetType(cmpCombobox) OrElse lctlControl.GetType Is GetType(cmpTextbox) Then
                                        CType(lctlControl, Control).Text = EMPTY_STRING
                                        CType(lctlControl, Control).Enabled = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' Removal happens after the loop because changing plnListView.Controls while
                ' enumerating it would break the For Each. A combo is removed from both combo
                ' lists, since the type alone does not tell which list holds it.
                For lintRemoveCounter As Short = 0 To CShort(aLstToBeRemovedControls.Count - 1)
                    obj = aLstToBeRemovedControls(lintRemoveCounter)
                    If obj.GetType Is GetType(ListView) Then
                        alstGridStrings.Remove(obj)
                    ElseIf obj.GetType Is GetType(cmpCombobox) Then
                        Try
                            alstGrdComboItems.Remove(obj)
                        Catch
                        End Try
                        Try
                            alstGrdTextBoxItems.Remove(obj)
                        Catch
                        End Try
                    ElseIf obj.GetType Is GetType(cmpTextbox) Then
                        alstGrdHdrs.Remove(obj)
                    End If
                    plnListView.Controls.Remove(CType(obj, Control))
                Next
            Else ' no of legs is greater than the already existing list views
                ' The first leg starts at the formula panel's left edge. Later legs start at the
                ' right edge of the last list view, plus the 8-pixel gap set below.
                If alstGridStrings.Count = 0 Then
                    xAxisStartPos = CShort(pnlFormula.Left)
                Else
                    Dim lvwStartPos As ListView = CType(alstGridStrings(alstGridStrings.Count - 1), ListView)
                    xAxisStartPos = CShort(lvwStartPos.Left + lvwStartPos.Width)
                End If
            End If

            If alstGridStrings.Count < intNoOfListViews Then 'add new
                Dim arrLegTemp() As String = Nothing
                ' Field4 of an edited watch holds legs separated by commas. Each leg is split by
                ' "^" into underlying (0), exchange id (1) and market id (2).
                If objMarketWatch IsNot Nothing Then
                    arrLegTemp = objMarketWatch.bxField4.Split(","c)
                End If
                Dim arrLegsDetails() As String = Nothing
                For mintCounter1 As Integer = alstGridStrings.Count To intNoOfListViews - 1
                    If arrLegTemp IsNot Nothing AndAlso Not arrLegTemp.Length - 1 < mintCounter1 Then
                        arrLegsDetails = arrLegTemp(mintCounter1).Split("^"c)
                    End If

                    Dim cmpLvw As ListView = New ListView
                    Dim cmpChk As cmpCheckbox = New cmpCheckbox
                    Dim cmpLblMLvw As cmpLabel = New cmpLabel
                    Dim cmpLblFLvw As cmpLabel = New cmpLabel
                    Dim cmpLblCal As cmpLabel = New cmpLabel
                    Dim cmpTxt As cmpTextbox = New cmpTextbox
                    Dim cmpCmbof As cmpCombobox = New cmpCombobox
                    Dim cmpCmbcm As cmpCombobox = New cmpCombobox

                    cmpLvw.Anchor = lvwFormulaColumns.Anchor
                    cmpLvw.CheckBoxes = lvwFormulaColumns.CheckBoxes
                    cmpLvw.FullRowSelect = lvwFormulaColumns.FullRowSelect
                    cmpLvw.HeaderStyle = lvwFormulaColumns.HeaderStyle
                    cmpLvw.HideSelection = lvwFormulaColumns.HideSelection
                    cmpLvw.MultiSelect = lvwFormulaColumns.MultiSelect
                    ' Every control of the leg ends in the leg index. Mark-all, up and down,
                    ' removal and FillColumnFieldsFromServer all read that trailing digit.
                    cmpLvw.Name = lvwFormulaColumnsBase & mintCounter1.ToString
                    cmpLvw.Size = lvwFormulaColumns.Size
                    cmpLvw.View = lvwFormulaColumns.View
                    cmpLvw.Location = lvwFormulaColumns.Location
                    cmpLvw.Top = lvwFormulaColumns.Top - 4
                    cmpLvw.Left = xAxisStartPos + 8

                    With cmpChk
                        ' Starts neither marked nor cleared. chkMarkUnmarkAll_CheckChanged treats
                        ' anything but Checked as unchecked.
                        .CheckState = CheckState.Indeterminate
                        .Name = chkMarkUnmarkAll.Name & mintCounter1.ToString
                        .Text = chkMarkUnmarkAll.Text
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Top = chkMarkUnmarkAll.Top - 4
                        .Left = cmpLvw.Left
                    End With

                    With cmpLblCal
                        .Name = lblCall & mintCounter1.ToString
                        .Text = constPutOpp
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = cmpChk.Left + cmpChk.Width - 2
                        .Top = cmpChk.Top + 2
                    End With

                    With cmpTxt
                        .Name = fromStrike & mintCounter1.ToString
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = cmpLvw.Left + cmpLvw.Width - .Width + 2
                        .Top = cmpChk.Top
                        If arrLegTemp IsNot Nothing AndAlso Not arrLegTemp.Length - 1 < mintCounter1 Then
                            ' Mirrors LegCollection: a stored BLANK_STRING shows as an empty box.
                            If arrLegsDetails(0).Trim.ToUpper = BLANK_STRING Then
                                .Text = EMPTY_STRING
                            Else
                                .Text = arrLegsDetails(0)
                            End If
                        End If
                    End With
                    With cmpCmbof
                        .Name = toCombo & mintCounter1.ToString
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = cmpLvw.Left + cmpLvw.Width - .Width
                        .Top = chkMarkUnmarkAll.Top - chkMarkUnmarkAll.Height

                        'disabled while editing marketwatch
                        If mpintMarketWatchId > 0 Then .Enabled = False

                        clsutilli.FillMarketCombo(CType(cmpCmbof, ComboBox), True)
                        ' The market is restored only when the leg has a third part, and the
                        ' exchange below only when it has a second.
                        If arrLegTemp IsNot Nothing AndAlso arrLegTemp.Length - 1 >= mintCounter1 AndAlso arrLegsDetails.Length > 2 Then
                            .Text = clsutilli.GetMarketString(arrLegsDetails(2))
                        End If
                    End With
                    With cmpCmbcm
                        .Name = toExchangeCombo & mintCounter1.ToString
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = cmpLvw.Left
                        .Top = chkMarkUnmarkAll.Top - chkMarkUnmarkAll.Height
                        If mpintMarketWatchId > 0 Then .Enabled = False
                        clsutilli.FillExchangeCombo(CType(cmpCmbcm, ComboBox), True)
                        If arrLegTemp IsNot Nothing AndAlso arrLegTemp.Length - 1 >= mintCounter1 AndAlso arrLegsDetails.Length > 1 Then
                            .Text = clsutilli.GetExchangeString(arrLegsDetails(1))
                        End If
                    End With

                    With cmpLblFLvw
                        .Name = fromExchange & mintCounter1.ToString
                        .Text = constEXCHANGE
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = cmpLvw.Left
                        .Top = -3
                    End With
                    With cmpLblMLvw
                        .Name = toMarket & mintCounter1.ToString
                        .Text = constMARKET
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = cmpLvw.Left + cmpLvw.Width - .Width
                        .Top = -3
                    End With

                    'Set the xAxis position for next leg display
                    xAxisStartPos = CShort(cmpLvw.Left + cmpLvw.Width)

                    plnListView.Controls.Add(cmpLblFLvw)
                    plnListView.Controls.Add(cmpLblMLvw)
                    plnListView.Controls.Add(cmpCmbcm)
                    plnListView.Controls.Add(cmpCmbof)
                    plnListView.Controls.Add(cmpLblCal)
                    plnListView.Controls.Add(cmpTxt)
                    plnListView.Controls.Add(cmpChk)
                    plnListView.Controls.Add(cmpLvw)

                    ' Every added leg reads from the same pointer, so all legs list the same field
                    ' block. The pointer returned is the one from the last leg.
                    lintRecordPointer = FillColumnFieldsFromServer(cmpLvw, pintRecordPointer)
                    ' Attached after the fill, so the initial check marks are not passed through
                    ' these handlers.
                    AddHandler cmpChk.CheckedChanged, AddressOf chkMarkUnmarkAll_CheckChanged
                    AddHandler cmpLvw.ItemCheck, AddressOf lvwLegGrid_ItemCheck
                    plnListView.Refresh()
                    ' The four lists stay index-aligned with the leg number. The market combo goes
                    ' into alstGrdTextBoxItems, where LegCollection reads it.
                    alstGridStrings.Add(cmpLvw)
                    alstGrdComboItems.Add(cmpCmbcm)
                    alstGrdTextBoxItems.Add(cmpCmbof)
                    alstGrdHdrs.Add(cmpTxt)
                Next

            End If
            Return lintRecordPointer
        Catch ex As Exception
            MyMessage.Show(ex.Message, myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
            Return 0
        End Try
    End Function

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        btnUpDown_Click(btnUp, e)
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        btnUpDown_Click(btnDown, e)
    End Sub

    ''' <summary>
    ''' The first digit in the button's name picks a leg list, and without a digit the formula list
    ''' is used. IndexOfAny treats "UP" and "DOWN" as character sets. For "BTNUP", 'U' is found at
    ''' index 3, so it moves up. For "BTNDOWN", no 'U' or 'P' is found, while 'N' is found at index
    ''' 2, so it moves down. The up test runs first.
    ''' </summary>
    Private Sub btnUpDown_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intControlNumber As String
        Dim pstrSelControl As String
        Dim objListView As ListView
        Dim lchrDigits() As Char = {"0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c}
        pstrSelControl = CType(sender, Button).Name.Trim.ToUpper()
        Dim lintDigitIndex As Integer = pstrSelControl.IndexOfAny(lchrDigits)
        If lintDigitIndex >= 0 Then
            intControlNumber = pstrSelControl.Substring(lintDigitIndex, 1)
        Else
            intControlNumber = EMPTY_STRING
        End If
        If Not IsNumeric(intControlNumber) Then
            objListView = lvwFormulaColumns
        Else
            objListView = GetSelectedListViewControl(intControlNumber)
        End If
        If Not objListView Is Nothing Then
            If pstrSelControl.IndexOfAny("UP") > 0 Then
                MoveListViewUpDown(objListView, True)
            ElseIf pstrSelControl.IndexOfAny("DOWN") > 0 Then
                MoveListViewUpDown(objListView, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the first ListView whose name contains any character of the given number after
    ''' position 0. "1" matches a name ending in "1".
    ''' </summary>
    Private Function GetSelectedListViewControl(ByVal pstrControlNumber As String) As ListView
        Dim controlName As String
        For Each lctlControl As Control In plnListView.Controls
            If lctlControl.GetType().Name.ToUpper() = "LISTVIEW" Then
                controlName = CType(lctlControl, ListView).Name
                If controlName.IndexOfAny(pstrControlNumber) > 0 Then
                    Return CType(lctlControl, ListView)
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Moves the first selected item one place by removing it and inserting it at its old index ±1,
    ''' then restores selection and focus. At either end nothing happens.
    ''' </summary>
    Private Sub MoveListViewUpDown(ByRef pobjListView As ListView, ByVal pblnUp As Boolean)
        If pobjListView IsNot Nothing AndAlso pobjListView.SelectedItems.Count > 0 Then
            Dim intIndex As Integer
            Dim objListItem As ListViewItem = pobjListView.SelectedItems(0)
            intIndex = objListItem.Index
            If pblnUp Then  'Moving Up
                If intIndex > 0 Then
                    pobjListView.Items.Remove(objListItem)
                    pobjListView.Items.Insert(intIndex - 1, objListItem)
                    pobjListView.Items.Item(intIndex - 1).Selected = True
                    pobjListView.Items.Item(intIndex - 1).Focused = True
                End If
            Else                   'Moving Down
                If intIndex < pobjListView.Items.Count - 1 Then
                    pobjListView.Items.Remove(objListItem)
                    pobjListView.Items.Insert(intIndex + 1, objListItem)
                    pobjListView.Items.Item(intIndex + 1).Selected = True
                    pobjListView.Items.Item(intIndex + 1).Focused = True
                End If
            End If
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The controller is built with the user id, the temporary watch collection and the watch id.
    ''' On edit, FillFields(count) must run before FillFields(), because the latter finds the leg
    ''' controls by name to restore each underlying. A new watch only loads the formula list here.
    ''' </summary>
    Private Sub FormLoad()
        mobjMWController = New MarketWatchController(muserData.UserId, TempMarketWatchCollection, CInt(mpintMarketWatchId))
        If mpintMarketWatchId > 0 Then
            txtNoOfLegs.Text = CStr(mobjMWController.MarketWatch.NoOfLegs)
            txtMWName.Text = mobjMWController.MarketWatch.Name
            FillFields(mobjMWController.MarketWatch.NoOfLegs)
            FillFields()
            txtNoOfLegs.Enabled = False
        Else
            FillFormulaColumnsLocal()
        End If
    End Sub

    ''' <summary>
    ''' Lists the controller fields of one leg whose ExchangeId is 0. Selected fields are inserted
    ''' at the top in arrival order, and others are appended. Items are ScreenFieldListView so
    ''' lvwGrid_ItemCheckLocal can reach their field.
    ''' </summary>
    Private Sub FillColumnFields(ByRef objLvw As ListView, ByVal intLegNo As Integer)
        objLvw.Clear()
        objLvw.Items.Clear()
        objLvw.Columns.Add(EMPTY_STRING, 20, HorizontalAlignment.Right)
        objLvw.Columns.Add(strName_Captial, objLvw.Width, HorizontalAlignment.Left)
        objLvw.Columns.Add(strId_Caps, 10, HorizontalAlignment.Left)
        objLvw.CheckBoxes = True
        Dim intcounter As Integer = 0
        For Each _mobjMW As MarketWatchField In mobjMWController.MarketWatchFields
            If _mobjMW.ExchangeId = 0 Then
                If _mobjMW.LegId = intLegNo Then
                    If _mobjMW.Selected = True Then
                        objLvw.Items.Insert(intcounter, New ScreenFieldListView(_mobjMW, CInt(mpintMarketWatchId)))
                        intcounter = intcounter + 1
                    Else
                        objLvw.Items.Add(New ScreenFieldListView(_mobjMW, CInt(mpintMarketWatchId)))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every existing leg control first, so calling it again rebuilds from scratch. On edit,
    ''' formula ids already in the watch go into objSelectedFields before FillFormulaColumnsLocal so
    ''' they show checked. It then adds one MarketWatchLegInfo per leg, named LegBase plus the
    ''' index. The exchange and market combos are locked on edit.
    ''' </summary>
    Private Sub FillFields(ByVal pintLegCount As Integer)
        plnListView.Controls.Clear()
        Dim lobjMWF As MarketWatchField
        Dim i As Integer
        If mpintMarketWatchId > 0 Then ' if MW ID<1 then nothing to set
            objSelectedFields.Clear()
            For i = 0 To mobjMWController.MarketWatchSelectedFields.Count - 1
                lobjMWF = mobjMWController.MarketWatchSelectedFields.Item(i)
                If lobjMWF.FormulaID <> 0 Then
                    objSelectedFields.Add(lobjMWF.FormulaID, New MarketWatchFieldRow(lobjMWF))
                End If
            Next
        End If

        FillFormulaColumnsLocal()

        For lintLeg As Integer = 0 To pintLegCount - 1
            Dim L As New MarketWatchLegInfo()
            If lintLeg = 0 Then
                If L.Visible Then
                    L.Left = L.Width + 8
                End If
            End If
            L.Name = LegBase & CStr(lintLeg)

            L.Dock = DockStyle.Left
            clsutilli.FillExchangeCombo(CType(L.exchange, ComboBox), True)
            clsutilli.FillMarketCombo(CType(L.market, ComboBox), True)
            If mpintMarketWatchId > 0 Then
                L.exchange.Enabled = False
                L.market.Enabled = False
            End If

            With L
                FillColumnFields(.fields, lintLeg)
            End With

            ' Attached after the fill, so pre-checks made by ScreenFieldListView do not pass
            ' through it.
            AddHandler L.fields.ItemCheck, AddressOf lvwGrid_ItemCheckLocal
            plnListView.Controls.Add(L)
        Next
    End Sub

    ''' <summary>
    ''' Non-removable fields cannot be unchecked. The pending state is copied to the field's
    ''' Selected flag, so the controller saves exactly what the screen shows.
    ''' </summary>
    Private Sub lvwGrid_ItemCheckLocal(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        If Not sender Is Nothing AndAlso sender.GetType() Is GetType(ListView) Then
            Dim lstItem As ListViewItem = CType(sender, ListView).Items(e.Index)
            If CType(lstItem, ScreenFieldListView).MarketWatchField.Removeable = False Then
                e.NewValue = CheckState.Checked
            End If
            CType(lstItem, ScreenFieldListView).MarketWatchField.Selected = (e.NewValue <> CheckState.Unchecked)
        End If
    End Sub

    ''' <summary>
    ''' Validates and saves on the local path. It returns False with a message on a blank name, a
    ''' duplicate name for a new watch, a missing underlying, the watch limit or a failed save, and returns False
    ''' without a message when there is no controller.
    ''' </summary>
    Private Function FormValid() As Boolean
        Dim strFieldCollection As String
        Dim MMobj As LocalMarketWatch.MarketWatch

        If Not mobjMWController Is Nothing Then
            If Me.txtMWName.Text.Trim.Length = 0 Then
                MyMessage.Show(MarketWatchNameCannotBeBlank, myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
                Return False
            Else
                ' Set before saving, so cmdSave_Click knows whether to offer opening the watch.
                If Not mpintMarketWatchId > 0 Then
                    IsNewMarketWatch = True
                Else
                    IsNewMarketWatch = False
                End If

                'Name existence validation only for a newly created market watch
                If Not mpintMarketWatchId > 0 Then
                    For Each mwt As LocalMarketWatch.MarketWatch In UserMarketWatchCollection
                        ' Names compare without regard to case: "MyWatch" is rejected when
                        ' "MYWATCH" exists.
                        If mwt.Name.ToUpper = Me.txtMWName.Text.ToUpper Then
                            MyMessage.Show("Market Watch Name already exists", myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
                            Return False
                        End If
                    Next
                End If
                strFieldCollection = FieldCollection()

                If strFieldCollection.Trim.ToUpper = cstrNoUnderlying.Trim Then
                    MyMessage.Show("Atlease, One Field/Formula mandatory for market watch ", myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
                    Return False
                ElseIf strFieldCollection.Trim.ToUpper = cstrEndOfKeyData.Trim Then
                    MyMessage.Show("Atlease, One Field/Formula mandatory for market watch ", myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
                    Return False
                Else
                    If Not mpintMarketWatchId > 0 Then
                        If UserMarketWatchCount < MaxUserMarketWatch Then
                            ' On success, the controller's own MarketWatch object is added to
                            ' UserMarketWatchCollection.
                            mobjMWController.MarketWatch.Id = 0
                            mobjMWController.MarketWatch.Name = txtMWName.Text.Trim
                            mobjMWController.MarketWatch.NoOfLegs = CInt(txtNoOfLegs.Text)
                            mobjMWController.MarketWatch.Type = CStr(1)
                            mobjMWController.MarketWatch.UserId = CInt(muserData.UserId)
                            mobjMWController.MarketWatch.Field4 = strFieldCollection
                            mobjMWController.MarketWatchSelectedFormulas = pobjMarketWatch
                            If mobjMWController.AddMarketWatch() Then
                                UserMarketWatchCollection.Add(mobjMWController.MarketWatch)
                                UserMarketWatchCount = UserMarketWatchCount + 1
                            Else
                                MyMessage.Show("Market watch could not be saved", myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
                                Return False
                            End If
                        Else
                            MyMessage.Show("You have reached the limit of  " & MaxUserMarketWatch, myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
                            Return False
                        End If
                    Else ' Edit Market Watch
                        MMobj = New LocalMarketWatch.MarketWatch
                        mobjMWController.MarketWatch.Name = txtMWName.Text.Trim
                        mobjMWController.MarketWatch.Field4 = strFieldCollection
                        mobjMWController.MarketWatchSelectedFormulas = pobjMarketWatch
                        If Not mobjMWController.EditMarketWatch() Then
                            MyMessage.Show("Market watch could not be saved", myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
                            Return False
                        End If
                        ' The event is raised here only when tokens save and the id is among the
                        ' user's watches. cmdSave_Click raises it again after a successful return.
                        If mobjMWController.SaveMarketWatchTokens() Then
                            For Each MMobj In UserMarketWatchCollection
                                If MMobj.Id = mpintMarketWatchId Then
                                    RaiseEvent MarketWatchUpdated(CInt(mpintMarketWatchId))
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                    ' Reset so the next round of formula picks starts a new collection with
                    ' positions from 1.
                    intFieldCounter = 0
                    If Not pobjMarketWatch Is Nothing Then
                        pobjMarketWatch.Clear()
                    End If
                    If Not objSelectedFields Is Nothing Then
                        objSelectedFields.Clear()
                    End If

                    Return True
                End If
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Local counterpart of LegCollection. It walks MarketWatchLegInfo controls in plnListView
    ''' order and joins underlying, exchange id and market id the same way. An empty underlying
    ''' returns the no-underlying marker when more than one leg control exists. A single-leg watch
    ''' keeps the empty part.
    ''' </summary>
    Private Function FieldCollection() As String
        Dim strFieldCol As String = Nothing
        Dim strField4 As String = EMPTY_STRING
        Dim strExchange_id As String = EMPTY_STRING
        Dim strMarket_id As String = EMPTY_STRING
        Dim ctl As Control
        Dim intLegCount As Integer
        For i As Short = 0 To CShort(plnListView.Controls.Count - 1)

            ctl = plnListView.Controls(i)
            If ctl.GetType Is GetType(MarketWatchLegInfo) Then
                If strFieldCol IsNot Nothing Then strFieldCol &= gstrCommaSeperator

                strField4 = CType(CType(ctl, MarketWatchLegInfo).textBox, TextBox).Text.Trim
                strExchange_id = clsutilli.GetExchangeId(CType(CType(ctl, MarketWatchLegInfo).exchange, ComboBox).Text)
                strMarket_id = clsutilli.GetMarketId(CType(CType(ctl, MarketWatchLegInfo).market, ComboBox).Text)

                If strField4 = EMPTY_STRING Then
                    For Each ct2 As Control In plnListView.Controls
                        If ct2.GetType Is GetType(MarketWatchLegInfo) Then
                            intLegCount = intLegCount + 1
                        End If
                    Next

                    If intLegCount > 1 Then
                        Return cstrNoUnderlying
                    End If
                End If

                strFieldCol &= strField4
                strFieldCol &= MultiLegMWF_Splitter
                strFieldCol &= strExchange_id
                strFieldCol &= MultiLegMWF_Splitter
                strFieldCol &= strMarket_id

            End If
        Next

        Return strFieldCol

    End Function

    ''' <summary>
    ''' Reverse of FieldCollection. It splits the saved Field4 into legs and parts and writes each
    ''' name into the text box of the leg control named LegBase plus the index. A leg with no
    ''' matching control raises an exception that is logged, and the next leg is still processed.
    ''' </summary>
    Private Sub FillFields()

        Dim strLegs As String
        Dim alstLegsInfo As ArrayList = New ArrayList
        Dim lintCounter As Integer = 0
        strLegs = mobjMWController.MarketWatch.Field4
        If (strLegs IsNot Nothing AndAlso strLegs.Trim.Length > 0) Then
            Dim LegCapture As String() = strLegs.Split(","c)
            If LegCapture IsNot Nothing AndAlso LegCapture.Length > 0 Then
                Dim Legcount() As String
                Dim legInfo As Field4

                For lintCounter = 0 To LegCapture.Length - 1
                    Legcount = LegCapture(lintCounter).Split("^"c) 'to split the details of the leg
                    If Legcount IsNot Nothing AndAlso Legcount.Length > 0 Then
                        If Legcount.Length > 0 Then
                            legInfo = New Field4()
                            For j As Integer = 0 To Legcount.Length - 1
                                ' Part indexes follow Field4Details: 0 name, 1 exchange id, 2
                                ' market id. Empty parts leave the ids at 0.
                                If j = 0 Then
                                    legInfo.Name = Legcount(j)
                                ElseIf j = 2 Then
                                    If Legcount(j).Trim.Length > 0 Then
                                        legInfo.MarketId = CInt(Legcount(j))
                                    End If
                                ElseIf j = 1 Then
                                    If Legcount(j).Trim.Length > 0 Then
                                        legInfo.ExchangeId = CInt(Legcount(j))
                                    End If
                                End If
                            Next
                            alstLegsInfo.Add(legInfo)
                            Try
                                CType(CType(plnListView.Controls(LegBase & lintCounter.ToString), MarketWatchLegInfo).textBox, TextBox).Text = legInfo.Name
                            Catch ex As Exception
                                Infrastructure.Logger.WriteLog("Exception occured while setting up the exchange and market info for the legs " & ex.Message)
                            End Try
                        End If
                    End If
                Next

            End If
        End If

    End Sub

    Private Sub chkShowFormulas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowFormulas.CheckedChanged
        ' Checked shows the formula panel and gives the leg pane the full width of pnlMain.
        ' Unchecked hides the panel and makes the pane narrower by the panel's width.
        If chkShowFormulas.CheckState = CheckState.Checked Then
            pnlFormula.Visible = True
            plnListView.Width = pnlMain.Width
        Else
            pnlFormula.Visible = False
            plnListView.Width = pnlMain.Width - pnlFormula.Width
        End If
    End Sub

    ''' <summary>
    ''' Arbitrage mode fixes two legs and rebuilds them through LostFocus. On the server path,
    ''' controls are matched by name fragment in plnListView order: the first EXCHANGE control gets
    ''' EX_ZALVITRO and every later one EX_NSE, and market, strike and put/call controls get fixed values
    ''' and are disabled.
    ''' </summary>
    Private Sub chkArbitrageMW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkArbitrageMW.CheckedChanged
        Dim lblnExchangeSet As Boolean
        If chkArbitrageMW.Checked Then
            ' Fixes two legs and runs LostFocus so the panes exist before their controls are
            ' filled below.
            txtNoOfLegs.Text = CStr(2)
            txtNoOfLegs.Enabled = False
            txtNoOfLegs_LostFocus(Nothing, Nothing)
            If isLocalDB = False Then
                For intCounter As Integer = 0 To plnListView.Controls.Count - 1
                    ' Names are tested in this order, so a control whose name contains both
                    ' "EXCHANGE" and "MARKET" is treated as an exchange control.
                    If plnListView.Controls(intCounter).Name.Trim.ToUpper.Contains("EXCHANGE") Then
                        If Not lblnExchangeSet Then
                            plnListView.Controls(intCounter).Text = Constants.General.EX_ZALVITRO
                            plnListView.Controls(intCounter).Enabled = False
                            lblnExchangeSet = True
                        Else
                            plnListView.Controls(intCounter).Text = Constants.General.EX_NSE
                            plnListView.Controls(intCounter).Enabled = False
                        End If
                    ElseIf plnListView.Controls(intCounter).Name.Trim.ToUpper.Contains("MARKET") Then
                        plnListView.Controls(intCounter).Text = Constants.General.MKT_EQUITY
                        plnListView.Controls(intCounter).Enabled = False
                    ElseIf plnListView.Controls(intCounter).Name.Trim.ToUpper.Contains("STRIKE") Then
                        plnListView.Controls(intCounter).Text = "0"
                        plnListView.Controls(intCounter).Enabled = False
                    ElseIf plnListView.Controls(intCounter).Name.Trim.ToUpper.Contains("PUTCALL") Then
                        plnListView.Controls(intCounter).Text = "N"
                        plnListView.Controls(intCounter).Enabled = False
                    End If
                Next
            End If
        Else
            ' Unchecking returns to one editable leg and rebuilds the panes.
            txtNoOfLegs.Text = CStr(1)
            txtNoOfLegs.Enabled = True
            txtNoOfLegs_LostFocus(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' A new builder form is made on each click. Local mode gets the formula list from ZALRORO and
    ''' saves through EditFormulaLocal; server mode saves through SubAllSave and gets the formula
    ''' dictionary from FillDictionary.
    ''' </summary>
    Private Sub cmdFormulaLnk_click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCreateFormulas.LinkClicked
        FormulaForm = New MultiLegMW.frmFormulaBuilder
        FormulaForm.Owner = Me
        FormulaForm.ShowInTaskbar = False
        FormulaForm.HideUserSelection()
        FormulaForm.NoOfLegs = CInt(txtNoOfLegs.Text)
        FormulaForm.BackOfficeId = muserData.UserLoginId
        If isLocalDB = True Then
            Dim mcnMWBuilder As Finisar.SQLite.SQLiteConnection = Nothing
            Dim GetFormulas As System.Collections.ArrayList
            Dim objformulaLocal As New ZALRORO.FormulaLocal(mcnMWBuilder, muserData.UserId)
            GetFormulas = ZALRORO.FormulaLocal.GetFormulas(mcnMWBuilder, muserData.UserBackOfficeId)
            FormulaForm.FormulaCollection = GetFormulas
            FormulaForm.LoadFromLocal = isLocalDB
            ' Remove before add keeps exactly one handler attached to the builder's save event.
            RemoveHandler FormulaForm.SaveLocal, AddressOf EditFormulaLocal
            AddHandler FormulaForm.SaveLocal, AddressOf EditFormulaLocal
        Else
            RemoveHandler FormulaForm.Save, AddressOf SubAllSave
            AddHandler FormulaForm.Save, AddressOf SubAllSave
            FillDictionary()
        End If
        FormulaForm.dctFormulaColl = dctFormula
        ' ShowDialog blocks while the builder is open, and the save handlers run during that time.
        ' Dispose follows once it closes.
        FormulaForm.ShowDialog()
        FormulaForm.Dispose()
    End Sub

    ''' <summary>
    ''' Requests the formula list for the user's back-office id with an empty name. A status above
    ''' zero shows the server's message, and otherwise the rows are merged into dctFormula.
    ''' </summary>
    Private Sub FillDictionary()
        Fetch_MWFormula_Parms()

        Dim Temp As String = callXMLServerAndGetData(UserConstants.URL_LIST_Formula, strParamNames, strMethodNames, False, Nothing, False, EMPTY_STRING)
        Dim Result As New RecordSplitter.RecordHelper(Temp)
        If Convert.ToInt16(Result.getField(0, 0)) > 0 Then
            MyMessage.Show(Result.getField(0, 1), myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
        Else
            FillDictionaryData(Result)
        End If
    End Sub

    ''' <summary>
    ''' Reads formula rows from index 5 onward by field name. A new name adds an entry. A known name
    ''' updates its formula, user and description but keeps its id. A row that fails, for example a
    ''' non-numeric id, is logged and skipped.
    ''' </summary>
    Public Sub FillDictionaryData(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        If dctFormula Is Nothing Then
            dctFormula = New System.Collections.Generic.Dictionary(Of String, MultiLegMW.struFormula)()
        End If

        Dim intCounter As Integer
        For intCounter = 5 To pobjRecordHelper.records.Length - 1
            Try
                Dim _struFormula As New MultiLegMW.struFormula
                Dim _FormuaId As String = pobjRecordHelper.getFieldByName(intCounter, FORMULACODE.FmId, 1)
                Dim _FormulaName As String = pobjRecordHelper.getFieldByName(intCounter, FORMULACODE.Name, 1)
                Dim _Formula As String = pobjRecordHelper.getFieldByName(intCounter, FORMULACODE.Formula, 1)
                Dim _FormulaUser As String = pobjRecordHelper.getFieldByName(intCounter, FORMULACODE.UpdatedBy, 1)
                Dim _FormulaDesc As String = pobjRecordHelper.getFieldByName(intCounter, FORMULACODE.Description, 1)

                If Not dctFormula.ContainsKey(_FormulaName) Then
                    _struFormula.intFormulaId = CInt(_FormuaId)
                    _struFormula.strFormulaName = _FormulaName
                    _struFormula.strFormula = _Formula
                    _struFormula.strUser = _FormulaUser
                    _struFormula.strFormulaDesc = _FormulaDesc
                    dctFormula.Add(_FormulaName, _struFormula)
                Else
                    dctFormula(_FormulaName).strFormula = _Formula
                    dctFormula(_FormulaName).strUser = _FormulaUser
                    dctFormula(_FormulaName).strFormulaDesc = _FormulaDesc
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("frmMaintainMarketWatch - FillDictionaryData--")
            End Try
        Next
    End Sub

    Private Sub Fetch_MWFormula_Parms()
        ' Only the first two of the five slots are set.
        strParamNames(0) = Constants.Formula.f_Name
        strParamNames(1) = Constants.Formula.f_UsBackOfficeid

        strMethodNames(0) = EMPTY_STRING
        strMethodNames(1) = muserData.UserLoginId
    End Sub

    ''' <summary>
    ''' Looks the formula up by name and back-office id. On status 0 it appends a row with its legs,
    ''' its name and the id from row 5, field 0.
    ''' </summary>
    Private Sub EditFormulaColumns(ByVal _MultiLegMW_FormulaData As MultiLegMW.FormulaData)
        If Not _MultiLegMW_FormulaData Is Nothing Then
            Dim strParams(4) As String
            Dim strValues(4) As String
            strParams(0) = Constants.Formula.f_Name
            strParams(1) = Constants.Formula.f_UsBackOfficeid
            strValues(0) = _MultiLegMW_FormulaData.FormulaName
            strValues(1) = _MultiLegMW_FormulaData.BackOfficeId
            Dim Temp As String = callXMLServerAndGetData(UserConstants.URL_LIST_Formula, strParams, strValues, False, Nothing, False, EMPTY_STRING)
            Dim Result As New RecordSplitter.RecordHelper(Temp)
            If Convert.ToInt16(Result.getField(0, 0)) = 0 Then
                lvwFormulaColumns.Items.Add(CStr(_MultiLegMW_FormulaData.NoOfLegs))
                lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(_MultiLegMW_FormulaData.FormulaName)
                lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(Result.getField(5, 0))
            End If
        End If
    End Sub

    ''' <summary>
    ''' An Id of -1 marks a new formula and gets the user as creator. Each success closes the
    ''' builder. The formula list is reloaded whatever the outcome, and the Finally block detaches
    ''' the handlers from this builder instance.
    ''' </summary>
    Private Sub EditFormulaLocal(ByVal _MultiLegMW_FormulaData As MultiLegMW.FormulaData)
        Dim objformulaLocal As New ZALRORO.FormulaLocal(mcnMWBuilder, muserData.UserId)
        Try
            Try

                If _MultiLegMW_FormulaData.Id = -1 Then
                    _MultiLegMW_FormulaData.CreatedBy = CInt(muserData.UserId)
                    If ZALRORO.FormulaLocal.ADDFormula(mcnMWBuilder, _MultiLegMW_FormulaData) = False Then
                        MyMessage.Show(PrincapleBackOffice.cFailedToAdd, myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
                    Else
                        MyMessage.Show(PrincapleBackOffice.cFormulaAdded, myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
                        FormulaForm.Close()
                    End If
                Else
                    If ZALRORO.FormulaLocal.EditFormula(mcnMWBuilder, _MultiLegMW_FormulaData) = False Then
                        MyMessage.Show(PrincapleBackOffice.cFailedToEdit, myMessageCaption, Me.Text, CustomDialogIcons.cdiError)
                    Else
                        MyMessage.Show(PrincapleBackOffice.cFormulaEdited, myMessageCaption, Me.Text, CustomDialogIcons.cdiInformation)
                        FormulaForm.Close()
                    End If
                End If
                FillFormulaColumnsLocal()
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Exception while adding formula from market watch detail ")
            End Try
        Finally
            RemoveHandler FormulaForm.SaveLocal, AddressOf EditFormulaLocal
            RemoveHandler FormulaForm.Cancel, AddressOf CancelCallback
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the formula list so it matches the builder's data, then detaches from this builder.
    ''' </summary>
    Private Sub CancelCallback()
        FillFormulaColumnsLocal()
        RemoveHandler FormulaForm.SaveLocal, AddressOf EditFormulaLocal
        RemoveHandler FormulaForm.Cancel, AddressOf CancelCallback
    End Sub

    ''' <summary>
    ''' Refreshes dctFormula first, because the new formula's id exists only on the server. If the
    ''' name is missing after the refresh, Item throws.
    ''' </summary>
    Private Sub SubAllSave(ByVal _MultiLegMW_FormulaData As MultiLegMW.FormulaData)

        FillDictionary()
        Dim lstr_FormulaItem As MultiLegMW.struFormula = dctFormula.Item(_MultiLegMW_FormulaData.FormulaName)
        lvwFormulaColumns.Items.Add(EMPTY_STRING)
        lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Text = CStr(_MultiLegMW_FormulaData.NoOfLegs)
        lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(_MultiLegMW_FormulaData.FormulaName)
        lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(CStr(lstr_FormulaItem.intFormulaId))
    End Sub

    Private Sub chkreferancemw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkreferancemw.CheckedChanged
        ' A reference watch replaces field picking, so the leg panes, formula list and mark-all
        ' are hidden. cmdSave_Click then requires a combo selection, and SaveData sends it as
        ' ReferenceMarketWatchId.
        cmbMarketWatch.Visible = chkreferancemw.Checked
        plnListView.Visible = Not chkreferancemw.Checked
        lvwFormulaColumns.Visible = Not chkreferancemw.Checked
        chkMarkUnmarkAll.Visible = Not chkreferancemw.Checked
    End Sub

    Private Sub txtMWName_keypress(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMWName.TextChanged
        ' Runs on each text change. When the text matches the _StrMWNAME pattern, the whole name
        ' is cleared.
        Dim pattern As String = _StrMWNAME
        Dim pobjRegEx As Text.RegularExpressions.Regex = New Text.RegularExpressions.Regex(pattern)
        If pobjRegEx.IsMatch(txtMWName.Text) Then
            txtMWName.Clear()
        End If
    End Sub

#End Region

End Class
