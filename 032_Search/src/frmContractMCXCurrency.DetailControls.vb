' Holds the control fields for one part of the partial class frmContractMCXCurrency, which derives
' from GUI.cmpForm. It declares thirty-six text boxes, one check box and three labels. Each field
' is Friend WithEvents, so other code in the same assembly can reach it. Event handlers in this
' class that use Handles clauses attach to whichever control instance the field holds.
Imports GUI
Imports Utilities
Imports ExtensionMethods
Imports Constants.Modes
Imports Search.RecordSplitter
Imports HelperLibrary.InheritedControls
Imports MagicLibrary

Partial Public Class frmContractMCXCurrency
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control moves any Handles-clause
    ''' handlers onto it, and setting a field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents TextBox1 As GUI.cmpTextbox
    Friend WithEvents TextBox2 As GUI.cmpTextbox
    Friend WithEvents TextBox3 As GUI.cmpTextbox
    Friend WithEvents TextBox4 As GUI.cmpTextbox
    Friend WithEvents TextBox5 As GUI.cmpTextbox
    Friend WithEvents TextBox6 As GUI.cmpTextbox
    Friend WithEvents TextBox7 As GUI.cmpTextbox
    Friend WithEvents TextBox8 As GUI.cmpTextbox
    Friend WithEvents TextBox9 As GUI.cmpTextbox
    Friend WithEvents TextBox10 As GUI.cmpTextbox
    Friend WithEvents TextBox11 As GUI.cmpTextbox
    Friend WithEvents TextBox12 As GUI.cmpTextbox
    Friend WithEvents TextBox13 As GUI.cmpTextbox
    Friend WithEvents TextBox14 As GUI.cmpTextbox
    Friend WithEvents TextBox15 As GUI.cmpTextbox
    Friend WithEvents TextBox16 As GUI.cmpTextbox
    Friend WithEvents TextBox17 As GUI.cmpTextbox
    Friend WithEvents TextBox18 As GUI.cmpTextbox
    Friend WithEvents TextBox19 As GUI.cmpTextbox
    Friend WithEvents TextBox20 As GUI.cmpTextbox
    ''' <summary>
    ''' The order of these fields has no effect on layout; placement and tab order come from control
    ''' properties such as TabIndex, not from where CheckBox1 sits among the text boxes.
    ''' </summary>
    Friend WithEvents CheckBox1 As GUI.cmpCheckbox
    Friend WithEvents TextBox21 As GUI.cmpTextbox
    Friend WithEvents TextBox22 As GUI.cmpTextbox
    Friend WithEvents TextBox23 As GUI.cmpTextbox
    Friend WithEvents TextBox24 As GUI.cmpTextbox
    Friend WithEvents TextBox25 As GUI.cmpTextbox
    Friend WithEvents TextBox26 As GUI.cmpTextbox
    Friend WithEvents TextBox27 As GUI.cmpTextbox
    Friend WithEvents TextBox28 As GUI.cmpTextbox
    Friend WithEvents TextBox29 As GUI.cmpTextbox
    Friend WithEvents TextBox30 As GUI.cmpTextbox
    Friend WithEvents TextBox31 As GUI.cmpTextbox
    Friend WithEvents TextBox32 As GUI.cmpTextbox
    ''' <summary>
    ''' Each label is declared right after a pair of text boxes, but nothing in these declarations
    ''' links a label to those text boxes.
    ''' </summary>
    Friend WithEvents Label23 As GUI.cmpLabel
    Friend WithEvents TextBox33 As GUI.cmpTextbox
    Friend WithEvents TextBox34 As GUI.cmpTextbox
    Friend WithEvents Label24 As GUI.cmpLabel
    Friend WithEvents TextBox35 As GUI.cmpTextbox
    Friend WithEvents TextBox36 As GUI.cmpTextbox
    Friend WithEvents Label25 As GUI.cmpLabel
End Class
