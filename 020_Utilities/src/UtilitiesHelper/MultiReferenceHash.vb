' Stores string arrays in a two-level table, keyed first by an integer key and then by an integer
' sub-key. AddValues creates the inner table on first use and replaces any earlier entry.
' GetValues reads one entry, or the only entry when no positive sub-key is given.
Namespace UtilitiesHelper
<Serializable()> _
Friend Class MultiReferenceHash
    Private m_multiRefHash As Hashtable
    Public Sub New()
        m_multiRefHash = New Hashtable()
    End Sub
    Public Sub AddValues(ByVal pstrValuesList() As String, ByVal pintKey As Integer, ByVal pintSubKey As Integer)

        Dim lobjTempHash As Hashtable = CType(m_multiRefHash.Item(pintKey), Hashtable)
        If lobjTempHash Is Nothing Then
            lobjTempHash = New Hashtable()
            m_multiRefHash.Add(pintKey, lobjTempHash)
        End If

        ' The existence check only picks between Add and Item assignment; either way the new array
        ' replaces any earlier one for this key pair.
        Dim lstrValues() As String = CType(lobjTempHash.Item(pintSubKey), String())
        If lstrValues Is Nothing Then
            lobjTempHash.Add(pintSubKey, pstrValuesList)
        Else
            lobjTempHash.Item(pintSubKey) = pstrValuesList
        End If
    End Sub

    Public Function GetValues(ByVal pintKey As Integer, Optional ByVal pintSubKey As Integer = -1) As String()
        Dim lstrValues() As String = Nothing
        Dim lobjTempHash As Hashtable = CType(m_multiRefHash.Item(pintKey), Hashtable)
        If lobjTempHash IsNot Nothing Then
            ' Only a positive sub-key selects a specific entry; zero or the default -1 fall
            ' through to the single-entry shortcut, which returns Nothing and logs when the count
            ' is not one.
            If pintSubKey > 0 Then
                lstrValues = CType(lobjTempHash.Item(pintSubKey), String())
            Else
                If lobjTempHash.Count = 1 Then
                    For Each lintKey As Integer In lobjTempHash.Keys
                        lstrValues = CType(lobjTempHash.Item(lintKey), String())
                    Next
                ElseIf lobjTempHash.Count > 1 Then
                    Infrastructure.Logger.WriteLog("There are more expiries in " & CStr(pintKey))
                ElseIf lobjTempHash.Count = 0 Then
                    Infrastructure.Logger.WriteLog("The given expiry doesnt exist in " & CStr(pintKey))
                End If
            End If
        End If
        Return lstrValues
    End Function
End Class
End Namespace
