''' <summary>
''' Members that the files of frmUserMarginDetail use and no file declares.
''' </summary>
Partial Public Class frmUserMarginDetail

    Friend blnAutoFitColWidth As Object

    Friend blnAutoFitHdrWidth As Object

    Friend blnFitColWidth As Object

    Friend Const COLVIEWDETAILS As String = "COLVIEWDETAILS"

    Friend delimiterColumns As Object

    Friend delimiterRecords As Object

    Friend HttpBean As Object

    Friend intHeaderForeColorBlue As Object

    Friend intHeaderForeColorGreen As Object

    Friend intHeaderForeColorRed As Object

    Friend Const PATH_IMAGE_BACKGROUND As String = "PATH_IMAGE_BACKGROUND"

    Friend Sub RowHighLight(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetFormScreenWithFormCollection(ByVal ParamArray args() As Object)
    End Sub

End Class
