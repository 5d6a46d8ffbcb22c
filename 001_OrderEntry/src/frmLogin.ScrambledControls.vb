' Holds the form's control references as Friend WithEvents fields, typed as GUI components and
' Windows Forms controls, so code anywhere in the partial class can reach them and bind event
' handlers with Handles clauses. Each field stays Nothing until an object is assigned to it.
' Friend access makes the controls reachable from any code in the same assembly, not only from
' this form.
Partial Public Class frmLogin
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Because the field is WithEvents, assigning a different object to it moves any Handles-bound
    ''' handlers from the old object to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents 큲퀖 As GUI.cmpTabPage
    Friend WithEvents 큲큋 As System.Windows.Forms.Panel
    Friend WithEvents 큲퀻 As GUI.cmpButton
    Friend WithEvents 큲큟 As GUI.cmpButton
    Friend WithEvents 큲퀱 As System.Windows.Forms.Panel
    Friend WithEvents 큲퀄 As GUI.cmpLabel
    Friend WithEvents 큲큯 As GUI.cmpLabel
    Friend WithEvents 큲큇 As System.Windows.Forms.Panel
    Friend WithEvents 큲퀸 As GUI.cmpTextbox
    Friend WithEvents 큲큍 As GUI.cmpLabel
    Friend WithEvents 큲퀶 As System.Windows.Forms.Panel
    Friend WithEvents 큲퀣 As GUI.cmpTextbox
    Friend WithEvents 큲퀮 As GUI.cmpLabel
    Friend WithEvents 큲큩 As GUI.cmpTextbox
    Friend WithEvents 큲큄 As GUI.cmpLabel
    Friend WithEvents 큲큏 As System.Windows.Forms.Panel
    Friend WithEvents 큲큚 As GUI.cmpTextbox
    Friend WithEvents 큲퀃 As GUI.cmpLabel
    Friend WithEvents 큲퀼 As System.Windows.Forms.Panel
    Friend WithEvents 큲큀 As GUI.cmpCheckbox
    Friend WithEvents 큲퀑 As GUI.cmpCheckbox
    Friend WithEvents 큲큷 As System.Windows.Forms.GroupBox
    Friend WithEvents 큲큑 As System.Windows.Forms.Panel
    Friend WithEvents 큲퀩 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The dialog is a component rather than a control, so it sits in no control tree and appears
    ''' only when ShowDialog is called on it.
    ''' </summary>
    Friend WithEvents 큲큧 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents 큲큫 As System.Windows.Forms.PictureBox
    Friend WithEvents 큲퀪 As GUI.cmpButton
    Friend WithEvents 큲퀢 As System.Windows.Forms.LinkLabel
    Friend WithEvents 큲퀊 As GUI.cmpCheckbox
    Friend WithEvents 큲퀥 As GUI.cmpLabel
    Friend WithEvents 큲퀨 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents 큲퀾 As GUI.cmpCheckbox
    Friend WithEvents 큲큥 As GUI.cmpCheckbox
    Friend WithEvents 큲큔 As GUI.cmpCheckbox
    Friend WithEvents 큲퀳 As GUI.cmpGroupBox
    Friend WithEvents 큲쿽 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents 큲크 As GUI.cmpLabel
    Friend WithEvents 큲쿻 As GUI.cmpLabel
    Friend WithEvents 큲큒 As GUI.cmpTextbox
    Friend WithEvents 큲퀇 As GUI.cmpTextbox
    Friend WithEvents 큲퀋 As GUI.cmpGroupBox
    Friend WithEvents 큲큗 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents 큲큅 As GUI.cmpTextbox
    Friend WithEvents 큲퀞 As GUI.cmpLabel
    Friend WithEvents 큲쿿 As GUI.cmpLabel
    Friend WithEvents 큲퀺 As GUI.cmpTextbox
    Friend WithEvents 큲큮 As GUI.cmpGroupBox
    Friend WithEvents 큲퀉 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents 큲큦 As GUI.cmpTextbox
    Friend WithEvents 큲큁 As GUI.cmpLabel
    Friend WithEvents 큲퀬 As GUI.cmpLabel
    Friend WithEvents 큲퀅 As GUI.cmpTextbox
    Friend WithEvents 큲큌 As GUI.cmpButton
    Friend WithEvents 큲큉 As GUI.cmpLabel

End Class
