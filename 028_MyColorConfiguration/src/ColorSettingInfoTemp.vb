Imports Infrastructure
Imports Utilities
Imports Constants
Public Class ColorSettingInfoTemp
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' This field, not the swatch label, is what fillObjectData saves; the label only shows it.
    ''' </summary>
    Dim clrBackColor As Color 'ub:25.10.11:DVC-1472 
    Dim clrForeColor As Color 'ub:25.11.23:ID-484
    ''' <summary>
    ''' Nothing here means the next save builds a new rule; both change handlers clear it when no
    ''' stored rule matches.
    ''' </summary>
    Dim objCurColorInfo As ColorInfo 'Creaed Object to store value,?
    ''' <summary>
    ''' Shared, so setting UserId on one instance changes it for every instance of this control.
    ''' </summary>
    Shared lngUserID As Long
    ''' <summary>
    ''' The number of rules; FillPriority offers 1 to this count, or just 1 when it is zero.
    ''' </summary>
    Dim intCollectionCount As Integer
    Dim strColumnArray() As String 'ub:25.11.18:DVC-1955 Hold Value

    ''' <summary>
    ''' Shared flag that picks the last ColorController argument whenever a controller is created
    ''' here.
    ''' </summary>
    Public Shared IS_ZALRORO As Boolean

    ''' <summary>
    ''' This collection feeds both lookups, the priority renumbering in SaveSettings and AddInfo.
    ''' SaveSettings needs it set.
    ''' </summary>
    Dim objClolrInfoCollection As ColorInfoCollection ' ub:25.11.23:ID-514 
    Private objSetColorController As ColorController 'Creaed Object to store value,?
    ''' <summary>
    ''' SaveSettings resets this to True and sets it to False when the description check or the controller call fails.
    ''' </summary>
    Public pblnColorSetValidate As Boolean = True 'Created public bool variable for sending status of reqsolve class
   
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property FormId_ForListViewColoring() As Integer 'ub:25.9.16:GEC-1418
    Public Property CalledFromUserSettings() As Boolean
    ' Decide parameter which you are selected left side for changing the color
    Public Enum CurrentParameter
        FrontColor = 1
        BackColor = 2
    End Enum

    ''' <summary>
    ''' Handles OnParentBackColor event so updates the BackColor of this control to original
    ''' </summary>
    ''' <param name="e">event argument of OnParentBackColor event</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)

        'ub:full-color-applied,update now when parent color updated
        Me.BackColor = Parent.BackColor

        'call events handler
        MyBase.OnParentBackColorChanged(e)
    End Sub

    ''' <summary>
    ''' Created read/write property for filling listbox in screen 
    ''' </summary>
    ''' <value>String Array</value>
    ''' <returns>String Array</returns>
    ''' <remarks></remarks>
    Public Property ColumnArray() As String() 'ub:25.11.18:DVC-1955 Hold Value
        Get
            Return strColumnArray
        End Get
        Set(ByVal value As String())
            strColumnArray = value
            ' fillColumnIdentifier adds to the items already in the combo without clearing them.
            fillColumnIdentifier()
        End Set
    End Property

    ''' <summary>
    ''' Created read/write property for update and add new record on existing object 
    ''' </summary>
    ''' <value>ColorInfo class</value>
    ''' <returns>ColorInfo class</returns>
    ''' <remarks></remarks>
    Public Property ColorInfo() As ColorInfo
        Get
            Return objCurColorInfo
        End Get
        Set(ByVal value As ColorInfo)
            objCurColorInfo = value
            ' The setter repopulates the controls straight away. CollectionCount and ColumnArray
            ' must be set first, or the priority and column choices will not match the rule.
            ShowColorInfoData()
        End Set
    End Property

    ''' <summary>
    ''' ub:25.11.23:ID-514: Created property for object of ColorInfoCollection
    ''' </summary>
    ''' <value>get/set ColorInfoCollection value</value>
    ''' <returns>ColorInfoCollection</returns>
    ''' <remarks></remarks>
    Public Property ColorInfoCollection() As ColorInfoCollection
        Get
            Return objClolrInfoCollection
        End Get
        Set(ByVal value As ColorInfoCollection)
            objClolrInfoCollection = value
        End Set
    End Property

    ' ub:Changed Property to set
    ''' <summary>
    ''' Created Property to set for ColorController object
    ''' </summary>
    ''' <value>SetColorController, object of colorcontroller to call method from it</value>
    ''' <returns>object of colorcontroller</returns>
    ''' <remarks></remarks>
    Public Property SetColorController() As ColorController
        Get
            Return objSetColorController
        End Get
        Set(ByVal value As ColorController)
            objSetColorController = value
        End Set
    End Property

    ''' <summary>
    ''' Property for set and get UserId for user
    ''' </summary>
    ''' <value>long</value>
    ''' <returns>long</returns>
    ''' <remarks></remarks>
    Public Property UserId() As Long
        Get
            Return lngUserID
        End Get
        Set(ByVal value As Long)
            lngUserID = value
        End Set
    End Property

    ' ub:Added Property for Collection
    ''' <summary>
    ''' Created Property for get and set CollectionCount
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Public Property CollectionCount() As Integer
        Get
            Return intCollectionCount
        End Get
        Set(ByVal value As Integer)
            intCollectionCount = value
        End Set
    End Property
    ''' <summary>
    ''' Create database table field Comparison Condition and set value 
    ''' </summary>
    ''' <param name="pstrCompConditional"></param>
    ''' <remarks></remarks>
    Private Sub fillComparisonCondition(Optional ByVal pstrCompConditional As String = "")
        cboCompareCondition.Items.Clear()
        cboCompareCondition.Items.Add(Constants.General.Equal) 'ub:25.11.21:DVC-1949 Store value
        cboCompareCondition.Items.Add(Constants.General.GreatorThen) 'ub:25.11.21:DVC-1949 Store value
        cboCompareCondition.Items.Add(Constants.General.GreatorThenEqualTo) 'ub:25.11.21:DVC-1949 Store value
        cboCompareCondition.Items.Add(Constants.General.SmallerThen) 'ub:25.11.21:DVC-1949 Store value
        cboCompareCondition.Items.Add(Constants.General.SmallerThenEqualTo) 'ub:25.11.21:DVC-1949 Store value

        ' A value matching none of the five conditions leaves no selection, because Clear reset
        ' the index to -1.
        If pstrCompConditional = Constants.General.Equal Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.Equal) 'ub:25.11.21:DVC-1949 Store value
        ElseIf pstrCompConditional = Constants.General.GreatorThen Then 'ub:25.12.3:RD-825
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.GreatorThen)
        ElseIf pstrCompConditional = Constants.General.GreatorThenEqualTo Then 'ub:25.12.3:RD-825
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.GreatorThenEqualTo)
        ElseIf pstrCompConditional = Constants.General.SmallerThen Then 'ub:25.12.3:RD-825
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.SmallerThen)
        ElseIf pstrCompConditional = Constants.General.SmallerThenEqualTo Then 'ub:25.12.3:RD-825
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.SmallerThenEqualTo)
        End If
    End Sub
    ''' <summary>
    ''' Fill database table field Priority set index collection
    ''' </summary>
    ''' <param name="pintPriority"></param>
    ''' <remarks></remarks>
    Private Sub FillPriority(ByVal pintPriority As Integer)
        'ub:25.10.10:DVC-1257
        cboPriority.Items.Clear()

        For intCount As Integer = 0 To CollectionCount - 1
            cboPriority.Items.Add(intCount + 1)
        Next
        If CollectionCount = 0 Then cboPriority.Items.Add(1)
        ' This needs 1 <= priority <= item count. For example, CollectionCount 3 lists 1, 2 and 3,
        ' and priority 2 selects index 1. Priority 0 gives -1 and no selection; a larger value
        ' makes SelectedIndex throw.
        cboPriority.SelectedIndex = pintPriority - 1
    End Sub

    ' ub:DVC-1472: As a user, I want ability to change font style and size to differentiate record in list view, so that it provide flexibility on changing settings - [16.09.25]
    ''' <summary>
    ''' Handles Font click event which handles and raises FontClick_Click event when user clicks Font label on right side. 
    ''' </summary>
    Private Sub FontClick_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFont.Click

        fdlngFontDialog.ShowColor = False
        fdlngFontDialog.ShowApply = False
        fdlngFontDialog.ShowEffects = True
        fdlngFontDialog.ShowHelp = False
        fdlngFontDialog.MaxSize = 72
        fdlngFontDialog.AllowVerticalFonts = False
        ' The current font is rebuilt in points so the dialog opens on the size and style already
        ' shown.
        fdlngFontDialog.Font = New Font(lblFont.Font.FontFamily, lblFont.Font.Size, lblFont.Font.Style, GraphicsUnit.Point)
        'ub:added new if condition as the back was not releasing the memory
        If DialogResult.OK = fdlngFontDialog.ShowDialog(Me) Then 'ub:DVC-2018
            'ub:DVC-1212-Disable bold,underline and itelics for U3H-44 as bold and itelics are extended on edges because it occupied more space than the others.
            If ColorInfo.SupportRegular(fdlngFontDialog.Font) AndAlso ColorInfo.SupportBold(fdlngFontDialog.Font) Then
                SetFont(fdlngFontDialog.Font.Name, fdlngFontDialog.Font.Size, fdlngFontDialog.Font.Bold, fdlngFontDialog.Font.Italic)
            Else
                CommonDialog.MyMessage.Show(UiText.롪(), UiText.롩(), UiText.롩(), CommonDialog.CustomDialogIcons.Information)
            End If
        End If
    End Sub

    'ub:25.10.28:DVC-1472 made changes for font dialogue box
    ''' <summary>
    ''' Set user Font Style, Size 
    ''' </summary>
    ''' <param name="fontName"></param>
    ''' <param name="fontSize"></param>
    ''' <param name="isBold"></param>
    ''' <param name="isItalic"></param>
    ''' <remarks></remarks>
    Private Sub SetFont(ByVal fontName As String, ByVal fontSize As String, ByVal isBold As Boolean, ByVal isItalic As Boolean)
        Dim style As FontStyle = FontStyle.Regular
        ' Italic (2) and Bold (1) are separate bits and each is added at most once, so the sum
        ' equals a bitwise Or. Both set gives 3.
        If isItalic Then style = style + FontStyle.Italic
        If isBold Then style = style + FontStyle.Bold

        Try
            ' The dialog's size is used as a pixel count here, so a 12-point choice becomes a
            ' 12-pixel font.
            lblFont.Font = New Drawing.Font(fontName, CSng(fontSize), style, GraphicsUnit.Pixel) ' Create the new Font Object. 
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, GUI.Constants.MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.CriticalError)
        End Try

    End Sub

    ''' <summary>
    ''' Handles back color click event which handles and raises BackColor_Click event when user clicks back color label on right side. 
    ''' </summary>
    ''' <param name="sender">Handles backcolor click label and take object</param>
    ''' <param name="e">Even arguments</param>
    ''' <remarks></remarks>
    Private Sub BackColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBackColor.Click
        Dim lblBackColor As Label = CType(sender, Label)
        ' The swatch's BackColor holds the chosen colour. Cancel leaves both the swatch and the
        ' field unchanged.
        cdlgBackColorDialog.Color = lblBackColor.BackColor
        If DialogResult.OK = cdlgBackColorDialog.ShowDialog Then
            lblBackColor.BackColor = cdlgBackColorDialog.Color
            clrBackColor = cdlgBackColorDialog.Color
        End If
    End Sub

    ''' <summary>
    ''' Handles fore color click event which handles and raises lblForeColor_Click event when user clicks fore color label on right side. 
    ''' </summary>
    ''' <param name="sender">Handles forecolor click label and take object</param>
    ''' <param name="e">Even arguments</param>
    ''' <remarks></remarks>
    Private Sub forecolorclick_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblForeColor.Click 'ub:25.11.23:ID-484
        Dim lblForeColor As Label = CType(sender, Label)
        ' The foreground colour is also shown as the swatch's BackColor, not its ForeColor.
        cdlgForeColorDialog.Color = lblForeColor.BackColor
        If DialogResult.OK = cdlgForeColorDialog.ShowDialog Then
            lblForeColor.BackColor = cdlgForeColorDialog.Color
            clrForeColor = cdlgForeColorDialog.Color
        End If
    End Sub

    ''' <summary>
    ''' Created Private method showColorInfoDatDa
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowColorInfoData()
        ' Unlike the overload that takes a ColorInfo, this leaves the delete link's visibility as
        ' it is.
        If objCurColorInfo IsNot Nothing Then
            'ub:25.09.18:U3H-52 called parmeterised method 
            fillComparisonCondition(objCurColorInfo.ComparisonCondition)
            FillPriority(objCurColorInfo.Priority)
            chkIsListView.Checked = objCurColorInfo.IsListView
            chkColumnId.Checked = objCurColorInfo.ColumnId
            txtDescription.Text = objCurColorInfo.Description
            'ub:25.10.10:DVC-1257
            cboColumnIdentifier.SelectedIndex = cboColumnIdentifier.Items.IndexOf(objCurColorInfo.ColumnIdentifier)
            txtComparisonValue.Text = objCurColorInfo.CompareValue
            clrForeColor = objCurColorInfo.ForeColor 'ub:25.11.23:ID-484
            lblForeColor.BackColor = clrForeColor
            clrBackColor = objCurColorInfo.BackColor
            lblBackColor.BackColor = clrBackColor
            lblFont.Font = objCurColorInfo.Font

        Else
            'ub:25.12.4:RD-825
            fillComparisonCondition(UiText.롩())
            ' With no rule, only the condition and priority lists are reset; the other controls
            ' keep their values.
            FillPriority(1) 'ub:25.11.18:DVC-1236:To set default number 1
        End If
    End Sub

    ''' <summary>
    ''' Create private method for bind combobox column label field
    ''' </summary>
    ''' <remarks></remarks>
    'U3H-52:11.25.09:Added columns in bind in combobox
    Private Sub fillColumnIdentifier()
        If strColumnArray IsNot Nothing AndAlso strColumnArray.Length > 0 Then 'ub:25.11.18:DVC-1955 Hold Value
            For intCount As Integer = 0 To strColumnArray.Length - 1
                cboColumnIdentifier.Items.Add(strColumnArray(intCount).ToString()) 'ub:25.11.18:DVC-1955 Hold Value
            Next
            ' Selecting index 0 raises SelectedIndexChanged, so set ColorInfoCollection before
            ' ColumnArray if the first column's rule should load.
            cboColumnIdentifier.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Created private method fillObjectData
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub fillObjectData()
        ' This is 0 unless the host sets FormId_ForListViewColoring.
        objCurColorInfo.FormId = FormId_ForListViewColoring 'ub:25.9.16:GEC-1418
        objCurColorInfo.Description = txtDescription.Text()
        objCurColorInfo.IsListView = chkIsListView.Checked
        ' Every saved rule is marked ShowInfo = True, whatever it held before.
        objCurColorInfo.ShowInfo = True
        objCurColorInfo.ColumnId = chkColumnId.Checked
        ' This requires objCurColorInfo to be set and a column to be selected; SelectedItem is
        ' Nothing when nothing is selected.
        objCurColorInfo.ColumnIdentifier = cboColumnIdentifier.SelectedItem.ToString().Trim()
        objCurColorInfo.ComparisonCondition = cboCompareCondition.Text 'ub:25.11.21:DVC-1949 Store value
        objCurColorInfo.CompareValue = txtComparisonValue.Text
        objCurColorInfo.Priority = cboPriority.Text
        objCurColorInfo.ForeColor = clrForeColor 'ub:25.11.23:ID-484
        objCurColorInfo.BackColor = clrBackColor
        objCurColorInfo.Font = lblFont.Font
    End Sub

    'ub:25.10.8: methods modified-U3H-267
    ''' <summary>
    ''' Public method created for save setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveSettings()
        pblnColorSetValidate = True
        ' The controller is created only if none was assigned through SetColorController.
        If objSetColorController Is Nothing Then
            If (IS_ZALRORO = False) Then
                objSetColorController = New ColorController(lngUserID, UiText.롩(), False) 'ub:DVC-996 pass parameter fields created get data through this object
            Else
                objSetColorController = New ColorController(lngUserID, UiText.롩(), True) 'ub:DVC-996 pass parameter fields created get data through this object
            End If
        End If
        'ub:25.09.30:GEC-1240
        If objCurColorInfo Is Nothing OrElse objCurColorInfo.ID <= 0 Then
            objCurColorInfo = New ColorInfo() 'Create object of Color info class
        End If
        objCurColorInfo.Description = txtDescription.Text 'call description value get and set

        'Ub:25.09.29:U3H-267 : This condtion is done for validation of form
        If String.IsNullOrEmpty(objCurColorInfo.Description) OrElse String.IsNullOrWhiteSpace(objCurColorInfo.Description) Then
            CommonDialog.MyMessage.Show(UiText.롥(), UiText.롩(), Me.Text, CommonDialog.CustomDialogIcons.CriticalError)
            txtDescription.Focus()
            pblnColorSetValidate = False
            Exit Sub
        End If

        fillObjectData() 'called private method from save button click

        ' Every other rule whose priority is at or after the new priority moves down one. For
        ' example, rules at 1, 2 and 3 saved with a new priority 2 become 1, 3 and 4.
        ' objCurColorInfo itself is not bumped. These shifts stay in memory even when the
        ' controller call below fails.
        For Each setColorInfo As ColorInfo In objClolrInfoCollection
            If setColorInfo IsNot objCurColorInfo AndAlso setColorInfo.Priority >= objCurColorInfo.Priority Then
                setColorInfo.Priority += 1
            End If
        Next

        ' ID 0 means a new rule goes to AddInfo with the collection; any other ID goes to
        ' EditInfo.
        If objCurColorInfo.ID = 0 Then
            ' Controller failures are logged and set pblnColorSetValidate to False.
            If Not objSetColorController.AddInfo(objCurColorInfo, objClolrInfoCollection) Then
                Logger.WriteLog(txtDescription.Text + UiText.롮())
                pblnColorSetValidate = False
            End If
        Else
            If Not objSetColorController.EditInfo(objCurColorInfo) Then
                Logger.WriteLog(txtDescription.Text + UiText.렙())
                pblnColorSetValidate = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set Data on added two combo in selected changed event, changed cboLocation to txtDescription
    ''' </summary>
    ''' <param name="sender">object of variable</param>
    ''' <param name="e">Variable arguments as used only option button values</param>
    ''' <remarks></remarks>
    Private Sub cboColumnIdentifier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColumnIdentifier.SelectedIndexChanged
        Try
            'ub:25.11.18:DVC-1955
            If objClolrInfoCollection IsNot Nothing AndAlso objClolrInfoCollection.Count > 0 Then
                ' The form is reset when no rule exists for the column or no column is selected.
                ' This handler does nothing while the collection is empty.
                If cboColumnIdentifier.SelectedItem IsNot Nothing AndAlso cboColumnIdentifier.SelectedItem.ToString().Trim() <> UiText.롩() Then
                    If GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString().Trim()) Is Nothing Then
                        txtComparisonValue.Text = UiText.롩()
                        txtDescription.Text = UiText.롩()
                        ' Clearing the current rule makes the next save add a new one.
                        objCurColorInfo = Nothing
                        ShowDefaultSettingData()
                    Else
                        'Call showColorInfoData
                        ShowColorInfoData(GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString().Trim()))
                    End If
                Else
                    txtComparisonValue.Text = UiText.롩()
                    txtDescription.Text = UiText.롩()
                    objCurColorInfo = Nothing
                    ShowDefaultSettingData()
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog(UiText.롯() + ex.Message)
            Logger.WriteLog(UiText.롯() + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Set Data on Comma value changed event, changed txtDescription to cboLocation
    ''' </summary>
    ''' <param name="sender">object of variable</param>
    ''' <param name="e">Variable arguments as used only option button values</param>
    ''' <remarks></remarks>
    Private Sub txtComparisonValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComparisonValue.Leave
        Try
            ' With no stored rules there is nothing to match, so leaving the box changes nothing.
            If objClolrInfoCollection Is Nothing OrElse objClolrInfoCollection.Count <= 0 Then Exit Sub
            ' An empty or blank value triggers no lookup and keeps the form as it is.
            If txtComparisonValue.Text.Trim() <> UiText.롩() AndAlso txtComparisonValue.Text.Length > 0 Then
                If cboColumnIdentifier.SelectedItem IsNot Nothing AndAlso cboColumnIdentifier.SelectedItem.ToString().Trim() <> UiText.롩() Then
                    If GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString().Trim(), txtComparisonValue.Text.Trim()) Is Nothing Then
                        objCurColorInfo = Nothing
                        ShowDefaultSettingData()
                    Else
                        'Call showColorInfoData
                        ShowColorInfoData(GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString().Trim(), txtComparisonValue.Text.Trim()))
                    End If
                Else
                    objCurColorInfo = Nothing
                    ShowDefaultSettingData()
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(UiText.롒() + ex.Message)
            Logger.WriteLog(UiText.롒() + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sub method Created for ShowColorInfoData
    ''' </summary>
    ''' <param name="pobjColorInfo"></param>
    ''' <remarks></remarks>
    Private Sub ShowColorInfoData(ByVal pobjColorInfo As ColorInfo)
        If pobjColorInfo IsNot Nothing Then
            objCurColorInfo = pobjColorInfo
            'ub:25.10.1:DVC-1472 
            fillComparisonCondition(pobjColorInfo.ComparisonCondition)
            FillPriority(pobjColorInfo.Priority)
            chkIsListView.Checked = pobjColorInfo.IsListView
            chkColumnId.Checked = pobjColorInfo.ColumnId
            txtDescription.Text = pobjColorInfo.Description
            'ub:25.10.1:DVC-1472 changed from string to integer 
            cboColumnIdentifier.SelectedIndex = cboColumnIdentifier.Items.IndexOf(pobjColorInfo.ColumnIdentifier)
            txtComparisonValue.Text = pobjColorInfo.CompareValue
            clrForeColor = pobjColorInfo.ForeColor 'ub:25.11.23:ID-484
            lblForeColor.BackColor = clrForeColor
            clrBackColor = pobjColorInfo.BackColor
            lblBackColor.BackColor = clrBackColor
            lblFont.Font = pobjColorInfo.Font
            llblDelete.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Created private method ShowDefaultSettingData
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowDefaultSettingData()

        ' ub:25.11.18:DVC-1236,To bind value in combobox
        cboCompareCondition.Items.Clear()
        cboCompareCondition.Items.Add(Constants.General.Equal) 'ub:25.11.21:DVC-1949 Store value
        cboCompareCondition.Items.Add(Constants.General.GreatorThen) 'ub:25.11.21:DVC-1949 Store value
        cboCompareCondition.Items.Add(Constants.General.GreatorThenEqualTo) 'ub:25.11.21:DVC-1949 Store value
        cboCompareCondition.Items.Add(Constants.General.SmallerThen) 'ub:25.11.21:DVC-1949 Store value
        cboCompareCondition.Items.Add(Constants.General.SmallerThenEqualTo) 'ub:25.11.21:DVC-1949 Store value
        cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Constants.General.Equal) 'ub:25.11.21:DVC-1949 Store value
        ' Item 1 always exists, because FillPriority adds it even for a zero count.
        FillPriority(1)
        chkIsListView.Checked = True
        chkColumnId.Checked = True
        clrForeColor = Color.Black 'ub:25.11.23:ID-484
        lblForeColor.BackColor = clrForeColor 'ub:25.11.23:ID-484
        clrBackColor = Color.WhiteSmoke
        lblBackColor.BackColor = clrBackColor
        ' Font and description are not reset here; callers clear the text boxes where needed.
        llblDelete.Visible = False 'ub:25.10.1:RD-409:mak not visible the delete label

    End Sub

    ''' <summary>
    ''' Function is created to GetColorInfoFromColIDAndComVal
    ''' </summary>
    ''' <param name="pstrColIdf"></param>
    ''' <param name="pstrCompareVal"></param>
    ''' <returns></returns>
    ''' <remarks>25.09.19:U3H-267. ColorInfo Object return by this function to bind value.</remarks>
    Public Function GetColorInfoFromColIDAndComVal(ByVal pstrColIdf As String, ByVal pstrCompareVal As String) As ColorInfo
        'Check if collection is not nothing
        If objClolrInfoCollection IsNot Nothing Then
            'Loop for all objects inside collection
            For Each setColorInfo As ColorInfo In objClolrInfoCollection
                ' The column must match exactly, while the value ignores case and outer spaces, so
                ' " abc " matches "ABC". The first match in collection order is returned.
                If setColorInfo.ColumnIdentifier = pstrColIdf AndAlso setColorInfo.CompareValue.Trim.ToUpper = pstrCompareVal.Trim.ToUpper Then
                    Return setColorInfo
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Created method for completion onPriority
    ''' </summary>
    ''' <param name="pstrColIdf"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetColorInfoFromColIDAndComVal(ByVal pstrColIdf As String) As ColorInfo
        'Check if collection is not nothing
        If objClolrInfoCollection IsNot Nothing Then
            'Loop for all objects inside collection
            For Each setColorInfo As ColorInfo In objClolrInfoCollection
                ' The comparison value is ignored, so a column with several rules returns the
                ' first one in collection order.
                If setColorInfo.ColumnIdentifier = pstrColIdf Then
                    Return setColorInfo
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' ub:25.10.1:RD-409 created a delete link for deleting the record from the database
    ''' </summary>
    ''' <param name="sender">object of variable</param>
    ''' <param name="e">Variable arguments as used only option button values</param>
    ''' <remarks></remarks>
    Private Sub llblDelete_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblDelete.LinkClicked
        Try
            'ub:25.11.18:DVC-1955
            If objSetColorController Is Nothing Then
                If (IS_ZALRORO = False) Then
                    objSetColorController = New ColorController(lngUserID, UiText.롩(), False) 'ub:DVC-996 pass parameter fields created get data through this object
                Else
                    objSetColorController = New ColorController(lngUserID, UiText.롩(), True) 'ub:DVC-996 pass parameter fields created get data through this object
                End If
            End If

            'ub:25.10.1:RD-409
            If objCurColorInfo IsNot Nothing AndAlso objCurColorInfo.ID > 0 Then
                If CommonDialog.MyMessage.Show(UiText.렸(), UiText.롩(), UiText.롩(), CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Warning) = CommonDialog.CustomDialogResults.Yes Then
                    If Not objSetColorController.DeleteInfo(objCurColorInfo) Then
                        Logger.WriteLog(txtDescription.Text + UiText.롵())
                    Else
                        ' This refills the combo with the column names and selects the first one,
                        ' which reloads the form through SelectedIndexChanged.
                        cboColumnIdentifier.Items.Clear()
                        fillColumnIdentifier() 'ub:25.11.18:DVC-1955
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(UiText.뢀() + ex.Message)
        End Try
    End Sub

End Class
