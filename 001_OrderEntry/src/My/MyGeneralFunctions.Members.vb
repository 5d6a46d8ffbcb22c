Imports System.Windows.Forms

Namespace My

    ''' <summary>The folder of the program, as the general functions read it from My.Application.</summary>
    Partial Friend Class MyApplication
        Public ReadOnly Property StartupPath As String
            Get
                Return System.Windows.Forms.Application.StartupPath
            End Get
        End Property
    End Class

    ''' <summary>
    ''' What the general functions use and no file declared: the delegate of an alert hit, the
    ''' owner of the search windows, the message of a search without the main window, and the
    ''' local database helper.
    ''' </summary>
    Partial Module MyGeneralFunctions

        Friend Delegate Sub ShowAlertHitAlertForm(ByVal hitNotification As UserAlertHitNotification)

        Friend NotInheritable Class DisplayMessages
            Public Const DisplayMessageTitle As String = "The main window is not open."
        End Class

        Friend NotInheritable Class LocalDbUtility
            Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String
                Return Utilities.LocalDbUtility.GetSQLDateValue(pstrValue)
            End Function
        End Class

        ''' <summary>
        ''' The window's owner becomes the main window (the owner slot of the window's long values),
        ''' so the search window stays over it.
        ''' </summary>
        Private Sub SetWindowLong(ByVal pobjForm As Form, ByVal pintIndex As Integer)
            If gfrmMDIMain IsNot Nothing AndAlso pobjForm IsNot gfrmMDIMain AndAlso Not pobjForm.IsMdiChild Then pobjForm.Owner = gfrmMDIMain
        End Sub

        ''' <summary>
        ''' The alert window's commands run modMDI's: its details, its deletion, the scrip in the
        ''' market watch, and the hit's update in the local database.
        ''' </summary>
        Private Sub ShowAlertDeleteDetailForm(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
            modMDI.OpenAlertDetails(pstrAlertId, pstrPriceType)
        End Sub
        Private Sub DeletefromAlertform(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
            modMDI.OnDeleteAlert(pstrAlertId, pstrPriceType)
        End Sub
        Private Sub ShowScriptDetailsFromscriId(ByVal pstrScriptKey As String, ByVal pblnSelectRow As Boolean)
            modMDI.SelectScripInMW(pstrScriptKey, pblnSelectRow)
        End Sub
        Private Sub ShowSnapQuoteForm(ByVal pstrScriptKey As String, ByVal pblnSelectRow As Boolean)
            modMDI.SelectScripInMW(pstrScriptKey, pblnSelectRow)
        End Sub
        Private Sub UpdateAlertHitDetails(ByVal hitNotification As UserAlertHitNotification)
            modMDI.UpdateAlert(hitNotification)
        End Sub

    End Module

End Namespace
