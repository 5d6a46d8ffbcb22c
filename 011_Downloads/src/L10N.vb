' Holds the downloads' message texts as constants of one class that cannot be inherited, so
' callers reach each one as L10N.Downloads plus its name, and every value is fixed at compile
' time.
Namespace L10N

    ''' <summary>The messages that the downloads show and log.</summary>
    Public NotInheritable Class Downloads
        ''' <summary>
        ''' Some texts end in ': ' or a space, as this one does, and so do strUnZipFailed,
        ''' strFailedcnctNewStcks, strCantZipFile, strFileDownloaded and strFailedToDownload; these
        ''' are written as lead-ins to be followed by more text, while the others are whole
        ''' sentences.
        ''' </summary>
        Public Const strFailRdSecureFTPFlg As String = "Could not read the SecureFTP setting: "
        Public Const strFileFailedDwnldFromFTPsite As String = "The file could not be downloaded from the FTP site."
        Public Const strFtpFailStocksDnld As String = "The stocks file could not be downloaded by FTP."
        Public Const strDwnldFailedfNew As String = "The download of the new file failed."
        Public Const strCantZipFile As String = "Could not unpack the file "
        Public Const strNewStockSuccess As String = "The new stocks file was downloaded."
        Public Const strUnZipFailed As String = "Unpacking failed: "
        Public Const strHTTPSiteLocEmpty As String = "The HTTP location of the file is not set."
        Public Const strHTTPDownloadSuccess As String = "The file was downloaded over HTTP."
        Public Const strFailedConFTPUsingHTTP As String = "Could not connect over HTTP after FTP failed."
        Public Const strDwnldFailed As String = "The download failed."
        Public Const strFtpSiteDeadDnldFailed As String = "The download site does not answer; the download failed."
        Public Const strFailedcnctNewStcks As String = "Could not connect to download the new stocks: "
        Public Const strFileDownloaded As String = "Downloaded "
        Public Const strFailedToDownload As String = "Failed to download "
        Public Const strErrorDetails As String = ": "
    End Class

End Namespace
