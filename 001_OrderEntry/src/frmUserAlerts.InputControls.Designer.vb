Imports System.Windows.Forms
Imports GUI
Imports System.Drawing

Partial Public Class frmUserAlerts
    Inherits cmpForm

#Region "Declaration"

#Region "Radio Button"
    Friend WithEvents rbnUALTPChangePercent As cmpRadioButton
    Friend WithEvents rbnUALTPChangeAmount As cmpRadioButton
#End Region


#Region "TEXT BOX"
    Friend WithEvents txtUALTPChange As cmpTextbox

#End Region

#Region "COMBO BOX"
    Friend WithEvents cboUALTPChange As cmpCombobox
#End Region


#Region "CheckedBox"
    Friend WithEvents chkUAIndexChange As cmpCheckbox
#End Region

#Region "Textbox"
    Friend WithEvents txtUAIndexChange As cmpTextbox
#End Region

#Region "Combobox"
    Friend WithEvents cboUAIndexChange As cmpCombobox

#End Region
    Friend WithEvents pnlUAIndexChange As cmpPanel


#Region "Radio Button"
    Friend WithEvents rbnUAIndexChangePercent As cmpRadioButton
    Friend WithEvents rbnUAIndexChangeAmount As cmpRadioButton
#End Region


#Region "textbox"
    Friend WithEvents txtUASymbol As AutoCompleteTextBox
    Friend WithEvents txtUASeries As cmpTextbox
#End Region


#Region "Label "
    Friend WithEvents lblUASeries As cmpLabel
    Friend WithEvents lblUASymbol As cmpLabel

#End Region


#Region " CONTRACT SELECTOR  CONTROL"
    'CONTRACT SELECTOR  CONTROL
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
#End Region


#Region "Combobox"
    Friend WithEvents cboUAIndexName As cmpCombobox

#End Region


#Region "TEXT BOX"
    Friend WithEvents txtUABSEToken As cmpTextbox

#End Region

    Friend WithEvents txtUALastUpdatedAt As cmpTextbox
    Friend WithEvents txtUAFIELD4 As cmpTextbox



#Region "Label"
    Friend WithEvents lblUABSEToken As cmpLabel
    Friend WithEvents lblUAFIELD4 As cmpLabel
    Friend WithEvents lblUALastUpdatedAt As cmpLabel
    Friend WithEvents lblIndexId As cmpLabel
#End Region


#Region "Textbox"
    Friend WithEvents txtIndexId As cmpTextbox
#End Region


#Region "checkbox"
    Friend WithEvents chkTradeValue As cmpCheckbox

#End Region


#Region "textbox"
    Friend WithEvents txtTradeValue As cmpTextbox

#End Region


#Region "combobox"
    Friend WithEvents cboTradeValue As cmpCombobox

#End Region


#Region "label"
    Friend WithEvents lblRemarks As cmpLabel
    Friend WithEvents txtUAREMARKS As RichTextBox

#End Region

    Friend WithEvents pnlUALTPChange As cmpPanel
    Friend WithEvents chkArbitrage As cmpCheckbox
    Friend WithEvents pnlArbitrage As cmpPanel
    Friend WithEvents txtArbitrage As cmpTextbox
    Friend WithEvents cboArbitrage As cmpCombobox
#End Region

End Class
