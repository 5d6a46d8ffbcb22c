Namespace MiteVia
    ''' <summary>
    ''' What the DP transfer page is addressed with: whether the server is reached over HTTPS,
    ''' whether the user logged in through the IVRS (an index client), and the logged-in user.
    ''' </summary>
    Public NotInheritable Class SystemInformation

        Public Shared ReadOnly Property g_IsOther As Boolean
            Get
                Return gobjUtilityConnParameters IsNot Nothing AndAlso gobjUtilityConnParameters.UserSecureHTTP
            End Get
        End Property

        Public Shared ReadOnly Property IsIndexClient As Boolean
            Get
                Return LoginBackOfficeIdControl.BackOffice.IVRS_Configured
            End Get
        End Property

        Public Shared ReadOnly Property UserSettings As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property

    End Class
End Namespace
