''' <summary>
''' Members that the files of frmScripAddNew use and no file declares.
''' </summary>
Partial Class frmScripAddNew

    Friend activeMDIMarketWatch As Object

    Friend g_blnIsL2L3 As Boolean

    Friend g_objBolt As Object

    Friend g_objMarketInfo As Object

    Friend g_strAppName As String = String.Empty

    Friend IsBackOfficeLogin As Boolean

    Friend IsMarketByPrice As Boolean

    Friend mintScrips As Integer

End Class
