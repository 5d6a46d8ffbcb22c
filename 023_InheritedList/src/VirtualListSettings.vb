Namespace Global.VirtualListSettings
    ''' <summary>
    ''' The fast lists' font colour, read once from the appSettings keys of the same names
    ''' (0 to 255 each); a key that is absent keeps the lists' own colour.
    ''' </summary>
    Public NotInheritable Class CachedProfile
        Public Shared FONTCOLOR_R As Integer = 255
        Public Shared FONTCOLOR_G As Integer = 198
        Public Shared FONTCOLOR_B As Integer = 122
        Private Shared mblnLoaded As Boolean

        Public Shared Sub LoadVirtualListFastCachedProfile()
            If mblnLoaded Then Return
            mblnLoaded = True
            Dim lobjSettings As Specialized.NameValueCollection = Configuration.ConfigurationManager.AppSettings
            If lobjSettings("FONTCOLOR_R") IsNot Nothing Then FONTCOLOR_R = CInt(lobjSettings("FONTCOLOR_R"))
            If lobjSettings("FONTCOLOR_G") IsNot Nothing Then FONTCOLOR_G = CInt(lobjSettings("FONTCOLOR_G"))
            If lobjSettings("FONTCOLOR_B") IsNot Nothing Then FONTCOLOR_B = CInt(lobjSettings("FONTCOLOR_B"))
        End Sub
    End Class
End Namespace
