' Runs the main MDI window's startup when the form loads: it reads many appSettings keys into form
' fields, shared Globals and static members of other classes, then sets up the ribbon, window,
' background and MDI client area. Almost every key is read in its own Try, so a missing or bad key
' only logs and leaves that target unchanged while later keys are still read. Globals.MainForm is
' set first, then shared loading and services start, and the instrument setup is checked; a setup
' still failing after the connection dialog ends the process. The modal login follows, and ticker,
' serialization and floating order forms run only if login was not cancelled.
Imports 큕
Imports System.Configuration
Imports System.ComponentModel
Imports System.Threading
Imports System.IO
Imports BroadcastHelper
Imports Utilities
Imports GUI
Imports System.Net.Sockets
Imports System.Windows.Forms.VisualStyles
Imports System.Runtime.ExceptionServices
Imports Infrastructure
Imports CommonDialog
Imports AppCore

Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

    ''' <summary>
    ''' NoInlining and NoOptimization keep this method as its own compiled frame.
    ''' HandleProcessCorruptedStateExceptions, together with SecurityCritical, lets the catch blocks
    ''' here receive corrupted-state exceptions such as access violations, which .NET Framework 4
    ''' and later would otherwise not deliver to them.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)>
    <System.Security.SecurityCritical>
    <HandleProcessCorruptedStateExceptions>
    Private Sub frmMDI_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Starts False, so the MaximizeBox branch below runs only if the GUI_LOGOUT key is read
        ' successfully as True.
        Dim fullScreenSetting As Boolean
        Dim appSettingsReader As New AppSettingsReader()
        Dim isBottomBarVisible As Boolean = False
        ' Default text for the background label, kept if the BACKGROUND_IMAGE read below fails.
        Dim backgroundImageText As String = MarketView.MyTitleBarMessage
        Try
            ' Any exception from applying the startup setting is swallowed so the rest of the load
            ' still runs.
            ApplyStartupSetting(startupSetting)
        Catch ex As Exception
        End Try
        Try
            isBottomBarVisible = CType(appSettingsReader.GetValue(MarketView.BOTTOM_VISIBLE, GetType(System.Boolean)), Boolean)
        Catch Exp As Exception
            ' Only a failure whose message contains this text adds the key, with the FalseString
            ' value, and saves the exe config so later starts can read it. The bar stays hidden
            ' this run, and any other failure is dropped silently.
            If Exp.Message.Contains("Could not find key") Then
                Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                config.AppSettings.Settings.Add(MarketView.BOTTOM_VISIBLE, MarketView.FalseString)
                'Save the changes to the configuration file
                config.Save(ConfigurationSaveMode.Modified, True)

                'refresh the section
                ConfigurationManager.RefreshSection(MarketView.APPSETTING)
                ' Leaves the Try at once after the section is refreshed.
                Exit Try
            End If
        End Try

        If isBottomBarVisible Then
            ShowBottomBar()
        End If
        ' Given a new object here, before the messaging engine and the other startup calls below
        ' run.
        IsAnyMasterDownloadInProcess = New Object
        Try
            ' Layout stays suspended until ResumeLayout, which comes after the services start, so
            ' the many control changes in between do not each trigger a relayout.
            Me.SuspendLayout()

            Globals.InitializeMessagingEngine()
            InitializeMainForm()
            Dim ServerBloombergIPList, dataServerURL1 As String
            Dim ctrl As Control
            Dim mdiClientArea As MdiClient
            Dim tmpLoginFrm As frmLogin

            Try
                ' Thread.Name can only be set once and throws InvalidOperationException if it is
                ' already set; the empty Catch lets loading go on in that case.
                Thread.CurrentThread.Name = MyApplication
            Catch
            End Try

            ' Subscribes a Globals handler to a shared event of the market watch helper, so that
            ' event is forwarded for the whole application.
            AddHandler MultiLegMW.MarketWatchHelper.SendOpenCloseMessageToServer, AddressOf Globals.OnSendOpenCloseMessageToServer

            Try
                Logger.WriteLog("frmMDI Width: " & Width & " Height: " & Height)
                ' For a width of 1600 or more (e.g. 1920) the header panel is set to 80 pixels
                ' high; below that (e.g. 1366) only the ribbon width is set and the header keeps
                ' its designed height.
                If Not Width < 1600 Then
                    mainRibbon.setwidth(Width)
                    pnlHeader.Height = 80
                Else
                    mainRibbon.setwidth(Width)
                End If
                ' All ribbon setup shares one Try, so an exception here skips the rest of it,
                ' including the title and theme, and is only logged with its inner exception and
                ' stack trace.
                mainRibbon.CreateContexMenu(Windows.Forms.Application.StartupPath)
                InitializeRibbon()

                mainRibbon.loadLogOutRibbon()


                MyMessage.MY_TITLE = GUI.Constants.MY_TITLE
                mainRibbon.My_Title = GUI.Constants.MY_TITLE
                mainRibbon.setTheme(Globals.ApplicationTheme)
            Catch ex As Exception
                Logger.WriteLog("Exception CreateContexMenu : " & ex.Message.ToString)
                If Not ex.InnerException Is Nothing Then
                    Logger.WriteLog("frmMDI [frmMDI]: Inner Exception: " & ex.InnerException.ToString)
                End If
                Logger.WriteLog("Exception CreateContexMenu : " & ex.StackTrace.ToString)
            End Try
            Try
                backgroundImageText = CType(appSettingsReader.GetValue(BACKGROUND_IMAGE, GetType(System.String)), String)
            Catch exp As Exception
                Logger.WriteLog("Exception BACKGROUND_IMAGE : " & exp.StackTrace & exp.Message)
            End Try
            ' Covers a read that returned Nothing rather than throwing, so the label never gets a
            ' Nothing text.
            If backgroundImageText Is Nothing Then
                backgroundImageText = MarketView.MyTitleBarMessage
            End If
            lblBackgroundImage.Text = backgroundImageText
            Try
                ' A failed read logs the signal-strength message and leaves the meter strip as
                ' designed.
                Me.SetMeterStrip(CType(appSettingsReader.GetValue(METER_STRIP, GetType(System.String)), String))
            Catch ex As Exception
                Logger.WriteLog(SIGNALSTRENGTH_LOG_MSG)
            End Try

            Try
                Me.SetDigitalStrip(CType(appSettingsReader.GetValue(DIGITAL_STRIP, GetType(System.String)), String))
            Catch ex As Exception
                Logger.WriteLog("Exception DIGITAL_STRIP")

            End Try

            Try
                realTextFontStyle = CType(appSettingsReader.GetValue(REAL_Text_Font_Style, GetType(System.String)), String)
            Catch Exp As Exception
                Logger.WriteLog("Exception REAL_Text_Font_Style")
            End Try

            Try
                fullScreenSetting = CType(appSettingsReader.GetValue(GUI_LOGOUT, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception GUI_LOGOUT")
            End Try

            Try
                Globals.Is1280 = CType(appSettingsReader.GetValue(IS_1280, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception IS_1280")
            End Try

            Try
                Globals.IsUseWaitMessage = CType(appSettingsReader.GetValue(IS_USE_WAIT_MESSAGE, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception IS_USE_WAIT_MESSAGE")
            End Try
            Try
                guiTestTimeSettings = CType(appSettingsReader.GetValue(GUI_TEST_TIME_SETTINGS1, GetType(System.Int64)), Long)
            Catch Exp As Exception
                Logger.WriteLog("Exception GUI_TEST_TIME_SETTINGS1")
            End Try

            Try
                Globals.IsUseFormulaBuilder = CType(appSettingsReader.GetValue(IS_USE, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception IS_USE")
            End Try
            ' Copied even when the read above failed, so the formula builder gets whatever
            ' Globals.IsUseFormulaBuilder held before.
            MultiLegMW.frmFormulaBuilder.mblnIS_Use = Globals.IsUseFormulaBuilder

            Try
                Globals.IsUserExpiryDateValidation = CType(appSettingsReader.GetValue(IS_USE_EXPIRY_CHECK, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception IS_USE_EXPIRY_CHECK : " & Exp.Message)
            End Try

            Try
                Globals.ActiveTraderLocationLoaderDrName = CType(appSettingsReader.GetValue(LOADER_PATH, GetType(System.String)), String)
            Catch Exp As Exception
                Logger.WriteLog("Exception LOADER_PATH : " & Exp.Message)
            End Try

            ' These four values share one Try, so if the IS_ACTIVE_TRADER read fails the database,
            ' port and loader path are not set either.
            Try
                Globals.IsActiveTrader = CType(appSettingsReader.GetValue(IS_ACTIVE_TRADER, GetType(System.Boolean)), Boolean)
                Globals.ActiveTraderLocationDatabase = CType(appSettingsReader.GetValue(ACTIVE_TRADER_LOCATION_DB, GetType(System.String)), String)
                Globals.ActiveTraderLocationPort = CType(appSettingsReader.GetValue(ACTIVE_TRADER_LOCATION_PORT, GetType(System.String)), String)
                ' Joins folder and port with a backslash, e.g. "D:\Data" and "5001" give
                ' "D:\Data\5001".
                Globals.ActiveTraderLocationLoader = Globals.ActiveTraderLocationDatabase & "\" & Globals.ActiveTraderLocationPort
            Catch Exp As Exception
                Logger.WriteLog("Exception GUI_TEST_TIME_SETTINGS1 : " & Exp.Message)
            End Try

            Try
                disclosedQtyMinQtyPercent = CType(appSettingsReader.GetValue(DISCLOSEDQTY_MINQTY_PER_CENT, GetType(System.Int32)), Integer)
            Catch Exp As Exception
                Logger.WriteLog("Exception DISCLOSEDQTY_MINQTY_PER_CENT")
            End Try

            Try
                Globals.DigitSetting1 = CType(appSettingsReader.GetValue(DIGIT1, GetType(System.Int32)), Integer)
            Catch Exp As Exception
                Logger.WriteLog("Exception DIGIT1")
            End Try

            Try
                Globals.DigitSetting2 = CType(appSettingsReader.GetValue(DIGIT2, GetType(System.Int32)), Integer)
            Catch Exp As Exception
                Logger.WriteLog("Exception DIGIT2")
            End Try

            Try
                Globals.DigitSetting3 = CType(appSettingsReader.GetValue(DIGIT3, GetType(System.Int32)), Integer)
            Catch Exp As Exception
                Logger.WriteLog("Exception DIGIT3")
            End Try
            Try
                restPostIpUrl = CType(appSettingsReader.GetValue(REST_POST_IP_URL1, GetType(System.String)), String)
            Catch Exp As Exception
                Logger.WriteLog("Exception REST_POST_IP_URL1")
            End Try

            Try
                Globals.IpIsAllow = CType(appSettingsReader.GetValue(IP_IsAllow1, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception IP_IsAllow")
            End Try

            Try
                Globals.DatabaseUserName = CType(appSettingsReader.GetValue(DATABASE_CONFIGURABLE_USERID, GetType(System.String)), String)
            Catch Exp As Exception
                Logger.WriteLog("Exception DATABASE_CONFIGURABLE_USERID")
            End Try

            Try
                Globals.DatabasePassword = CType(appSettingsReader.GetValue(DATABASE_CONFIGURABLE_PASSWORD, GetType(System.String)), String)
            Catch Exp As Exception
                Logger.WriteLog("Exception DATABASE_CONFIGURABLE_PASSWORD")
            End Try
            ' Pushed to the local database utility even if either read failed, in which case the
            ' earlier Globals values are passed on.
            Utilities.LocalDbUtilitySQL.DataBaseUserName = Globals.DatabaseUserName
            Utilities.LocalDbUtilitySQL.DataBasePassword = Globals.DatabasePassword

            Try
                Globals.IsSpBackOffice = CType(appSettingsReader.GetValue(IS_SP_BACKOFFICE, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception Is_SP_BackOffice")
            End Try
            Try
                Globals.IsUseStartUpLogin = CType(appSettingsReader.GetValue(START_UP_LOGIN, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception START_UP_LOGIN")
            End Try
            Try
                Globals.IsSpFnO = CType(appSettingsReader.GetValue(IS_SP_FNO, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception Is_SP_FnO")
            End Try
            Try
                Globals.IsSpCommodity = CType(appSettingsReader.GetValue(IS_SP_COMMODITY, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception Is_SP_Commodity")
            End Try
            Try
                Globals.IsUseStopLossUpdate = CType(appSettingsReader.GetValue(IS_USE_STOP_LOSS_UPDATE, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception IS_USE_STOP_LOSS_UPDATE")
            End Try
            Try
                Globals.IsIvrsConfigured = CType(appSettingsReader.GetValue(IS_IVRS_CONFIGURED, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception IS_IVRS_CONFIGURED")
            End Try

            ' The back-office login control takes the IVRS flag from Globals right after it is
            ' read.
            LoginBackOfficeIdControl.BackOffice.IVRS_Configured = Globals.IsIvrsConfigured
            Try
                Globals.IsCrAutobookClient = CType(appSettingsReader.GetValue(IS_CR_AUTOBOOK_CLIENT, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception Is_CR_Autobook_Client")
            End Try
            Try
                Globals.IsUseEditQuantityInMarketWatch = CType(appSettingsReader.GetValue(IS_USE_EDIT_QUANTITY_IN_MARKETWATCH, GetType(System.Boolean)), Boolean)
            Catch Exp As Exception
                Logger.WriteLog("Exception IS_USE_EDIT_QUANTITY_IN_MARKETWATCH")
            End Try
            Try
                Globals.MaxValueLimit = CType(appSettingsReader.GetValue(MAX_VALUE_LIMIT, GetType(System.Int64)), Long)
            Catch Exp As Exception
                Logger.WriteLog("Exception MAX_VALUE_LIMIT")
            End Try

            Try
                frmChangePwd.ShowTransPwd = CType(appSettingsReader.GetValue(CHANGEPASSWORD, GetType(System.Boolean)), Boolean)
            Catch ex As Exception
                Logger.WriteLog("Exception CHANGEPASSWORD")
            End Try

            Try
                ' The label shows the fixed prefix followed by the configured text; an empty Catch
                ' keeps the designed text if the key is missing.
                lblPasswordMessage.Text = CType(PASSWORD_MESSAGE_BOX_TEXT & appSettingsReader.GetValue(PASSWORD_MESSAGE_BOX, GetType(System.String)), String)
            Catch ex As Exception
            End Try
            ' The border is removed in both branches; the setting only decides whether MaximizeBox
            ' is enabled.
            If fullScreenSetting Then
                Me.FormBorderStyle = FormBorderStyle.None
                Me.MaximizeBox = True
            Else
                Me.FormBorderStyle = FormBorderStyle.None
            End If

            Try
                signalStrengthControl.SignalStrengthControl_Loaded()
            Catch ex As Exception
                Logger.WriteLog("Signal Load Start SignalStrengthControl_Loaded:" & ex.Message)
                Logger.WriteLog("Signal Load Start SignalStrengthControl_Loaded:" & ex.StackTrace)
            End Try

            ' Called again later after LoadUserSettings, so master settings are loaded both before
            ' and after the user settings.
            Globals.LoadMasterSettings()
            MasterDownloadStart = True
            '----- for taskbar minimization -----
            MaximizedBounds = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
            Me.WindowState = Windows.Forms.FormWindowState.Maximized
            ' The market watch is hidden here during startup.
            CType(Me.GetMarketWatch(), Control).Visible = False
            dataServerURL1 = Nothing
            Globals.IsLogin = True
            ' A named mutex is shared by every process opening the same name; initiallyOwned False
            ' means it is only created or opened here, not acquired.
            mutexForm = New Mutex(False, ApplicationMutex)


            ' TOUCHLINE_ON_STARTUP is read twice: here to set the ribbon state, and again below to
            ' set Globals.IsTouchLine.
            Try
                If CType(appSettingsReader.GetValue(TOUCHLINE_ON_STARTUP, GetType(System.Boolean)), Boolean) Then

                    mainRibbon.EnableDisableTouchline(True)
                Else
                    mainRibbon.EnableDisableTouchline(False)
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in TOUCHLINE_ON_STARTUP ")
            End Try

            Try
                If CType(appSettingsReader.GetValue(BLOOMBERG_ON_STARTUP, GetType(System.Boolean)), Boolean) Then

                    Globals.IsBloombergOnStartup = True
                Else
                    Globals.IsBloombergOnStartup = False
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in BLOOMBERG_ON_STARTUP ")
            End Try
            Try
                OrderEntry.BuySellControl.SEGMENTVALUES = CType(appSettingsReader.GetValue(SEGMENTVALUES, GetType(System.String)), String)
            Catch ex As Exception
                Logger.WriteLog("Error in SEGMENTVALUES ")
            End Try

            Try
                If CType(appSettingsReader.GetValue(TOUCHLINE_ON_STARTUP, GetType(System.Boolean)), Boolean) Then

                    Globals.IsTouchLine = True
                Else
                    Globals.IsTouchLine = False
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in TOUCHLINE_ON_STARTUP ")
            End Try

            Try
                ' Expects "name,size,style", e.g. "Arial,9,1": it splits on commas, and 1 equals
                ' FontStyle.Bold, so Regular (0) plus Bold gives a 9-point bold Arial. Only a
                ' single style value matches, so a combined value such as 3 stays Regular.
                If Not String.IsNullOrEmpty(Globals.IndicesFontSetting) Then
                    Dim style As System.Drawing.FontStyle
                    Dim strArr As String() = Globals.IndicesFontSetting.Split(New Char() {Chr(44)})
                    If strArr.Length = 3 Then
                        style = System.Drawing.FontStyle.Regular
                        If CType(strArr(2), Double) = System.Drawing.FontStyle.Bold Then
                            style = style + System.Drawing.FontStyle.Bold
                        ElseIf CType(strArr(2), Double) = System.Drawing.FontStyle.Italic Then
                            style = style + System.Drawing.FontStyle.Italic
                        ElseIf CType(strArr(2), Double) = System.Drawing.FontStyle.Underline Then
                            style = style + System.Drawing.FontStyle.Underline
                        ElseIf CType(strArr(2), Double) = System.Drawing.FontStyle.Strikeout Then
                            style = style + System.Drawing.FontStyle.Strikeout
                        End If
                    End If
                    ' Runs even when the split did not give three parts; with fewer than two parts
                    ' strArr(1) throws, and the Catch logs it and leaves SetIndicesFont unchanged.
                    SetIndicesFont = New System.Drawing.Font(strArr(0), CType(strArr(1), Single), style)
                End If
            Catch Exp As Exception
                Logger.WriteLog("Error in No Indices Font Settings ")
            End Try

            Try
                If CType(appSettingsReader.GetValue(IS_TRIGGER_BASED_COMMODITY_ORDER, GetType(System.Boolean)), Boolean) Then
                    Globals.IsTriggerBasedCommodityOrder = True
                Else
                    Globals.IsTriggerBasedCommodityOrder = False
                End If
            Catch Exp As Exception
                Logger.WriteLog("Error in Get Trigger Based Commodity Order Settings ")
            End Try
            ' No setting is read after this point, so the reader is released.
            If Not appSettingsReader Is Nothing Then
                appSettingsReader = Nothing
            End If

            ' Globals.IsFullScreen, which is not read from the config here, again forces maximized
            ' and borderless.
            If Globals.IsFullScreen = True Then
                Me.WindowState = Windows.Forms.FormWindowState.Maximized
                Me.FormBorderStyle = FormBorderStyle.None
            End If

            Try
                ' String.Concat adds no separator, so ICON_PATH itself must begin with one after
                ' the startup folder.
                Me.Icon = New Icon(String.Concat(Windows.Forms.Application.StartupPath, ICON_PATH))
            Catch ex As Exception
                Logger.WriteLog("Exception ICON : " & ex.Message.ToString)
            End Try
            ' Builds a file name from the primary screen size, e.g. 1920 by 1080 gives RESOLUTION,
            ' "1920", PIXEL_ELEMENT, "1080" and the JPG extension joined in that order.
            dataServerURL1 = RESOLUTION & Windows.Forms.Screen.PrimaryScreen.Bounds.Width & PIXEL_ELEMENT & Windows.Forms.Screen.PrimaryScreen.Bounds.Height & JPG_IMAGE_EXTENSION
            If GUI.Constants.MY_TITLE.Contains(NIMBLE) Then
                dataServerURL1 = MarketView.MyTitleBarMessage
            End If

            ' Falls back first to BackGround.bmp and then to the title message, which acts as the
            ' "no image" marker checked next.
            If Not File.Exists(dataServerURL1) Then
                dataServerURL1 = ApplicationBitmapImagePath + "BackGround.bmp"
                If Not File.Exists(dataServerURL1) Then
                    dataServerURL1 = MarketView.MyTitleBarMessage
                End If
            End If
            If Not dataServerURL1 = MarketView.MyTitleBarMessage Then
                Try
                    ' The inner bitmap loads the file; the outer one scales it to the client width
                    ' and 100 pixels less than the client height. Any failure leaves the form
                    ' without a background image.
                    Me.BackgroundImage = New Bitmap(New Bitmap(Windows.Forms.Application.StartupPath & IMAGE_ANIMATE_PATH & dataServerURL1), Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - 100)
                Catch Exp As Exception
                End Try

            End If

            ' The MdiClient is the control that hosts the child windows; giving it a white
            ' background changes the area behind them.
            For Each ctrl In Me.Controls
                Try
                    If ctrl.GetType Is GetType(System.Windows.Forms.MdiClient) Then
                        mdiClientArea = CType(ctrl, MdiClient)
                        mdiClientArea.BackColor = Color.White
                    End If
                Catch exp As InvalidCastException
                End Try
            Next
            Logger.WriteLog("Reading config file done. Start Creating Form Call")
            Logger.WriteLog("End Loading Call for Reading CTCL Text File: " & Now)

            ' Set before StartLoading and the other shared startup calls below, which run after
            ' this point.
            Globals.MainForm = Me
            Globals.IsLoginCancelled = False
            Globals.StartLoading()
            CallOtherController()
            ' Copies theme options from Globals into shared properties of the GUI tab, button and
            ' form classes, so controls created later use them.
            GUI.cmpTabControl.ShowTabControlBackColor = Globals.ShowTabControlBackColor
            GUI.cmpTabControl.SelectedBackColorGradient1 = Globals.SelectedBackColorGradient1
            GUI.cmpTabControl.SelectedBackColorGradient2 = Globals.SelectedBackColorGradient2
            GUI.cmpTabControl.DeSelectedBackColorGradient1 = Globals.DeSelectedBackColorGradient1
            GUI.cmpTabControl.DeSelectedBackColorGradient2 = Globals.DeSelectedBackColorGradient2
            GUI.cmpButton.ShowBackCustomizedColor = Globals.ShowBackCustomizedColor
            GUI.cmpForm.ShowFormBackColor = Globals.ShowFormBackColor
            frmDownloadClientMaster.InitializeSchema()
            Globals.UtilityConnectionParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance
            Globals.LoadUserSettings()
            Globals.LoadMasterSettings()
            Globals.StartServices()
            Me.ResumeLayout()

            ' A non-blank result means the instrument setup is not usable. The user gets one
            ' chance in the connection dialog; if the check still returns text, an error is shown
            ' and End stops the whole process at once.
            ServerBloombergIPList = Globals.ContractsSelectorAttachIPLoad()
            If ServerBloombergIPList.Trim.Length > 0 Then
                Dim objfrmSetConnection As New frmSetConnection
                objfrmSetConnection.ShowDialog()
                ServerBloombergIPList = Globals.ContractsSelectorAttachIPLoad()
                If ServerBloombergIPList.Trim.Length > 0 Then
                    MyMessage.Show("Invalid Instrument Setup! Application Exit.", Globals.MessageTitle, Me.Text, CustomDialogIcons.ErrorIcon)
                    End
                End If
            End If

            Try
                ' Volume 100 is the top of the synthesizer's 0 to 100 range. If creating it or
                ' choosing a male voice fails, only a log entry is written.
                speechEngine = New System.Speech.Synthesis.SpeechSynthesizer
                speechEngine.Volume = 100
                speechEngine.SelectVoiceByHints(System.Speech.Synthesis.VoiceGender.Male)
            Catch ex As Exception
                Logger.WriteLog("Exception SpeechSynthesizer : " & ex.Message)
            End Try

            ' Clears the shared circuit and price values before any login.
            Globals.LowerCircuit = 0
            Globals.UpperCircuit = 0
            Globals.LastTradedValue = 0
            Globals.Closevalue = 0
            ' The ticker's line limit comes from the DIGIT3 setting, or from the earlier Globals
            ' value if that read failed.
            messageTicker.MaxLineCount = Globals.DigitSetting3
            ' The reset worker is only created and wired to its handlers here; nothing in this
            ' method starts it.
            Globals.MarketWatchResetWorker = New System.ComponentModel.BackgroundWorker()
            AddHandler Globals.MarketWatchResetWorker.DoWork, AddressOf Me.MarketWatchResetWorker_DoWork
            AddHandler Globals.MarketWatchResetWorker.RunWorkerCompleted, AddressOf Me.MarketWatchResetWorker_RunWorkerCompleted
            InitializeTicker()
            ' Without control, minimize or maximize boxes, the modal login can only be closed by
            ' its own code; IsLoginCancelled was reset to False above, so only the login path can
            ' make it True.
            tmpLoginFrm = New frmLogin
            tmpLoginFrm.MaximizeBox = False
            tmpLoginFrm.MinimizeBox = False
            tmpLoginFrm.ControlBox = False
            tmpLoginFrm.ShowDialog(Me)
            If Not Globals.IsLoginCancelled Then
                Globals.MisReport.ConnectionParameters = Globals.UtilityConnectionParameters
                Me.tickerController = New TradeTickerController(Me.stsMain)
                ' The chart program reads the session's masters and login from the file this writes.
                SerializeBO()


                ' Each floating order form is created only once, with a different
                ' SetMaxScreenBounds value (800 and 1060). As owned forms they stay above the main
                ' window and are minimized and closed with it.
                If Globals.FirstFloatingOrder Is Nothing Then
                    Globals.FirstFloatingOrder = New frmFloatingOrder
                    Globals.FirstFloatingOrder.SetMaxScreenBounds = 800
                    Me.AddOwnedForm(Globals.FirstFloatingOrder)
                End If

                If Globals.SecondFloatingOrder Is Nothing Then
                    Globals.SecondFloatingOrder = New frmFloatingOrder
                    Globals.SecondFloatingOrder.SetMaxScreenBounds = 1060
                    Me.AddOwnedForm(Globals.SecondFloatingOrder)
                End If
            End If
            ' For a 1920 by 1080 window this gives 1600 and 432; CType to Integer rounds any
            ' fraction.
            exchangeReportNameTextWidth = CType((Me.Width / 1.2), Integer)
            exchangeReportNameTextHeight = CType((Me.Height / 2.5), Integer)
            ' Marked loaded whether or not login was cancelled.
            isMainFormLoaded = True
            ' The start-up login is shown whenever the setting is on, even after a cancelled
            ' login.
            If (Globals.IsUseStartUpLogin = True) Then
                Globals.ShowStartUpLogin()
            End If



        Catch ex As Exception

            ' Any exception not caught inside ends the load here and is only logged, so the form
            ' can still appear with part of its setup missing.
            Logger.WriteLog("Error in load Main Form Method Exception:  " & ex.Message.ToString)

            If Not ex.InnerException Is Nothing Then
                Logger.WriteLog("frmMDI [frmMDI]: Inner Exception: " & ex.InnerException.ToString)
            End If
            Logger.WriteLog("Error in load Main Form Method Exception:  " & ex.StackTrace.ToString)
            Logger.WriteLog("frmMDI [frmMDI]: Stack Trace: " & ex.ToString)
        End Try
    End Sub


End Class
