''' <summary>
''' Declares the form class, which adds no members or event handlers.
''' </summary>
Public Class frmZALRORODeltaDownloadStatus


End Class
