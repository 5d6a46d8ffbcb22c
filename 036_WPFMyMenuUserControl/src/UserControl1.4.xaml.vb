Imports System.Windows.Controls

Partial Public Class UserControl1
        Inherits UserControl

End Class
