Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

End Class
