' Declares, as Friend fields of the search user control, each panel, label, input box, combo box,
' radio button, table layout and the expiry-date control that the other parts of this partial
' class work with. Friend makes them reachable from any code in the same assembly, not only from
' this class. Because the class is partial, these declarations join the rest of SearchControl as
' one type, so a name declared here must not be declared again in another part.
#Region " Imports "

Imports Utilities
Imports Infrastructure
Imports Constants

Imports LoginBackOfficeIdControl


#End Region

Namespace SearchControl
Partial Public Class SearchControl
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' These fields are WithEvents, so Handles clauses elsewhere in this partial class bind to the
    ''' instance each field holds. Assigning a new instance moves those handlers to it and detaches
    ''' them from the old one.
    ''' </summary>
    Friend WithEvents pnlSection1 As GUI.cmpPanel
    Friend WithEvents pnlSection2 As GUI.cmpPanel
    Friend WithEvents lblCaption1 As GUI.cmpLabel
    Friend WithEvents pnlSection3 As GUI.cmpPanel
    ''' <summary>
    ''' Radio buttons turn each other off only when they share a parent container, so whether
    ''' rdoOption1 and rdoOption2 act as one group depends on which panel each is placed in.
    ''' </summary>
    Friend WithEvents rdoOption1 As GUI.cmpRadioButton
    ''' <summary>
    ''' ToolTip is a Component rather than a Control. It never appears in a Controls collection, so
    ''' it is not disposed along with the panel's child controls.
    ''' </summary>
    Friend WithEvents ttpHint As System.Windows.Forms.ToolTip
    Friend WithEvents rdoOption2 As GUI.cmpRadioButton
    Friend WithEvents chkOption As GUI.cmpCheckbox
    Friend WithEvents pnlSection4 As GUI.cmpPanel
    Friend WithEvents pnlSection5 As GUI.cmpPanel
    ''' <summary>
    ''' One handler may list several of these WithEvents combo boxes in a single Handles clause, so
    ''' renaming or removing one of them also means updating every clause that names it.
    ''' </summary>
    Friend WithEvents cboOption1 As GUI.cmpCombobox
    Friend WithEvents lblCaption2 As GUI.cmpLabel
    Friend WithEvents pnlSection6 As GUI.cmpPanel
    Friend WithEvents lblCaption3 As GUI.cmpLabel
    Friend WithEvents cboOption2 As GUI.cmpCombobox
    Friend WithEvents pnlSection7 As GUI.cmpPanel
    Friend WithEvents pnlSection8 As GUI.cmpPanel
    ''' <summary>
    ''' pnlHost1 through pnlHost4 are plain WinForms panels rather than GUI.cmpPanel, so nothing
    ''' that cmpPanel adds applies to them.
    ''' </summary>
    Friend WithEvents pnlHost1 As System.Windows.Forms.Panel
    Friend WithEvents lblCaption4 As GUI.cmpLabel
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents cboOption3 As GUI.cmpCombobox
    Friend WithEvents pnlHost2 As System.Windows.Forms.Panel
    Friend WithEvents txtInput1 As GUI.cmpTextbox
    Friend WithEvents lblCaption5 As GUI.cmpLabel
    Friend WithEvents pnlSection9 As GUI.cmpPanel
    Friend WithEvents txtInput2 As GUI.cmpTextbox
    Friend WithEvents lblCaption6 As GUI.cmpLabel
    Friend WithEvents txtAutoComplete As GUI.AutoCompleteTextBox
    Friend WithEvents lblCaption7 As GUI.cmpLabel
    Friend WithEvents pnlSection10 As GUI.cmpPanel
    Friend WithEvents pnlSection11 As GUI.cmpPanel
    Friend WithEvents lblCaption8 As GUI.cmpLabel
    Friend WithEvents pnlSection12 As GUI.cmpPanel
    Friend WithEvents cboOption4 As GUI.cmpCombobox
    Friend WithEvents lblCaption9 As GUI.cmpLabel
    Friend WithEvents lblCaption10 As GUI.cmpLabel
    Friend WithEvents lblCaption11 As GUI.cmpLabel
    Friend WithEvents cboOption5 As GUI.cmpCombobox
    Friend WithEvents cboOption6 As GUI.cmpCombobox
    ''' <summary>
    ''' A control inside a TableLayoutPanel is placed by its column and row cell, not by its
    ''' Location, so moving one means changing its cell in the layout.
    ''' </summary>
    Friend WithEvents tlpLayout1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLayout2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLayout3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLayout4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLayout5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLayout6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLayout7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLayout8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLayout9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLayout10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLayout11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlHost3 As System.Windows.Forms.Panel
    Friend WithEvents tlpLayout12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCaption12 As GUI.cmpLabel
    Friend WithEvents cboOption7 As GUI.cmpCombobox
    Friend WithEvents pnlSection13 As GUI.cmpPanel
    Friend WithEvents pnlHost4 As System.Windows.Forms.Panel
    Friend WithEvents tlpLayout13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCaption13 As GUI.cmpLabel
    ''' <summary>
    ''' Every field here is Nothing until a control is assigned to it, and touching a member before
    ''' then throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents cboOption8 As GUI.cmpCombobox

End Class
End Namespace
