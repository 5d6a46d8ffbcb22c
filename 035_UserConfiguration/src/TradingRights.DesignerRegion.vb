Imports System.Data.SqlClient
Imports GUI
Imports Infrastructure
Imports Utilities
Imports LoginBackOfficeIdControl
Imports ContractSelector

Partial Public Class TradingRights
    Inherits cmpUserControl

#Region " Windows Form Designer generated code "

#End Region

End Class
