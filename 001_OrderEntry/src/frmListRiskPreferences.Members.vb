''' <summary>
''' Members that the files of frmListRiskPreferences use and no file declares.
''' </summary>
Partial Public Class frmListRiskPreferences

    Friend Shared gblnUseProfiles As Object

    Friend Shared gstrZENRORIO_DEFAULT_FONT As Object

    Friend Shared gstrZENRORIO_RISK_PREFERENCES As Object

End Class
