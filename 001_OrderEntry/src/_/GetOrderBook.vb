' Holds twenty caller-set string fields for an order request and joins them into one
' separator-delimited string. The string starts with eight values from the class's other members
' and ends with the session's login key. Callers assign Field1 to Field20 through the properties,
' then call ToString. Each call first empties the shared StringBuilder and then reads every value
' again, so the result shows the field values and login key as they are at that moment.
Imports System.Text
Imports a

Namespace 큕
    Partial Module 퀭

        Partial Public Class OrderBook

            ''' <summary>
            ''' Backing fields for Field1 to Field20. None is set here, so a field never assigned is
            ''' Nothing and ToString writes an empty slot for it.
            ''' </summary>
            Private mstrField1 As String
            ''' <summary>
            ''' Field2 to Field20 follow the same pattern as Field1: each backs exactly one property
            ''' and holds whatever string a caller last assigned, with no trimming or checking.
            ''' </summary>
            Private mstrField2 As String
            Private mstrField3 As String
            Private mstrField4 As String
            Private mstrField5 As String
            Private mstrField6 As String
            Private mstrField7 As String
            Private mstrField8 As String
            Private mstrField9 As String
            Private mstrField10 As String
            Private mstrField11 As String
            Private mstrField12 As String
            Private mstrField13 As String
            Private mstrField14 As String
            Private mstrField15 As String
            Private mstrField16 As String
            Private mstrField17 As String
            Private mstrField18 As String
            Private mstrField19 As String
            Private mstrField20 As String
            ''' <summary>
            ''' Shared buffer that ToString appends to. The text it returns is everything this
            ''' buffer holds.
            ''' </summary>
            Private msbRequest As StringBuilder

            ''' <summary>
            ''' The getter and setter pass the value straight through, so text containing whatever
            ''' fn.큄() returns is written into the request unchanged, with nothing here to tell it
            ''' apart from a real separator.
            ''' </summary>
            Public Property Field1() As String
                Get
                    Return mstrField1
                End Get
                Set(ByVal value As String)
                    ' Assigning Nothing is accepted and clears the field again, since
                    ' StringBuilder.Append(String) treats Nothing as empty text; ToString still
                    ' writes the separator for this slot.
                    mstrField1 = value
                End Set
            End Property

            Public Property Field2() As String
                Get
                    Return mstrField2
                End Get
                Set(ByVal value As String)
                    mstrField2 = value
                End Set
            End Property

            Public Property Field3() As String
                Get
                    Return mstrField3
                End Get
                Set(ByVal value As String)
                    mstrField3 = value
                End Set
            End Property

            Public Property Field4() As String
                Get
                    Return mstrField4
                End Get
                Set(ByVal value As String)
                    mstrField4 = value
                End Set
            End Property

            Public Property Field5() As String
                Get
                    Return mstrField5
                End Get
                Set(ByVal value As String)
                    mstrField5 = value
                End Set
            End Property

            Public Property Field6() As String
                Get
                    Return mstrField6
                End Get
                Set(ByVal value As String)
                    mstrField6 = value
                End Set
            End Property

            Public Property Field7() As String
                Get
                    Return mstrField7
                End Get
                Set(ByVal value As String)
                    mstrField7 = value
                End Set
            End Property

            Public Property Field8() As String
                Get
                    Return mstrField8
                End Get
                Set(ByVal value As String)
                    mstrField8 = value
                End Set
            End Property

            Public Property Field9() As String
                Get
                    Return mstrField9
                End Get
                Set(ByVal value As String)
                    mstrField9 = value
                End Set
            End Property

            ''' <summary>
            ''' Field10 sits at position 18 in the request, because the eight leading values push
            ''' every field along by eight.
            ''' </summary>
            Public Property Field10() As String
                Get
                    Return mstrField10
                End Get
                Set(ByVal value As String)
                    mstrField10 = value
                End Set
            End Property

            Public Property Field11() As String
                Get
                    Return mstrField11
                End Get
                Set(ByVal value As String)
                    mstrField11 = value
                End Set
            End Property

            Public Property Field12() As String
                Get
                    Return mstrField12
                End Get
                Set(ByVal value As String)
                    mstrField12 = value
                End Set
            End Property

            Public Property Field13() As String
                Get
                    Return mstrField13
                End Get
                Set(ByVal value As String)
                    mstrField13 = value
                End Set
            End Property

            Public Property Field14() As String
                Get
                    Return mstrField14
                End Get
                Set(ByVal value As String)
                    mstrField14 = value
                End Set
            End Property

            Public Property Field15() As String
                Get
                    Return mstrField15
                End Get
                Set(ByVal value As String)
                    mstrField15 = value
                End Set
            End Property

            Public Property Field16() As String
                Get
                    Return mstrField16
                End Get
                Set(ByVal value As String)
                    mstrField16 = value
                End Set
            End Property

            Public Property Field17() As String
                Get
                    Return mstrField17
                End Get
                Set(ByVal value As String)
                    mstrField17 = value
                End Set
            End Property

            Public Property Field18() As String
                Get
                    Return mstrField18
                End Get
                Set(ByVal value As String)
                    mstrField18 = value
                End Set
            End Property

            Public Property Field19() As String
                Get
                    Return mstrField19
                End Get
                Set(ByVal value As String)
                    mstrField19 = value
                End Set
            End Property

            ''' <summary>
            ''' Field20 is the last value a caller sets; in the request it is position 28 of 29,
            ''' directly before the login key.
            ''' </summary>
            Public Property Field20() As String
                Get
                    Return mstrField20
                End Get
                Set(ByVal value As String)
                    ' Setting Field20 does not rebuild the request; the new value appears only on
                    ' the next ToString call.
                    mstrField20 = value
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
                ' Setting Length to zero empties the buffer but keeps its capacity, so repeated
                ' calls reuse the same storage. Without this step each call would append after the
                ' previous request and return both.
                msbRequest.Length = 0
                ' Positions 1 to 8 come from 큕, 퀫, 퀘, 퀈, 퀀, 큓, 퀂 and 클 in that order. They are
                ' called again on every ToString, so their values are read when the request is
                ' built, not when the fields are set.
                msbRequest.Append(Me.큕())
                ' fn.큄() is called once per gap, 28 times per request, and its result is appended
                ' as is between each pair of values.
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.퀫())
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.퀘())
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.퀈())
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.퀀())
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.큓())
                msbRequest.Append(fn.큄())
                ' This call has no Me qualifier, unlike its neighbours, but it still fills
                ' position 7. Moving it would shift positions 7 and 8 only if the order of the
                ' Appends changes.
                msbRequest.Append(퀂())
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.클())
                msbRequest.Append(fn.큄())
                ' Field1 lands at position 9, so Field n is always at position n + 8. For example,
                ' Field13 is at 21 and Field20 at 28.
                msbRequest.Append(Me.Field1)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field2)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field3)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field4)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field5)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field6)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field7)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field8)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field9)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field10)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field11)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field12)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Me.Field13)
                msbRequest.Append(fn.큄())
                ' From here on the Me qualifier is dropped. This makes no difference: with no
                ' locals of these names, the plain names bind to the same instance properties.
                msbRequest.Append(Field14)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Field15)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Field16)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Field17)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Field18)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Field19)
                msbRequest.Append(fn.큄())
                msbRequest.Append(Field20)
                ' This last separator comes before the login key, not after it, so the string ends
                ' with the key and has no trailing separator.
                msbRequest.Append(fn.큄())
                ' The login key is read from gobjSessionLoginDetails at call time and fills
                ' position 29. A request built after the key changes therefore carries the new
                ' key, while a string returned earlier keeps the old one.
                msbRequest.Append(gobjSessionLoginDetails.LoginKeyValue)
                ' Returns the whole buffer, which holds only what this call appended.
                Return msbRequest.ToString()
            End Function
        End Class

    End Module
End Namespace
