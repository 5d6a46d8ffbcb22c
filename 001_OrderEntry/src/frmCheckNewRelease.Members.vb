''' <summary>The fields of a release record: the version, then its source.</summary>
Partial Public Class frmCheckNewRelease
    Private NotInheritable Class ServerIndices
        Public Const VERSION As Integer = 0
        Public Const SOURCE As Integer = 1
    End Class
End Class
