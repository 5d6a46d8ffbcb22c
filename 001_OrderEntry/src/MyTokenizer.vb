' Parses comma-separated name=value text into a Hashtable keyed by the upper-cased name.
' PlaceHolders holds key names in that same upper-case form.
Imports System.Collections.Hashtable

Public Class MyTokenizer

    Public Shared Function GetTokens(ByVal pstrValue As String) As Hashtable
        Dim arrHash() As String
        Dim arrHash2() As String
        Dim tokenHash As New Hashtable
        arrHash2 = pstrValue.Split($",")
        For Each str As String In arrHash2
            arrHash = str.Trim.Split($"=")

            ' Pieces without "=" are skipped, and only the text between the first and second "="
            ' is kept. A repeated name keeps its first value, so "cn=a, CN=b" gives CN=a.
            If (arrHash.Length >= 2) Then
                If Not tokenHash.Contains(arrHash(0).ToString().ToUpper()) Then
                    tokenHash.Add(arrHash(0).ToString().ToUpper(), arrHash(1).ToString())
                End If

            End If
        Next
        Return tokenHash
    End Function


    Public Class PlaceHolders
        Public Shared CommonName As String = $"CN"
        Public Shared OrganizationUnit As String = $"OU"
        Public Shared OrganizationName As String = $"O"
        Public Shared LocalityName As String = $"L"
        Public Shared StateName As String = $"ST"
        Public Shared Country As String = $"C"
    End Class

End Class
