''' <summary>
''' Plain data record for one feed source: ID, URL, title, favourite flag and sector.
''' </summary>
Public Class RSSMaster

    Public Property ID As Integer
    Public Property URL As String
    Public Property Title As String
    Public Property IsFavorite As Integer
    Public Property SectorID As Integer
End Class
