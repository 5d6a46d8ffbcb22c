Option Strict On
Option Explicit On

Namespace My.Resources

    ' The text the multi-leg market watch shows when rows cannot be added while its updates are
    ' held; a placeholder made from its own name, as the other texts of this module.
    Partial Module Resources

        Friend ReadOnly Property CannotAddData() As String
            Get
                Return "CannotAddData"
            End Get
        End Property

    End Module

End Namespace
