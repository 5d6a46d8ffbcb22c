''' <summary>How the order book reads the window's answer: the dialog result it closed with.</summary>
Partial Public Class frmMultiOrderModify
    Public ReadOnly Property Status As DialogResult
        Get
            Return Me.DialogResult
        End Get
    End Property
End Class
