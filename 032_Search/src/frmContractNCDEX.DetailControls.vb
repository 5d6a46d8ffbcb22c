' Declares the controls of a form derived from GUI.cmpForm as Friend fields, so any code in the
' same assembly can read or set them directly. Each field is WithEvents, which lets methods of
' this partial class bind to its events through Handles clauses. Assigning a new instance to a
' field moves those bindings to the new control. Every field starts as Nothing until a control is
' assigned to it.
Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    Friend WithEvents XX2 As GUI.cmpTextbox
    Friend WithEvents MaxTen As GUI.cmpTextbox
    Friend WithEvents lblSSC As GUI.cmpLabel
    Friend WithEvents lblDisRch As GUI.cmpLabel
    Friend WithEvents lblDRRs As GUI.cmpLabel
    Friend WithEvents lblFair As GUI.cmpLabel
    Friend WithEvents lblOpin As GUI.cmpLabel
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents label5 As GUI.cmpLabel
    Friend WithEvents lblOpin0 As GUI.cmpLabel
    Friend WithEvents lblNetChg As GUI.cmpLabel
    Friend WithEvents lblOrdVal As GUI.cmpLabel
    Friend WithEvents lblHighLowRng As GUI.cmpLabel
    Friend WithEvents lblLTLLtq As GUI.cmpLabel
    Friend WithEvents lblOpIntChg As GUI.cmpLabel
    Friend WithEvents label12 As GUI.cmpLabel
    Friend WithEvents lblPNATv As GUI.cmpLabel
    Friend WithEvents Label2 As GUI.cmpLabel
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents Label4 As GUI.cmpLabel
    Friend WithEvents Label6 As GUI.cmpLabel
    Friend WithEvents Label7 As GUI.cmpLabel
    Friend WithEvents Label8 As GUI.cmpLabel
    Friend WithEvents Label9 As GUI.cmpLabel
    Friend WithEvents Label14 As GUI.cmpLabel
    Friend WithEvents Label15 As GUI.cmpLabel
    Friend WithEvents Label16 As GUI.cmpLabel
    Friend WithEvents Label17 As GUI.cmpLabel
    Friend WithEvents Label18 As GUI.cmpLabel
    Friend WithEvents Label19 As GUI.cmpLabel
    Friend WithEvents Label20 As GUI.cmpLabel
    Friend WithEvents Label21 As GUI.cmpLabel
    Friend WithEvents Label22 As GUI.cmpLabel
    Friend WithEvents Label23 As GUI.cmpLabel
    Friend WithEvents Label24 As GUI.cmpLabel
    Friend WithEvents Label25 As GUI.cmpLabel
    Friend WithEvents Label26 As GUI.cmpLabel
    Friend WithEvents Label27 As GUI.cmpLabel
    Friend WithEvents Label28 As GUI.cmpLabel
    Friend WithEvents Label29 As GUI.cmpLabel
    ''' <summary>
    ''' LVList is the only field typed as the standard Windows Forms ListView rather than a GUI
    ''' component, so it carries ListView members such as Items and Columns.
    ''' </summary>
    Friend WithEvents LVList As System.Windows.Forms.ListView
    Friend WithEvents lblIVVal As GUI.cmpLabel
    Friend WithEvents lblDayRng As GUI.cmpLabel
    Friend WithEvents lblDeliveries As GUI.cmpLabel
    Friend WithEvents lbl523 As GUI.cmpLabel
    Friend WithEvents lblValue As GUI.cmpLabel
    Friend WithEvents lblTime As GUI.cmpLabel
    Friend WithEvents lblDate As GUI.cmpLabel
    Friend WithEvents lblInstruName As GUI.cmpLabel
    Friend WithEvents Label10 As GUI.cmpLabel
    ''' <summary>
    ''' Despite the lbl prefix, lblfRate, lblfPrice, lblBPrice, lblHigh and lblLow are
    ''' GUI.cmpTextbox, as are Label11 and Label13. Code using these fields must go by this type,
    ''' not the name.
    ''' </summary>
    Friend WithEvents lblfRate As GUI.cmpTextbox
    Friend WithEvents lblfPrice As GUI.cmpTextbox
    Friend WithEvents lblBPrice As GUI.cmpTextbox
    Friend WithEvents Label11 As GUI.cmpTextbox
    Friend WithEvents Label13 As GUI.cmpTextbox
    Friend WithEvents lblHigh As GUI.cmpTextbox
    Friend WithEvents lblLow As GUI.cmpTextbox
    Friend WithEvents TextBox1 As GUI.cmpTextbox
    Friend WithEvents lblStPr As GUI.cmpLabel
End Class
