Partial Class frmContract
    Inherits GUI.cmpForm

    Public Sub New()
        퍺퍬()
        퍺펅()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents 펖펂 As GUI.cmpPanel
    Friend WithEvents 펖펍 As GUI.cmpButton
    Friend WithEvents 펖퍮 As GUI.cmpButton
    Friend WithEvents 펖퍳 As GUI.AutoCompleteTextBox
    Friend WithEvents 펖팻 As System.Windows.Forms.Splitter
    Friend WithEvents 펖퍼 As GUI.cmpButton
    Friend WithEvents 펖퍃 As GUI.cmpLabel
    Friend WithEvents 펖퍈 As GUI.cmpTextbox
    Friend WithEvents 펖팭 As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents 펖팴 As GUI.cmpTabControl
    Friend WithEvents 펖팷 As GUI.cmpPanel
    Friend WithEvents 펖퍴 As GUI.cmpTabPage
    Friend WithEvents 펖퍯 As GUI.cmpCheckbox
    Friend WithEvents 펖퍢 As GUI.cmpCheckbox
    Friend WithEvents 펖팶 As GUI.cmpCheckbox
    Friend WithEvents 펖퍠 As GUI.cmpCheckbox
    Friend WithEvents 펖퍉 As GUI.cmpTextbox
    Friend WithEvents 펖퍓 As GUI.cmpTextbox
    Friend WithEvents 펖퍚 As GUI.cmpTextbox
    Friend WithEvents 펖퍍 As GUI.cmpTextbox
    Friend WithEvents 펖펔 As GUI.cmpTextbox
    Friend WithEvents 펖팺 As GUI.cmpTextbox
    Friend WithEvents 펖퍨 As GUI.cmpTextbox
    Friend WithEvents 펖퍁 As GUI.cmpTextbox
    Friend WithEvents 펖퍥 As GUI.cmpTextbox
    Friend WithEvents 펖퍗 As GUI.cmpTextbox
    Friend WithEvents 펖퍟 As GUI.cmpTextbox
    Friend WithEvents 펖팵 As GUI.cmpTextbox
    Friend WithEvents 펖퍽 As GUI.cmpTextbox
    Friend WithEvents 펖퍌 As GUI.cmpTextbox
    Friend WithEvents 펖펇 As GUI.cmpTextbox
    Friend WithEvents 펖펜 As GUI.cmpTextbox
    Friend WithEvents 펖퍡 As GUI.cmpTextbox
    Friend WithEvents 펖퍜 As GUI.cmpTextbox
    Friend WithEvents 펖퍻 As GUI.cmpTextbox
    Friend WithEvents 펖퍐 As GUI.cmpTextbox
    Friend WithEvents 펖퍒 As GUI.cmpTextbox
    Friend WithEvents 펖퍶 As GUI.cmpTextbox
    Friend WithEvents 펖퍝 As GUI.cmpTextbox
    Friend WithEvents 퍩펈 As GUI.cmpTextbox
    Friend WithEvents 퍩퍺 As GUI.cmpTextbox
    Friend WithEvents 퍩퍔 As GUI.cmpTextbox
    Friend WithEvents 퍩펖 As GUI.cmpTextbox
    Friend WithEvents 퍩퍩 As GUI.cmpTextbox
    Friend WithEvents 퍩퍬 As GUI.cmpTextbox
    Friend WithEvents 퍩펅 As GUI.cmpTextbox
    Friend WithEvents 퍩펠 As GUI.cmpTextbox
    Friend WithEvents 퍩팹 As GUI.cmpTextbox
    Friend WithEvents 퍩팬 As GUI.cmpTextbox
    Friend WithEvents 퍩퍰 As GUI.cmpTextbox
    Friend WithEvents 퍩퍖 As GUI.cmpTextbox
    Friend WithEvents 퍩퍎 As GUI.cmpTextbox
    Friend WithEvents 퍩퍿 As GUI.cmpTextbox
    Friend WithEvents 퍩퍪 As GUI.cmpTextbox
    Friend WithEvents 퍩팱 As GUI.cmpTextbox
    Friend WithEvents 퍩퍤 As GUI.cmpTextbox
    Friend WithEvents 퍩팿 As GUI.cmpTextbox
End Class
