''' <summary>
''' Members that the files of frmSMSMailUserAlert use and no file declares.
''' </summary>
Partial Public Class frmSMSMailUserAlert

    ''' <summary>The screen is built from its designer's layout when it is made.</summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Friend Shared LanguageTranslation As Object

    ''' <summary>The session's details as the screen reads them: its login and the title of its messages.</summary>
    Friend NotInheritable Class Common
        Friend NotInheritable Class Globals
            Public Shared ReadOnly Property LoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
                Get
                    Return gobjUtilityLoginDetails
                End Get
            End Property

            Public Shared ReadOnly Property Language As String
                Get
                    Return gstrMyTitle
                End Get
            End Property
        End Class
    End Class

End Class
