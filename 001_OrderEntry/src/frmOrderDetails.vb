''' <summary>
''' The details of an order just entered or changed: one row a field, caption and value. The
''' fields whose index is in the changed list are shown highlighted.
''' </summary>
Public Class frmOrderDetails
    Inherits GUI.cmpForm

    Private ReadOnly mlvwDetails As New ListView With {.View = View.Details, .Dock = DockStyle.Fill, .FullRowSelect = True, .HeaderStyle = ColumnHeaderStyle.None}

    Public Sub New(ByVal parrCaptions As String(), ByVal parrValues As String(), ByVal parrChangedColumns As Integer())
        Text = "Order Details"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        mlvwDetails.Columns.Add(String.Empty, 160)
        mlvwDetails.Columns.Add(String.Empty, 160)
        Dim lintCount As Integer = If(parrCaptions Is Nothing, 0, parrCaptions.Length)
        For lintIndex As Integer = 0 To lintCount - 1
            If String.IsNullOrEmpty(parrCaptions(lintIndex)) Then Continue For
            Dim lstrValue As String = If(parrValues IsNot Nothing AndAlso lintIndex < parrValues.Length, parrValues(lintIndex), String.Empty)
            Dim lobjItem As ListViewItem = mlvwDetails.Items.Add(parrCaptions(lintIndex))
            lobjItem.SubItems.Add(lstrValue)
            If parrChangedColumns IsNot Nothing AndAlso Array.IndexOf(parrChangedColumns, lintIndex) >= 0 Then
                lobjItem.BackColor = Color.Yellow
            End If
        Next
        Controls.Add(mlvwDetails)
    End Sub

    ''' <summary>Fits the window to its rows.</summary>
    Public Sub SetSize()
        Dim lintRowHeight As Integer = If(mlvwDetails.Items.Count > 0, mlvwDetails.GetItemRect(0).Height, Font.Height + 4)
        ClientSize = New Size(330, lintRowHeight * mlvwDetails.Items.Count + 8)
    End Sub

End Class
