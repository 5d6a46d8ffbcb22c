Imports System.Text
Imports a

Namespace 큕
    Partial Module 퀭

        Partial Public Class OrderBook

            ''' <summary>
            ''' Backing fields for Field1 to Field20. None is set here, so a field never assigned is
            ''' Nothing and ToString writes an empty slot for it.
            ''' </summary>
            Private 큋큆 As String
            Private 큋큤 As String
            Private 큋퀙 As String
            Private 큋큙 As String
            Private 큋큡 As String
            Private 큋큳 As String
            Private 큋큪 As String
            Private 큋퀽 As String
            Private 큋큈 As String
            Private 큋큘 As String
            Private 큋퀕 As String
            Private 큋퀡 As String
            Private 큋퀴 As String
            Private 큋큛 As String
            Private 큋퀜 As String
            Private 큋큹 As String
            Private 큋퀒 As String
            Private 큋퀝 As String
            Private 큋퀠 As String
            Private 큋큐 As String
            ''' <summary>
            ''' Shared buffer that ToString appends to. The text it returns is everything this
            ''' buffer holds.
            ''' </summary>
            Private 큋퀤 As StringBuilder

            Public Property Field1() As String
                Get
                    Return 큋큆
                End Get
                Set(ByVal value As String)
                    큋큆 = value
                End Set
            End Property

            Public Property Field2() As String
                Get
                    Return 큋큤
                End Get
                Set(ByVal value As String)
                    큋큤 = value
                End Set
            End Property

            Public Property Field3() As String
                Get
                    Return 큋퀙
                End Get
                Set(ByVal value As String)
                    큋퀙 = value
                End Set
            End Property

            Public Property Field4() As String
                Get
                    Return 큋큙
                End Get
                Set(ByVal value As String)
                    큋큙 = value
                End Set
            End Property

            Public Property Field5() As String
                Get
                    Return 큋큡
                End Get
                Set(ByVal value As String)
                    큋큡 = value
                End Set
            End Property

            Public Property Field6() As String
                Get
                    Return 큋큳
                End Get
                Set(ByVal value As String)
                    큋큳 = value
                End Set
            End Property

            Public Property Field7() As String
                Get
                    Return 큋큪
                End Get
                Set(ByVal value As String)
                    큋큪 = value
                End Set
            End Property

            Public Property Field8() As String
                Get
                    Return 큋퀽
                End Get
                Set(ByVal value As String)
                    큋퀽 = value
                End Set
            End Property

            Public Property Field9() As String
                Get
                    Return 큋큈
                End Get
                Set(ByVal value As String)
                    큋큈 = value
                End Set
            End Property

            Public Property Field10() As String
                Get
                    Return 큋큘
                End Get
                Set(ByVal value As String)
                    큋큘 = value
                End Set
            End Property

            Public Property Field11() As String
                Get
                    Return 큋퀕
                End Get
                Set(ByVal value As String)
                    큋퀕 = value
                End Set
            End Property

            Public Property Field12() As String
                Get
                    Return 큋퀡
                End Get
                Set(ByVal value As String)
                    큋퀡 = value
                End Set
            End Property

            Public Property Field13() As String
                Get
                    Return 큋퀴
                End Get
                Set(ByVal value As String)
                    큋퀴 = value
                End Set
            End Property

            Public Property Field14() As String
                Get
                    Return 큋큛
                End Get
                Set(ByVal value As String)
                    큋큛 = value
                End Set
            End Property

            Public Property Field15() As String
                Get
                    Return 큋퀜
                End Get
                Set(ByVal value As String)
                    큋퀜 = value
                End Set
            End Property

            Public Property Field16() As String
                Get
                    Return 큋큹
                End Get
                Set(ByVal value As String)
                    큋큹 = value
                End Set
            End Property

            Public Property Field17() As String
                Get
                    Return 큋퀒
                End Get
                Set(ByVal value As String)
                    큋퀒 = value
                End Set
            End Property

            Public Property Field18() As String
                Get
                    Return 큋퀝
                End Get
                Set(ByVal value As String)
                    큋퀝 = value
                End Set
            End Property

            Public Property Field19() As String
                Get
                    Return 큋퀠
                End Get
                Set(ByVal value As String)
                    큋퀠 = value
                End Set
            End Property

            Public Property Field20() As String
                Get
                    Return 큋큐
                End Get
                Set(ByVal value As String)
                    큋큐 = value
                End Set
            End Property

            ''' <summary>
            ''' Builds the delimited request. The order is fixed: eight values from this class's own
            ''' methods, then Field1 to Field20, then the login key, with fn.큄() between each pair.
            ''' That is 29 values and 28 separators. Fields are found only by position, so
            ''' reordering, adding or dropping any Append shifts every later value. A Nothing field
            ''' adds no text, but its separator is still written, so the later positions stay in
            ''' place.
            ''' </summary>
            Public Overrides Function ToString() As String
                큋퀤.Length = 0
                큋퀤.Append(Me.큕())
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.퀫())
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.퀘())
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.퀈())
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.퀀())
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.큓())
                큋퀤.Append(fn.큄())
                큋퀤.Append(퀂())
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.클())
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field1)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field2)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field3)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field4)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field5)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field6)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field7)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field8)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field9)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field10)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field11)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field12)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Me.Field13)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Field14)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Field15)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Field16)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Field17)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Field18)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Field19)
                큋퀤.Append(fn.큄())
                큋퀤.Append(Field20)
                큋퀤.Append(fn.큄())
                큋퀤.Append(gobjSessionLoginDetails.LoginKeyValue)
                ' Returns the whole buffer, which holds only what this call appended.
                Return 큋퀤.ToString()
            End Function
        End Class

    End Module
End Namespace
