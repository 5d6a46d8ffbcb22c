Imports Utilities.UtilitiesHelper

''' <summary>
''' What the margin window (frmUserMarginDetail) reads of the program around it: the login, the main
''' window's key map and window switching, the pop-up window collection it joins, the dock toggle of
''' its filter, and the back office id carried over to its next opening.
''' </summary>
Public NotInheritable Class HttpBean

    ''' <summary>The back office id last asked for; the window shows it when it opens again.</summary>
    Public Shared senderBackOfficeId As String = String.Empty
    ''' <summary>True while the window is stepped through among others: Esc and its close box move on instead of closing.</summary>
    Public Shared IStransferMng As Boolean
    ''' <summary>True keeps the window in the pop-up collection when it closes.</summary>
    Public Shared OptimizeonClose As Boolean
    ''' <summary>The number of windows joined to the pop-up collection.</summary>
    Public Shared CurFindCriteria As Integer
    ''' <summary>The name of the window last activated.</summary>
    Public Shared lastId As String = String.Empty
    ''' <summary>The screens open beside the main window.</summary>
    Public Shared ReadOnly ArrScreens As New List(Of Form)

    ''' <summary>The login details of the session.</summary>
    Public Shared ReadOnly Property LoginBOLTuserDetail As UtilityLoginDetails
        Get
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>The main window, whose key map runs the routine of a key.</summary>
    Public Shared ReadOnly Property ObjKeyMaps As frmMDI
        Get
            Return modMDI.gfrmMDIMain
        End Get
    End Property

    ''' <summary>The pop-up window collection, by window name.</summary>
    Public Shared ReadOnly Property FormCollection As Hashtable
        Get
            Return modMDI.gfrmPopupWinColl
        End Get
    End Property

    ''' <summary>Activates the main window's next child window.</summary>
    Public Shared Sub TraverseToNextScreen(ByVal pblnForward As Boolean)
        frmMDI.SwitchToNextForm(pblnForward)
    End Sub

    ''' <summary>
    ''' F5, as on the books (OnF5Key): the dock manager, where there is one, shows the docked filter,
    ''' and the window's link to it toggles.
    ''' </summary>
    Public Shared Sub WTaddToDockForm(ByVal pobjDockManager As Object, ByRef pblnLinked As Boolean)
        If pobjDockManager IsNot Nothing Then pobjDockManager.ShowAllContents()
        pblnLinked = Not pblnLinked
    End Sub

    ''' <summary>After the window closed: the focus goes back to the main window.</summary>
    Public Shared Sub CloseMWForm(ByVal pblnToMainWindow As Boolean)
        If pblnToMainWindow AndAlso modMDI.gfrmMDIMain IsNot Nothing Then modMDI.gfrmMDIMain.Activate()
    End Sub

End Class
