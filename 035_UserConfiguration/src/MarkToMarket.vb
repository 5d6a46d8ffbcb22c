' Provides a user control for adding or editing one mark-to-market limit record. A record holds a
' cutoff percentage, one to five ascending warning percentages, a category, exchange, market and
' product scope, and flag check boxes. Load fills the combos. Setting ProfileId, or MTMID followed
' by CheckMode, chooses add or edit mode, and edit mode loads the record from the server into the
' controls. Picking a warning count builds numbered text boxes that are tracked in a hashtable.
' Save validates the input, scales percentages by 10000 and posts parallel field/value arrays to
' the add or edit servlet. The server reply is parsed with RecordHelper, where field (0,0) equal
' to zero means success.
#Region "imports"
Imports System.Collections
Imports System.ComponentModel
Imports System.Collections.CollectionBase
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports System.Windows.Forms
Imports Search.frmUserSearch
Imports DataForStocks.GetDataForStocks
Imports Constants
Imports Search
Imports Utilities
Imports RecordSplitter.RecordHelper
Imports Infrastructure
#End Region
'******************* Class MarkToMarket ***********************/
'Purpose: Initilaze private variable,sub and function used
'in this class.
'*******************End Class MarkToMarket***********************/
Public Class MarkToMarket
    Inherits GUI.cmpUserControl
    ''' <summary>
    ''' User search form opened by btnFind; it is recreated there if it has been disposed since the
    ''' last search.
    ''' </summary>
    Private objfrmUserSearch As New Search.frmUserSearch
    Private objfrmProfileSearch As New Search.frmProfileSearch
    ''' <summary>
    ''' Starts at -1 and is compared with ADD_MODE to choose between edit and add. In edit mode it
    ''' is sent to the server as f_MTMPID for both the pre-edit fetch and the save.
    ''' </summary>
    Private mlngMTMID As Long = -1
    ''' <summary>
    ''' Count of comma-separated warning entries in the loaded record; it becomes the text of
    ''' cboWarningType.
    ''' </summary>
    Private mintNumberOfWarningLevel As Integer
    ''' <summary>
    ''' Product labels whose array index is the segment id exchanged with the server. SaveMTMValues
    ''' sends Array.IndexOf of the product text, and FillControlsWithValues indexes back into the
    ''' array with the stored id.
    ''' </summary>
    Private mstrComboLevel() As String = {"", "", "", "", ""}
    Private pintleft As Integer
    ''' <summary>
    ''' Row state read during the edit load and echoed back unchanged as f_RowState when the edit is
    ''' saved.
    ''' </summary>
    Private mstrRowState As String
    ''' <summary>
    ''' Parsed form of the most recent server reply, from either the pre-edit fetch or the save.
    ''' </summary>
    Private mobjRecordHelperMTM As RecordSplitter.RecordHelper
    ''' <summary>
    ''' When true at save time, the user id is forced to 0 before saving. It is reset to false by a
    ''' search selection and by entering edit mode.
    ''' </summary>
    Private mnlnblnChecked As Boolean
    ''' <summary>
    ''' Id of the selected user or profile; it is set from a search result or from the loaded
    ''' record.
    ''' </summary>
    Private mIntUserID As Integer
    Private mstrBackOfficeId As String
    Private mstrLoginId As String
    Private mstrWarningAlerts As String
    Private mstrWarningPercents As String
    ''' <summary>
    ''' Holds the record's f_MTMPPFID field from the edit load and is sent back under that same
    ''' field name when saving an edit.
    ''' </summary>
    Private mstrWarningCategory As String
    ''' <summary>
    ''' Maps each dynamic warning text box's Name to the box. It is Nothing until a warning count is
    ''' chosen, and it is set back to Nothing after a successful save and in CheckMode, which makes
    ''' validation fail until a count is picked again.
    ''' </summary>
    Private mobjHashTableWarningLevelTextBoxes As Hashtable
    Private mbolIsMdiChild As Boolean
    Private mobjGUI As DataForStocks.GetDataForStocks
    Private mobjParentForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Becomes true once FillCombos runs. While it is true (and blnProfileflag is false), changing
    ''' one identity box clears the other; code sets it false before filling both boxes itself.
    ''' </summary>
    Private blnSetComboFlag As Boolean
    Private blnProfileflag As Boolean
    Private mProfileParameter As Utilities.UtilitiesHelper.UtilityConnParameters
    Private UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Owning list control: its ShowMarkToMarket toggles this editor, FillInheritedListView
    ''' refreshes it after a save, and its LoginId/BackofficeId prefill add mode.
    ''' </summary>
    Private mobjListMarkToMarket As ListMarkToMarket
    Private mstrProfileId As String
    Private mstrProfileName As String
    ''' <summary>
    ''' When set, save and cancel hide the parent form and show this form again instead of toggling
    ''' the list's editor.
    ''' </summary>
    Private mobjCallingForm As System.Windows.Forms.Form
    Private mbolProfileVisible As Boolean
    ''' <summary>
    ''' Read in OnParentChanged to decide whether btnSave becomes the parent form's AcceptButton;
    ''' the Cancel flag below does the same for btnCancel.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True

#Region "constructor"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' InitializeComponent must run before InitializeControls, because the latter fills combos
        ' that the designer code creates. Server-backed setup waits for Load.
        MyBase.New()
        'This call is required by the Win Form Designer.
        InitializeComponent()

        InitializeControls()
    End Sub
#End Region

#Region "Function/Sub/Procedures"
    ''' <summary>
    ''' Only resets the form's own controls; nothing here contacts the server.
    ''' </summary>
    Private Sub InitializeControls()
        InitializeControlsInMTM()
    End Sub

    ''' <summary>
    ''' The Tag is a bit weight: GetCheckBoxBitValue adds the tags of checked boxes and
    ''' SetCheckBoxValues tests them with And. Only chkAutoSquareoff receives a weight here (1).
    ''' </summary>
    Private Sub SetCheckBoxTags()
        chkAutoSquareoff.Tag = 1
    End Sub

    ''' <summary>
    ''' Skipped in the designer so that singleton lookups and server-filled combos do not run at
    ''' design time. The singletons are fetched before FillCombos because FillCombos does nothing
    ''' when UtilityEMS is Nothing.
    ''' </summary>
    Private Sub MarkToMarket_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Helpers.HelperFunctions.IsInDesignMode() Then
            UtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            mProfileParameter = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance
            mobjGUI = DataForStocks.GetDataForStocks.GetInstance
            FillCombos()
            SetCheckBoxTags()
        End If
    End Sub

    ''' <summary>
    ''' Exposes btnSave so a host form can wire it as its default button itself.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            Return btnSave
        End Get
    End Property

    ''' <summary>
    ''' The stored form supplies the caption for most message boxes and is hidden on save or cancel,
    ''' so it should be set before those handlers run.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal value As System.Windows.Forms.Form)
            mobjParentForm = value
        End Set
    End Property

    Public Property ListMarkToMarket() As ListMarkToMarket
        Get
            Return mobjListMarkToMarket
        End Get
        Set(ByVal value As ListMarkToMarket)
            mobjListMarkToMarket = value
        End Set
    End Property

    ''' <summary>
    ''' Setting a profile wipes the dynamic warning boxes and every control. If the list currently
    ''' shows this editor, it then switches to add mode through CheckMode.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal value As String)
            mstrProfileId = value
            ' The dynamic boxes are removed first so that ClearControls only walks designer
            ' controls plus whatever remains.
            ClearWarningLevelTextBoxes()
            ClearControls(Me.Controls)
            If mobjListMarkToMarket IsNot Nothing Then
                If mobjListMarkToMarket.ShowMarkToMarket Then
                    mlngMTMID = Constants.General.ADD_MODE
                    CheckMode()
                End If
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal value As String)
            mstrProfileName = value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mbolIsMdiChild
        End Get
        Set(ByVal value As Boolean)
            mbolIsMdiChild = value
        End Set
    End Property

    Public Property CallingForm() As System.Windows.Forms.Form
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            mobjCallingForm = value
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mbolProfileVisible
        End Get
        Set(ByVal value As Boolean)
            mbolProfileVisible = value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseAcceptButton = value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseCancelButton = value
        End Set
    End Property

    ''' <summary>
    ''' Converts the chosen category to its type id and refills exchange and market for that
    ''' category, then lets UtilityEMS apply its category-change rules to the three combos.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        If cboCategory.Text <> "" AndAlso cboCategory.Text <> "" Then
            UtilityEMS.FillCategoryExchgMktCombo(CInt(GetCategoryTypeId(CStr(cboCategory.SelectedItem))), CType(cboExchange, ComboBox), CType(cboMarket, ComboBox))
            UtilityEMS.OnCategoryChangedNEW(CType(cboCategory, ComboBox), CType(cboExchange, ComboBox), CType(cboMarket, ComboBox), Nothing, True)
            cboExchange.Items.Remove("")
        End If
    End Sub

    ''' <summary>
    ''' A new exchange resets the product choice and re-enables the product combo, undoing any lock
    ''' applied by the market handler.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        UtilityEMS.OnExchangesChangedNEW(CType(cboExchange, ComboBox), CType(cboMarket, ComboBox), Nothing, True, CType(cboCategory, ComboBox), True)
        cboProduct.Text = ""
        cboProduct.SelectedIndex = -1
        cboProduct.Enabled = True
    End Sub

    ''' <summary>
    ''' Market ids above MKT_CURRENCY_VALUE (exclusive) and up to MKT_ITP_VALUE (inclusive) lock the
    ''' product to the label at index PR_INTRADY_VALUE. Any other market clears the product and
    ''' unlocks it.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        If Convert.ToInt32(UtilityEMS.GetMarketId(cboMarket.Text)) > Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE) And Convert.ToInt32(UtilityEMS.GetMarketId(cboMarket.Text)) <= Convert.ToInt32(Constants.General.MKT_ITP_VALUE) Then
            cboProduct.Text = mstrComboLevel(CInt(Constants.General.PR_INTRADY_VALUE))
            cboProduct.Enabled = False
        Else
            cboProduct.Text = ""
            cboProduct.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Save runs in this order: validate, zero the user id if the flag says so, build the warning
    ''' string, send it to the server, and on success reset the form and hand control back to the
    ''' caller or the list.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            If Not ValidateInputValues() Then Exit Sub
            ' mnlnblnChecked being true means no specific user is chosen, so 0 is stored as the
            ' user id.
            If mnlnblnChecked Then mIntUserID = 0
            Dim strWarningPercentage As String = ConcatWarningPercentage()
            ' An empty result means either no warning boxes exist or a zero level was rejected
            ' (with its own message), so nothing is sent.
            If Not String.IsNullOrEmpty(strWarningPercentage) Then
                If SaveMTMValues(strWarningPercentage) Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    ClearWarningLevelTextBoxes()
                    cboWarningType.SelectedIndex = -1
                    grpLevel.Enabled = True
                    ClearControls(Me.Controls)
                    If mobjCallingForm IsNot Nothing Then
                        ' Assumes mobjParentForm was set through GetParentForm whenever a calling
                        ' form is used.
                        mobjParentForm.Hide()
                        mobjCallingForm.Visible = True
                        If mobjListMarkToMarket IsNot Nothing Then mobjListMarkToMarket.FillInheritedListView()
                    Else
                        If mobjListMarkToMarket IsNot Nothing Then
                            mobjListMarkToMarket.FillInheritedListView()
                            mobjListMarkToMarket.ShowMarkToMarket = False
                        End If
                    End If
                    ' Setting the table to Nothing forces the user to pick a warning count again
                    ' before the next save can validate.
                    mobjHashTableWarningLevelTextBoxes = Nothing
                End If
            End If
        Catch ex As Exception
            ' Any exception, including conversion failures in validation or saving, ends up as an
            ' error dialog titled with the parent form.
            MyMessage.Show(ex.Message, "", mobjParentForm.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the warning boxes for the chosen count; in edit mode they are prefilled from the
    ''' stored percentages. Choosing 3 creates boxes named from the indexes 1, 2 and 3.
    ''' </summary>
    Private Sub cboWarningType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWarningType.SelectedIndexChanged
        Try
            ' When the selection is cleared (SelectedIndex -1), SelectedItem is Nothing, CInt
            ' gives 0, and LoadTextBox leaves an empty table with no boxes.
            Dim intNumberOfWarningLevel As Integer = CInt(cboWarningType.SelectedItem)
            lblWarningPercentage.Visible = True
            ClearWarningLevelTextBoxes()
            If mlngMTMID <> Constants.General.ADD_MODE Then
                LoadTextBox(intNumberOfWarningLevel, True)
            Else
                LoadTextBox(intNumberOfWarningLevel, False)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", mobjParentForm.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the user search without blocking. The handler is attached on every click and detaches
    ''' itself after one selection, so each click produces at most one callback.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            btnCancel.Enabled = True
            txtBackOfficeID.Clear()
            txtLoginID.Clear()
            If Me.ParentForm IsNot Nothing Then Me.ParentForm.Focus()
            ' A closed search form is disposed, so a fresh instance is needed before Show.
            If objfrmUserSearch.IsDisposed Then objfrmUserSearch = New Search.frmUserSearch
            objfrmUserSearch.Clear()
            objfrmUserSearch.MultiSelect = False
            AddHandler objfrmUserSearch.SelectionFinished, AddressOf objfrmUserSearch_SelectionFinished
            objfrmUserSearch.Show()
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", mobjParentForm.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With a calling form, the parent is hidden, the editor is reset, and the calling form is
    ''' shown again only when its base type name equals TYPE_FORM. Errors during that reset are
    ''' ignored. Without a calling form, only the list's editor is hidden and the fields keep their
    ''' values.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If mobjCallingForm IsNot Nothing Then
            mobjParentForm.Hide()
            Try
                ClearWarningLevelTextBoxes()
                cboWarningType.SelectedIndex = -1
                grpLevel.Enabled = True
                ClearControls(Me.Controls)
                If mobjCallingForm IsNot Nothing Then
                    If mobjCallingForm.GetType().BaseType.FullName = Constants.General.TYPE_FORM Then mobjCallingForm.Visible = True
                End If
            Catch ex As Exception
            End Try
        Else
            If mobjListMarkToMarket IsNot Nothing Then mobjListMarkToMarket.ShowMarkToMarket = False
        End If
    End Sub

    ''' <summary>
    ''' Unchecks every box first, then checks each box whose Tag bit is set in the stored value. For
    ''' example, "1" checks chkAutoSquareoff (Tag 1) because 1 And 1 = 1, while "0" or an empty
    ''' value leaves all boxes unchecked.
    ''' </summary>
    Private Sub SetCheckBoxValues(ByRef pobjControls As Control.ControlCollection, ByVal pstrBitValue As String)
        Dim objControl As Control
        For Each objControl In pobjControls
            If objControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then CType(objControl, CheckBox).Checked = False
        Next
        ' A non-numeric bit value makes CLng throw; the error is logged and the boxes stay
        ' unchecked from the first loop.
        Try
            If pstrBitValue <> "" Then
                For Each objCheckControl As Control In pobjControls
                    If objCheckControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then
                        If (CLng(pstrBitValue) And CLng(objCheckControl.Tag)) <> 0 Then CType(objCheckControl, CheckBox).Checked = True
                    End If
                Next
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the Tag of each checked box: with only chkAutoSquareoff checked the result is "1", and
    ''' with none checked it is "0". Because the tags are added rather than Or-ed, they must be
    ''' distinct powers of two for SetCheckBoxValues to decode them again.
    ''' </summary>
    Private Shared Function GetCheckBoxBitValue(ByRef pobjControls As Control.ControlCollection) As String
        Dim lngBitValue As Long = 0
        Try
            For Each objControl As Control In pobjControls
                If objControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then
                    If CType(objControl, CheckBox).Checked Then lngBitValue = lngBitValue + CLng(objControl.Tag)
                End If
            Next
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("" & ex.Message)
        End Try
        Return lngBitValue.ToString()
    End Function

    ''' <summary>
    ''' Fetches the record for mlngMTMID and copies its fields into the controls. Field (0,0) of the
    ''' reply is a status: non-zero shows the text in (0,1) and leaves the controls as they are.
    ''' Data fields are read by name from row ROW_DATA_START.
    ''' </summary>
    Public Sub FillControlsWithValues()
        Dim strResult As String
        Dim strFields(2) As String
        Dim strValues(2) As String
        strFields(0) = Constants.MTMPercentage.f_MTMPID
        strValues(0) = CStr(mlngMTMID)
        strResult = mobjGUI.GetDataFromServer(Constants.MTMPercentage.SERVLET_PRE_EDIT_MTMPERCENTAGE, strFields, strValues, False, Nothing)
        ' Turned off so that filling txtBackOfficeID and txtLoginID below does not make each box
        ' clear the other.
        blnSetComboFlag = False
        mobjRecordHelperMTM = New RecordSplitter.RecordHelper(strResult)
        If CDbl(mobjRecordHelperMTM.getField(0, 0)) <> 0 Then
            MyMessage.Show(mobjRecordHelperMTM.getField(0, 1), "", Me.Text, CustomDialogIcons.Error)
        Else
            Dim strLevel As String = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPLevel)
            Dim strUserId As String = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPUSId)
            Dim strBackOfficeId, strLoginId, strProfileName As String
            Dim strUsId As String = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPUSId)
            ' This value is saved in mstrWarningCategory and sent back as f_MTMPPFID when the edit
            ' is saved.
            mstrWarningCategory = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPPFID)
            Dim strProfileId As String = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPPFID)
            strBackOfficeId = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserBean.f_BackOfficeId)
            strLoginId = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserBean.f_LoginId)
            strProfileName = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserBean.f_ProfileName)
            Dim strExchangeId As String = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPExchangeId)
            Dim strMarketId As String = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPMarketId)
            Dim strSegmentId As String = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPSegmentId)
            Dim strCutOffPercent As String
            Dim strWarningPercents As String = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPWarningPercents)
            strCutOffPercent = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPCutOffPercent)
            Dim strWarningLevels() As String
            Dim strCategory As String = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPCategory)
            Dim strWarningCategory As String = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPWarningCategory)
            mstrWarningPercents = strWarningPercents
            ' The row state is kept so the edit request can return it to the server.
            mstrRowState = mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_RowState)
            SetCheckBoxValues(grpMTMFlags.Controls, mobjRecordHelperMTM.getFieldByName(Constants.General.ROW_DATA_START, Constants.MTMPercentage.f_MTMPBITVALUE))
            ' A stored warning category fixes the combo selection and locks it for the edit.
            If strWarningCategory IsNot Nothing AndAlso strWarningCategory.Trim() <> "" Then
                cboWarningCategory.SelectedItem = GetWarningTypeForMarkToMark(strWarningCategory)
                cboWarningCategory.Enabled = False
            End If
            ' An empty segment is read as 0, which picks the first product label below.
            If strSegmentId = "" Then strSegmentId = CStr(0)
            txtBackOfficeID.Text = strBackOfficeId
            txtLoginID.Text = strLoginId
            ' The user id must be numeric; an empty or non-numeric value makes CInt throw to the
            ' caller.
            mIntUserID = CInt(strUsId)
            txtLoginID.Enabled = False
            btnFind.Enabled = False
            txtBackOfficeID.Enabled = False
            If Helpers.HelperFunctions.GetCategoryName(strCategory) <> "" Then
                cboCategory.Text = Helpers.HelperFunctions.GetCategoryName(strCategory)
            Else
                cboCategory.Text = ""
            End If
            UtilityEMS.SetExchangeId(CType(cboExchange, ComboBox), strExchangeId)
            UtilityEMS.SetMarketId(CType(cboMarket, ComboBox), strMarketId)
            ' If no market item matches the stored id, the raw id is shown as text so the value
            ' stays visible.
            If cboMarket.SelectedIndex = -1 Then cboMarket.Text = strMarketId
            ' The segment id is used directly as an index, so stored values must lie from 0 to 4.
            cboProduct.Text = mstrComboLevel(Convert.ToInt32(strSegmentId))
            ' Percentages are stored multiplied by 10000. A stored cutoff of 25000 is shown as
            ' 2.5.
            txtCutOffPercentage.Text = CStr(Convert.ToDecimal(strCutOffPercent) / 10000)
            ' The number of comma-separated parts sets the warning count: "10000,20000" gives 2.
            ' An empty string still splits into one part, which gives 1.
            strWarningLevels = strWarningPercents.Split(New Char() {","c})
            mintNumberOfWarningLevel = strWarningLevels.Length
            cboWarningType.Text = CStr(mintNumberOfWarningLevel)
        End If
    End Sub

    ''' <summary>
    ''' Resets the parts of the form that do not need the server. The warning label stays hidden
    ''' until a count is chosen.
    ''' </summary>
    Public Sub InitializeControlsInMTM()
        txtCutOffPercentage.Clear()
        FillProductCombo()
        FillComboLevel()
        cboWarningType.Visible = True
        lblWarningPercentage.Visible = False
        InitializeWarningPercentCombo()
        grpEdit.Enabled = True
    End Sub

    ''' <summary>
    ''' The Contains check lets this run again without adding duplicate items; the first item is
    ''' then selected.
    ''' </summary>
    Private Sub FillProductCombo()
        Dim intUpperBound As Integer = mstrComboLevel.Length - 1
        For intIndex As Integer = 0 To intUpperBound
            If Not cboProduct.Items.Contains(mstrComboLevel(intIndex)) Then cboProduct.Items.Add(mstrComboLevel(intIndex))
        Next
        cboProduct.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Sorted is turned off so the items keep their insertion order, which the index-based
    ''' selection and validation rely on.
    ''' </summary>
    Public Sub FillComboLevel()
        With cboWarningCategory
            .Items.Clear()
            .Items.Add("")
            .Items.Add("")
            .SelectedIndex = 0
            .Sorted = False
        End With
    End Sub

    ''' <summary>
    ''' Items are kept unsorted so index 0 stays the first entry. ValidateInputValues requires an
    ''' index above 0 here whenever a market past index 0 is chosen.
    ''' </summary>
    Private Sub FillCategoryCombo()
        With cboCategory
            .Items.Clear()
            .Items.Add("")
            .Items.Add(Constants.General.CTGRY_SECURITIES)
            .Items.Add(Constants.General.CTGRY_COMMODITIES)
            .Sorted = False
        End With
    End Sub

    ''' <summary>
    ''' Setting the id does not load anything; CheckMode reads it to pick edit or add mode.
    ''' </summary>
    Public Property MTMID() As Long
        Get
            Return mlngMTMID
        End Get
        Set(ByVal value As Long)
            mlngMTMID = value
        End Set
    End Property

    ''' <summary>
    ''' Uses only the first selected user (Collection is 1-based) to fill both identity boxes and
    ''' the user id. It then shows the parent form again and detaches itself so the next btnFind
    ''' click reattaches it only once.
    ''' </summary>
    Private Sub objfrmUserSearch_SelectionFinished(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        If e IsNot Nothing AndAlso e.Users IsNot Nothing Then
            Dim colUsers As Collection = e.Users
            If colUsers.Count > 0 Then
                Dim objUser As Search.SearchedUser = CType(colUsers(1), Search.SearchedUser)
                txtBackOfficeID.Text = objUser.BackOfficeId
                txtLoginID.Text = objUser.LoginId
                mIntUserID = CInt(objUser.Id)
                mstrBackOfficeId = objUser.BackOfficeId
                mstrLoginId = objUser.LoginId
                mnlnblnChecked = False
            End If
        End If
        If mobjParentForm IsNot Nothing Then
            mobjParentForm.Visible = True
            mobjParentForm.Focus()
        End If
        If sender IsNot Nothing Then CallByName(sender, "", CallType.Method)
        If objfrmUserSearch IsNot Nothing Then RemoveHandler objfrmUserSearch.SelectionFinished, AddressOf objfrmUserSearch_SelectionFinished
    End Sub

    ''' <summary>
    ''' Takes the first selected profile, places its name in the back-office box and its id in
    ''' mIntUserID, then shows the parent form again and detaches itself.
    ''' </summary>
    Private Sub objfrmProfileSearch_SelectionFinished(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        If e IsNot Nothing AndAlso e.Profiles IsNot Nothing Then
            Dim colProfiles As Collection = e.Profiles
            If colProfiles.Count > 0 Then
                Dim objProfile As Search.SearchedProfile = CType(colProfiles(1), Search.SearchedProfile)
                txtBackOfficeID.Text = objProfile.ProfileName
                mIntUserID = CInt(objProfile.ProfileId)
                mstrWarningAlerts = objProfile.ProfileName
                mnlnblnChecked = False
            End If
        End If
        If sender IsNot Nothing Then CallByName(sender, "", CallType.Method)
        If mobjParentForm IsNot Nothing Then mobjParentForm.Visible = True
        If objfrmProfileSearch IsNot Nothing Then RemoveHandler objfrmProfileSearch.SelectionFinished, AddressOf objfrmProfileSearch_SelectionFinished
    End Sub

    ''' <summary>
    ''' Goes through keys built from 1 to the count captured at loop start (a VB For bound is
    ''' evaluated once), so removals during the loop do not cut it short. Each box is removed from
    ''' Controls, dropped from the table and disposed. The final Clear also drops entries whose
    ''' boxes were not children of this control.
    ''' </summary>
    Public Sub ClearWarningLevelTextBoxes()
        If mobjHashTableWarningLevelTextBoxes Is Nothing Then Exit Sub
        If mobjHashTableWarningLevelTextBoxes.Count > 0 Then
            Dim intIndex As Integer
            Dim objTextBox As GUI.cmpTextbox
            Dim strKey As String
            For intIndex = 1 To mobjHashTableWarningLevelTextBoxes.Count
                strKey = "" & CStr(intIndex)
                If mobjHashTableWarningLevelTextBoxes.Contains(strKey) Then
                    objTextBox = CType(mobjHashTableWarningLevelTextBoxes(strKey), GUI.cmpTextbox)
                    If Me.Contains(objTextBox) Then
                        Me.Controls.Remove(objTextBox)
                        mobjHashTableWarningLevelTextBoxes.Remove(strKey)
                        objTextBox.Dispose()
                    End If
                End If
            Next
        End If
        mobjHashTableWarningLevelTextBoxes.Clear()
    End Sub

    ''' <summary>
    ''' The items are Integers 1 to 5, which cboWarningType_SelectedIndexChanged reads back with
    ''' CInt; five also matches the size of the array used by validation.
    ''' </summary>
    Public Sub InitializeWarningPercentCombo()
        cboWarningType.Items.Clear()
        Dim intIndex As Integer
        For intIndex = 1 To 5
            cboWarningType.Items.Add(intIndex)
        Next
        ClearWarningLevelTextBoxes()
    End Sub

    ''' <summary>
    ''' Creates one box per level in a new table and lays the boxes out left to right, 60 px wide,
    ''' 30 px below the cutoff box. With the cutoff box at Left 100, three levels sit at 100, 160
    ''' and 220. Callers clear the old boxes first, because this replaces the table without removing
    ''' them.
    ''' </summary>
    Public Sub LoadTextBox(ByVal pintNumberOfWarningLevel As Integer, ByVal pblnMode As Boolean)
        Static intLeft As Integer
        Dim objTextBox As New GUI.cmpTextbox
        mobjHashTableWarningLevelTextBoxes = New Hashtable
        ' The Static variable is reset on every call, so positions always start again from the
        ' cutoff box.
        intLeft = txtCutOffPercentage.Left
        If pintNumberOfWarningLevel > 0 Then
            Dim intIndex As Integer
            For intIndex = 1 To pintNumberOfWarningLevel
                objTextBox = New GUI.cmpTextbox
                Me.Controls.Add(objTextBox)
                objTextBox.Name = "" & CStr(intIndex)
                mobjHashTableWarningLevelTextBoxes.Add(objTextBox.Name, objTextBox)
                objTextBox.Visible = True
                objTextBox.Parent = Me
                objTextBox.Top = txtCutOffPercentage.Top + 30
                objTextBox.Left = intLeft
                intLeft = intLeft + 60
                objTextBox.Width = 60
                ' Tab order runs from the warning label through each box, and then Save and Cancel
                ' follow the last box.
                objTextBox.TabIndex = lblWarningPercentage.TabIndex + intIndex
                ' In edit mode, box i shows stored entry i-1, scaled back from the stored integer
                ' form.
                If pblnMode Then objTextBox.Text = GetWarningPercentage(intIndex - 1)
            Next
            btnSave.TabIndex = lblWarningPercentage.TabIndex + pintNumberOfWarningLevel + 1
            btnCancel.TabIndex = lblWarningPercentage.TabIndex + pintNumberOfWarningLevel + 2
        End If
    End Sub

    ''' <summary>
    ''' Returns the requested stored warning as a display percentage. With "15000,30000", index 1
    ''' gives 3; an index past the end or an empty entry gives an empty string.
    ''' </summary>
    Private Function GetWarningPercentage(ByVal pintIndex As Integer) As String
        Dim strWarnings() As String = mstrWarningPercents.Split(New Char() {","c})
        If pintIndex < strWarnings.Length Then
            If strWarnings(pintIndex) = "" Then
                Return ""
            Else
                Return CStr(Convert.ToSingle(strWarnings(pintIndex)) / 10000)
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Walks the boxes by key from 1 to Count, so the levels are joined in on-screen order, and
    ''' finds each box among the controls by Name. Filled boxes are multiplied by 10000 (2.5 becomes
    ''' 25000). Empty boxes are skipped. A zero value shows a message, focuses the box and returns
    ''' an empty string, which btnSave treats as an abort.
    ''' </summary>
    Public Function ConcatWarningPercentage() As String
        Dim strWarningPercentage As String = ""
        Dim strName As String
        Dim objControl As Control
        Dim objTextBox As System.Windows.Forms.TextBox
        Dim intIndex As Integer
        If mobjHashTableWarningLevelTextBoxes Is Nothing Then
            Return ""
        Else
            If mobjHashTableWarningLevelTextBoxes.Count > 0 Then
                For intIndex = 1 To mobjHashTableWarningLevelTextBoxes.Count
                    strName = "" & CStr(intIndex)
                    For Each objControl In Me.Controls
                        If TypeOf objControl Is GUI.cmpTextbox Then
                            objTextBox = CType(objControl, GUI.cmpTextbox)
                            If objTextBox.Name = strName Then
                                If Trim(objTextBox.Text) <> "" Then
                                    If strWarningPercentage <> "" Then strWarningPercentage &= ""
                                    If Convert.ToSingle(objTextBox.Text) <> 0 Then
                                        objTextBox.Text = Format(Convert.ToDouble(objTextBox.Text), "")
                                        strWarningPercentage &= CStr(Convert.ToDouble(CDbl(Trim(objTextBox.Text)) * 10000))
                                    Else
                                        MyMessage.Show("", "", mobjParentForm.Text, CustomDialogIcons.Information)
                                        objTextBox.Focus()
                                        Return ""
                                    End If
                                    ' Once the box with this name has been handled, the remaining
                                    ' controls are skipped.
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            End If
            Return strWarningPercentage
        End If
    End Function

    ''' <summary>
    ''' Builds parallel field/value arrays whose slot positions match the MTM enum, then posts them
    ''' to the edit servlet when mlngMTMID is not ADD_MODE and to the add servlet otherwise. Returns
    ''' True only when reply field (0,0) is 0; the server text is shown in either case.
    ''' </summary>
    Public Function SaveMTMValues(ByVal pstrWarningPercentage As String) As Boolean
        Dim strFields(16) As String
        Dim strValues(16) As String
        Dim strResult, strBackOfficeId, strLoginId As String
        Dim dblCutOffPercentage As Double = 0
        ' An empty cutoff is sent as 0; otherwise the percentage is scaled, so 1.5 becomes 15000.
        If Trim(txtCutOffPercentage.Text) <> "" Then dblCutOffPercentage = Convert.ToDouble(Trim(txtCutOffPercentage.Text)) * 10000
        strFields(0) = Constants.MTMPercentage.f_MTMPLevel
        strValues(0) = ""
        strBackOfficeId = Trim(txtBackOfficeID.Text)
        strLoginId = Trim(txtLoginID.Text)
        strFields(1) = Constants.UserBean.f_BackOfficeId
        strValues(1) = strBackOfficeId
        strFields(2) = Constants.MTMPercentage.f_MTMPExchangeId
        strValues(2) = UtilityEMS.GetExchangeId(CType(cboExchange, ComboBox))
        strFields(3) = Constants.MTMPercentage.f_MTMPMarketId
        strValues(3) = UtilityEMS.GetMarketId(CType(cboMarket, ComboBox))
        strFields(4) = Constants.MTMPercentage.f_MTMPSegmentId
        ' A product text not found in mstrComboLevel gives -1, which is blanked below together
        ' with index 0.
        strValues(4) = CStr(Array.IndexOf(mstrComboLevel, cboProduct.Text.Trim()))
        strFields(5) = Constants.MTMPercentage.f_MTMPCutOffPercent
        strValues(5) = dblCutOffPercentage.ToString()
        strFields(6) = Constants.MTMPercentage.f_MTMPWarningPercents
        strValues(6) = pstrWarningPercentage
        strFields(7) = Constants.MTMPercentage.f_MTMPOrderType
        strValues(7) = Helpers.HelperFunctions.GetOrderTypes(lstOrderType)
        strFields(8) = Constants.MTMPercentage.f_MTMPCategory
        strValues(8) = UtilityEMS.GetCategory(cboCategory.Text)
        strFields(12) = Constants.MTMPercentage.f_MTMPWarningCategory
        strValues(12) = GetWarningCategoryValue(cboWarningCategory.Text)
        strFields(13) = Constants.MTMPercentage.f_MTMPBITVALUE
        strValues(13) = GetCheckBoxBitValue(grpMTMFlags.Controls)
        ' Exchange, market and segment ids of 0 or less are sent as empty strings.
        If strValues(2).Trim().Length > 0 AndAlso CDbl(strValues(2).Trim()) <= 0 Then strValues(2) = ""
        If strValues(3).Trim().Length > 0 AndAlso CDbl(strValues(3).Trim()) <= 0 Then strValues(3) = ""
        If strValues(4).Trim().Length > 0 AndAlso CDbl(strValues(4).Trim()) <= 0 Then strValues(4) = ""
        ' Only an edit fills slots 9 to 11 with the record id, the row state and the profile field
        ' read during the load.
        If mlngMTMID <> Constants.General.ADD_MODE Then
            strFields(9) = Constants.MTMPercentage.f_MTMPID
            strValues(9) = CStr(mlngMTMID)
            strFields(10) = Constants.MTMPercentage.f_RowState
            strValues(10) = mstrRowState
            strFields(11) = Constants.MTMPercentage.f_MTMPPFID
            strValues(11) = mstrWarningCategory
            strResult = mobjGUI.GetDataFromServer(Constants.MTMPercentage.SERVLET_EDIT_MTMPERCENTAGE, strFields, strValues, False, Nothing)
        Else
            strResult = mobjGUI.GetDataFromServer(Constants.MTMPercentage.SERVLET_ADD_MTMPERCENTAGE, strFields, strValues, False, Nothing)
        End If
        mobjRecordHelperMTM = Nothing
        mobjRecordHelperMTM = New RecordSplitter.RecordHelper(strResult)
        ' A non-numeric status field makes CDbl throw, and the exception reaches btnSave's
        ' handler.
        If CDbl(mobjRecordHelperMTM.getField(0, 0)) = 0 Then
            MyMessage.Show(mobjRecordHelperMTM.getField(0, 1), "", Me.Text, CustomDialogIcons.Information)
            Return True
        Else
            MyMessage.Show(mobjRecordHelperMTM.getField(0, 1), "", Me.Text, CustomDialogIcons.Information)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Maps the warning-category combo text, trimmed and case-insensitive, to code "0" or "1". Text
    ''' that matches neither gives an empty string, and Nothing also gives an empty string.
    ''' </summary>
    Private Function GetWarningCategoryValue(ByVal pstrWarningCategory As String) As String
        Dim strValue As String = ""
        If pstrWarningCategory Is Nothing Then
            Return ""
        Else
            Select Case pstrWarningCategory.Trim().ToUpper()
                Case "".ToUpper()
                    strValue = CStr(0)
                Case "".ToUpper()
                    strValue = CStr(1)
            End Select
            Return strValue
        End If
    End Function

    ''' <summary>
    ''' Turns a stored warning-category code into the combo text selected during the edit load; an
    ''' unmatched code gives an empty string.
    ''' </summary>
    Public Function GetWarningTypeForMarkToMark(ByVal pstrWarningType As String) As String
        Dim strWarningType As String = ""
        If pstrWarningType Is Nothing Then
            Return ""
        Else
            Select Case pstrWarningType
                Case ""
                    strWarningType = ""
                Case ""
                    strWarningType = ""
            End Select
            Return strWarningType
        End If
    End Function

    ''' <summary>
    ''' Checks run in a fixed order and the first failure shows a message. Category, exchange,
    ''' market, warning category and warning count must be selected. A market past the first item
    ''' also requires category and exchange past their first items. The cutoff is required when auto
    ''' square-off is checked, and the category/exchange/market combination must be valid. Then
    ''' every warning box must be filled and numeric, with levels non-decreasing. The table being
    ''' Nothing fails without a message.
    ''' </summary>
    Public Function ValidateInputValues() As Boolean
        Dim blnValid As Boolean = True
        Dim strMessage As String
        Dim intIndex As Integer
        Dim objControl As Control
        Dim strName, strCombinationMessage As String
        Dim objTextBox As GUI.cmpTextbox
        ' Five slots match the maximum of five levels; unused slots stay 0 and the order check
        ' skips them.
        Dim intWarningLevels(4) As Decimal
        Dim intCount As Integer = 0
        If cboCategory.SelectedIndex = -1 Then
            MyMessage.Show("", "", Me.Text, CustomDialogIcons.Information)
            cboWarningType.Focus()
            blnValid = False
        ElseIf cboExchange.SelectedIndex = -1 Then
            MyMessage.Show("", "", Me.Text, CustomDialogIcons.Information)
            cboWarningType.Focus()
            blnValid = False
        ElseIf cboMarket.SelectedIndex = -1 Then
            MyMessage.Show("", "", Me.Text, CustomDialogIcons.Information)
            cboWarningType.Focus()
            blnValid = False
        ElseIf cboWarningCategory.SelectedIndex < 0 Then
            MyMessage.Show("", "", mobjParentForm.Text, CustomDialogIcons.Information)
            cboWarningCategory.Focus()
            blnValid = False
        ElseIf cboWarningType.SelectedIndex < 0 Then
            MyMessage.Show("", "", Me.Text, CustomDialogIcons.Information)
            cboWarningType.Focus()
            blnValid = False
        Else
            If cboMarket.SelectedIndex > 0 Then
                If Not cboCategory.SelectedIndex > 0 Then
                    MyMessage.Show("", "", mobjParentForm.Text, CustomDialogIcons.Information)
                    cboCategory.Focus()
                    blnValid = False
                    Return blnValid
                End If
                If Not cboExchange.SelectedIndex > 0 Then
                    MyMessage.Show("", "", mobjParentForm.Text, CustomDialogIcons.Information)
                    cboCategory.Focus()
                    blnValid = False
                    Return blnValid
                End If
            End If
            If chkAutoSquareoff.Checked And txtCutOffPercentage.Text.Trim() = "" Then
                MyMessage.Show("", "", mobjParentForm.Text, CustomDialogIcons.Information)
                txtCutOffPercentage.Focus()
                blnValid = False
            Else
                ' A non-empty message marks the cutoff as invalid. That failure does not return
                ' early, so the warning boxes are still checked afterwards.
                strMessage = Utilities.UtilityValidateChar.ValidateNumber(True, txtCutOffPercentage.Text, 0, 9999999999.0, 3, 0, CStr(10), 0)
                strCombinationMessage = UtilityEMS.ValidCategoryEMSCombination(cboCategory.Text.Trim(), cboExchange.Text.Trim(), "", cboMarket.Text.Trim(), False)
                If strCombinationMessage <> "" Then
                    MyMessage.Show(strCombinationMessage, "", Me.Text, CustomDialogIcons.Information)
                    cboExchange.Focus()
                    blnValid = False
                Else
                    If strMessage.Trim().ToUpper() <> "".Trim().ToUpper() Then
                        MyMessage.Show(strMessage, "", Me.Text, CustomDialogIcons.Information)
                        txtCutOffPercentage.Clear()
                        txtCutOffPercentage.Focus()
                        blnValid = False
                    End If
                    If mobjHashTableWarningLevelTextBoxes Is Nothing Then
                        blnValid = False
                    Else
                        If mobjHashTableWarningLevelTextBoxes.Count > 0 Then
                            For intIndex = 1 To mobjHashTableWarningLevelTextBoxes.Count
                                strName = "" & CStr(intIndex)
                                For Each objControl In Me.Controls
                                    If TypeOf objControl Is GUI.cmpTextbox Then
                                        objTextBox = CType(objControl, GUI.cmpTextbox)
                                        If objTextBox.Name = strName Then
                                            If objTextBox.Text.Trim() = "" Then
                                                MyMessage.Show("", "", Me.Text, CustomDialogIcons.Information)
                                                blnValid = False
                                                Return blnValid
                                            End If
                                            If mlngMTMID <> Constants.General.ADD_MODE Then
                                                strMessage = Utilities.UtilityValidateChar.ValidateNumber(False, objTextBox.Text, 0, 9999999999.0, 0, 0, "", 10)
                                            Else
                                                strMessage = Utilities.UtilityValidateChar.ValidateNumber(True, objTextBox.Text, 0, 9999999999.0, 0, 0, "", 10)
                                            End If
                                            If strMessage <> "" Then
                                                MyMessage.Show(strMessage, "", Me.Text, CustomDialogIcons.Information)
                                                objTextBox.Clear()
                                                objTextBox.Focus()
                                                blnValid = False
                                                Return blnValid
                                            End If
                                            ' Levels are compared as decimals. Example: 2.4
                                            ' followed by 2.2 is rejected by the order check.
                                            intWarningLevels(intCount) = Convert.ToDecimal(objTextBox.Text.Trim())
                                            intCount = intCount + 1
                                            Exit For
                                        End If
                                    End If
                                Next
                            Next
                        End If
                        ' Compares each non-zero level with the one before it. Levels 1, 3, 2 fail
                        ' at the third, because 2 < 3. Levels 1, 3 pass, since the unused trailing
                        ' slots are 0 and are skipped.
                        For intIndex = 1 To intWarningLevels.Length - 1
                            If intWarningLevels(intIndex) <> 0 Then
                                If intWarningLevels(intIndex) < intWarningLevels(intIndex - 1) Then
                                    MyMessage.Show("", "", Me.Text, CustomDialogIcons.Information)
                                    blnValid = False
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If
        Return blnValid
    End Function

    ''' <summary>
    ''' Only numeric text is reformatted; anything else is left as typed for ValidateInputValues to
    ''' reject.
    ''' </summary>
    Private Sub txtCutOffPercentage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCutOffPercentage.LostFocus
        If IsNumeric(Trim(txtCutOffPercentage.Text)) Then txtCutOffPercentage.Text = Format(Convert.ToSingle(txtCutOffPercentage.Text), "")
    End Sub

    ''' <summary>
    ''' With the flag on, typing in one identity box clears the other, so only one of back-office id
    ''' and login id is kept.
    ''' </summary>
    Private Sub txtBackOfficeID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBackOfficeID.TextChanged
        If Not blnProfileflag And blnSetComboFlag Then txtLoginID.Text = ""
    End Sub

    Private Sub txtLoginID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLoginID.TextChanged
        If Not blnProfileflag And blnSetComboFlag Then txtBackOfficeID.Text = ""
    End Sub

    ''' <summary>
    ''' Resets the form and removes the warning boxes. In edit mode it locks the identity and scope
    ''' fields and loads the record. In add mode it unlocks them and prefills the user from the list
    ''' when both of its ids are set.
    ''' </summary>
    Public Sub CheckMode()
        ClearWarningLevelTextBoxes()
        ClearControls(Me.Controls)
        mobjHashTableWarningLevelTextBoxes = Nothing
        cboWarningType.Enabled = True
        cboWarningCategory.Enabled = True
        If mlngMTMID <> Constants.General.ADD_MODE Then
            mnlnblnChecked = False
            txtLoginID.Enabled = False
            btnFind.Enabled = False
            txtBackOfficeID.Enabled = False
            cboProduct.Enabled = False
            cboMarket.Enabled = False
            cboExchange.Enabled = False
            cboCategory.Enabled = False
            mobjRecordHelperMTM = Nothing
            ' mobjRecordHelperMTM is reset just above so the reply parsed by this load replaces
            ' any earlier one.
            FillControlsWithValues()
        Else
            cboProduct.Enabled = True
            cboMarket.Enabled = True
            cboExchange.Enabled = True
            cboCategory.Enabled = True
            grpLevel.Enabled = True
            grpExchange.Enabled = True
            If mobjListMarkToMarket IsNot Nothing Then
                If mobjListMarkToMarket.LoginId IsNot Nothing And mobjListMarkToMarket.BackofficeId IsNot Nothing Then
                    ' Turned off so that setting both identity boxes below keeps both values.
                    blnSetComboFlag = False
                    txtLoginID.Text = mobjListMarkToMarket.LoginId
                    txtBackOfficeID.Text = mobjListMarkToMarket.BackofficeId
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps category text, trimmed and case-insensitive, to its type id constant; unknown text
    ''' gives an empty string, and Nothing also gives an empty string.
    ''' </summary>
    Public Function GetCategoryTypeId(ByVal pstrCategory As String) As String
        Dim strCategoryTypeId As String = ""
        If pstrCategory Is Nothing Then
            Return ""
        Else
            Select Case pstrCategory.Trim().ToUpper()
                Case Constants.General.CTGRY_SECURITIES.ToUpper()
                    strCategoryTypeId = Constants.General.CTGRY_SECURITIES_VALUE
                Case Constants.General.CTGRY_COMMODITIES.ToUpper()
                    strCategoryTypeId = Constants.General.CTGRY_COMMODITIES_VALUE
            End Select
            Return strCategoryTypeId
        End If
    End Function

    ''' <summary>
    ''' Nothing, empty or zero selects the first label. Otherwise the value is compared as text with
    ''' each label. Finally always assigns the result, so non-numeric input that makes CDbl throw
    ''' also falls back to the first label.
    ''' </summary>
    Public Sub SetProductId(ByRef pcboProduct As System.Windows.Forms.ComboBox, ByVal pstrValue As String)
        Dim strProduct As String = mstrComboLevel(0)
        Try
            If pstrValue Is Nothing OrElse pstrValue.Trim().Length = 0 OrElse CDbl(pstrValue.Trim()) = 0 Then
                pcboProduct.Text = strProduct
                Exit Sub
            End If
            Dim intUpperBound As Integer = mstrComboLevel.Length - 1
            For intIndex As Integer = 0 To intUpperBound
                If pstrValue = mstrComboLevel(intIndex).ToString() Then
                    strProduct = mstrComboLevel(intIndex)
                    Exit For
                End If
            Next
        Catch ex As Exception
        Finally
            pcboProduct.Text = strProduct
        End Try
    End Sub

    ''' <summary>
    ''' Matches exact runtime type names through GetType().ToString(), so a derived control is
    ''' cleared only if its own full name equals one of the constants. Recurses into group boxes and
    ''' panels.
    ''' </summary>
    Private Sub ClearControls(ByRef pobjControls As Control.ControlCollection)
        For Each objControl As Control In pobjControls
            If objControl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then objControl.Text = ""
            If objControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then CType(objControl, CheckBox).Checked = False
            If objControl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX Then CType(objControl, ComboBox).SelectedIndex = -1
            If objControl.GetType().ToString() = Constants.General.TYPE_GROUP_BOX Then
                ClearControls(objControl.Controls)
            End If
            If objControl.GetType().ToString() = Constants.General.TYPE_LIST_BOX Then CType(objControl, ListBox).ClearSelected()
            If objControl.GetType().ToString() = Constants.General.TYPE_PANEL Then
                ClearControls(objControl.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs only when UtilityEMS is available. It fills the exchange, market, category and
    ''' order-type lists, maps key handling, and then disables both identity boxes, so their text is
    ''' afterwards set only by code: search results, the edit load or the list prefill.
    ''' </summary>
    Private Sub FillCombos()
        If UtilityEMS IsNot Nothing Then
            UtilityEMS.FillExchangeCombo(CType(cboExchange, ComboBox), True)
            UtilityEMS.FillMarketCombo(CType(cboMarket, ComboBox), True)
            FillCategoryCombo()
            Helpers.HelperFunctions.GetOrderTypes(lstOrderType)
            btnFind.Enabled = True
            cboWarningCategory.Enabled = True
            Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
            ' Turned on only after the identity boxes have been set up, so the mutual clearing
            ' applies from here on.
            blnSetComboFlag = True
            txtBackOfficeID.Text = ""
            txtLoginID.Text = ""
            txtBackOfficeID.Enabled = False
            txtLoginID.Enabled = False
            cboExchange.Items.Remove("")
        End If
    End Sub

    ''' <summary>
    ''' When the form's AcceptButton or CancelButton slot is empty, btnSave or btnCancel is placed
    ''' there if the matching Use flag allows it. When the slot already holds that same button
    ''' (compared by window handle) and the flag is off, the slot is cleared. The base call comes
    ''' last so ParentChanged handlers see the final buttons.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.ParentForm IsNot Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then Me.ParentForm.AcceptButton = btnSave
            Else
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32() = btnSave.Handle.ToInt32() Then
                    If Not mblnUseAcceptButton Then Me.ParentForm.AcceptButton = Nothing
                End If
            End If
            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then Me.ParentForm.CancelButton = btnCancel
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32() = btnCancel.Handle.ToInt32() Then
                    If Not mblnUseCancelButton Then Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub
#End Region

#Region "Enumerator for MarkToMarket"
    ''' <summary>
    ''' Each value matches a slot index in SaveMTMValues' field arrays. The identity-related members
    ''' all share slot 1, and 9 to 11 are the edit-only slots.
    ''' </summary>
    Enum MTM
        MTMLevel = 0
        UsId = 1
        BackOfficeId = 1
        LoginId = 1
        ProfileId = 1
        ProfileName = 1
        ExchangeId = 2
        MarketId = 3
        SegmentId = 4
        CutOffPercentage = 5
        WarningPercentage = 6
        OrderType = 7
        CategoryId = 8
        Add_MTMID = 9
        Add_RowState = 10
        Add_ProfileId = 11
        WarningCategory = 12
        BitValue = 13
    End Enum
#End Region
End Class
