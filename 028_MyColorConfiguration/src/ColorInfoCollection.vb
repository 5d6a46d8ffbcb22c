''' <summary>
''' Holds ColorInfo objects in the base list and answers lookups by scanning it in insertion order:
''' Contains looks for an entry with a given ID, and GetInfo gathers entries sharing a FormId into a
''' new collection.
''' </summary>
Public Class ColorInfoCollection : Inherits System.Collections.CollectionBase
    ''' <summary>
    ''' ColorInfoクラスオブジェクトをコレクション内に追加
    ''' </summary>
    ''' <param name="pobjColorInfo">ColorInfoクラスオブジェクト</param>
    Public Sub Add(ByVal pobjColorInfo As ColorInfo)
        Call MyBase.List.Add(pobjColorInfo)
    End Sub

    ''' <summary>
    ''' コレクション内でのColorInfoの存在チェック
    ''' </summary>
    ''' <param name="pintId">ID</param>
    Public Function Contains(ByVal pintId As Integer) As Boolean
        For intLoopCount = 0 To Me.List.Count - 1

            ' Each stored item is cast to ColorInfo, and the first match ends the scan.
            If CType(Me.List.Item(intLoopCount), ColorInfo).ID = pintId Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function GetInfo(ByVal pintFormId As Integer) As ColorInfoCollection
        Dim objInfoCollection As ColorInfoCollection = New ColorInfoCollection()
        For intLoopCount = 0 To Me.List.Count - 1
            If CType(Me.List.Item(intLoopCount), ColorInfo).FormId = pintFormId Then
                objInfoCollection.Add(CType(Me.List.Item(intLoopCount), ColorInfo))
            End If
        Next
        ' With no matching FormId, this is an empty collection, not Nothing.
        Return objInfoCollection
    End Function
End Class
