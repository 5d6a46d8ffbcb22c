Imports System.Windows.Controls
Imports System.Windows.Threading
Imports System.Windows
Imports CustomTextBox


Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

End Class
