' Converts between the product-type and margin-type choices shown in Windows Forms list and combo
' boxes and the values stored for them, and fills date pickers and checkboxes from stored strings.
' The Add methods load items into a control. The Get methods read the user's current choice back
' into stored values. The Assign methods take a stored value and set the control to match it.
' AssignProductType selects entries by fixed position, so it depends on the order in which the
' list was filled.
Namespace Designing

    Friend Module General

        ''' <summary>
        ''' this method populates the product listbox  with product item.
        ''' </summary>
        Public Sub AddProductTypes(ByRef globalCmbExchange As System.Windows.Forms.ComboBox, ByRef globalCmbMarket As System.Windows.Forms.ComboBox, ByRef globalCmbProduct As System.Windows.Forms.ComboBox, ByRef globalLstProductType As System.Windows.Forms.ListBox)
            ' Clearing first keeps repeated calls from duplicating entries; only the list is
            ' changed, and the three combo box parameters are never read.
            globalLstProductType.Items.Clear()
            globalLstProductType.Items.Add(Constants.General.ORDER_TYPE_INTRADAY)
            globalLstProductType.Items.Add(Constants.General.ORDER_TYPE_DELIVERY)
        End Sub
        ''' <summary>
        ''' Concatenates the mapped value of each selected item, placing fn.퀘큱() between consecutive
        ''' values; for example, two selected items give value1, fn.퀘큱(), value2. With no selection
        ''' the loop does not run and the result is just fn.퀈().
        ''' </summary>
        Public Function GetProductTypes(ByRef lstProductType As System.Windows.Forms.ListBox) As String
            Dim strCombine As String = fn.퀈()
            Dim spId As String = fn.퀈()
            ' Walks only the selected items in the list. Text is compared
            ' case-insensitively, and each item adds its mapped value to the result.
            For i As Integer = 0 To lstProductType.SelectedItems.Count - 1
                If lstProductType.GetItemText(lstProductType.SelectedItems(i)).ToUpper = Constants.General.ORDER_TYPE_INTRADAY.ToUpper Then
                    spId = Constants.General.ORDER_TYPE_INTRADAY_VALUE
                End If
                If lstProductType.GetItemText(lstProductType.SelectedItems(i)).ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
                    spId = Constants.General.ORDER_TYPE_DELIVERY_VALUE
                End If

                If lstProductType.GetItemText(lstProductType.SelectedItems(i)).ToUpper = Constants.General.PRODUCT_TYPE_MTF.ToUpper Then
                    spId = Constants.General.PRODUCT_TYPE_MTF_VALUE
                End If
                If lstProductType.GetItemText(lstProductType.SelectedItems(i)).ToUpper = Constants.General.PRODUCT_TYPE_PTST.ToUpper Then
                    spId = Constants.General.PRODUCT_TYPE_PTST_VALUE
                End If
                ' Only the last selected item skips the separator, so none trails the result.
                If i = lstProductType.SelectedItems.Count - 1 Then
                    strCombine = strCombine & spId
                Else
                    strCombine = strCombine & spId & fn.퀘큱()
                End If
            Next
            Return strCombine
        End Function

        ''' <summary>
        ''' Splits on commas, trims each piece, and selects the entry at fixed position 0 to 3 whose
        ''' value matches; unknown pieces are ignored. It only adds selections and never clears
        ''' existing ones, and Nothing returns without touching the list.
        ''' </summary>
        Public Sub AssignProductType(ByVal strProductTypes As String, ByRef lstProductType As System.Windows.Forms.ListBox)
            If strProductTypes Is Nothing Then Return
            Dim arr() As String = strProductTypes.Split(","c)
            For i As Integer = 0 To arr.Length - 1
                If arr(i).Trim = Constants.General.ORDER_TYPE_INTRADAY_VALUE Then
                    lstProductType.SetSelected(0, True)
                End If
                If arr(i).Trim = Constants.General.ORDER_TYPE_DELIVERY_VALUE Then
                    lstProductType.SetSelected(1, True)
                End If

                If arr(i).Trim = Constants.General.PRODUCT_TYPE_MTF_VALUE Then
                    lstProductType.SetSelected(2, True)
                End If
                If arr(i).Trim = Constants.General.PRODUCT_TYPE_PTST_VALUE Then
                    lstProductType.SetSelected(3, True)
                End If
            Next
        End Sub

        ''' <summary>
        ''' this method assigns the date value to the date picker, or unchecks it when the value is not a date.
        ''' </summary>
        ''' <param name="globalDtpDate">date picker to be assigned</param>
        Public Sub AssignDate(ByRef globalDtpDate As System.Windows.Forms.DateTimePicker, ByVal strValue As String)

            ' The value must be non-Nothing and, once trimmed, differ from fn.퀈() and pass IsDate;
            ' the untrimmed string is then given to CDate. Otherwise the picker is unchecked and
            ' its Value is left as it was.
            If strValue IsNot Nothing AndAlso strValue.Trim <> fn.퀈() AndAlso IsDate(strValue.Trim) Then
                globalDtpDate.Value = CDate(strValue)
            Else
                globalDtpDate.Checked = False
            End If
        End Sub
        ''' <summary>
        ''' Checks the box only when the trimmed value equals fn.큈(); Nothing or any other value
        ''' unchecks it.
        ''' </summary>
        Public Sub AssignMark(ByRef globalChkMark As System.Windows.Forms.CheckBox, ByVal strValue As String)
            If strValue IsNot Nothing Then
                If strValue.Trim = fn.큈() Then
                    globalChkMark.Checked = True
                Else
                    globalChkMark.Checked = False
                End If
            Else
                globalChkMark.Checked = False
            End If
        End Sub
        ''' <summary>
        ''' this subroutine used to Add marginType Values to cmpCombobox.
        ''' </summary>
        Public Sub AddMarginType(ByRef cmpCb As System.Windows.Forms.ComboBox)

            ' This entry goes in first, so it sits at index 0 ahead of the margin types; the items
            ' are not cleared, so calling this twice duplicates them.
            cmpCb.Items.Add(fn.퀈())
            cmpCb.Items.Add(Constants.General.MARGIN_TYPE_BOARDLOTAMT)
            cmpCb.Items.Add(Constants.General.MARGIN_TYPE_SINGLESECURITY)
            cmpCb.Items.Add(Constants.General.MARGIN_TYPE_PERCENTAGE)
        End Sub
        ''' <summary>
        ''' this function the returns the margin type value from the combo box.
        ''' </summary>
        ''' <param name="cmpCb">combo box</param>
        ''' <returns>string value of the margin type selected</returns>
        Public Function GetMarginType(ByRef cmpCb As System.Windows.Forms.ComboBox) As String

            Dim report As String
            ' Matches the upper-cased text of the box against the margin-type names; any other
            ' text, including no choice, yields fn.큓큸().
            Select Case cmpCb.Text.ToUpper()
                Case Constants.General.MARGIN_TYPE_BOARDLOTAMT
                    report = Constants.General.MARGIN_TYPE_BOARDLOTAMT_VALUE
                Case Constants.General.MARGIN_TYPE_SINGLESECURITY
                    report = Constants.General.MARGIN_TYPE_SINGLESECURITY_VALUE
                Case Constants.General.MARGIN_TYPE_PERCENTAGE
                    report = Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE
                Case Else
                    report = fn.큓큸()
            End Select

            Return report
        End Function
        ''' <summary>
        ''' this sub routine assigns the margin type to combo box from its value.
        ''' </summary>
        ''' <param name="cmpCb">combo box</param>
        ''' <param name="index">index value</param>
        Public Sub AssignMarginType(ByRef cmpCb As System.Windows.Forms.ComboBox, ByVal index As String)
            Dim strMarginType As String

            ' Matching is exact, with no trimming or case folding; an unknown value sets the box
            ' text to fn.퀈().
            Select Case index
                Case Constants.General.MARGIN_TYPE_BOARDLOTAMT_VALUE
                    strMarginType = Constants.General.MARGIN_TYPE_BOARDLOTAMT.ToUpper
                Case Constants.General.MARGIN_TYPE_SINGLESECURITY_VALUE
                    strMarginType = fn.큪큏()
                Case Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE
                    strMarginType = Constants.General.MARGIN_TYPE_PERCENTAGE.ToUpper
                Case Else
                    strMarginType = fn.퀈()
            End Select
            cmpCb.Text = strMarginType
        End Sub
    End Module

End Namespace
