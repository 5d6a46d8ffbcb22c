' Sets up the main MDI window: the constructor gives every connection, download and display flag
' its starting value and creates the queues, buffers and dictionaries the form keeps, then builds
' the designer components and lays them out. Order matters: the assembly-resolve handler and the
' application root are set before InitializeComponent, and the startup-task decision is read from
' StartupState before any of that runs. The startup task ix is then queued on the UI thread rather
' than run inline. Any failure during construction is logged and rethrown.
Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading
Imports Constants
Imports Infrastructure

Partial Public Class frmMDI
    Inherits Form

#Region "Fields"
    ''' <summary>
    ''' Parsed once when the type is initialised; a badly formed key string would make the Guid
    ''' constructor throw, and the whole type would fail to initialise.
    ''' </summary>
    Private Shared ReadOnly IdThemeChanged As New Guid(ResourceKeys.ThemeChanged)
    Private Shared bIsWindows10OrHigher As Boolean = False
#End Region 'Fields

#Region "Properties"
    ''' <summary>
    ''' Both captions start as String.Empty in the constructor, so code that reads them never sees
    ''' Nothing.
    ''' </summary>
    Private Property strCurrentCaption As String
    Private Property strPreviousCaption As String
#End Region 'Properties

    Friend WithEvents TabMenu As GUI.cmpTabControl
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tspbStatus As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents tsslDownload As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tspbDownload As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents rtbScrollMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents tsslBroadcast As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tspbBroadcast As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ehMenu As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents ehSignalStrength As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents SignalStrengthControl1 As SignalStrength.SignalStrengthControl
    Friend WithEvents tsslServerTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslUserInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmsTabMenu As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mnuNewWindow As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>The indices panel, whose font and height the indices settings set: the designer's.</summary>
    Friend ReadOnly Property pnlIndices As Panel
        Get
            Return PnlIndicesControl
        End Get
    End Property
    Friend WithEvents tlpIndices As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkMoreIndices As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlIndexInfo As System.Windows.Forms.Panel
    Friend WithEvents IndexInfoControl1 As IndexInfoControl
    Friend WithEvents IndexInfoControl2 As IndexInfoControl
    Friend WithEvents tabMessages As GUI.cmpTabControl
    Friend WithEvents tbpMarketWatch As GUI.cmpTabPage
    Friend WithEvents rtbMarketWatch As GUI.MyRichTextBox
    Friend WithEvents tbpOrderStatus As GUI.cmpTabPage
    Friend WithEvents rtbOrderStatus As GUI.MyRichTextBox
    Friend WithEvents tbpTradeTicker As GUI.cmpTabPage
    Friend WithEvents rtbTradeTicker As GUI.MyRichTextBox
    Friend WithEvents tbpTradeSelector As GUI.cmpTabPage
    Friend WithEvents rtbTradeSelector As GUI.MyRichTextBox
    Friend WithEvents tbpPortfolio As GUI.cmpTabPage
    Friend WithEvents rtbPortfolio As GUI.MyRichTextBox
    Friend WithEvents mnuTile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fntStandard As System.Windows.Forms.FontDialog
    Friend WithEvents mnuViewFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents clrStandard As System.Windows.Forms.ColorDialog
    Friend WithEvents pnlScrollMessage As System.Windows.Forms.Panel
    Friend WithEvents lblScrollMessage As System.Windows.Forms.Label

    Public Sub New()
        IsFirstTime = True
        bFinalDisconnection = False
        mblnPartialDownload = False
        bIsUpdatedClicked = False
        mblnOrderFromMW = True
        blnIsReconnecting = False
        blnIsLoggedOut = False
        lngAutoRefreshInterval = 1800000L
        mstrAutoUpdateVersion = String.Empty
        strDefaultTheme = ""
        Me.strCurrentCaption = String.Empty
        Me.strPreviousCaption = String.Empty
        mbIsDownload = True
        htOpenForms = New Hashtable()
        intexchnews = 0
        mbIsMktWatchClosedMsg = False
        mbIsMktWatchSaved = False
        ' In VB the bound is the upper index, so each array has two slots, 0 and 1.
        arrIndexNames = New String(1) {}
        arrIndexValues = New String(1) {}
        dicSettings = New Dictionary(Of String, String)()
        strDateFormat = ""
        ' An upper bound of 7 gives an eight-byte buffer.
        bytBuffer = New Byte(7) {}
        ' These concurrent queues let one thread enqueue records, messages, broadcasts and arrival
        ' events while another dequeues them, with no extra lock.
        queRecords = New ConcurrentQueue(Of RecordSplitter.RecordHelper)()
        queMessages = New ConcurrentQueue(Of String)()
        queBroadcasts = New ConcurrentQueue(Of String)()
        queMessageArrived = New ConcurrentQueue(Of SocketConnection.MessageArrivedEventArgs)()
        blnIsProcessing = False
        objThemeResource = Nothing
        frmBlockedUser = New FrmMTMBlockedUser()
        blnShowNotification = True
        Try
            ' Registered before the components are built, so assembly loads set off during
            ' InitializeComponent already reach the handler.
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf CurrentDomain_AssemblyResolve
            ' Read before any further construction, so the later choice to start ix depends on the
            ' state at this moment.
            Dim blnRunStartupTask As Boolean = Not StartupState.IsCompleted()
            GUI.cmpForm.ApplicationRoot = Me
            InitializeComponent()
            Logger.WriteLog("" & CStr(DateTime.Now))
            ' Loaded is a WPF event; each handler is attached only when its hosted control exists.
            If objMenuControl IsNot Nothing Then AddHandler objMenuControl.Loaded, Sub(sender, args) OnMenuLoaded()
            If SignalStrengthControl1 IsNot Nothing Then AddHandler SignalStrengthControl1.Loaded, Sub(sender, args) OnSignalStrengthLoaded()
            ' Layout is suspended so that showing the message panel and arranging controls cause
            ' one layout pass on ResumeLayout, not one per change.
            Me.SuspendLayout()
            ShowDockableMsgPnl()
            ArrangeControls()
            Me.ResumeLayout()
            Logger.WriteLog("")
            ' The scheduler takes the synchronization context current at this point, so ix runs
            ' later on the form's thread once the message loop pumps, after the constructor has
            ' returned.
            If blnRunStartupTask Then Task.Factory.StartNew(Sub(state) ix(), Nothing, CancellationToken.None, TaskCreationOptions.None, TaskScheduler.FromCurrentSynchronizationContext())
        Catch ex As Exception
            ' The exception is logged and rethrown, so a partly initialised form is never
            ' returned.
            Logger.WriteLog("" & ex.Message)
            Logger.WriteLog("" & ex.StackTrace)
            Throw
        End Try
    End Sub

    Private Function CurrentDomain_AssemblyResolve(ByVal sender As Object, ByVal args As ResolveEventArgs) As Assembly
        Try
            Dim strAssemblyName As String = New AssemblyName(args.Name).Name
            If strAssemblyName.Equals("", StringComparison.OrdinalIgnoreCase) OrElse strAssemblyName.Equals("", StringComparison.OrdinalIgnoreCase) Then
                Return Nothing
            End If
            ' Returning Nothing tells the runtime this handler supplied no assembly, so loading
            ' continues with its usual failure handling.
            Return Nothing
        Catch ex As Exception
            ' After the exception is logged, the function reaches its end and returns its default
            ' value, Nothing.
            Logger.WriteLog("" & ex.StackTrace & ex.Message)
        End Try
    End Function
End Class
