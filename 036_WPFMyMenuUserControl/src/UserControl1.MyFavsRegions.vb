Imports RibbonControlsLibrary
Imports Utilities
Imports System.Windows.Controls.Primitives
Imports Constants
Imports Infrastructure
Imports System.Windows

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region " Events "

#End Region

#Region " 1 . Menu Items Single Click Events "

#Region "3 . My Favs"

#End Region

#End Region

End Class
