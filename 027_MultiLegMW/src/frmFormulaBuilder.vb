' Lets a user compose a multi-leg formula as text and hands the result to a server or back to the
' caller. The text is built by appending leg-indexed column variables, arithmetic operators and
' delimited references to other stored formulas. On load, the leg, operator, column and
' formula-name combos are filled from lazily built static tables and the injected formula
' dictionary, and an existing formula is fetched from the server unless LoadFromLocal is set.
' Saving expands each referenced formula into its bracketed text, checks the result with Evaluator
' and records the highest leg index used. It then posts to the add or edit URL, or raises
' SaveLocal after a duplicate-name check. FormulaID of -1 marks a new formula throughout, and
' every close raises Cancel, including the close that follows a successful server save.
Imports Search
Imports System.ComponentModel
Imports System.Web
Imports GUI
Imports Utilities.UtilitiesHelper
Imports CommonDialog

Public Class frmFormulaBuilder

    ''' <summary>
    ''' Raised with the built data when LoadFromLocal is set; the form is not closed afterwards, so
    ''' the handler decides what happens next.
    ''' </summary>
    Public Event SaveLocal(ByVal lobjFormulaData As FormulaData)
    ''' <summary>
    ''' Raised only after the server reports success, immediately before the form closes itself.
    ''' </summary>
    Public Event Save(ByVal lobjFormulaData As FormulaData)
    ''' <summary>
    ''' Raised from Closing on every close, so listeners also receive it after a successful Save.
    ''' </summary>
    Public Event Cancel()
#Region "Declarations"
    ''' <summary>
    ''' Data access instance obtained in Load and used for every server call, so no server call can
    ''' be made before Load has run.
    ''' </summary>
    Private objDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Fixed base leg count; Load offers leg numbers 1 to intNoOfLegs + 1, that is 1 to 3.
    ''' </summary>
    Private intNoOfLegs As Integer = 2
    ''' <summary>
    ''' A value of -1 means a new formula; it chooses the add or edit URL, the LoadValues branch and
    ''' which controls are enabled, and is overwritten from the server record when editing.
    ''' </summary>
    Private intFormulaID As Integer = -1
    Private strFormulaName As String
    Private strFormula As String
    ''' <summary>
    ''' Distinct from intNoOfLegs. In edit mode it is used as the leg combo's selected index, while
    ''' btnSave resets it to 0 and IsFormulaValid raises it to the highest zero-based leg prefix
    ''' found in the formula.
    ''' </summary>
    Private IntNoOfLeg As Integer
    ''' <summary>
    ''' Row state read from the server record in LoadExistingValues and sent back unchanged on an
    ''' edit.
    ''' </summary>
    Private intRowState As Integer
    Private strBackOfficeId As String
    Private lobjLoginDetails As UtilityLoginDetails
    ''' <summary>
    ''' Created once in Load and reused for every search; its SelectionFinished handler is attached
    ''' in Load and detached in Closing.
    ''' </summary>
    Private UserSearch As Search.frmUserSearch
    ''' <summary>
    ''' When True, Load skips the server fetch and btnSave raises SaveLocal instead of posting to
    ''' the server; it must be set before the form loads.
    ''' </summary>
    Private blnLoadFromLocal As Boolean
    ''' <summary>
    ''' Holds FormulaData items and is read only by the duplicate-name check when a new formula is
    ''' saved locally, so it must be assigned through FormulaCollection before that.
    ''' </summary>
    Private myFormulaCollection As ArrayList
    ''' <summary>
    ''' Shared flag choosing which five columns fill slots 8 to 12; it is read only when ListColoumn
    ''' first builds its table, so changing it afterwards has no effect on the columns offered.
    ''' </summary>
    Public Shared mblnIS_Use As Boolean
    ''' <summary>
    ''' Each value's name fills the formula-name combo, and its formula text replaces delimited
    ''' references to that name when saving.
    ''' </summary>
    Public dctFormulaColl As New Dictionary(Of String, struFormula)
#End Region


#Region "Public Properties"

    'Assign property to get/set  value of formula id variable
    Public Property FormulaID() As Integer
        Get
            Return intFormulaID
        End Get
        Set(ByVal Value As Integer)
            intFormulaID = Value
        End Set
    End Property

    'Assign property to get/set  value of formula name variable
    Public Property FormulaName() As String
        Get
            Return strFormulaName
        End Get
        Set(ByVal Value As String)
            strFormulaName = Value
        End Set
    End Property

    'Assign property to get/set value of formula variable
    Public Property Formula() As String
        Get
            Return strFormula
        End Get
        Set(ByVal Value As String)
            strFormula = Value
        End Set
    End Property

    'Assign property to get/set value of noof legs variable
    Public Property NoOfLegs() As Integer
        Get
            ' LoadValues assigns this directly to the leg combo's SelectedIndex when editing;
            ' since the items start at 1, a value of 1 selects leg 2.
            Return IntNoOfLeg
        End Get
        Set(ByVal value As Integer)
            IntNoOfLeg = value
        End Set
    End Property

    'Assign property to get/set value of row state variable
    Public Property RowState() As Integer
        Get
            Return intRowState
        End Get
        Set(ByVal value As Integer)
            intRowState = value
        End Set
    End Property

    'Assign property to get/set value of loadFromLocal variable
    Public Property LoadFromLocal() As Boolean
        Get
            Return blnLoadFromLocal
        End Get
        Set(ByVal value As Boolean)

            blnLoadFromLocal = value
        End Set
    End Property

    'Assign property to get/set value of back office id variable
    Public Property BackOfficeId() As String
        Get
            Return strBackOfficeId
        End Get
        Set(ByVal value As String)
            strBackOfficeId = value
        End Set
    End Property

#End Region

#Region "Column"

    ''' <summary>
    ''' Immutable triple: Name is what gets written into formula text and matched during validation,
    ''' text is shown in the combos, and PositionInBC keeps the broadcast position passed to the
    ''' constructor.
    ''' </summary>
    Public Structure Column

        Private intPositionInBC As Integer

        Private strName As String

        Private strText As String

        Public Sub New(ByVal pPositionInBroadCast As Integer, ByVal pName As String, ByVal pDisplay As String)

            intPositionInBC = pPositionInBroadCast

            strName = pName

            strText = pDisplay

        End Sub

        Public ReadOnly Property text() As String
            Get
                Return strText
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return strName
            End Get
        End Property

        Public ReadOnly Property PositionInBC() As Integer
            Get
                Return intPositionInBC
            End Get
        End Property

    End Structure

    ''' <summary>
    ''' Lazily builds and caches the shared column table that becomes the column combo's items, and
    ''' therefore also the set of column names IsFormulaValid accepts.
    ''' </summary>
    Public Class ListColoumn

        Private Shared iMylistColumn As Column()

        Public Shared ReadOnly Property listColumn() As Column()

            Get

                ' The table is built on first access only; later reads return the same array.
                If iMylistColumn Is Nothing Then

                    ' Declaring bound 29 creates 30 slots, indices 0 to 29, and every slot is
                    ' filled below.
                    iMylistColumn = New Column(29) {}


                    iMylistColumn(0) = New Column(7, LinesConstants.cZONE, GUIConstants.cZONE)
                    iMylistColumn(1) = New Column(8, LinesConstants.cSECURITY, GUIConstants.cSECURITY)
                    iMylistColumn(2) = New Column(9, LinesConstants.cSTYPE, GUIConstants.cSTYPE)
                    iMylistColumn(3) = New Column(10, LinesConstants.cCODE, GUIConstants.cCODE)
                    iMylistColumn(4) = New Column(11, LinesConstants.cRATE, GUIConstants.cPREMIUM_RATE)
                    iMylistColumn(5) = New Column(12, LinesConstants.cSIGN, GUIConstants.cSIGN)
                    iMylistColumn(6) = New Column(13, LinesConstants.cOPTION_TYPE, GUIConstants.cOPTION_TYPE)
                    iMylistColumn(7) = New Column(14, LinesConstants.cSTRIKEPRICE, GUIConstants.cSTRIKEPRICE)


                    ' Slots 8 to 12 keep broadcast positions 15 to 19 in both branches and only
                    ' change the column identities; for example slot 8 is settlement number or
                    ' series depending on the flag.
                    If Not mblnIS_Use Then

                        iMylistColumn(8) = New Column(15, LinesConstants.cSETT_NO, GUIConstants.cSETT_NO)

                        iMylistColumn(9) = New Column(16, LinesConstants.cSETT_TYPE, GUIConstants.cSETT_TYPE)

                        iMylistColumn(10) = New Column(17, LinesConstants.cEXPIRY_DT, GUIConstants.cEXPIRY_DT)

                        iMylistColumn(11) = New Column(18, LinesConstants.cAUCTION_PART, GUIConstants.cAUCTION_PART)

                        iMylistColumn(12) = New Column(19, LinesConstants.cBOOK_TYPE, GUIConstants.cBOOK_TYPE)

                    Else

                        iMylistColumn(8) = New Column(15, LinesConstants.cSeries, GUIConstants.cSeries)

                        iMylistColumn(9) = New Column(16, LinesConstants.cINSTRUMENT, GUIConstants.cINSTRUMENT)

                        iMylistColumn(10) = New Column(17, LinesConstants.cEXPIRY_DT, GUIConstants.cEXPIRY_DT)

                        iMylistColumn(11) = New Column(18, LinesConstants.cPLACE, GUIConstants.cPLACE)

                        iMylistColumn(12) = New Column(19, LinesConstants.cAUCTION_NO, GUIConstants.cAUCTION_NO)

                    End If

                    iMylistColumn(13) = New Column(20, LinesConstants.cPO_QUANTITY, GUIConstants.cPO_QUANTITY)

                    iMylistColumn(14) = New Column(21, LinesConstants.cPDC_QUANTITY, GUIConstants.cPDC_QUANTITY)

                    iMylistColumn(15) = New Column(22, LinesConstants.cORDER_NO, GUIConstants.cORDER_NO)

                    iMylistColumn(16) = New Column(23, LinesConstants.cOPEN_QUANTITY, GUIConstants.cOPEN_QUANTITY)

                    iMylistColumn(17) = New Column(24, LinesConstants.cLIMIT_RATE, GUIConstants.cLIMIT_RATE)

                    iMylistColumn(18) = New Column(25, LinesConstants.cDISCQTY_REMAIN, GUIConstants.cDISCQTY_REMAIN)

                    iMylistColumn(19) = New Column(26, LinesConstants.cTRIGGER_PRICE, GUIConstants.cTRIGGER_PRICE)

                    iMylistColumn(20) = New Column(27, LinesConstants.cSPREAD, GUIConstants.cSPREAD)

                    iMylistColumn(21) = New Column(28, LinesConstants.cPlZSTATUS, GUIConstants.cPlZSTATUS)

                    iMylistColumn(22) = New Column(29, LinesConstants.cPOSITION, GUIConstants.cPOSITION)

                    iMylistColumn(23) = New Column(30, LinesConstants.cNETPOSITION, GUIConstants.cNETPOSITION)

                    ' Up to slot 23 the position equals slot + 7 (slot 23 is position 30); from
                    ' here positions are 39, 44, 45, 34, 59 and 60, so the position cannot be
                    ' derived from the index.
                    iMylistColumn(24) = New Column(39, LinesConstants.cADVOLUME, GUIConstants.cADVOLUME)

                    iMylistColumn(25) = New Column(44, LinesConstants.cSPREADBID, GUIConstants.cSPREAD_BID)

                    iMylistColumn(26) = New Column(45, LinesConstants.cSPREADASK, GUIConstants.cSPREAD_ASK)

                    iMylistColumn(27) = New Column(34, LinesConstants.cLegRATIO, GUIConstants.cLegRATIO)

                    ' These last two entries use the LinesConstants value as their display text as
                    ' well as their name.
                    iMylistColumn(28) = New Column(59, LinesConstants.cOPEN_INTEREST, LinesConstants.cOPEN_INTEREST)

                    iMylistColumn(29) = New Column(60, LinesConstants.cCHG_IN_OI, LinesConstants.cCHG_IN_OI)

                End If

                Return iMylistColumn

            End Get

        End Property

    End Class


    ''' <summary>
    ''' Holds the six operator entries; the private constructor leaves only the shared property for
    ''' access.
    ''' </summary>
    Private Class ObjectOperatorList

        Private Shared iMyOperatorList As Column()

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property cOPERATORLIST() As Column()

            Get

                If iMyOperatorList Is Nothing Then

                    ' Name and display text are identical for each operator, so the text appended
                    ' by btnAddOperator is the same as the operator's name.
                    iMyOperatorList = New Column(5) {}

                    iMyOperatorList(0) = New Column(0, MultiLegMWConstants.cADD_OPERATOR, MultiLegMWConstants.cADD_OPERATOR)
                    iMyOperatorList(1) = New Column(1, MultiLegMWConstants.cSUBTRACT_OPERATOR, MultiLegMWConstants.cSUBTRACT_OPERATOR)
                    iMyOperatorList(2) = New Column(2, MultiLegMWConstants.cMULTIPLY_OPERATOR, MultiLegMWConstants.cMULTIPLY_OPERATOR)
                    iMyOperatorList(3) = New Column(3, MultiLegMWConstants.cDIVIDE_OPERATOR, MultiLegMWConstants.cDIVIDE_OPERATOR)
                    iMyOperatorList(4) = New Column(4, MultiLegMWConstants.cOPEN_BRACKET, MultiLegMWConstants.cOPEN_BRACKET)
                    iMyOperatorList(5) = New Column(5, MultiLegMWConstants.cCLOSE_BRACKET, MultiLegMWConstants.cCLOSE_BRACKET)

                End If

                Return iMyOperatorList

            End Get

        End Property

    End Class

#End Region

#Region "Form Events"

    Private Sub frmFormulaBuilder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both singletons are fetched first because the back-office control, the server fetch and
        ' the UI-by-user-type choice below all read them.
        objDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        lobjLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        BackOffice1.LoginDetails = lobjLoginDetails
        Dim intnoofLegtoAdd As Integer
        ' With intNoOfLegs = 2 this adds items 1, 2 and 3.
        intnoofLegtoAdd = intNoOfLegs + 1
        For j As Integer = 1 To intnoofLegtoAdd
            cboLegs.Items.Add(j)
        Next
        ' Only an existing formula that is not held locally is fetched; if the fetch fails the
        ' form closes and the rest of Load is skipped.
        If intFormulaID <> -1 Then
            If Not blnLoadFromLocal Then
                If Not LoadExistingValues() Then
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If
        cboOperator.DisplayMember = GUIConstants.cTEXT
        ' The combo items are Column structures, which lets button handlers cast SelectedItem back
        ' to Column.
        For intindex As Int16 = 0 To ObjectOperatorList.cOPERATORLIST.Length - 1
            Dim objColumn As Column
            objColumn = ObjectOperatorList.cOPERATORLIST(intindex)
            cboOperator.Items.Add(objColumn)
        Next
        cboColoumns.DisplayMember = GUIConstants.cTEXT
        For intindex As Int16 = 0 To ListColoumn.listColumn.Length - 1
            Dim objColumn As Column
            objColumn = ListColoumn.listColumn(intindex)
            cboColoumns.Items.Add(objColumn)
        Next
        cboFormulaName.DisplayMember = GUIConstants.cTEXT
        ' FormulaColl can be set to Nothing, which leaves the name combo empty.
        If Not dctFormulaColl Is Nothing Then
            For Each lstrFormulaData As KeyValuePair(Of String, struFormula) In dctFormulaColl
                cboFormulaName.Items.Add(lstrFormulaData.Value.strFormulaName)
            Next
        End If
        ' Called after the combos are filled, because the new-formula branch selects index 0 in
        ' each of them.
        LoadValues()
        If UserSearch Is Nothing Then
            UserSearch = New Search.frmUserSearch()
        End If

        ' UserType is converted with CDbl, so it must hold numeric text; a new formula with type 3
        ' gets the user search button.
        If intFormulaID = -1 AndAlso CDbl(lobjLoginDetails.UserType) = 3 Then
            btnUserSearch.Visible = True
        ElseIf intFormulaID = -1 AndAlso (CDbl(lobjLoginDetails.UserType) = 1 OrElse CDbl(lobjLoginDetails.UserType) = 2) Then
            txtFormulaName.Enabled = True
            btnUserSearch.Visible = False

        Else
            ' Reached when editing, or for a new formula whose user type is neither 1, 2 nor 3;
            ' name and back-office id are then locked.
            btnUserSearch.Visible = False
            BackOffice1.Enabled = False
            txtFormulaName.Enabled = False
        End If


        ' Attached on each load and removed in frmFormulaBuilder_Closing.
        AddHandler UserSearch.SelectionFinished, AddressOf OnSelectionFinished


    End Sub
#End Region

#Region "Fill Controls"

    ''' <summary>
    ''' For a new formula, clears the texts to cNONE, selects the first operator, column and leg 1
    ''' (prefix 0), and shows the logged-in user's back-office id. For an edit, shows the fields,
    ''' which were either fetched by LoadExistingValues or set by the caller through the properties.
    ''' </summary>
    Private Sub LoadValues()
        If intFormulaID = -1 Then
            txtFormula.Text = MultiLegMWConstants.cNONE
            txtFormulaName.Text = MultiLegMWConstants.cNONE
            Me.cboOperator.SelectedIndex = 0
            cboColoumns.SelectedIndex = 0
            cboLegs.SelectedIndex = 0
            BackOffice1.SetTxtBackOfficeId = lobjLoginDetails.UserBackOfficeId
        Else
            txtFormula.Text = strFormula
            txtFormulaName.Text = strFormulaName
            cboLegs.SelectedIndex = IntNoOfLeg
            BackOffice1.SetTxtBackOfficeId = strBackOfficeId
        End If

    End Sub

#End Region


#Region "Fill Controls"

    Private Sub btnAddColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCol.Click
        Dim objColumn As Column
        objColumn = CType(cboColoumns.SelectedItem, Column)
        Dim strInstrumentVariable As String
        ' Leg text minus one gives the zero-based prefix; for example leg "3" with a column gives
        ' "2", then the variable symbol, then the column's Name. No separator is inserted before
        ' it.
        strInstrumentVariable = (Convert.ToInt32(cboLegs.Text) - 1).ToString + MultiLegMWConstants.cVARIABLE_SYMBOL + objColumn.Name
        txtFormula.Text = txtFormula.Text + strInstrumentVariable

    End Sub

    Private Sub btnAddOperator_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddOperator.Click
        ' Appends the displayed operator text directly after whatever is already in the formula.
        txtFormula.Text = txtFormula.Text + cboOperator.Text
    End Sub

    Private Sub btnAddFormulaName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddFormulaName.Click

        ' Skips the append when nothing is selected or the selected name is empty.
        If Not cboFormulaName.SelectedItem Is Nothing AndAlso Not cboFormulaName.SelectedItem.ToString.Length <= 0 Then
            ' The same delimiter is placed on both sides of the name, matching the exact pattern
            ' that btnSave searches for when expanding references.
            txtFormula.Text = txtFormula.Text + MultiLegMWConstants.cOPEN_SQUAREBRACKET + cboFormulaName.SelectedItem.ToString() + MultiLegMWConstants.cOPEN_SQUAREBRACKET
        End If
    End Sub

#End Region

#Region "Save Button Click"

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click


        ' LoadValues starts the name as cNONE, so an untouched or blank-trimmed name is rejected
        ' here.
        If txtFormulaName.Text.Trim = MultiLegMWConstants.cNONE Then
            MyMessage.Show(MultiLegMWErrors.ErrorNameNotEntered, MultiLegMWConstants.cNONE, MyText, CustomDialogIcons.Error)
            Exit Sub
        End If

        ' Reset so that IsFormulaValid's search for the highest leg prefix starts again from zero.
        IntNoOfLeg = 0

        ' This local variable shadows the strFormula field; in this method it holds the expanded
        ' text and the field is left unchanged.
        Dim strFormula As String = txtFormula.Text

        If Not dctFormulaColl Is Nothing Then
            For Each lobjFormula As KeyValuePair(Of String, struFormula) In dctFormulaColl
                ' A reference to a stored formula is replaced, at every occurrence, by that
                ' formula's text wrapped in the open and close bracket constants. It is a single
                ' pass in dictionary order, so references brought in by an earlier replacement are
                ' only expanded by entries visited later.
                If strFormula.Contains(MultiLegMWConstants.cOPEN_SQUAREBRACKET + lobjFormula.Value.strFormulaName + MultiLegMWConstants.cOPEN_SQUAREBRACKET) Then
                    strFormula = strFormula.Replace(MultiLegMWConstants.cOPEN_SQUAREBRACKET + lobjFormula.Value.strFormulaName + MultiLegMWConstants.cOPEN_SQUAREBRACKET, MultiLegMWConstants.cOPEN_BRACKET + lobjFormula.Value.strFormula + MultiLegMWConstants.cCLOSE_BRACKET)
                End If

            Next
        End If
        ' Validation runs on the expanded text and, as a side effect, sets IntNoOfLeg to the
        ' highest leg prefix used.
        If IsFormulaValid(strFormula) Then

            Try
                Dim FormulaData As New FormulaData

                FormulaData.Id = intFormulaID

                FormulaData.BackOfficeId = BackOffice1.SubUserBackOfficeId

                ' Turns the highest zero-based prefix into a count; variables with prefixes 0 and
                ' 2 give 3 legs.
                FormulaData.NoOfLegs = IntNoOfLeg + 1

                FormulaData.FormulaName = txtFormulaName.Text

                ' The returned data carries the unexpanded text, with references intact, rather
                ' than the expanded one.
                FormulaData.Formula = txtFormula.Text


                If Not blnLoadFromLocal Then
                    Dim strResponse As String

                    ' Ten slots per array; slots 7 to 9 are never set, and slots 4 and 5 are set
                    ' only for an edit.
                    Dim strFields(9) As String

                    Dim richValues(9) As String

                    strFields(0) = Global.Constants.UserConstants.PARAMUSERBACKOFFICEID
                    richValues(0) = BackOffice1.SubUserBackOfficeId

                    strFields(1) = Global.Constants.Formula.f_Name
                    richValues(1) = txtFormulaName.Text

                    strFields(6) = Global.Constants.Formula.f_Field3
                    ' The server receives both the unexpanded text in Field3 and the expanded text
                    ' in the formula field, each URL-encoded so operator and bracket characters
                    ' survive the request.
                    richValues(6) = HttpUtility.UrlEncode(txtFormula.Text)

                    strFields(2) = Global.Constants.Formula.f_FormuLa
                    richValues(2) = HttpUtility.UrlEncode(strFormula)

                    strFields(3) = Global.Constants.Formula.f_NoofleGs
                    richValues(3) = CStr(IntNoOfLeg + 1)

                    Dim strUrl As String
                    If intFormulaID = -1 Then
                        strUrl = Global.Constants.UserConstants.URL_ADD_Formula
                    Else
                        strUrl = Global.Constants.UserConstants.URL_EDIT_FORMULA

                        strFields(4) = Global.Constants.Formula.f_RowState
                        richValues(4) = CStr(intRowState)

                        strFields(5) = Global.Constants.Formula.f_Id
                        richValues(5) = CStr(intFormulaID)
                    End If

                    strResponse = objDataForStocks.GetDataFromServer(strUrl, strFields, richValues, False, Nothing)
                    Dim objRecords As New RecordSplitter.RecordHelper(strResponse)

                    ' The first field of the first record is a status; a positive value means
                    ' failure with the message in the second field, and the dialog stays open. A
                    ' non-numeric status throws and is reported by the Catch below.
                    If Convert.ToInt16(objRecords.getField(0, 0)) > 0 Then

                        MyMessage.Show(objRecords.getField(0, 1), MultiLegMWConstants.cNONE, MyText, CustomDialogIcons.Error)

                        Exit Sub
                    End If

                    RaiseEvent Save(FormulaData)

                    ' Closing through the button runs frmFormulaBuilder_Closing, so Cancel is
                    ' raised right after Save.
                    btnClose.PerformClick()

                Else
                    Dim intCounter As Integer
                    ' Only a new formula is checked; names are compared trimmed and upper-cased,
                    ' so " Spread" and "SPREAD" count as duplicates.
                    If intFormulaID = -1 Then
                        For intCounter = 0 To myFormulaCollection.Count - 1
                            If CType(myFormulaCollection(intCounter), FormulaData).FormulaName.Trim.ToUpper() = txtFormulaName.Text.Trim.ToUpper() Then
                                MyMessage.Show(MultiLegMWConstants.cFORMULA_NAME_ALRDYEXIST, MultiLegMWConstants.cNONE, MyText, CustomDialogIcons.Information)
                                Exit Sub
                            End If
                        Next
                    End If

                    RaiseEvent SaveLocal(FormulaData)

                End If

            Catch ex As Exception
                ' Any failure while saving is shown and the dialog stays open.
                MyMessage.Show(ex.Message, MultiLegMWConstants.cNONE, MyText, CustomDialogIcons.Error)
            End Try

        End If

    End Sub

#End Region

#Region "Fill Formula Details"

    ''' <summary>
    ''' Fetches the formula with the current FormulaID and fills both the fields and the controls;
    ''' returns True on success, and False after showing a message on a server error or an
    ''' exception.
    ''' </summary>
    Private Function LoadExistingValues() As Boolean
        Dim blnCheckValue As Boolean = False
        Try
            Dim strResponse As String
            ' Only slot 0, the formula id, is filled in for this request.
            Dim strFields(4) As String
            Dim richValues(4) As String

            strFields(0) = Global.Constants.Formula.f_Id
            richValues(0) = CStr(intFormulaID)

            strResponse = objDataForStocks.GetDataFromServer(Global.Constants.UserConstants.URL_PRE_EDIT_Formula, strFields, richValues, False, Nothing)
            Dim objRecords As New RecordSplitter.RecordHelper(strResponse)


            ' Uses the same status convention as saving: a positive first field means the second
            ' field is an error message.
            If Convert.ToInt16(objRecords.getField(0, 0)) > 0 Then

                MyMessage.Show(objRecords.getField(0, 1), MultiLegMWConstants.cNONE, MyText, CustomDialogIcons.Error)
                ' The form is hidden before returning False, and Load then closes it.
                Hide()
                Return False
            Else
                Dim strRecords() As String
                ' Record 1 holds the formula row; fields 0, 2, 3, 4, 13 and 14 are read as id,
                ' name, formula, leg count, row state and back-office id.
                strRecords = objRecords.getRecord(1)
                strFormula = strRecords(3)
                strFormulaName = strRecords(2)
                txtFormula.Text = strRecords(3)
                txtFormulaName.Text = strRecords(2)
                ' Replaces the leg items 1 to 3 that Load added before this call.
                cboLegs.Items.Clear()
                Dim intRowCount As Integer
                intRowCount = CInt(strRecords(4))
                ' The bound is inclusive, so a count of n gives items 1 to n + 1.
                For j As Integer = 1 To intRowCount + 1

                    cboLegs.Items.Add(j)

                Next
                ' Convert.ToInt16 limits row state and id to the 16-bit range; a larger value
                ' throws and makes the function return False.
                intRowState = Convert.ToInt16(strRecords(13))
                intFormulaID = Convert.ToInt16(strRecords(0))
                strBackOfficeId = strRecords(14)
                BackOffice1.SetTxtBackOfficeId = strRecords(14)
            End If

            blnCheckValue = True
        Catch ex As System.Exception

            MyMessage.Show(MultiLegMWErrors.cErrorloadExistingData & ex.Message & MultiLegMWErrors.cErrorPeriodFormulaFrom, MultiLegMWConstants.cNONE, MyText, CustomDialogIcons.Error)
            blnCheckValue = False
        End Try
        Return blnCheckValue
    End Function

#End Region


#Region "Check Validity Of String"

    ''' <summary>
    ''' Without an argument it checks the formula text box. Any exception from Evaluator or from the
    ''' variable checks is shown as a message and gives False; IntNoOfLeg may already have been
    ''' raised when that happens.
    ''' </summary>
    Private Function IsFormulaValid(Optional ByVal strFormula As String = Nothing) As Boolean

        Dim lstrFormula(0) As String

        If strFormula Is Nothing Then
            lstrFormula(0) = txtFormula.Text
        Else
            lstrFormula(0) = strFormula
        End If

        Try

            Dim ObjEvaluator As New Evaluator(lstrFormula)

            Dim myArrayList() As ArrayList

            Dim PostfixElements() As Element = Nothing

            Dim intLoop As Integer = 0

            ' One list of postfix elements is returned per input formula; with the single input
            ' here, its elements are copied into the PostfixElements array.
            myArrayList = ObjEvaluator.PostFixElements

            For intCount As Integer = 0 To myArrayList.Length - 1
                If Not IsNothing(PostfixElements) Then
                    intLoop = PostfixElements.Length + myArrayList(intCount).Count() - 1
                Else
                    intLoop = myArrayList(intCount).Count() - 1
                End If

                ReDim Preserve PostfixElements(intLoop)

                For intSecondCount As Integer = 0 To myArrayList(0).Count() - 1

                    PostfixElements(intSecondCount) = CType(myArrayList(0)(intSecondCount), Element)

                Next

            Next

            ' Only elements carrying a variable name are checked; operators and numbers are
            ' skipped.
            For intCount As Integer = 0 To PostfixElements.Length - 1
                If Not IsNothing(PostfixElements(intCount).VariableName) Then

                    Dim strName As String = PostfixElements(intCount).VariableName
                    ' A variable such as "1", the variable symbol, and a column name splits into
                    ' the leg prefix and the column name.
                    Dim strtemp() As String = Split(strName, MultiLegMWConstants.cVARIABLE_SYMBOL)


                    Dim IsVariableValid As Boolean = False

                    ' Exactly one variable symbol is required; a name with none, or with more than
                    ' one, is rejected with the whole name in the message.
                    If UBound(strtemp) = 1 Then

                        ' The prefix is compared with CDbl and stored with CInt, so a non-numeric
                        ' prefix throws and is reported; for example prefix "2" while IntNoOfLeg
                        ' is 1 raises it to 2.
                        If IntNoOfLeg < CDbl(strtemp(0)) Then
                            IntNoOfLeg = CInt(strtemp(0))
                        End If
                        ' The column part must equal, after trimming, the Name of one of the
                        ' column combo's items.
                        For intcount1 As Integer = 0 To cboColoumns.Items.Count - 1

                            Dim objColumn As Column = CType(cboColoumns.Items(intcount1), Column)

                            If objColumn.Name.ToString().Trim = strtemp(1).ToString().Trim Then

                                IsVariableValid = True

                                Exit For

                            End If
                        Next

                        If Not IsVariableValid Then

                            Throw New Exception(MultiLegMWErrors.cErrExpressionForVariable & strtemp(1))

                        End If

                        ' Cleared so the next variable starts unvalidated.
                        IsVariableValid = False

                    Else

                        Throw New Exception(MultiLegMWErrors.cErrorExpressiionForVariable & strName)

                    End If

                End If

            Next

        Catch objException As Exception

            MyMessage.Show(objException.Message, MultiLegMWConstants.cNONE, MyText, CustomDialogIcons.Error)
            Return False

        End Try
        ' Reached only when every variable passed the checks.
        Return True

    End Function

#End Region

    ''' <summary>
    ''' Load sets the button's visibility in every branch, so this has a lasting effect only when
    ''' called after the form has loaded.
    ''' </summary>
    Public Sub HideUserSelection()

        btnUserSearch.Visible = False

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnUserSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUserSearch.Click
        ' Single selection only, with any previous selection cleared; the form opens non-modally
        ' in the same MDI parent, and its result arrives through OnSelectionFinished.
        UserSearch.MultiSelect = False
        UserSearch.Clear()
        UserSearch.MdiParent = Me.MdiParent
        UserSearch.Show()
    End Sub


    Private Sub OnSelectionFinished(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Try
            If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
                Dim colUsers As Collection = e.Users
                If colUsers.Count > 0 Then
                    ' VB Collection indexes from 1, so Item(1) is the first selected user; its
                    ' back-office id and id are pushed into the back-office control.
                    Dim objUser As Search.SearchedUser = CType(colUsers.Item(1), Search.SearchedUser)
                    BackOffice1.SetTxtBackOfficeId = objUser.BackOfficeId
                    BackOffice1.UserId = CInt(objUser.Id)
                End If
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, MultiLegMWConstants.cNONE, Me.Text, CustomDialogIcons.Error)
        Finally
            If sender IsNot Nothing Then
                ' Clears the search form that raised the event through a late-bound call, even
                ' when handling failed.
                sender.Clear()
            End If
        End Try
    End Sub

    Private Sub frmFormulaBuilder_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Runs on every close, whether through the close button, after a server save, or after a
        ' failed load.
        RaiseEvent Cancel()
        If UserSearch IsNot Nothing Then
            ' Detaches the handler added in Load so that the reused search form no longer calls
            ' into this closed form.
            RemoveHandler UserSearch.SelectionFinished, AddressOf OnSelectionFinished
        End If

    End Sub

    Private Sub txtFormula_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtFormula.KeyDown
        If e.KeyCode = Keys.D4 Then
            ' Leaves this key to normal processing.
            e.Handled = False
        End If
    End Sub

    Private Sub txtFormula_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtFormula.KeyPress
        ' Typing the reference delimiter is suppressed, so delimited references are entered from
        ' the keyboard only through the add-formula-name button.
        If CStr(e.KeyChar) = MultiLegMWConstants.cOPEN_SQUAREBRACKET Then
            e.Handled = True
        End If
    End Sub

    Public WriteOnly Property FormulaCollection() As ArrayList
        Set(ByVal value As ArrayList)
            ' Write-only; assign it before a new formula is saved locally, because the
            ' duplicate-name check reads it.
            myFormulaCollection = value
        End Set
    End Property

    Public Property FormulaColl() As Dictionary(Of String, struFormula)
        Get
            Return dctFormulaColl
        End Get
        Set(ByVal value As Dictionary(Of String, struFormula))
            ' Nothing is accepted; Load and btnSave both skip the dictionary when it is Nothing.
            dctFormulaColl = value
        End Set
    End Property

End Class
