Option Explicit On
Option Infer On

Imports Utilities
Imports Infrastructure
Imports Constants
Imports System.Windows
Imports System.Windows.Controls
Imports System.Runtime.CompilerServices
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

End Class
