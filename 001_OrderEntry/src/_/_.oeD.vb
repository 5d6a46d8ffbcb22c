Namespace 큕
''' <summary>
''' The member of this module that the profile screen reads and no file declares.
''' </summary>
Partial Friend Module 퀭

    ''' <summary>Whether the user screens show the profile of a user; nothing of the session sets it.</summary>
    Public 퀚퀛 As Boolean

End Module
End Namespace
