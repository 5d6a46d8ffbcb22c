Partial Class frmSecurity
    Inherits GUI.cmpForm

    Friend WithEvents lblItem01, lblItem02, lblItem03, lblItem04, lblItem05, lblItem06, lblItem07 As GUI.cmpLabel
    Friend WithEvents lblItem08, lblItem09, lblItem10, lblItem11, lblItem12, lblItem13, lblItem14 As GUI.cmpLabel
    Friend WithEvents lblItem15, lblItem16, lblItem17, lblItem18, lblItem19 As GUI.cmpLabel
    Friend WithEvents txtItem01, txtItem02, txtItem03 As GUI.cmpTextbox
    Friend WithEvents lblItem20, lblItem21, lblItem22, lblItem23, lblItem24, lblItem25, lblItem26 As GUI.cmpLabel
    Friend WithEvents lblItem27, lblItem28, lblItem29, lblItem30, lblItem31, lblItem32, lblItem33 As GUI.cmpLabel
    Friend WithEvents lblItem34, lblItem35, lblItem36, lblItem37, lblItem38, lblItem39, lblItem40 As GUI.cmpLabel
    Friend WithEvents lblItem41, lblItem42, lblItem43 As GUI.cmpLabel
    Friend WithEvents txtItem04, txtItem05, txtItem06, txtItem07, txtItem08, txtItem09, txtItem10 As GUI.cmpTextbox
    Friend WithEvents txtItem11, txtItem12, txtItem13, txtItem14, txtItem15, txtItem16, txtItem17 As GUI.cmpTextbox
    Friend WithEvents txtItem18 As GUI.cmpTextbox
End Class
