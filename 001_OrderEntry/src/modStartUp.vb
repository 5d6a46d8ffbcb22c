Imports System.Configuration
Imports System.Threading
Imports Infrastructure

''' <summary>
''' The start of the program: the module routines that prepare the run, then the main window,
''' frmMDI, whose load opens the login. The main window is the default instance My.Forms.frmMDI,
''' and every name under which the code reaches it holds that one form.
''' </summary>
Module modStartUp

    ''' <summary>
    ''' Further names of the main window used by its own code.
    ''' </summary>
    Public g_frmMDI As frmMDI
    Public gobjMDI As frmMDI

    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        WriteMissingLoggerSetting()
        If Not MainProcess() Then Exit Sub
        setLicense()

        getCurrSettingsFile()
        ReadSettingsInGlobalVars()
        ReadPortsInGlobalVar()
        ' A missing connection value gets one chance in the connection settings before the run.
        If CheckIfAllConnectionValuesAvaiable().Trim().Length > 0 Then
            Dim objSetConnection As New frmSetConnection()
            objSetConnection.ShowDialog()
            getCurrSettingsFile()
            ReadSettingsInGlobalVars()
            ReadPortsInGlobalVar()
        End If

        ' The splash stays up until the login hides it.
        My.Forms.frmSplash.Show()
        Application.DoEvents()

        SetMainForm(My.Forms.frmMDI)
        Application.Run(My.Forms.frmMDI)
    End Sub

    ''' <summary>
    ''' Points every global that names the main window at the given form.
    ''' </summary>
    Public Sub SetMainForm(ByVal pobjMDI As frmMDI)
        MiteVia.modMain.gfrmMDI = pobjMDI
        gfrmMDIMain = pobjMDI
        g_frmMDI = pobjMDI
        gobjMDI = pobjMDI
        frmMDI.CurrentInstance = pobjMDI
        Modules.MDIModule.MDIForm = pobjMDI
        큕.Globals.MDIForm = pobjMDI
        큕.Globals.MainForm = pobjMDI
        큕.Globals.gobjMDI = pobjMDI
    End Sub

    ''' <summary>
    ''' The logger of 022 reads its error-log switch from the exe configuration and cannot start
    ''' without it. As the program does with its other settings, a missing switch is written with
    ''' its default, error logging off, and the section is read again.
    ''' </summary>
    Public Sub WriteMissingLoggerSetting()
        Dim strKey As String = Resources.StringTable.ErrorLogKey()
        Dim objConfig As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        If objConfig.AppSettings.Settings(strKey) Is Nothing Then
            objConfig.AppSettings.Settings.Add(strKey, CStr(False))
            objConfig.Save(ConfigurationSaveMode.Modified)
            ConfigurationManager.RefreshSection("appSettings")
        End If
    End Sub

    ''' <summary>
    ''' An exception that no code of the UI thread caught is logged and the program goes on.
    ''' </summary>
    Public Sub UnHandledException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        Logger.WriteLog("Unhandled exception: " & e.Exception.Message & " " & e.Exception.StackTrace)
    End Sub

    ''' <summary>
    ''' An exception that ends another thread is logged before the runtime ends the program.
    ''' </summary>
    Public Sub UnHandledException_Domain(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Dim objException As Exception = TryCast(e.ExceptionObject, Exception)
        If objException IsNot Nothing Then Logger.WriteLog("Unhandled exception: " & objException.Message & " " & objException.StackTrace)
    End Sub

End Module
