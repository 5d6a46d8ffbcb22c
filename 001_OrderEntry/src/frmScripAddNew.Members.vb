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

    ''' <summary>The scrip add control, under the name the main module's scrip add routine reads it by.</summary>
    Friend ReadOnly Property 큕 As ScripAddMultiLeggedDummy
        Get
            Return ctlScriptAdd
        End Get
    End Property

    ''' <summary>The multi-leg scrip add control, under the name the main module's scrip add routine reads it by.</summary>
    Friend ReadOnly Property 퀫 As ScripAddMultiLeggedDummy
        Get
            Return ctlScriptAddMulti
        End Get
    End Property

End Class
