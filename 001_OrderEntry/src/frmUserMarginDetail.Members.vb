''' <summary>
''' Members that the files of frmUserMarginDetail use and no file declares.
''' </summary>
Partial Public Class frmUserMarginDetail

    Friend Shared blnAutoFitColWidth As Object

    Friend Shared blnAutoFitHdrWidth As Object

    Friend Shared blnFitColWidth As Object

    Friend Const COLVIEWDETAILS As String = "COLVIEWDETAILS"

    Friend Shared delimiterColumns As Object

    Friend Shared delimiterRecords As Object

    Friend Shared HttpBean As Object

    Friend Shared intHeaderForeColorBlue As Object

    Friend Shared intHeaderForeColorGreen As Object

    Friend Shared intHeaderForeColorRed As Object

    Friend Const PATH_IMAGE_BACKGROUND As String = "PATH_IMAGE_BACKGROUND"

    Friend Shared Sub RowHighLight(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetFormScreenWithFormCollection(ByVal ParamArray args() As Object)
    End Sub

End Class
