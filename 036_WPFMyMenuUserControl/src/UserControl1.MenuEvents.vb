Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ' Menu events

End Class
