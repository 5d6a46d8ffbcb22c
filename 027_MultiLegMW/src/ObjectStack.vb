''' <summary>
''' Extends the non-generic Stack with array helpers: PushArray pushes items in array order, and
''' PopArray pops them back so the returned array keeps that order.
''' </summary>
Public Class ObjectStack
    Inherits Stack

    Public Sub New()
    End Sub
    Public Sub PushArray(ByRef pobjElements() As Object)
        For Each objElement As Object In pobjElements
            Dim obj As Object = objElement
            Push(obj)
        Next
    End Sub
    ''' <summary>
    ''' Fills from the last index down so the old top lands last; with fewer than pintSize items
    ''' nothing is popped and an array of Nothing returns.
    ''' </summary>
    Public Function PopArray(ByVal pintSize As Integer) As Object()
        Dim arrReturn(pintSize - 1) As Object
        If Count >= pintSize Then
            Dim intIdx As Integer
            For intIdx = pintSize - 1 To 0 Step -1
                arrReturn(intIdx) = Pop()
            Next
        End If
        Return arrReturn
    End Function
    Public Function IsEmpty() As Boolean
        Return Count = 0
    End Function
    Public Shared Sub Main()
        Dim objStack As ObjectStack
        Dim args(2) As Object
        objStack = New ObjectStack
        objStack.Push(a.g.젣())
        objStack.Push(a.g.젝())
        objStack.Push(a.g.젏())
        args(0) = a.g.좆()
        args(1) = a.g.젫()
        args(2) = a.g.졸()
        objStack.PushArray(args)
        ' Six items are pushed, so the fourth PopArray(2) finds the stack empty.
        args = objStack.PopArray(2)
        args = objStack.PopArray(2)
        args = objStack.PopArray(2)
        args = objStack.PopArray(2)
    End Sub

End Class
