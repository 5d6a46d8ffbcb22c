' Partial class of a virtual list view that adds lookups, event handlers and teardown. Shared
' helpers map order-type and retention-type text to codes, and instance helpers find columns by
' trimmed, case-insensitive header text and read cell values through GetItemAt for the checked
' row, the selected row or every row. GetColumnIndex and GetCheckBoxSelectedValue are chained, as
' are GetSelectedValue and GetAllTheSelectedValues with the same header match. Form events merge
' the form's context menu into the list's and clear cached items on closing unless
' RetainListViewEvenAfterClosingForm is set, while the scroll handler drops selection from rows
' that drift near the edges.
Imports System.Windows.Forms

Imports Infrastructure




Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

    Private _bolStateFlag As Boolean
    Private _strcFirstText As String
    Private _strcSecondText As String

#Region "Control Events"

    ''' <summary>
    ''' Matching trims and upper-cases both sides, so " limit " matches the LIMIT constant; text
    ''' with no match, or a failure such as Nothing input, returns the input unchanged rather than a
    ''' code.
    ''' </summary>
    Public Shared Function GetOrderTypeIdContract(ByVal pstrOrderType As String) As String
        Try
            Dim strcSpmId As String
            Select Case pstrOrderType.Trim.ToUpper
                Case Is = Constants.General.ORDER_TYPE_LIMIT.ToUpper
                    strcSpmId = Constants.General.ORDER_TYPE_LIMIT_VALUE
                Case Constants.General.ORDER_TYPE_MKT.ToUpper
                    strcSpmId = Constants.General.ORDER_TYPE_LIMIT_VALUE
                Case Constants.General.RETEN_IOC.ToUpper
                    strcSpmId = Constants.General.RETEN_IOC_VALUE
                Case Constants.General.ORDER_TYPE_STOPLOSS_CONV.ToUpper
                    strcSpmId = Constants.General.ORDER_TYPE_STOPLOSS_CON_VALUE
                Case Constants.General.ORDER_TYPE_STOPLOSS_NONCONV.ToUpper
                    strcSpmId = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                Case Constants.General.ORDER_TYPE_RL.ToUpper
                    strcSpmId = Constants.General.ORDER_TYPE_RL_SEARCH_STATUS_VALUE
                Case Constants.General.ORDER_TYPE_SL.ToUpper
                    strcSpmId = Constants.General.ORDER_TYPE_SL_SEARCH_STATUS_VALUE
                Case Constants.General.ORDER_TYPE_OCO.ToUpper
                    strcSpmId = Constants.General.ORDER_TYPE_OCO_VALUE
                Case Else
                    strcSpmId = pstrOrderType
            End Select

            Return strcSpmId
        Catch ex As Exception
            Return pstrOrderType
        End Try
    End Function

    ''' <summary>
    ''' Unlike GetOrderTypeIdContract this has no Try, so Nothing input raises instead of being
    ''' returned; unmatched text yields "0", and GOOD_FOR_DAY shares the EOTODY code.
    ''' </summary>
    Public Shared Function GetRetentionTypeId(ByVal pstrRetentionTypeString As String) As String
        Dim strcRetentionTypeId As String
        Select Case pstrRetentionTypeString.Trim.ToUpper
            Case Constants.General.EOSESS.ToUpper
                strcRetentionTypeId = Constants.General.EOSESS_VALUE
            Case Constants.General.EOTODY.ToUpper
                strcRetentionTypeId = Constants.General.EOTODY_VALUE
            Case Constants.General.GOOD_FOR_DAY.ToUpper
                strcRetentionTypeId = Constants.General.EOTODY_VALUE
            Case Else
                strcRetentionTypeId = "0"
        End Select
        Return strcRetentionTypeId
    End Function


    ''' <summary>
    ''' Pads on the right or truncates so the result is exactly pintLenReq characters: ("AB", 5)
    ''' gives "AB   " and ("ABCDEFG", 3) gives "ABC"; a Nothing value raises because there is no
    ''' Try.
    ''' </summary>
    Public Function appendBlankSpaces(ByVal pstrValue As String, ByVal pintLenReq As Integer) As String
        If pstrValue.Length < pintLenReq Then
            Do While (pstrValue.Length < pintLenReq)
                pstrValue = pstrValue + " "
            Loop
            Return pstrValue
        Else
            Return pstrValue.Substring(0, pintLenReq)
        End If
    End Function

    Private Sub InheritedListView_ItemCheck(ByVal sender As Object, _
           ByVal e As System.EventArgs)
        SaveToTextFile(False)
    End Sub

    Private Sub GetSelectedColumns(ByVal sender As Object, _
       ByVal e As System.EventArgs)
        TagClick()
    End Sub

    ''' <summary>
    ''' Writes each header's text and width to the log between banner lines, then shows the same
    ''' text and width pairs in one message box.
    ''' </summary>
    Private Sub GetColumnsWidth(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lobjStringBuilder As New System.Text.StringBuilder
        Logger.WriteLog("<<<<<<<<<<<<<<<<<<<<<<COLUMN WISE WIDTH>>>>>>>>>>>>>>")
        Logger.WriteLog("==============================================")
        Dim objColHead As ColumnHeader
        For Each objColHead In Columns
            With objColHead
                lobjStringBuilder.Append(String.Format("{0} - {1}", .Text, .Width))
                Logger.WriteLog(String.Format("{0} - {1}", .Text, .Width))
            End With

        Next
        Logger.WriteLog("==============================================")

        MessageBox.Show(lobjStringBuilder.ToString, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Cancelling every label edit keeps the list read-only, so cell text can only change through
    ''' the list's own data.
    ''' </summary>
    Private Sub HandleBeforeLabelEdit(ByVal sender As Object, ByVal e As LabelEditEventArgs) Handles Me.BeforeLabelEdit
        e.CancelEdit = True
    End Sub


    ''' <summary>
    ''' The row comes from the caller's index and the column from the XAC_CODE_HDR header; the value
    ''' is read only while check boxes are on and at least one row is checked, otherwise Nothing.
    ''' </summary>
    Public Function GetCheckBoxSelectedValue(ByVal pstrColumnHeader As String, ByVal pstrcheckboxindex As Integer) As String
        Try
            If pstrColumnHeader IsNot Nothing Then
                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper
                If Me.CheckBoxes Then
                    Dim lintColIndex As Integer = Me.GetColumnIndex(Constants.XAC_CODE_HDR)
                    If Me.CheckedItems.Count >= 1 Then
                        Return GetItemAt(pstrcheckboxindex, lintColIndex)
                    End If
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A single checked row wins; if check boxes are off, more or fewer than one row is checked, or
    ''' the header is not found, it falls through to the single selected row. Nothing is returned
    ''' when neither path finds a value or a read fails.
    ''' </summary>
    Public Function GetSelectedValue(ByVal pstrColumnHeader As String) As String
        Try
            If pstrColumnHeader IsNot Nothing Then
                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper
                If Me.CheckBoxes Then
                    If Me.CheckedItems.Count = 1 Then
                        For lintColNum As Integer = 0 To Me.Columns.Count - 1
                            If pstrColumnHeader = Me.Columns(lintColNum).Text.Trim.ToUpper Then
                                Return GetItemAt(CheckedIndices(0), lintColNum)
                            End If
                        Next
                    End If
                End If
                If Me.SelectedIndices.Count = 1 Then
                    For lintColNum As Integer = 0 To Me.Columns.Count - 1
                        If pstrColumnHeader = Me.Columns(lintColNum).Text.Trim.ToUpper Then
                            Return GetItemAt(SelectedIndices(0), lintColNum)
                        End If
                    Next
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns the index of the first column whose header matches either name, or -999 when neither
    ''' matches.
    ''' </summary>
    Public Function GetColumnIndexForMultinames(ByVal pstrColumnHeader As String, ByVal pstrAlternateNM As String) As Integer
        Try
            Dim lintColumIndex As Integer = -999
            For Each objColHead As ColumnHeader In Columns
                If objColHead.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper OrElse objColHead.Text.Trim.ToUpper = pstrAlternateNM.Trim.ToUpper Then
                    lintColumIndex = objColHead.Index
                    Exit For
                End If
            Next
            Return lintColumIndex
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns -999 for a blank header or one not found; the first matching column wins, and
    ''' callers such as GetCheckBoxSelectedValue pass the result straight on as a column index.
    ''' </summary>
    Public Function GetColumnIndex(ByVal pstrColumnHeader As String) As Integer
        Dim lintColumIndex As Integer = -999
        Try
            If String.IsNullOrWhiteSpace(pstrColumnHeader) = False Then
                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper
                For lintColNum As Integer = 0 To Columns.Count - 1
                    If pstrColumnHeader = Columns(lintColNum).Text.Trim.ToUpper Then
                        lintColumIndex = lintColNum
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Return lintColumIndex
    End Function

    ''' <summary>
    ''' Reads the column for every row, not just selected ones, into an array sized to Items.Count;
    ''' an empty list gives a zero-length array, and an unknown header leaves every entry Nothing
    ''' rather than returning Nothing.
    ''' </summary>
    Public Function GetAllTheSelectedValues(ByVal pstrColumnHeader As String) As String()
        Dim listitemarray(Items.Count - 1) As String
        Dim lintColumIndex As Integer = -999
        Try
            If String.IsNullOrWhiteSpace(pstrColumnHeader) = False Then
                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper
                For lintColNum As Integer = 0 To Columns.Count - 1
                    If pstrColumnHeader = Columns(lintColNum).Text.Trim.ToUpper Then
                        lintColumIndex = lintColNum
                        Exit For
                    End If
                Next
                If lintColumIndex <> -999 Then 'Column Value found
                    For lintRow As Integer = 0 To Items.Count - 1
                        listitemarray(lintRow) = GetItemAt(lintRow, lintColumIndex)
                    Next
                End If
            End If
            Return listitemarray
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "Event Delegates"
    ''' <summary>
    ''' Signatures for the list's events; GetColumnPropertiesEventHandler passes the header
    ''' collection ByRef so a handler can replace it.
    ''' </summary>
    Public Delegate Sub ColumnResizePositionCompleteEventHandler()
    Public Delegate Sub FontSettingsChangedEventHandler()
    Public Delegate Sub GetColumnPropertiesEventHandler(ByRef lobjColHeaderColl As ListView.ColumnHeaderCollection)
    Public Delegate Sub RefreshListViewEventHandler()
#End Region


    ''' <summary>
    ''' Once the control sits on a form whose context menu has items, that menu is merged into the
    ''' list's own, with HYPHEN_ONE separator items added before and after the merged entries.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        MyBase.OnParentChanged(e)
        If Me.FindForm IsNot Nothing Then
            If Me.ContextMenu IsNot Nothing Then
                If Me.FindForm.ContextMenu IsNot Nothing AndAlso Me.FindForm.ContextMenu.MenuItems.Count > 0 Then
                    Me.ContextMenu.MenuItems.Add(Constants.HYPHEN_ONE)
                    Me.ContextMenu.MergeMenu(Me.FindForm.ContextMenu)
                    Me.ContextMenu.MenuItems.Add(Constants.HYPHEN_ONE)
                End If
            End If
        End If
    End Sub

    Private Sub ToggleCheckBoxes(ByVal pobjSender As System.Object, ByVal pobjEA As System.EventArgs)
        Me.CheckBoxes = Not Me.CheckBoxes
    End Sub

    Private Sub GridLinesToggledOnOff(ByVal pobjSender As System.Object, ByVal pobjEA As System.EventArgs)
        If Me.CheckBoxes Then
            Me.Text = Constants.CHECK_BOX_ON_NAME
        Else
            Me.Text = "Check Box Display -Off"
        End If
    End Sub

    ''' <summary>
    ''' Read by ParentFormClosing; when True, closing the form keeps the list's objects and item
    ''' hash alive.
    ''' </summary>
    Private _bolRetainListViewEvenAfterClosingForm As Boolean
    Public Property RetainListViewEvenAfterClosingForm() As Boolean
        Get
            Return _bolRetainListViewEvenAfterClosingForm
        End Get
        Set(ByVal value As Boolean)
            _bolRetainListViewEvenAfterClosingForm = value
        End Set
    End Property

    ''' <summary>
    ''' After this runs without the retain flag, myListViewItemHash is Nothing, so any later use of
    ''' it must check for that first.
    ''' </summary>
    Private Sub ParentFormClosing(ByVal pobjSender As System.Object, ByVal pobjEA As FormClosingEventArgs)
        If RetainListViewEvenAfterClosingForm = False Then
            Me.ClearObjects()
            If myListViewItemHash IsNot Nothing Then
                myListViewItemHash.Clear() : myListViewItemHash = Nothing
            End If
        End If
    End Sub

    ''' <summary>Drops the cached list items and starts the cache window again at the top.</summary>
    Public Sub ClearCachedInfo()
        InitializeCache()
    End Sub

    Private Sub ParentFormClosed(ByVal pobjSender As System.Object, ByVal pobjEA As System.EventArgs)
    End Sub


    Private Sub HandleScroll(ByVal pobjSender As System.Object, ByVal pobjEA As ScrollEventArgs) Handles Me.Scroll
        ' Skips the work when the scroll comes from a SelectedIndexChanged call, so deselecting
        ' rows here is not triggered while a selection change is still in progress.
        Dim objStackTrace As StackTrace = New StackTrace()
        If objStackTrace.ToString.Contains("SelectedIndexChanged") = True Then Exit Sub
        Dim lobjArrList As New ArrayList
        Dim lobjListViewItem As FasTradeListview.OLVListItem
        ' Indices are copied first because clearing Selected below changes SelectedIndices while
        ' it would otherwise be looped over.
        For lintCount As Integer = 0 To SelectedIndices.Count - 1
            lobjArrList.Add(SelectedIndices(lintCount))
        Next
        ' ScreenId 1007 and the order-list and activity-log screens keep their selection during
        ' scrolling.
        If (ScreenId <> 1007) AndAlso ((ScreenId <> Constants.ScreenConstants.SCREEN_LIST_ORDER)) AndAlso (ScreenId <> Constants.ScreenConstants.SCREEN_LIST_ACTIVITYLOG) Then
            For lintCount As Integer = 0 To lobjArrList.Count - 1
                lobjListViewItem = CType(Items.Item(lobjArrList.Item(lintCount)), FasTradeListview.OLVListItem)
                ' With rows 20 high the margin is 30, so in a list 400 high a row stays selected
                ' only while its Y is above 30 and below 340; rows outside that band lose focus
                ' and selection.
                If lobjListViewItem.Position.Y > lobjListViewItem.Bounds.Height + 10 AndAlso (lobjListViewItem.Position.Y + lobjListViewItem.Bounds.Height + 10 < Me.Height - (lobjListViewItem.Bounds.Height + 10)) Then
                Else
                    lobjListViewItem.Focused = False
                    lobjListViewItem.Selected = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Attaches the cmPersistInfo strip only while ShowContextMenu is set; otherwise the list has
    ''' no strip at all.
    ''' </summary>
    Private Sub ShowOrHideContextMenu()
        If Me.ShowContextMenu Then
            MyBase.ContextMenuStrip = cmPersistInfo
        Else
            MyBase.ContextMenuStrip = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Column header carrying a whole-number tag parsed from text, kept at -1 when the text is
    ''' blank or not numeric.
    ''' </summary>
    Private Class ColumnEx
        Inherits ColumnHeader
        Private lintColumnTagValue As Integer = -1

        Public ReadOnly Property ColumnTagValue() As Integer
            Get
                Return lintColumnTagValue
            End Get
        End Property

        Public Sub New(ByVal strcText As String, ByVal strcTagValue As String)
            Me.Text = strcText
            ' IsNumeric accepts decimals, and CInt rounds to even, so "2.5" becomes 2 and "3.5"
            ' becomes 4; numeric text beyond Integer range makes the constructor raise
            ' OverflowException.
            If strcTagValue IsNot Nothing AndAlso strcTagValue.Trim.Length > 0 AndAlso IsNumeric(strcTagValue) Then
                lintColumnTagValue = CInt(strcTagValue)
            End If
        End Sub

    End Class
End Class
