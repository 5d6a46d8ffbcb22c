''' <summary>
''' Members that the files of frmSMSMailUserAlert use and no file declares.
''' </summary>
Partial Public Class frmSMSMailUserAlert

    Friend Shared LanguageTranslation As Object

End Class
