''' <summary>
''' Members that the files of frmListRiskPreferences use and no file declares.
''' </summary>
Partial Public Class frmListRiskPreferences

    ''' <summary>Whether the user screens show the profile of a user (the session's flag of the profile screen).</summary>
    Friend Shared ReadOnly Property gblnUseProfiles As Boolean
        Get
            Return 큕.퀭.gblnShowUserProfiles
        End Get
    End Property

    Friend Const gstrZENRORIO_DEFAULT_FONT As String = GUI.Constants.MY_FONT

    Friend Const gstrZENRORIO_RISK_PREFERENCES As String = "gstrZENRORIO_RISK_PREFERENCES"

End Class
