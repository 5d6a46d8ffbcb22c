' Builds the form's controls as soon as it is constructed.
Namespace 큕
Partial Friend Class frmChangeTranPassword

    ''' <summary>
    ''' Controls must exist before any caller uses the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
End Namespace
