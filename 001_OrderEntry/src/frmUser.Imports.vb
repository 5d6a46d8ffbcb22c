Imports GUI
Imports BOLT.CustomForms
Imports LoginBackOfficeIdControl.UserFunctionCodes
Imports LoginBackOfficeIdControl.NestControl
Imports ContractSelector.ContractSelector
Imports System.Speech.Synthesis
Imports Constants
Imports RecordSplitter
Imports BOLT.BOLTWebControls
Imports BackOffice.WebUsers
Imports ExportData.ExportingArea
Imports Utilities.Utilities
Imports BackOffice

Partial Public Class frmUser
    Inherits GUI.cmpForm

End Class
