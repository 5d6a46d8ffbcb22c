Namespace RecordSplitter

    ''' <summary>Factory of record splitters; 026's MemoryManager declares one (unused) field of this type.</summary>
    Public Class SplitterFactory
    End Class

End Namespace
