' Adds one panel field to this part of the form class.
Option Explicit On
Imports Constants
Imports CommonDialog
Imports KeyMaps

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm


    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this panel's events.
    ''' </summary>
    Friend WithEvents pnlmsgbar As GUI.cmpPanel

End Class
