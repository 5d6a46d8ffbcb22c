''' <summary>
''' The queues of the main window whose lengths the monitor shows. A queue that this program does
''' not keep is Nothing, and its label is left as it is.
''' </summary>
Partial Public Class frmPerfMon

    ''' <summary>
    ''' Holds no state of its own: the three computed properties look up the main window on every
    ''' read, so each call sees whichever queue object that window holds at that moment.
    ''' </summary>
    Private NotInheritable Class ClsBroadcast

        ''' <summary>
        ''' Sits outside Queues, unlike every other queue here, and its getter returns Nothing
        ''' unconditionally.
        ''' </summary>
        Public Shared ReadOnly Property ExcelAndChartMsgQueue As ICollection
            Get
                Return Nothing
            End Get
        End Property

        Public NotInheritable Class Queues
            Public Shared ReadOnly Property MsgQueue As ICollection
                Get
                    ' The Nothing check keeps a read before the main window exists from throwing a
                    ' null reference error.
                    Return If(gfrmMDIMain Is Nothing, Nothing, gfrmMDIMain.msgQueue)
                End Get
            End Property
            Public Shared ReadOnly Property BroadcastMsgQueue As ICollection
                Get
                    Return If(gfrmMDIMain Is Nothing, Nothing, gfrmMDIMain.gobjMessageQueue)
                End Get
            End Property
            Public Shared ReadOnly Property NetPositionInsertDataQueue As ICollection
                Get
                    Return If(gfrmMDIMain Is Nothing, Nothing, gfrmMDIMain.netPosInsQueue)
                End Get
            End Property
            ''' <summary>
            ''' These read-only auto-properties start as Nothing, and nothing in this class assigns
            ''' them, so they stay Nothing.
            ''' </summary>
            Public Shared ReadOnly Property AdminMessageQueue As ICollection = Nothing
            Public Shared ReadOnly Property MTMToolbarRefreshDataQueue As ICollection = Nothing
            Public Shared ReadOnly Property NetPositionRefreshDataQueue As ICollection = Nothing
            Public Shared ReadOnly Property DirectBCastQueue As ICollection = Nothing
            Public Shared ReadOnly Property MBPDataQueue As ICollection = Nothing
            Public Shared ReadOnly Property InteractiveQueue As ICollection = Nothing
            Public Shared ReadOnly Property RefreshDataQueue As ICollection = Nothing
            Public Shared ReadOnly Property InsertDataQueue As ICollection = Nothing
            Public Shared ReadOnly Property LTPDataQueue As ICollection = Nothing
        End Class

    End Class

End Class
