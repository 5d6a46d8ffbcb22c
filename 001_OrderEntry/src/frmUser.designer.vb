Partial Public Class frmUser
    Inherits GUI.cmpForm

    Friend WithEvents chkOption01 As GUI.cmpCheckbox
    Friend WithEvents chkOption02 As GUI.cmpCheckbox
    Friend WithEvents chkOption03 As GUI.cmpCheckbox
    Friend WithEvents chkOption04 As GUI.cmpCheckbox
    Friend WithEvents chkOption05 As GUI.cmpCheckbox
    Friend WithEvents chkOption06 As GUI.cmpCheckbox
    Friend WithEvents chkOption07 As GUI.cmpCheckbox
    Friend WithEvents chkOption08 As GUI.cmpCheckbox
    Friend WithEvents chkOption09 As GUI.cmpCheckbox
    Friend WithEvents chkOption10 As GUI.cmpCheckbox
    Friend WithEvents chkOption11 As GUI.cmpCheckbox
    Friend WithEvents chkOption12 As GUI.cmpCheckbox
    Friend WithEvents chkOption13 As GUI.cmpCheckbox
    Friend WithEvents chkOption14 As GUI.cmpCheckbox
    Friend WithEvents chkOption15 As GUI.cmpCheckbox
    Friend WithEvents chkOption16 As GUI.cmpCheckbox
    Friend WithEvents chkOption17 As GUI.cmpCheckbox
    Friend WithEvents chkOption18 As GUI.cmpCheckbox
    Friend WithEvents chkOption19 As GUI.cmpCheckbox
    Friend WithEvents chkOption20 As GUI.cmpCheckbox
    Friend WithEvents chkOption21 As GUI.cmpCheckbox
    Friend WithEvents chkOption22 As GUI.cmpCheckbox
    Friend WithEvents chkOption23 As GUI.cmpCheckbox
    Friend WithEvents chkOption24 As GUI.cmpCheckbox
    Friend WithEvents chkOption25 As GUI.cmpCheckbox
    Friend WithEvents chkOption26 As GUI.cmpCheckbox

    Friend WithEvents chkOption27 As GUI.cmpCheckbox
    Friend WithEvents chkOption28 As GUI.cmpCheckbox
    Friend WithEvents chkOption29 As GUI.cmpCheckbox
    Friend WithEvents chkOption30 As GUI.cmpCheckbox
    Friend WithEvents chkOption31 As GUI.cmpCheckbox
    Friend WithEvents chkOption32 As GUI.cmpCheckbox
    Friend WithEvents chkOption33 As GUI.cmpCheckbox
    Friend WithEvents chkOption34 As GUI.cmpCheckbox

    Friend WithEvents lblCaption1 As GUI.cmpLabel
    Friend WithEvents lblCaption2 As GUI.cmpLabel
    Friend WithEvents lblCaption3 As GUI.cmpLabel
    Friend WithEvents lblCaption4 As GUI.cmpLabel
    Friend WithEvents lblCaption5 As GUI.cmpLabel
End Class
