' Declares part of the frmUser form's fields: a set of checkboxes, numbered labels and one group
' box, each held as a Friend WithEvents field of a GUI component type, so other parts of the
' partial class can handle their events through Handles clauses. No logic runs here, and each
' field stays Nothing until something assigns a control to it.
Option Explicit On
Option Strict Off

Partial Public Class frmUser
    Inherits GUI.cmpForm

     ''' <summary>
     ''' Because these are WithEvents fields, assigning a new control reattaches any Handles-clause
     ''' handlers to it, so replacing one of these checkboxes at run time keeps its handlers on the
     ''' new instance.
     ''' </summary>
     Friend WithEvents cbUPContractMain As GUI.cmpCheckbox
     Friend WithEvents cbUPContractDetail As GUI.cmpCheckbox
     Friend WithEvents cbUPMWatchDetail As GUI.cmpCheckbox
     Friend WithEvents cbUPCustReport As GUI.cmpCheckbox
     Friend WithEvents cbUPCreateWatch As GUI.cmpCheckbox
     Friend WithEvents cbUPCreatePort As GUI.cmpCheckbox
     Friend WithEvents cbUPUsrTrd As GUI.cmpCheckbox
     Friend WithEvents cbUPUsrPswd As GUI.cmpCheckbox
     Friend WithEvents cbUPUsrBaseTblData As GUI.cmpCheckbox
     Friend WithEvents cbUPUsrAdj As GUI.cmpCheckbox
     Friend WithEvents cbUPTradeCond As GUI.cmpCheckbox
     Friend WithEvents cbUPSysAck As GUI.cmpCheckbox
     Friend WithEvents cbUPSearchEngine As GUI.cmpCheckbox
     Friend WithEvents cbUPPortfolio As GUI.cmpCheckbox
     Friend WithEvents cbUPMainMenu As GUI.cmpCheckbox
     Friend WithEvents cbUPMWatch As GUI.cmpCheckbox
     Friend WithEvents cbUPLogonScreen As GUI.cmpCheckbox
     Friend WithEvents cbUPClrCustomization As GUI.cmpCheckbox
     Friend WithEvents cbUPDeleteWatch As GUI.cmpCheckbox
     Friend WithEvents cbUPMdfWatch As GUI.cmpCheckbox
     ''' <summary>
     ''' This checkbox breaks the cbUP naming pattern, so a search by that prefix will miss it.
     ''' </summary>
     Friend WithEvents IPO_Activation_CheckBox As GUI.cmpCheckbox

     Friend WithEvents Label345 As GUI.cmpLabel
     Friend WithEvents Label346 As GUI.cmpLabel
     Friend WithEvents Label347 As GUI.cmpLabel
     Friend WithEvents Label348 As GUI.cmpLabel
     Friend WithEvents Label349 As GUI.cmpLabel
     Friend WithEvents Label350 As GUI.cmpLabel
     Friend WithEvents Label351 As GUI.cmpLabel
     Friend WithEvents Label352 As GUI.cmpLabel
     Friend WithEvents Label353 As GUI.cmpLabel
     Friend WithEvents Label354 As GUI.cmpLabel
     Friend WithEvents Label355 As GUI.cmpLabel
     Friend WithEvents Label356 As GUI.cmpLabel
     Friend WithEvents Label357 As GUI.cmpLabel
     ''' <summary>
     ''' Friend access exposes this group box and the checkboxes to any code in the same assembly,
     ''' not only to frmUser.
     ''' </summary>
     Friend WithEvents GroupBoxUserPermission As GUI.cmpGroupBox
     Friend WithEvents cbUPWorkReport As GUI.cmpCheckbox
     Friend WithEvents cbUPTrdAccForVoid As GUI.cmpCheckbox
     Friend WithEvents cbUPHelp As GUI.cmpCheckbox
     Friend WithEvents cbUPSubmitCalc As GUI.cmpCheckbox
     Friend WithEvents cbUPIcons As GUI.cmpCheckbox
     Friend WithEvents cbUPOrdEntryCommand As GUI.cmpCheckbox
     Friend WithEvents cbUPExit As GUI.cmpCheckbox

End Class
