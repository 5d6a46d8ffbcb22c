''' <summary>The scrip bar's control under the names module 퀭 (the second copy of modMDI's routines) reads it by.</summary>
Partial Public Class frmScripAddNew
    Friend ReadOnly Property 큕 As ScripAddMultiLeggedDummy
        Get
            Return ctlScriptAdd
        End Get
    End Property
    Friend ReadOnly Property 퀫 As ScripAddMultiLeggedDummy
        Get
            Return ctlScriptAdd
        End Get
    End Property
End Class
