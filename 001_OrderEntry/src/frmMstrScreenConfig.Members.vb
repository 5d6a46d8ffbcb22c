''' <summary>
''' Members that the files of frmMstrScreenConfig use and no file declares.
''' </summary>
Partial Public Class frmMstrScreenConfig

    Friend MsgDupModules As Object

    Friend MsgPrmptSaveNewConfig As Object

    Friend MsgSelectField As Object

    Friend strDoubleSlash As Object

    Friend UserInformation As Object

End Class
