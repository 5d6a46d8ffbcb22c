''' <summary>
''' Members that the files of frmScripAddNew use and no file declares.
''' </summary>
Partial Class frmScripAddNew

    ''' <summary>The main window, whose market by price (F6) and order entry (F1, F2) for the active watch's scrip the bar's keys open.</summary>
    Friend ReadOnly Property activeMDIMarketWatch As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Friend g_blnIsL2L3 As Boolean

    Friend g_objBolt As Object

    Friend g_objMarketInfo As Object

    Friend g_strAppName As String = String.Empty

    Friend IsBackOfficeLogin As Boolean

    Friend IsMarketByPrice As Boolean

    Friend mintScrips As Integer

    ''' <summary>The scrip bar's controls under the names the multi-leg watch sets its market watch id on:
    ''' spdScrips the single-leg control, spdScripsLeg0 the multi-leg one.</summary>
    Friend ReadOnly Property spdScrips As ScripAddMultiLeggedDummy
        Get
            Return ctlScriptAdd
        End Get
    End Property

    Friend ReadOnly Property spdScripsLeg0 As ScripAddMultiLeggedDummy
        Get
            Return ctlScriptAddMulti
        End Get
    End Property

End Class
