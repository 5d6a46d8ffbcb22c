Imports Utilities.UtilitiesHelper

''' <summary>
''' Members of the main window that the order modification book calls and no file declares.
''' </summary>
Partial Class frmMDI

    ''' <summary>Raised when a partial download of the orders has been stored, so the books refill.</summary>
    Public Event RefreshOrderBookAfterPartialDownload As EventHandler

    ''' <summary>The login of the session.</summary>
    Public Shared ReadOnly Property LoginDetails() As UtilityLoginDetails
        Get
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>The exchange, market and segment names and ids.</summary>
    Public Shared ReadOnly Property emsObject() As UtilityEMS
        Get
            Return modMDI.gobjUtilityEMS
        End Get
    End Property

    ''' <summary>The scripts and contracts of the exchanges.</summary>
    Public Shared ReadOnly Property IScriptMaster() As UtilityScript
        Get
            Return modMDI.gobjUtilityScript
        End Get
    End Property

    Public Shared ReadOnly Property objfrmMDI() As frmMDI
        Get
            Return modMDI.gfrmMDIMain
        End Get
    End Property

    ''' <summary>The program runs its windows inside the main window.</summary>
    Public Shared IsMDIMode As Boolean = True
    Public Shared IsTerminalMode As Boolean
    Public Shared IsActiveWorkSpace As Boolean

    ''' <summary>The book windows in the order they were opened.</summary>
    Public Shared openedForms As New List(Of Form)

    ''' <summary>Brings the last opened book window forward.</summary>
    Public Shared Sub ShowNextForm(ByVal pblnActivate As Boolean)
        If openedForms.Count > 0 AndAlso pblnActivate Then openedForms(openedForms.Count - 1).Activate()
    End Sub

    ''' <summary>Activates the main window's next child window after the active one.</summary>
    Public Shared Sub SwitchToNextForm(ByVal pblnForward As Boolean)
        If modMDI.gfrmMDIMain Is Nothing Then Exit Sub
        Dim lobjChildren() As Form = modMDI.gfrmMDIMain.MdiChildren
        If lobjChildren.Length < 2 Then Exit Sub
        Dim lintIndex As Integer = Array.IndexOf(lobjChildren, modMDI.gfrmMDIMain.ActiveMdiChild)
        lintIndex = (lintIndex + If(pblnForward, 1, lobjChildren.Length - 1)) Mod lobjChildren.Length
        lobjChildren(lintIndex).Activate()
    End Sub

    ''' <summary>F5 on a book: toggles whether it is maximised.</summary>
    Public Shared Sub SetMaximize(ByVal pobjDockManager As Object, ByRef pblnMaximised As Boolean)
        pblnMaximised = Not pblnMaximised
    End Sub

End Class
