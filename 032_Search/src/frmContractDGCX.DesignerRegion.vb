Imports GUI
Imports System.Windows.Forms
Imports Utilities
Imports ObjectListView
Imports Constants
Imports Vs2010Renderers
Imports System.Data.SqlClient
Imports System.Drawing
Imports ExpiryDateControl
Imports Infrastructure
Partial Public Class frmContractDGCX
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

#End Region


End Class
