''' <summary>
''' The layout of the market watch message (61) in low-bandwidth mode. The client asks for the
''' fields it reads (GetNewMessageStructure, sent once by the market watches); the server names
''' the layout it sends (SetNew61MsgStructureAsCurrent): the positions of the full message that a
''' short message carries, in their order, joined by "^". ConstructFull61Message puts the fields
''' of a short message back in their places, the others empty.
''' </summary>
Public Class MessageConverter

    ''' <summary>The fields of the full message the market watches read: positions 0 to 59.</summary>
    Private Const FULL_61_FIELDS As Integer = 60
    Private Const LAYOUT_SEPARATOR As Char = "^"c

    Private Shared ReadOnly mobjLock As New Object
    Private Shared mintCurrentLayout As Integer()
    Private Shared mstrSentLayout As String = String.Empty

    Private Shared Function RequestedLayout() As String
        Return String.Join(LAYOUT_SEPARATOR, Enumerable.Range(0, FULL_61_FIELDS))
    End Function

    ''' <summary>The layout to ask for, or an empty text when it was already sent.</summary>
    Public Function GetNewMessageStructure() As String
        SyncLock mobjLock
            Return If(mstrSentLayout = RequestedLayout(), String.Empty, RequestedLayout())
        End SyncLock
    End Function

    ''' <summary>Marks the requested layout as sent.</summary>
    Public Sub NewMsgStructureSent()
        SyncLock mobjLock
            mstrSentLayout = RequestedLayout()
        End SyncLock
    End Sub

    ''' <summary>The layout the server now sends; an empty or unreadable one means full messages.</summary>
    Public Shared Sub SetNew61MsgStructureAsCurrent(ByVal pstrLayout As String)
        Dim lobjPositions As New List(Of Integer)
        For Each lstrPosition As String In pstrLayout.Split(New Char() {LAYOUT_SEPARATOR}, StringSplitOptions.RemoveEmptyEntries)
            Dim lintPosition As Integer
            If Not Integer.TryParse(lstrPosition.Trim, lintPosition) OrElse lintPosition < 0 Then
                lobjPositions.Clear()
                Exit For
            End If
            lobjPositions.Add(lintPosition)
        Next
        SyncLock mobjLock
            mintCurrentLayout = If(lobjPositions.Count = 0, Nothing, lobjPositions.ToArray)
        End SyncLock
    End Sub

    ''' <summary>The full message of a short one under the current layout.</summary>
    Public Shared Function ConstructFull61Message(ByVal pstrMessage As String) As String
        Dim lintLayout As Integer()
        SyncLock mobjLock
            lintLayout = mintCurrentLayout
        End SyncLock
        If lintLayout Is Nothing Then Return pstrMessage
        Dim lstrFields As String() = pstrMessage.Split("|"c)
        Dim lstrFull(lintLayout.Max) As String
        For lintIndex As Integer = 0 To Math.Min(lstrFields.Length, lintLayout.Length) - 1
            lstrFull(lintLayout(lintIndex)) = lstrFields(lintIndex)
        Next
        Return String.Join("|", lstrFull)
    End Function

End Class
