Partial Class frmUserDeposit
    Inherits GUI.cmpForm

    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents CmpLabel15 As GUI.cmpLabel
    Friend WithEvents CmpLabel14 As GUI.cmpLabel
    Friend WithEvents CmpLabel17 As GUI.cmpLabel
    Friend WithEvents CmpLabel20 As GUI.cmpLabel
    Friend WithEvents CmpLabel21 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents CmpLabel13 As GUI.cmpLabel
    Friend WithEvents CmpLabel16 As GUI.cmpLabel
    Friend WithEvents CmpLabel18 As GUI.cmpLabel
    Friend WithEvents CmpLabel19 As GUI.cmpLabel
    Friend WithEvents CmpLabel22 As GUI.cmpLabel
    Friend WithEvents CmpLabel23 As GUI.cmpLabel
    Friend WithEvents CmpLabel24 As GUI.cmpLabel
    Friend WithEvents CmpLabel25 As GUI.cmpLabel
    Friend WithEvents CmpLabel26 As GUI.cmpLabel
    Friend WithEvents CmpLabel27 As GUI.cmpLabel
    Friend WithEvents CmpLabel28 As GUI.cmpLabel
    Friend WithEvents CmpLabel29 As GUI.cmpLabel
    Friend WithEvents lblAdhocAmount As GUI.cmpLabel

End Class
