Namespace 큕
''' <summary>
''' What the About window reads through Globals: the title, the font routine, the open windows,
''' the logging switches and message counts of the session, and the market watch on screen.
''' </summary>
Partial Friend Module Globals

    Public ReadOnly Property ApplicationTitle As String
        Get
            Return gstrMyTitle
        End Get
    End Property

    Public ReadOnly Property IsMdiApplication As Boolean
        Get
            Return Settings.RunningInMDI
        End Get
    End Property

    Public ReadOnly Property MdiMainForm As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Public Function GetOpenForm(ByVal pobjType As Type) As Form
        Return Settings.GetOpenForm(pobjType)
    End Function

    ''' <summary>The program's font routine at the given size.</summary>
    Public Sub ApplyFontSize(ByVal pobjControl As Control, ByVal pdecFontSize As Decimal)
        퀭.SetArialRoundedFont(pobjControl, pdecFontSize)
    End Sub

    Public Property LogBroadcastMarketDepth As Boolean
        Get
            Return gblnBroadcastMessageLog
        End Get
        Set(ByVal value As Boolean)
            gblnBroadcastMessageLog = value
        End Set
    End Property

    Public Property LogInteractiveServices As Boolean
        Get
            Return gblnInteractiveMessageLog
        End Get
        Set(ByVal value As Boolean)
            gblnInteractiveMessageLog = value
        End Set
    End Property

    ''' <summary>The messages received this session from the broadcast and the interactive server.</summary>
    Public BroadcastMessageCount As Long
    Public InteractiveMessageCount As Long

    ''' <summary>The market watch window in front, else the first one open.</summary>
    Public ReadOnly Property MarketWatchHost As frmMultiLegMW
        Get
            If gfrmMDIMain IsNot Nothing AndAlso TypeOf gfrmMDIMain.ActiveMdiChild Is frmMultiLegMW Then Return CType(gfrmMDIMain.ActiveMdiChild, frmMultiLegMW)
            Return CType(GetOpenForm(GetType(frmMultiLegMW)), frmMultiLegMW)
        End Get
    End Property

End Module
End Namespace
