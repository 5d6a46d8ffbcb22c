''' <summary>
''' Members that the files of frmListRiskPreferences use and no file declares.
''' </summary>
Partial Public Class frmListRiskPreferences

    Friend gblnUseProfiles As Object

    Friend gstrZENRORIO_DEFAULT_FONT As Object

    Friend gstrZENRORIO_RISK_PREFERENCES As Object

End Class
