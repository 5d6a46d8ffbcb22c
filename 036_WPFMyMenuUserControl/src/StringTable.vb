''' <summary>
''' The texts of the menu: theme names and the resource keys of their styles in
''' UserControl1.xaml, the member types compared in the limit menus, and the link menu's names.
''' </summary>
Friend NotInheritable Class StringTable

    Friend Shared Function BlueThemeName() As String
        Return "BLUE"
    End Function

    Friend Shared Function BlackThemeName() As String
        Return "BLACK"
    End Function

    Friend Shared Function SilverThemeName() As String
        Return "SILVER"
    End Function

    Friend Shared Function DefaultThemeName() As String
        Return "DEFAULT"
    End Function

    Friend Shared Function BlueRibbonStyleKey() As String
        Return "BlueRibbonStyle"
    End Function

    Friend Shared Function BlueAppMenuStyleKey() As String
        Return "BlueAppMenuStyle"
    End Function

    Friend Shared Function BlackRibbonStyleKey() As String
        Return "BlackRibbonStyle"
    End Function

    Friend Shared Function BlackAppMenuStyleKey() As String
        Return "BlackAppMenuStyle"
    End Function

    Friend Shared Function SilverRibbonStyleKey() As String
        Return "SilverRibbonStyle"
    End Function

    Friend Shared Function SilverAppMenuStyleKey() As String
        Return "SilverAppMenuStyle"
    End Function

    ''' <summary>
    ''' Member types are compared after UCase, so they are upper case.
    ''' </summary>
    Friend Shared Function MemberTypeMember() As String
        Return "MEMBER"
    End Function

    Friend Shared Function MemberTypeCorporate() As String
        Return "CORPORATE"
    End Function

    Friend Shared Function MemberTypeTrader() As String
        Return "TRADER"
    End Function

    Friend Shared Function LimitMenuSuffix() As String
        Return " Limit"
    End Function

    Friend Shared Function ExchLimitHeaderMember() As String
        Return "Member Exchange Limit"
    End Function

    Friend Shared Function ExchLimitHeaderCorporate() As String
        Return "Corporate Exchange Limit"
    End Function

    Friend Shared Function MtmAdminVisibleValue() As String
        Return "Y"
    End Function

    ''' <summary>
    ''' The property set by name on each child of the Admin menu to hide it.
    ''' </summary>
    Friend Shared Function MenuItemStateProperty() As String
        Return "Visibility"
    End Function

    Friend Shared Function RemoveLinkMenuName() As String
        Return "mnuRemoveLink"
    End Function

    Friend Shared Function RemoveLinkMenuHeader() As String
        Return "Remove Link"
    End Function

End Class
