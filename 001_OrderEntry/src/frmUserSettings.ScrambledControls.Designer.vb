Imports GUI

Partial Class frmUserSettings
    Inherits cmpForm

    Friend WithEvents 퀆퀜 As cmpLabel
    Friend WithEvents 퀆큹 As cmpLabel
    Friend WithEvents 퀆퀒 As cmpGroupBox
    Friend WithEvents 퀆퀝 As System.Windows.Forms.Label
    Friend WithEvents 퀆퀠 As System.Windows.Forms.Label
    Friend WithEvents 퀆큐 As cmpLabel
    Friend WithEvents 퀆퀤 As cmpLabel
    Friend WithEvents 퀆퀛 As System.Windows.Forms.Label
    Friend WithEvents 퀆퀗 As System.Windows.Forms.Label
    Friend WithEvents 퀆큂 As cmpLabel
    Friend WithEvents 퀆퀧 As cmpLabel
    Friend WithEvents 퀆큖 As System.Windows.Forms.Label
    Friend WithEvents 퀆퀁 As cmpGroupBox
    Friend WithEvents 퀆큢 As System.Windows.Forms.Label
    Friend WithEvents 퀆퀖 As System.Windows.Forms.Label
    Friend WithEvents 퀆큋 As cmpLabel
    Friend WithEvents 퀆퀻 As cmpLabel
    Friend WithEvents 퀆큟 As System.Windows.Forms.Label
    Friend WithEvents 퀆퀱 As System.Windows.Forms.Label
    Friend WithEvents 퀆퀄 As cmpLabel
    Friend WithEvents 퀆큯 As cmpLabel
    Friend WithEvents 퀆큇 As System.Windows.Forms.Label
    Friend WithEvents 퀆퀸 As cmpGroupBox
    Friend WithEvents 퀆큍 As cmpRadioButton
    Friend WithEvents 퀆퀶 As cmpRadioButton
    Friend WithEvents 퀆퀣 As cmpButton
    Friend WithEvents 퀆퀮 As cmpTabPage
    Friend WithEvents 퀆큩 As cmpTabPage
    Friend WithEvents 퀆큄 As cmpGroupBox
    Friend WithEvents 퀆큏 As cmpGroupBox
    Friend WithEvents 퀆큚 As cmpGroupBox
    Friend WithEvents 퀆퀃 As cmpGroupBox
    Friend WithEvents 퀆퀼 As cmpGroupBox
    Friend WithEvents 퀆큀 As System.Windows.Forms.ListBox
    Friend WithEvents 퀆퀑 As cmpTabControl
    Friend WithEvents 퀆큷 As System.Windows.Forms.Splitter
    Friend WithEvents 퀆큑 As cmpCheckbox
    Friend WithEvents 퀆퀩 As cmpLabel
    Friend WithEvents 퀆큧 As cmpCombobox
    Friend WithEvents 퀆큫 As cmpCheckbox
    Friend WithEvents 퀆퀪 As cmpLabel
    Friend WithEvents 퀆퀢 As cmpTextbox
    Friend WithEvents 퀆퀊 As cmpGroupBox
    Friend WithEvents 퀆퀥 As cmpTextbox
    Friend WithEvents 퀆퀨 As cmpGroupBox
    Friend WithEvents 퀆퀾 As cmpGroupBox
    Friend WithEvents 퀆큥 As cmpCheckbox
    Friend WithEvents 퀆큔 As cmpCheckbox
    Friend WithEvents 퀆퀳 As cmpCheckbox
    Friend WithEvents 퀆쿽 As cmpCheckbox
    Friend WithEvents 퀆크 As System.Windows.Forms.GroupBox
    Friend WithEvents 퀆쿻 As System.Windows.Forms.GroupBox
    Friend WithEvents 퀆큒 As cmpTextbox
    Friend WithEvents 퀆퀇 As cmpLabel
End Class
