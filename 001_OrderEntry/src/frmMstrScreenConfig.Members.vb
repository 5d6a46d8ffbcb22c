''' <summary>
''' Members that the files of frmMstrScreenConfig use and no file declares.
''' </summary>
Partial Public Class frmMstrScreenConfig

    Friend Shared MsgDupModules As Object

    Friend Shared MsgPrmptSaveNewConfig As Object

    Friend Shared MsgSelectField As Object

    Friend Shared strDoubleSlash As Object

    Friend Shared UserInformation As Object

End Class
