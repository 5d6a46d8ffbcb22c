' Holds the user form's option and setting checkboxes, info and detail labels, selection combo
' box, section panels and settings group box as Friend WithEvents fields, so other code in the
' assembly can reach them and Handles clauses can bind to their events.
Option Explicit On

Imports System.Data.OleDb
Imports Constants
Imports Protocol.PriceServer
Imports Utilities
Imports GUI
Imports System.Configuration.ConfigurationManager
Imports SocketConnection

Partial Public Class frmUser
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Assigning any WithEvents field detaches Handles-bound handlers from the control it held
    ''' before and attaches them to the new one; until it is assigned, the field is Nothing and no
    ''' handler fires.
    ''' </summary>
    Friend WithEvents chkOption1 As cmpCheckbox
    Friend WithEvents chkOption2 As cmpCheckbox
    Friend WithEvents chkOption3 As cmpCheckbox
    Friend WithEvents chkOption4 As cmpCheckbox
    Friend WithEvents chkOption5 As cmpCheckbox
    Friend WithEvents chkOption6 As cmpCheckbox
    Friend WithEvents chkOption7 As cmpCheckbox
    Friend WithEvents chkOption8 As cmpCheckbox
    Friend WithEvents chkOption9 As cmpCheckbox
    Friend WithEvents lblInfo1 As cmpLabel
    Friend WithEvents lblInfo2 As cmpLabel
    Friend WithEvents lblInfo3 As cmpLabel
    Friend WithEvents lblInfo4 As cmpLabel
    Friend WithEvents lblInfo5 As cmpLabel
    Friend WithEvents lblInfo6 As cmpLabel
    Friend WithEvents lblInfo7 As cmpLabel
    Friend WithEvents lblInfo8 As cmpLabel
    Friend WithEvents lblInfo9 As cmpLabel
    Friend WithEvents cboSelection As cmpCombobox
    Friend WithEvents pnlSection1 As cmpPanel
    Friend WithEvents pnlSection2 As cmpPanel
    Friend WithEvents pnlSection3 As cmpPanel
    Friend WithEvents lblDetail1 As cmpLabel
    Friend WithEvents lblDetail2 As cmpLabel
    Friend WithEvents lblDetail3 As cmpLabel
    Friend WithEvents lblDetail4 As cmpLabel
    Friend WithEvents grpSettings As cmpGroupBox
    ''' <summary>
    ''' The numbered checkboxes are separate fields rather than an array, so code that works on all
    ''' of them must name each one.
    ''' </summary>
    Friend WithEvents chkSetting1 As cmpCheckbox
    Friend WithEvents chkSetting2 As cmpCheckbox
    Friend WithEvents chkSetting3 As cmpCheckbox
    Friend WithEvents chkSetting4 As cmpCheckbox
    Friend WithEvents chkSetting5 As cmpCheckbox
    Friend WithEvents chkSetting6 As cmpCheckbox
    Friend WithEvents chkSetting7 As cmpCheckbox
End Class
