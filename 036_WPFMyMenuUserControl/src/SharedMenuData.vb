''' <summary>
''' Text shared by the menu's header.
''' </summary>
Friend NotInheritable Class SharedMenuData

    ''' <summary>
    ''' Follows the title in the header; the title is shown as the host gives it.
    ''' </summary>
    Friend Const SCRIP_STR As String = ""

End Class
