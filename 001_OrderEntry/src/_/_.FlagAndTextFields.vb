Namespace 큕
''' <summary>
''' The members of this module that the profile and bank transactions screens read and no file
''' declares: flags and names of the session (nothing of the session sets them, so they keep their
''' defaults), and the remarks kept for the order book's messages.
''' </summary>
Partial Friend Module 퀭

    ''' <summary>Whether the user screens show the profile of a user.</summary>
    Public gblnShowUserProfiles As Boolean
    ''' <summary>Whether a list's request is looked up in the request cache before it is sent.</summary>
    Public gblnUseRequestCache As Boolean
    ''' <summary>The login prefix and name of the session's administrator, compared with the login id.</summary>
    Public gstrAdminLoginPrefix As String = String.Empty
    Public gstrAdminLoginName As String = String.Empty
    ''' <summary>The remarks of the orders that the order book's messages carry.</summary>
    Public gobjOrderRemarks As New List(Of String)

End Module
End Namespace
