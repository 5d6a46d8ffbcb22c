Imports System.Windows.Controls.Primitives
Imports System.Windows.Controls
Imports System.Windows

Partial Public Class UserControl1
    Inherits UserControl

End Class
