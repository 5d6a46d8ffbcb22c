Namespace My.Resources

    ''' <summary>The screens' text table, which some of them read among the resources.</summary>
    Friend Class StringTable
        Inherits Global.Search.StringTable
    End Class

End Namespace
