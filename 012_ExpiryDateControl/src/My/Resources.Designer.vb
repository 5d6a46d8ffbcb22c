' The control's resource strings (the month names of the expiry list and the blank entry) are
' hidden behind numbered names and their data is not in the tree. Each returns a fixed placeholder
' made from its own name, the same on every call.
Namespace My.Resources

    Friend Module Resources
        Friend ReadOnly Property item00397 As String = "item00397"
        Friend ReadOnly Property item00485 As String = "item00485"
        Friend ReadOnly Property item00818 As String = "item00818"
        Friend ReadOnly Property item00958 As String = "item00958"
        Friend ReadOnly Property item01124 As String = "item01124"
        Friend ReadOnly Property item01177 As String = "item01177"
        Friend ReadOnly Property item01179 As String = "item01179"
        Friend ReadOnly Property item01365 As String = "item01365"
        Friend ReadOnly Property item01767 As String = "item01767"
        Friend ReadOnly Property item01847 As String = "item01847"
        Friend ReadOnly Property item02144 As String = "item02144"
        Friend ReadOnly Property item02210 As String = "item02210"
        Friend ReadOnly Property item02347 As String = "item02347"
        Friend ReadOnly Property item02389 As String = "item02389"
        Friend ReadOnly Property item02531 As String = "item02531"
        Friend ReadOnly Property item02561 As String = "item02561"
        Friend ReadOnly Property item02598 As String = "item02598"
        Friend ReadOnly Property item02907 As String = "item02907"
        Friend ReadOnly Property item02942 As String = "item02942"
        Friend ReadOnly Property item03406 As String = "item03406"
        Friend ReadOnly Property item03408 As String = "item03408"
        Friend ReadOnly Property item03656 As String = "item03656"
        Friend ReadOnly Property item03841 As String = "item03841"
        Friend ReadOnly Property item05042 As String = "item05042"
        Friend ReadOnly Property item05280 As String = "item05280"
        Friend ReadOnly Property item05307 As String = "item05307"
        Friend ReadOnly Property item05699 As String = "item05699"
        Friend ReadOnly Property item05849 As String = "item05849"
        Friend ReadOnly Property item05853 As String = "item05853"
        Friend ReadOnly Property item06240 As String = "item06240"
        Friend ReadOnly Property item06297 As String = "item06297"
        Friend ReadOnly Property item06454 As String = "item06454"
        Friend ReadOnly Property item06810 As String = "item06810"
        Friend ReadOnly Property item09121 As String = "item09121"
        Friend ReadOnly Property item09259 As String = "item09259"
        Friend ReadOnly Property item09896 As String = "item09896"
    End Module

End Namespace
