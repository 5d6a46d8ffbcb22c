Imports Utilities
Imports Constants
Imports GUI
Imports ContractSelector
Partial Public Class frmContractMCXCurrency
    Inherits cmpForm

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Panel1 As GUI.cmpPanel
    Friend WithEvents Button1 As GUI.cmpButton
    Friend WithEvents Button2 As GUI.cmpButton
    Friend WithEvents txtSearch As GUI.AutoCompleteTextBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Button3 As GUI.cmpButton
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents txtTime As GUI.cmpTextbox

    Friend WithEvents ExpiryDateControl As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents TabControlMain As GUI.cmpTabControl
    Friend WithEvents Panel2 As GUI.cmpPanel
    Friend WithEvents ListBoxMain As System.Windows.Forms.ListView
    Friend WithEvents Label2 As GUI.cmpLabel
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents txtName As GUI.cmpTextbox
    Friend WithEvents Label5 As GUI.cmpLabel
    Friend WithEvents txtactsymbol As GUI.cmpTextbox
    Friend WithEvents Panel3 As GUI.cmpPanel
    Friend WithEvents txeqodelot As GUI.cmpTextbox
    Friend WithEvents txeqoplimitrange As GUI.cmpTextbox
    Friend WithEvents txeqomkplimitrange As GUI.cmpTextbox
    Friend WithEvents txeqoscilimitrange As GUI.cmpTextbox
    Friend WithEvents txeqpscilimitrange As GUI.cmpTextbox
    Friend WithEvents txeqimiqty As GUI.cmpTextbox
    Friend WithEvents Label4 As GUI.cmpLabel
    Friend WithEvents Label6 As GUI.cmpLabel
    Friend WithEvents Label7 As GUI.cmpLabel
    Friend WithEvents Label8 As GUI.cmpLabel
    Friend WithEvents Label9 As GUI.cmpLabel
    Friend WithEvents Label10 As GUI.cmpLabel
    Friend WithEvents Label11 As GUI.cmpLabel
    Friend WithEvents txtdscproductnature As GUI.cmpTextbox
    Friend WithEvents Label17 As GUI.cmpLabel
    Friend WithEvents txtdscscripname As GUI.cmpTextbox
    Friend WithEvents Label12 As GUI.cmpLabel
    Friend WithEvents txtticksize As GUI.cmpTextbox
    Friend WithEvents Label13 As GUI.cmpLabel
    Friend WithEvents Label14 As GUI.cmpLabel
    Friend WithEvents txtadditionalinfo As GUI.cmpTextbox
    Friend WithEvents txttradingunit As GUI.cmpTextbox
    Friend WithEvents cmbseriesID As GUI.cmpTextbox
    Friend WithEvents Label15 As GUI.cmpLabel
    Friend WithEvents Label16 As GUI.cmpLabel
    Friend WithEvents Label18 As GUI.cmpLabel
    Friend WithEvents Label19 As GUI.cmpLabel
    Friend WithEvents Label20 As GUI.cmpLabel
    Friend WithEvents txtacstoken As GUI.cmpTextbox
    Friend WithEvents txtpriceunit As GUI.cmpTextbox
    Friend WithEvents txtpricerange As GUI.cmpTextbox
    Friend WithEvents txtpricesteps As GUI.cmpTextbox
    Friend WithEvents Label21 As GUI.cmpLabel
    Friend WithEvents txtultunderstkname As GUI.cmpTextbox
    Friend WithEvents txtultundexname As GUI.cmpTextbox
    Friend WithEvents Label22 As GUI.cmpLabel
    Friend WithEvents Label56 As GUI.cmpLabel
    Friend WithEvents Label55 As GUI.cmpLabel
    Friend WithEvents Label54 As GUI.cmpLabel
End Class
