Namespace AppCore

    ''' <summary>
    ''' The state the program's parts share, under the names the login's progress uses: LoginInfo is
    ''' the main window, whose LoginStarted shows the login's progress.
    ''' </summary>
    Public NotInheritable Class SharedState
        Public Shared ReadOnly Property LoginInfo As frmMDI
            Get
                Return gfrmMDIMain
            End Get
        End Property
    End Class

End Namespace
