''' <summary>
''' The list of the users' deposits as the main window's "users under deposit" command opens it:
''' the deposit list window under its own name, so that each command keeps one window open.
''' </summary>
Public Class frmNewListUserDeposit
    Inherits frmListUserDeposit
End Class
