''' <summary>
''' Members that the files of frmTradeModificationNetPosition use and no file declares.
''' </summary>
Partial Public Class frmTradeModificationNetPosition

    ''' <summary>The font of the screen's labels, boxes and buttons.</summary>
    Friend Const gStrGeneralFontType As String = GUI.Constants.MY_FONT

End Class
