' Derives from cmpCombobox; its constructor and both overrides only call the base versions, so it
' behaves exactly like its base.
Imports GUI

Public Class MyCombo
    Inherits cmpCombobox

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub

End Class
