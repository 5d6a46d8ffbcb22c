Namespace Helpers
    ''' <summary>
    ''' Lists of texts that the user keeps between sessions (the useful links: "name|url"), one file
    ''' a list in the Settings folder beside the program, one entry a line.
    ''' </summary>
    Public Module SettingsHelp

        Public Const SETTINGS_HELP_URL_LIST As String = "UsefulLinks"

        Private Function ListFile(ByVal pstrList As String) As String
            Return IO.Path.Combine(Application.StartupPath, "Settings", pstrList & ".txt")
        End Function

        Public Function GetStringArray(ByVal pstrList As String) As ArrayList
            If Not IO.File.Exists(ListFile(pstrList)) Then Return New ArrayList
            Return New ArrayList(IO.File.ReadAllLines(ListFile(pstrList)).Where(Function(l) l.Length > 0).ToArray())
        End Function

        ''' <summary>Adds the entry to the list (pblnAdd) or takes it off.</summary>
        Public Sub SaveStringArray(ByVal pstrList As String, ByVal pstrEntry As String, ByVal pblnAdd As Boolean)
            Dim lobjEntries As ArrayList = GetStringArray(pstrList)
            lobjEntries.Remove(pstrEntry)
            If pblnAdd Then lobjEntries.Add(pstrEntry)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ListFile(pstrList)))
            IO.File.WriteAllLines(ListFile(pstrList), lobjEntries.Cast(Of String)().ToArray())
        End Sub

    End Module
End Namespace

Namespace Constants
    ''' <summary>The useful links dialog's messages and button.</summary>
    Friend NotInheritable Class cMESSAGE
        Public Const MESSAGE_NAME_AND_URL_CAN_NOT_BE_BLANK As String = "The link name and the URL cannot be blank."
        Public Const MESSAGE_LINKNAME_ALREADY_EXIST As String = "A link of this name already exists."
        Public Const MESSAGE_OK As String = "OK"
    End Class

    ''' <summary>Between a link's name and its address.</summary>
    Friend NotInheritable Class cSEPARATOR
        Public Const ColumnDelimiter As String = "|"
    End Class
End Namespace
