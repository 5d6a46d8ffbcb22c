Option Strict Off
Option Explicit On

Partial Public Class frmQuoteOrderEntry
	Inherits GUI.cmpForm
	
	#Region " Windows Form Designer generated code "

#End Region
	
	
End Class
