''' <summary>
''' The names under which the order, trade and position books reach the main window and the
''' logged-in user; both are the session's own (큕.Globals).
''' </summary>
Friend Module BookGlobals

    ''' <summary>The main window.</summary>
    Friend ReadOnly Property MainForm As frmMDI
        Get
            Return Global.큕.Globals.MainForm
        End Get
    End Property

    ''' <summary>The logged-in user: the login details of the session.</summary>
    Friend ReadOnly Property objUserBean As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return Global.큕.Globals.gobjLoginDetails
        End Get
    End Property

End Module
