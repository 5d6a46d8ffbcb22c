Imports System.Security.Cryptography.X509Certificates

Namespace CertificateBase
    ''' <summary>
    ''' The certificate that the about box shows: the spec names "server,certificate file,filter";
    ''' the certificate is read from that file (found beside the program when the path given is
    ''' not there), the server part is not contacted.
    ''' </summary>
    Public NotInheritable Class CertificateSelector

        Public Const CriticalError As String = "Certificate"

        Public Shared Function SelectCertificate(ByVal pstrSpec As String, ByVal pstrKeys() As String, ByVal pstrValues() As String) As X509Certificate
            Dim lstrParts() As String = pstrSpec.Split(","c)
            If lstrParts.Length < 2 Then Return Nothing
            Dim lstrFile As String = lstrParts(1).Trim
            If Not IO.File.Exists(lstrFile) Then lstrFile = IO.Path.Combine(Application.StartupPath, IO.Path.GetFileName(lstrFile.Replace("\"c, "/"c)))
            If Not IO.File.Exists(lstrFile) Then Return Nothing
            Return X509Certificate.CreateFromCertFile(lstrFile)
        End Function

    End Class
End Namespace
