''' <summary>
''' Members that the files of frmUserMarginDetail use and no file declares.
''' </summary>
Partial Public Class frmUserMarginDetail

    ''' <summary>The lists' fit settings, read from the user's settings with each reply unless blnFitColWidth holds them.</summary>
    Private blnAutoFitColWidth, blnAutoFitHdrWidth, blnFitColWidth As Boolean

    Friend Const COLVIEWDETAILS As String = "COLVIEWDETAILS"

    ''' <summary>The delimiters of the server's reply: RecordSplitter's.</summary>
    Private Const delimiterRecords As String = RecordSplitter.RecordDelimiter, delimiterColumns As String = RecordSplitter.FieldDelimiter

    ''' <summary>The text colour of the lists' headings: the designer's ControlText.</summary>
    Private Shared ReadOnly intHeaderForeColorRed As Integer = SystemColors.ControlText.R, intHeaderForeColorGreen As Integer = SystemColors.ControlText.G, intHeaderForeColorBlue As Integer = SystemColors.ControlText.B

    Friend Const PATH_IMAGE_BACKGROUND As String = "PATH_IMAGE_BACKGROUND"

    ''' <summary>Highlights the first summary row when none is chosen, so that the detail list shows its margins.</summary>
    Private Sub RowHighLight()
        If lvwDepositDetails.Items.Count > 0 AndAlso lvwDepositDetails.SelectedItems.Count = 0 Then lvwDepositDetails.Items(0).Selected = True
    End Sub

    ''' <summary>
    ''' Joins the window to the pop-up window collection under its name, counted (its closing takes it
    ''' out again). Its filter panel would dock through the dock manager, which the build lacks.
    ''' </summary>
    Private Shared Sub SetFormScreenWithFormCollection(ByVal pobjForm As Form, ByVal pobjFilter As Control, ByVal pstrScreenId As String, ByVal pintDock As Integer, ByVal pobjDetails As Control, ByVal pobjDockManager As Object)
        If Not HttpBean.FormCollection.ContainsKey(pobjForm.Name) Then HttpBean.CurFindCriteria += 1
        HttpBean.FormCollection(pobjForm.Name) = pobjForm
    End Sub

End Class
