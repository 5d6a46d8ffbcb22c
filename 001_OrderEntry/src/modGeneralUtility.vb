' Moves order-type and margin-type settings between WinForms controls and stored code strings, and
' loads date pickers and check boxes from string data. The Fill methods load fixed captions, the
' Get methods turn captions into codes, and the Set methods turn codes back into control state.
' SetOrderType selects by index, so it depends on the item order FillOrderType creates.
' GetMarginTypeId compares upper-cased text, and SetMarginTypeId writes upper-cased captions, so
' the two round-trip through the combo box text.
Imports System.Web
Imports System.Windows.Forms.SendKeys
Imports System.Data.SqlClient
Imports System.Management
Imports System.Reflection
Imports Microsoft.Win32


Friend Module modGeneralUtility

    ''' <summary>
    ''' Clears the list first, so intraday always sits at index 0 and delivery at index 1.
    ''' </summary>
    Public Sub FillOrderType(ByRef pcboExchange As System.Windows.Forms.ComboBox, ByRef pcboMarket As System.Windows.Forms.ComboBox, ByRef pcboSegment As System.Windows.Forms.ComboBox, ByRef plbxOrderType As System.Windows.Forms.ListBox)
        plbxOrderType.Items.Clear()
        plbxOrderType.Items.Add(Constants.General.ORDER_TYPE_INTRADAY)
        plbxOrderType.Items.Add(Constants.General.ORDER_TYPE_DELIVERY)
    End Sub

    ''' <summary>
    ''' Walks every item in the list, not only the selected ones, and returns their codes joined by
    ''' commas. An empty list returns "". An item matching neither caption repeats the previous
    ''' item's code, or adds an empty entry if it is first.
    ''' </summary>
    Public Function GetOrderTypes(ByRef plbxOrderType As System.Windows.Forms.ListBox) As String
        Dim lstrOrderTypeCaption As String = ""
        Dim lstrOrderType As String = ""
        Dim i As Integer
        For i = 0 To plbxOrderType.Items.Count - 1
            If plbxOrderType.GetItemText(plbxOrderType.Items(i)).ToUpper = Constants.General.ORDER_TYPE_INTRADAY.ToUpper Then lstrOrderType = Constants.General.ORDER_TYPE_INTRADAY_VALUE
            If plbxOrderType.GetItemText(plbxOrderType.Items(i)).ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then lstrOrderType = Constants.General.ORDER_TYPE_DELIVERY_VALUE
            ' The last item gets no trailing comma, so two items give "A,B" rather than "A,B,".
            If i = plbxOrderType.Items.Count - 1 Then
                lstrOrderTypeCaption &= lstrOrderType
            Else
                lstrOrderTypeCaption = lstrOrderTypeCaption & lstrOrderType & ","
            End If
        Next
        Return lstrOrderTypeCaption
    End Function

    ''' <summary>
    ''' Selects listed codes without clearing any existing selection, and duplicate codes just
    ''' reselect the same row. Each piece is trimmed, so "a, b" matches like "a,b". Index 1 throws
    ''' if the list holds fewer than two items.
    ''' </summary>
    Public Sub SetOrderType(ByVal pstrOrderTypeId As String, ByRef plbxOrderType As System.Windows.Forms.ListBox)
        If pstrOrderTypeId Is Nothing Then Exit Sub
        Dim larrOrderTypeId() As String = pstrOrderTypeId.Split(","c)
        Dim i As Integer
        For i = 0 To larrOrderTypeId.Length - 1
            If larrOrderTypeId(i).Trim = Constants.General.ORDER_TYPE_INTRADAY_VALUE Then
                plbxOrderType.SetSelected(0, True)
            End If
            If larrOrderTypeId(i).Trim = Constants.General.ORDER_TYPE_DELIVERY_VALUE Then
                plbxOrderType.SetSelected(1, True)
            End If
        Next
    End Sub

    Public Sub SetDateControlValue(ByRef pdtpControl As System.Windows.Forms.DateTimePicker, ByVal pstrData As String)
        ' Blank or unparsable text only unchecks the picker and leaves its Value as it was. The
        ' else branch sets the value but does not set Checked back to true.
        If pstrData Is Nothing OrElse pstrData.Trim = "" OrElse (IsDate(pstrData.Trim) = False) Then
            pdtpControl.Checked = False
        Else
            pdtpControl.Value = CDate(pstrData)
        End If
    End Sub

    Public Sub SetCheckControlValue(ByRef pchkControl As System.Windows.Forms.CheckBox, ByVal pstrData As String)
        If pstrData Is Nothing Then
            pchkControl.Checked = False
        Else
            ' Only "1" checks the box after trimming; text such as "true" or "Y" leaves it
            ' unchecked.
            If pstrData.Trim = "1" Then
                pchkControl.Checked = True
            Else
                pchkControl.Checked = False
            End If
        End If
    End Sub

    Public Sub FillMarginType(ByRef pcboMarginType As System.Windows.Forms.ComboBox)
        ' The blank first entry lets a user choose no margin type. The list is not cleared first,
        ' so calling this again duplicates every entry.
        pcboMarginType.Items.Add("")
        pcboMarginType.Items.Add(Constants.General.MARGIN_TYPE_BOARDLOTAMT)
        pcboMarginType.Items.Add(Constants.General.MARGIN_TYPE_SINGLESECURITY)
        pcboMarginType.Items.Add(Constants.General.MARGIN_TYPE_PERCENTAGE)
    End Sub

    Public Function GetMarginTypeId(ByRef pcboMarginType As System.Windows.Forms.ComboBox) As String
        Dim lstrMarginTypeId As String
        ' The upper-cased text is matched exactly against the constants, so a constant with
        ' lowercase letters can never match. Blank or unknown text returns "-1".
        Select Case pcboMarginType.Text.ToUpper
            Case Constants.General.MARGIN_TYPE_BOARDLOTAMT
                lstrMarginTypeId = Constants.General.MARGIN_TYPE_BOARDLOTAMT_VALUE
            Case Constants.General.MARGIN_TYPE_SINGLESECURITY
                lstrMarginTypeId = Constants.General.MARGIN_TYPE_SINGLESECURITY_VALUE
            Case Constants.General.MARGIN_TYPE_PERCENTAGE
                lstrMarginTypeId = Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE
            Case Else
                lstrMarginTypeId = "-1"
        End Select
        Return lstrMarginTypeId
    End Function

    Public Sub SetMarginTypeId(ByRef pcboMarginType As System.Windows.Forms.ComboBox, ByVal pstrValue As String)
        Dim lstrMarginTypeId As String
        ' An unknown code sets the text to "", which GetMarginTypeId then reads back as "-1".
        Select Case pstrValue
            Case Constants.General.MARGIN_TYPE_BOARDLOTAMT_VALUE
                lstrMarginTypeId = Constants.General.MARGIN_TYPE_BOARDLOTAMT.ToUpper
            Case Constants.General.MARGIN_TYPE_SINGLESECURITY_VALUE
                lstrMarginTypeId = Constants.General.MARGIN_TYPE_SINGLESECURITY.ToUpper
            Case Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE
                lstrMarginTypeId = Constants.General.MARGIN_TYPE_PERCENTAGE.ToUpper
            Case Else
                lstrMarginTypeId = ""
        End Select
        pcboMarginType.Text = lstrMarginTypeId
    End Sub

End Module
