' Provides three string-keyed Hashtable layers that nest into a lookup tree. ToolTipRegistry maps
' keys to FormToolTips, each FormToolTips maps keys to ControlToolTips, and each ControlToolTips
' maps keys to ToolTipData. A lookup walks the layers in order, as in registry(a)(b)(c), and each
' class forwards to the base table and casts the stored value back to its own element type. A
' missing key comes back as Nothing at any level, so the caller checks ContainsKey before indexing
' the next layer.
Namespace ToolTipInternals
    Friend Class ControlToolTips
        Inherits Hashtable

        ''' <summary>
        ''' Keys use the string's own equality and hash, which are ordinal and case-sensitive, so
        ''' "Form1" and "form1" are separate entries.
        ''' </summary>
        Public Sub Add(key As String, value As MyToolTip.ToolTipData)
            ' Adding a key that is already present throws ArgumentException; the Item setter
            ' overwrites instead.
            MyBase.Add(key, value)
        End Sub
        Public Overloads Sub Remove(key As String)
            MyBase.Remove(key)
        End Sub
        Public Overloads Function Contains(key As String) As Boolean
            ' On a Hashtable, Contains and ContainsKey both test keys only, so they give the same
            ' answer.
            Return MyBase.Contains(key)
        End Function
        Public Overloads Function ContainsKey(key As String) As Boolean
            Return MyBase.ContainsKey(key)
        End Function

        Default Public Overloads Property Item(key As String) As MyToolTip.ToolTipData
            Get
                Return CType(MyBase.Item(key), MyToolTip.ToolTipData)
            End Get
            Set(value As MyToolTip.ToolTipData)
                MyBase.Item(key) = value
            End Set
        End Property
    End Class

    Friend Class FormToolTips
        Inherits Hashtable

        Public Sub Add(key As String, value As ControlToolTips)
            MyBase.Add(key, value)
        End Sub
        Public Overloads Sub Remove(key As String)
            MyBase.Remove(key)
        End Sub
        Public Overloads Function Contains(key As String) As Boolean
            Return MyBase.Contains(key)
        End Function
        Public Overloads Function ContainsKey(key As String) As Boolean
            Return MyBase.ContainsKey(key)
        End Function
        Default Public Overloads Property Item(key As String) As ControlToolTips
            Get
                ' Returns Nothing for a missing key, which must be checked before indexing into
                ' the returned ControlToolTips.
                Return CType(MyBase.Item(key), ControlToolTips)
            End Get
            Set(value As ControlToolTips)
                MyBase.Item(key) = value
            End Set
        End Property
    End Class

    Friend Class ToolTipRegistry
        Inherits Hashtable

        Public Sub Add(key As String, value As FormToolTips)
            MyBase.Add(key, value)
        End Sub
        Public Overloads Sub Remove(key As String)
            MyBase.Remove(key)
        End Sub
        Public Overloads Function Contains(key As String) As Boolean
            Return MyBase.Contains(key)
        End Function
        Public Overloads Function ContainsKey(key As String) As Boolean
            Return MyBase.ContainsKey(key)
        End Function
        Default Public Overloads Property Item(key As String) As FormToolTips
            Get
                ' Returns Nothing for a missing key, as at every other layer.
                Return CType(MyBase.Item(key), FormToolTips)
            End Get
            Set(value As FormToolTips)
                MyBase.Item(key) = value
            End Set
        End Property
    End Class
End Namespace
