''' <summary>
''' Collects a price from the user. The caller sets SetTitle before showing the form, and Load
''' copies it into the caption. The Modify button stores the trimmed txtPrice text in Price for the
''' caller to read.
''' </summary>
Public Class frmMultiOrderModify

    Public lstrTitle As String
    Public lstrPrice As String

#Region "Property"
    Public Property SetTitle() As String
        Get
            SetTitle = lstrTitle
        End Get
        Set(ByVal lvalue As String)
            lstrTitle = lvalue
        End Set
    End Property
    Public Property Price() As String
        Get
            Price = lstrPrice
        End Get
        Set(ByVal lvalue As String)
            lstrPrice = lvalue
        End Set
    End Property
#End Region

    Private Sub frmMultiOrderModify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = SetTitle
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' Trimming turns " 12.5 " into "12.5". The text is not checked as a number, and the form
        ' stays open.
        Price = txtPrice.Text.Trim
    End Sub


End Class
