Imports RibbonControlsLibrary
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports System.Security.Permissions
Imports System.Windows.Controls.Primitives
Imports System.Windows.Ink
Imports System.Windows.Baml2006
Imports System.Xaml
Imports Utilities
Imports System.Windows.Markup
Imports System.Data.SqlClient
Imports Infrastructure

Partial Class UserControl1
    Inherits System.Windows.Controls.UserControl

End Class
