' Toggling the form's mark checkbox copies its checked state onto every row of the fields list
' view.
Partial Public Class MarketWatchLegInfo

#Region "Methods"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub ChkMark_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMark.CheckedChanged
        Dim objClistViewItem As ListViewItem

        For Each objClistViewItem In lvwFields.Items
            objClistViewItem.Checked = chkMark.Checked
        Next
    End Sub
#End Region

End Class
