Partial Class frmUser
    Inherits GUI.cmpForm

    Friend WithEvents cmpCheckboxEnableMoreFilters As GUI.cmpCheckbox
    Friend WithEvents cmpCheckboxEnableExactMatch As GUI.cmpCheckbox
    Friend WithEvents cmpCheckboxForSelf As GUI.cmpCheckbox
    Friend WithEvents cmpCheckboxForClient As GUI.cmpCheckbox
    Friend WithEvents cmpCheckbox5 As GUI.cmpCheckbox
    Friend WithEvents cmpCheckbox6 As GUI.cmpCheckbox
    Friend WithEvents cmpCheckbox7 As GUI.cmpCheckbox
    Friend WithEvents cmpCheckbox8 As GUI.cmpCheckbox
    Friend WithEvents cmpTabPageAdvancedSearch As GUI.cmpTabPage
    Friend WithEvents cmpLabelDay As GUI.cmpLabel
    Friend WithEvents cmpLabelDistance As GUI.cmpLabel
    Friend WithEvents cmpLabelUnderlying As GUI.cmpLabel
    Friend WithEvents cmpLabel12 As GUI.cmpLabel
    Friend WithEvents cmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents boughtSold As GUI.cmpCombobox
    Friend WithEvents cmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox3 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox4 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox5 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox6 As GUI.cmpTextbox
    Friend WithEvents cmpTextboxExpiration3 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox8 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox9 As GUI.cmpTextbox
    Friend WithEvents cmpButtonSortByUnderlying As GUI.cmpButton
    Friend WithEvents cmpButton2 As GUI.cmpButton
    Friend WithEvents cmpButton3 As GUI.cmpButton
    Friend WithEvents cmpTextbox10 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox11 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox12 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox13 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox14 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox15 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox16 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox17 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox18 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox19 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox20 As GUI.cmpTextbox
    Friend WithEvents cmpTextbox21 As GUI.cmpTextbox
    Friend WithEvents cmpButtonSortByOpenInterest As GUI.cmpButton
    Friend WithEvents cmpButton5 As GUI.cmpButton
    Friend WithEvents cmpButtonSortByRisk As GUI.cmpButton
    Friend WithEvents cmpButtonSortByDTE As GUI.cmpButton
    Friend WithEvents cmpLabel13 As GUI.cmpLabel
    Friend WithEvents cmpLabelRiskValue As GUI.cmpLabel
    Friend WithEvents cmpLabelWhatToBuy As GUI.cmpLabel
    Friend WithEvents cmpLabel16 As GUI.cmpLabel
    Friend WithEvents cmpTextbox22 As GUI.cmpTextbox

End Class
