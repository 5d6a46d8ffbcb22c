Imports GUI
Imports ContractSelector
Imports Constants
Imports MagicLibrary
Imports InheritedList
Imports GetDataForStocks
Imports Infrastructure

Partial Public Class frmContract
    Inherits cmpForm

End Class
