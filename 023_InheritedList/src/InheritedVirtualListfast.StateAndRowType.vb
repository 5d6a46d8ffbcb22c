Imports System.Reflection
Imports FasTradeListview

''' <summary>
''' The rest of the fast list: the state its other parts share, the menu items its context menu is
''' rebuilt from, the start-up settings, the column headers of the last message and the source of
''' the row type that each message's rows are made of.
''' </summary>
Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

#Region "Shared state"
    Private mobjSyncLock As New Object
    Private objFInfo As FieldInfo()
    Private objFInfoLastrow As FieldInfo()
    ''' <summary>Column width option (ComboValue ONE, TWO or THREE); 0 leaves the widths.</summary>
    Private intWidthType As Integer
    Private mblnisChanging As Boolean
    ''' <summary>The row that can never be checked (the totals row), -1 for none.</summary>
    Private mintAlwaysSelect As Integer = -1
    Private intCheckBoxIndex As Integer
    Private IsOpeningAnyExistingFiles As Boolean
    Private IsAutoFittoColumnGrid As Boolean
    Private IsAutoFitToColumn As Boolean
    ''' <summary>Records 0 to 4 of the last message: status, names, types, widths, positions.</summary>
    Private larrColumnHeaders As String()
    ''' <summary>Column index and header text of each numeric cell of the constants row.</summary>
    Private ColumnIndexCollection As New Hashtable
    Private ReadOnly MType As New ColumnTypes
    ''' <summary>The search text the screens' designers give the list.</summary>
    Public Property GetSearchText As String

    ''' <summary>The type names GetDataTypeAsString gives for the columns that are converted.</summary>
    Private NotInheritable Class ColumnTypes
        Public ReadOnly NumericType As New NumericTypes
        Public NotInheritable Class NumericTypes
            Public ReadOnly IntValue As String = CommonConstants.LONG
            Public ReadOnly DateType As String = CommonConstants.DATE
            Public ReadOnly DoubleType As String = CommonConstants.DOUBLE
        End Class
    End Class
#End Region

#Region "Context menu items"
    Friend WithEvents mntShowGridLines As New ToolStripMenuItem("Show Grid Lines") With {.CheckOnClick = True}
    Friend WithEvents mntFitToColumnAll As New ToolStripMenuItem(RESET_COLUMNS)
    Friend WithEvents mntColumnChooser As New ToolStripMenuItem(SELECT_COLUMNS_STRING)
    Friend WithEvents mntCheckAll As New ToolStripMenuItem("Check All")
    Friend WithEvents mntUnCheckAll As New ToolStripMenuItem("UnCheck All")
    Friend WithEvents ctxCheckAll As New ToolStripMenuItem("Check All Rows")
    Friend WithEvents ctxUncheckAll As New ToolStripMenuItem("UnCheck All Rows")
    Friend WithEvents ctxToggleCollapse As New ToolStripMenuItem("Collapse Groups")
    Friend WithEvents mntToggleCollapse As New ToolStripMenuItem("Collapse All") With {.CheckOnClick = True}
#End Region

    ''' <summary>
    ''' Joins the list to the shared data object and font, and each menu item to its handler.
    ''' </summary>
    Private Sub LoadListSettings()
        Init()
        AddHandler mntShowGridLines.Click, AddressOf GridLinesToggledOnOff
        AddHandler mntToggleCheckBox.Click, AddressOf ToggleCheckBoxes
        AddHandler mntFitToHeader.Click, AddressOf mntFitToHeader_Click
        AddHandler mntFitToColumnAll.Click, AddressOf mntSizeToFit_Click
        AddHandler mntSizeToFit.Click, AddressOf mntSizeToFit_Click
        AddHandler mntColumnChooser.Click, AddressOf mntSelectColumns_Click
        AddHandler mntSelectColumns.Click, AddressOf GetSelectedColumns
        AddHandler mntGetColumnsWidth.Click, AddressOf GetColumnsWidth
        AddHandler mntSaveToTextFile.Click, AddressOf InheritedListView_ItemCheck
        AddHandler mntCheckAll.Click, AddressOf mntCheckAll_Click
        AddHandler ctxCheckAll.Click, AddressOf mntCheckAll_Click
        AddHandler mntUnCheckAll.Click, AddressOf mntUnCheckAll_Click
        AddHandler ctxUncheckAll.Click, AddressOf mntUnCheckAll_Click
        AddHandler mntToggleCollapse.Click, AddressOf mntToggleCollapse_Click
        AddHandler ctxToggleCollapse.Click, AddressOf mntToggleCollapse_Click
        AddHandler mntListviewColorSettings.Click, AddressOf mntListviewColorSettings_Click
        AddHandler mntCopy.Click, Sub() mntCopy_Click()
    End Sub

    ''' <summary>Makes the column chooser that the save and choose-columns items work through.</summary>
    Private Sub GetValues()
        frmScreenFieldsobj = New frmScreenFields
        m_objDataForStocks = DataForStocks.GetDataForStocks.GetInstance
    End Sub

    Private Sub TagClick()
        mntSelectColumns_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub ControlMoved(ByVal sender As Object, ByVal e As EventArgs)
        If cmPersistInfo.Visible Then cmPersistInfo.Close()
    End Sub

    Private Function RemoveFormatting(ByVal pstrText As String) As String
        Return If(pstrText, String.Empty).Replace(vbTab, String.Empty).Replace(vbLf, String.Empty).Trim
    End Function

#Region "Column headers of a message"
    Private Sub SaveColumnHeaders(ByVal pData As RecordSplitter.RecordHelper)
        larrColumnHeaders = pData.getColumnHeader()
    End Sub

    ''' <summary>
    ''' Gives the columns the names of the last message (record 1). A list whose columns don't
    ''' match the message's count gets its columns made from the message's layout records.
    ''' </summary>
    Private Sub ResetColumnHeaders()
        If _actualColumnHeaders(1) Is Nothing Then Return
        Dim larrNames As String() = _actualColumnHeaders(1).Split(CChar(PIPE))
        If Columns.Count <> larrNames.Length Then
            PopulateVirtualListFast(New RecordSplitter.RecordHelper(String.Join(DESTKN, _actualColumnHeaders)))
        End If
        For lintIndex As Integer = 0 To Math.Min(Columns.Count, larrNames.Length) - 1
            Columns(lintIndex).Text = larrNames(lintIndex)
        Next
    End Sub
#End Region

#Region "Source of the row type"
    Private Function GetImportStatement() As String
        Return "Namespace " & DYNAMIC_NAMESPACE & vbCrLf & "    Public Class " & DYNAMIC_CLASS
    End Function

    Private Function GetEndingStatement() As String
        Return String.Empty
    End Function

    Private Function GetClosingStatement() As String
        Return "    End Class" & vbCrLf & "End Namespace"
    End Function

    Private Function GetNamespaceStatement() As String
        Return DYNAMIC_NAMESPACE & "." & DYNAMIC_CLASS
    End Function

    Private Function GetErrorStatement() As String
        Dim lobjErrors As New Text.StringBuilder
        For Each lobjError As System.CodeDom.Compiler.CompilerError In MyCompilerResults.Errors
            lobjErrors.AppendLine(lobjError.ErrorText)
        Next
        Return lobjErrors.ToString
    End Function

    ''' <summary>
    ''' The type of a column's field, from the screen field of that header; String where the
    ''' screen's fields can't be read.
    ''' </summary>
    Private Function GetDataTypeAsString(ByVal pstrColumnName As String) As String
        Try
            Return _getColumnName(pstrColumnName)
        Catch ex As Exception
            Return CommonConstants.STRING
        End Try
    End Function
#End Region

End Class
