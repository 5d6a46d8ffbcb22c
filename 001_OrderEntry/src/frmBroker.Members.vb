''' <summary>
''' Members that the files of frmBroker use and no file declares.
''' </summary>
Partial Public Class frmBroker

    Friend Shared OBTradingUi As Object

End Class

Namespace My
    ''' <summary>The fonts of the program's audience (the broker screen's labels and boxes).</summary>
    Friend NotInheritable Class ApplicationAudienceHolder
        Friend NotInheritable Class Audience
            Public Const FontNameLargeFont As String = GUI.Constants.MY_FONT
        End Class
    End Class
End Namespace
