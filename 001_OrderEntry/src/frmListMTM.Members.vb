''' <summary>
''' Members that the files of frmListMTM use and no file declares.
''' </summary>
Partial Public Class frmListMTM

    ''' <summary>Whether the profile columns show: the program's profile management setting.</summary>
    Private NotInheritable Class msCommon
        Public Shared ReadOnly Property ProfileVisible As Boolean
            Get
                Return EAPack.ProfileManagement
            End Get
        End Property
    End Class

End Class
