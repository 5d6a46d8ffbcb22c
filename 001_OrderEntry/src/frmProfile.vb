' Declares the per-instance state and the control references for a form derived from GUI.cmpForm.
' Because the class is Partial, the compiler merges these declarations with any other Partial
' declaration of frmProfile into one class. The five fields at the top are private to that class
' and visible to every method in it. The controls are Friend WithEvents fields, so any Handles
' clause in the class binds to whatever instance is currently stored in them. By name, they form a
' profile list with search controls, a details area with identifier, name, description and
' row-state boxes plus add, save, delete and cancel buttons, and several UserConfiguration list
' controls.
Partial Public Class frmProfile
    Inherits GUI.cmpForm

#Region " Variables "
    ''' <summary>
    ''' Dim at class level makes these fields Private. The two Booleans start as False and the two
    ''' Strings start as Nothing, so any code that reads them before they are assigned gets Nothing
    ''' rather than text.
    ''' </summary>
    Dim bIsNewRecord As Boolean
    Dim IsShowProfileDetails As Boolean
    Dim sProfileId As String
    ''' <summary>
    ''' hfs is a reference field and stays Nothing until something assigns it, so any member access
    ''' through it before then throws a NullReferenceException.
    ''' </summary>
    Dim hfs As REcordSplitter.RecordHelper
    Dim sOnlyActiveProfile As String

#End Region

    ''' <summary>
    ''' Friend makes each control reachable from anywhere in the same assembly. WithEvents wraps
    ''' each field in a property: assigning a new control detaches Handles-clause handlers from the
    ''' old instance and attaches them to the new one, and assigning Nothing leaves the handlers
    ''' unattached.
    ''' </summary>
    Friend WithEvents lstProfiles As System.Windows.Forms.ListView
    Friend WithEvents pnlProfileSearch As GUI.cmpPanel
    Friend WithEvents pnlProfileActions As GUI.cmpPanel
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnGetProfileDetails As GUI.cmpButton
    Friend WithEvents btnFindProfiles As GUI.cmpButton
    Friend WithEvents lblProfileName As GUI.cmpLabel
    Friend WithEvents txtProfileName As GUI.cmpTextbox
    ''' <summary>
    ''' A Windows Forms Splitter resizes the control docked immediately before it in docking order,
    ''' so its position in the parent's Controls collection decides which panel it resizes.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlUserConfiguration As GUI.cmpPanel
    Friend WithEvents CmpCheckbox1 As GUI.cmpCheckbox
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents CmpTextbox3 As GUI.cmpTextbox
    Friend WithEvents CmpCheckbox2 As GUI.cmpCheckbox
    Friend WithEvents useraction As GUI.cmpGroupBox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpTextbox4 As GUI.cmpTextbox
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpTextbox5 As GUI.cmpTextbox
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpTextbox6 As GUI.cmpTextbox
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpTextbox7 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox8 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox9 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox10 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox11 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox12 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox13 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox14 As GUI.cmpTextbox
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpCombobox2 As GUI.cmpCombobox
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents CmpCheckbox3 As GUI.cmpCheckbox
    Friend WithEvents CmpCheckbox4 As GUI.cmpCheckbox
    Friend WithEvents CmpGroupBox3 As GUI.cmpGroupBox
    Friend WithEvents CmpTextbox15 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox16 As GUI.cmpTextbox
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpButton1 As GUI.cmpButton
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents CmpLabel13 As GUI.cmpLabel
    Friend WithEvents CmpLabel14 As GUI.cmpLabel
    Friend WithEvents CmpLabel15 As GUI.cmpLabel
    Friend WithEvents CmpButton2 As GUI.cmpButton
    Friend WithEvents CmpCheckbox5 As GUI.cmpCheckbox
    Friend WithEvents CmpLabel16 As GUI.cmpLabel
    Friend WithEvents CmpTextbox17 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox18 As GUI.cmpTextbox
    Friend WithEvents CmpLabel17 As GUI.cmpLabel
    Friend WithEvents CmpPanel1 As GUI.cmpPanel
    Friend WithEvents CmpTextbox19 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox20 As GUI.cmpTextbox
    Friend WithEvents CmpLabel18 As GUI.cmpLabel
    Friend WithEvents CmpButton3 As GUI.cmpButton
    Friend WithEvents CmpTextbox21 As GUI.cmpTextbox
    Friend WithEvents CmpPanel2 As GUI.cmpPanel
    Friend WithEvents CmpTextbox22 As GUI.cmpTextbox
    Friend WithEvents CmpLabel19 As GUI.cmpLabel
    Friend WithEvents CmpButton4 As GUI.cmpButton
    Friend WithEvents CmpTextbox23 As GUI.cmpTextbox
    Friend WithEvents pnlRightLimits As GUI.cmpPanel
    ''' <summary>
    ''' The UserConfiguration list controls come from outside the GUI namespace, unlike the
    ''' surrounding cmp controls. Three of them, for right limits, contract margin and trading
    ''' rights, have a panel field with a matching name; the mark-to-market list has none.
    ''' </summary>
    Friend WithEvents ctlListRightLimits As UserConfiguration.ListRightLimits
    Friend WithEvents CmpButton5 As GUI.cmpButton
    Friend WithEvents CmpButton6 As GUI.cmpButton
    Friend WithEvents CmpButton7 As GUI.cmpButton
    Friend WithEvents CmpButton8 As GUI.cmpButton
    Friend WithEvents CmpButton9 As GUI.cmpButton
    Friend WithEvents ctlListMarkToMarket As UserConfiguration.ListMarkToMarket
    Friend WithEvents CmpButton10 As GUI.cmpButton
    Friend WithEvents CmpButton11 As GUI.cmpButton
    Friend WithEvents CmpButton12 As GUI.cmpButton
    Friend WithEvents CmpButton13 As GUI.cmpButton
    Friend WithEvents CmpButton14 As GUI.cmpButton
    Friend WithEvents pnlContractMargin As GUI.cmpPanel
    Friend WithEvents ctlListContractMargin As UserConfiguration.ListContractMargin
    Friend WithEvents CmpButton15 As GUI.cmpButton
    Friend WithEvents CmpButton16 As GUI.cmpButton
    Friend WithEvents CmpButton17 As GUI.cmpButton
    Friend WithEvents CmpButton18 As GUI.cmpButton
    Friend WithEvents CmpButton19 As GUI.cmpButton
    Friend WithEvents pnlTradingRights As GUI.cmpPanel
    Friend WithEvents ctlListTradingRights As UserConfiguration.ListTradingRights
    Friend WithEvents CmpButton20 As GUI.cmpButton
    Friend WithEvents CmpCombobox3 As GUI.cmpCombobox
    Friend WithEvents CmpCombobox4 As GUI.cmpCombobox
    Friend WithEvents CmpLabel20 As GUI.cmpLabel
    Friend WithEvents CmpButton21 As GUI.cmpButton
    Friend WithEvents CmpButton22 As GUI.cmpButton
    Friend WithEvents CmpButton23 As GUI.cmpButton
    Friend WithEvents CmpButton24 As GUI.cmpButton
    Friend WithEvents CmpLabel21 As GUI.cmpLabel
    ''' <summary>
    ''' The details controls are declared WithEvents like the rest. Buttons such as btnSaveProfile,
    ''' btnDeleteProfile and btnAddProfile therefore raise Click into any method of the class that
    ''' names them in a Handles clause.
    ''' </summary>
    Friend WithEvents pnlProfileDetails As GUI.cmpPanel
    Friend WithEvents lblPFRowstate As GUI.cmpLabel
    Friend WithEvents txtPFROWSTATE As GUI.cmpTextbox
    Friend WithEvents btnCancelProfile As GUI.cmpButton
    Friend WithEvents btnSaveProfile As GUI.cmpButton
    Friend WithEvents btnDeleteProfile As GUI.cmpButton
    Friend WithEvents txtPFDescription As GUI.cmpTextbox
    Friend WithEvents lblPFDesc As GUI.cmpLabel
    Friend WithEvents txtPFName As GUI.cmpTextbox
    Friend WithEvents lblPFName As GUI.cmpLabel
    Friend WithEvents btnAddProfile As GUI.cmpButton
    Friend WithEvents lblProfileId As GUI.cmpLabel
    Friend WithEvents txtPFID As GUI.cmpTextbox

End Class
