' Reads the theme setting into the shared g_strTheme; if reading fails, the message is logged and
' g_strTheme keeps its earlier value.
Imports Infrastructure
Imports Utilities

Module g_objUtilities
    Public g_strTheme As String
    Public Sub g_objUtilities()
        Dim objSettings = New UtilityThemeSetting
        Try
            objSettings.ReadSettings()
            g_strTheme = objSettings.StrTheme
        Catch ex As Exception
            Logger.WriteLog(SELNEZO.Utilities.g_CouldNotLoadThemeSetting_String + ex.Message)
        Finally
            objSettings = Nothing
        End Try
    End Sub
End Module
