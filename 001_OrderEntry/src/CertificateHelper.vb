' Formats values as text: a byte array becomes a comma-terminated hex list, a hashtable becomes a
' key=value list, and a date string is re-printed in a fixed pattern. All members are shared and
' keep no state.
Imports System.Collections.Hashtable
Imports Infrastructure

Public Class CertificateHelper

    Public Shared Function GetBytesString(ByVal pBytes() As Byte) As String
        ' A Nothing array gives an empty string before any length is logged.
        If pBytes Is Nothing Then Return String.Empty
        Logger.WriteLog(pBytes.Length)
        Dim strBytes As New System.Text.StringBuilder(pBytes.Length)
        If pBytes IsNot Nothing AndAlso pBytes.Length > 0 Then
            For i As Integer = 0 To pBytes.Length - 1
                If pBytes(i).ToString().Equals($"SPC") Then
                    strBytes.Append($"SPC SPC")
                Else
                    ' A single-digit hex value, such as byte 10 giving "A", gets the prefix
                    ' literal before it; a two-digit value, such as 255 giving "FF", is appended
                    ' as is, and each is followed by a comma.
                    If Hex(pBytes(i)).ToString().Trim().Length = 1 Then
                        strBytes.Append($"SPC").Append(Hex(pBytes(i))).Append($",")
                    Else
                        strBytes.Append(Hex(pBytes(i))).Append($",")
                    End If
                End If
            Next
        End If
        Return strBytes.ToString()
    End Function

    Public Shared Function GetComapanyDetails(ByVal pHash As Hashtable) As String
        Dim strBuilder As New System.Text.StringBuilder
        For Each key As String In pHash.Keys
            ' Order follows Hashtable enumeration rather than insertion, and a trailing comma is
            ' left; MyTokenizer.GetTokens splits this shape back apart.
            strBuilder.Append(key).Append($"=").Append(pHash(key)).Append($",")
        Next
        Return strBuilder.ToString()
    End Function

    Public Shared Function GetDate(ByVal pDate As String) As String
        ' DateTime.Parse reads the text in the current culture and throws on unparsable input.
        Return DateTime.Parse(pDate).ToString($"MMM dd,yyyy")
    End Function

    Public Shared Function GetShortDate(ByVal pDate As String) As String
        Return DateTime.Parse(pDate).ToString($"MM/dd/yyyy")
    End Function

End Class
