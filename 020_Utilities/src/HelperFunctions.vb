Imports System.ComponentModel
Imports System.Windows.Forms
Imports General = Constants.General

Namespace Global.Helpers
    ''' <summary>
    ''' Helpers of the mark-to-market screen (035 MarkToMarket): design-mode test, category name of
    ''' a category id, and its order-type list.
    ''' </summary>
    Public NotInheritable Class HelperFunctions

        ''' <summary>True only while the forms designer hosts the control.</summary>
        Public Shared Function IsInDesignMode() As Boolean
            Return LicenseManager.UsageMode = LicenseUsageMode.Designtime
        End Function

        ''' <summary>The category of a stored category id; "" for any other id.</summary>
        Public Shared Function GetCategoryName(ByVal pstrCategoryId As String) As String
            Select Case If(pstrCategoryId, "").Trim()
                Case General.CTGRY_SECURITIES_VALUE
                    Return General.CTGRY_SECURITIES
                Case General.CTGRY_COMMODITIES_VALUE
                    Return General.CTGRY_COMMODITIES
            End Select
            Return ""
        End Function

        ''' <summary>
        ''' Fills an empty list with the order types; returns the codes of the selected ones,
        ''' joined by ",".
        ''' </summary>
        Public Shared Function GetOrderTypes(ByVal plstOrderType As ListBox) As String
            If plstOrderType.Items.Count = 0 Then
                plstOrderType.Items.Add(General.ORDER_TYPE_INTRADAY)
                plstOrderType.Items.Add(General.ORDER_TYPE_DELIVERY)
            End If
            Dim lstCodes As New List(Of String)
            For Each objItem As Object In plstOrderType.SelectedItems
                lstCodes.Add(If(CStr(objItem) = General.ORDER_TYPE_INTRADAY, General.ORDER_TYPE_INTRADAY_VALUE, General.ORDER_TYPE_DELIVERY_VALUE))
            Next
            Return String.Join(",", lstCodes)
        End Function

    End Class
End Namespace
