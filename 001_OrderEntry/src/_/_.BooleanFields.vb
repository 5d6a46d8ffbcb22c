Namespace 큕
''' <summary>
''' The switches of this module that the net position window reads and no file declares.
''' </summary>
Partial Friend Module 퀭
    Public 퀔퀓 As Boolean
    Public 퀚큵 As Boolean
    Public 퀿큵 As Boolean
End Module
End Namespace
