Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports CommonDialog
Imports DataForStocks
Imports Utilities.UtilitiesHelper
Imports Xunit

Public Class UserConfigurationTests

    ''' <summary>The stand-in trading server (stubs/TradingServer) on a free port of this machine.</summary>
    Private NotInheritable Class StandInServer
        Implements IDisposable

        Private ReadOnly mobjProcess As Process

        Public Sub New()
            Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
            lobjListener.Start()
            Dim lintPort As Integer = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
            lobjListener.Stop()
            Dim lstrServer As String = Path.Combine(Path.GetDirectoryName(GetType(UserConfigurationTests).Assembly.Location), "TradingServer.exe")
            mobjProcess = Process.Start(New ProcessStartInfo("mono", """" & lstrServer & """ " & lintPort & " ADMIN:admin") With {.UseShellExecute = False})
            For lintTry As Integer = 1 To 100
                Try
                    Using lobjClient As New TcpClient("127.0.0.1", lintPort)
                    End Using
                    Exit For
                Catch ex As SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            Dim lobjConnection As New UtilityConnParameters()
            lobjConnection.SERVER = "127.0.0.1:" & lintPort & "/"
            GetDataForStocks.GetInstance().InitializeGetDataForStock(lobjConnection, Nothing)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjProcess.Kill()
            mobjProcess.WaitForExit()
        End Sub
    End Class

    ''' <summary>
    ''' Runs an action of a page while a timer on the same thread reads each message box it opens
    ''' (all its texts) and closes it with its first button; returns the texts of the boxes.
    ''' </summary>
    Private Shared Function MessagesOf(ByVal pobjHost As Form, ByVal pobjAction As Action) As List(Of String)
        Dim lobjMessages As New List(Of String)
        Dim lobjTimer As New Timer()
        lobjTimer.Interval = 50
        AddHandler lobjTimer.Tick, Sub(sender, e)
                                       For Each lobjForm As Form In Application.OpenForms
                                           If lobjForm IsNot pobjHost AndAlso lobjForm.Visible Then
                                               lobjMessages.Add(String.Join(" ", Texts(lobjForm)))
                                               Buttons(lobjForm).First().PerformClick()
                                               Return
                                           End If
                                       Next
                                   End Sub
        lobjTimer.Start()
        Try
            pobjAction()
        Finally
            lobjTimer.Dispose()
        End Try
        Return lobjMessages
    End Function

    Private Shared Function Texts(ByVal pobjControl As Control) As IEnumerable(Of String)
        Dim lobjTexts As New List(Of String)
        For Each lobjChild As Control In pobjControl.Controls
            If TypeOf lobjChild Is Label Then lobjTexts.Add(lobjChild.Text)
            lobjTexts.AddRange(Texts(lobjChild))
        Next
        Return lobjTexts
    End Function

    Private Shared Function Buttons(ByVal pobjControl As Control) As IEnumerable(Of Button)
        Dim lobjButtons As New List(Of Button)
        For Each lobjChild As Control In pobjControl.Controls
            If TypeOf lobjChild Is Button AndAlso lobjChild.Visible Then lobjButtons.Add(CType(lobjChild, Button))
            lobjButtons.AddRange(Buttons(lobjChild))
        Next
        Return lobjButtons
    End Function

    Private Shared Function Find(Of T As Control)(ByVal pobjPage As Control, ByVal pstrName As String) As T
        Return CType(pobjPage.Controls.Find(pstrName, True).First(), T)
    End Function

    ''' <summary>The rights and limits page in a window, opened by the list's add or edit button.</summary>
    Private Shared Function OpenRightsLimits(ByVal pobjHost As Form, ByVal plngId As Long, ByVal pstrButton As String) As UserConfiguration.RightsLimits
        Dim lobjPage As New UserConfiguration.RightsLimits()
        pobjHost.Controls.Add(lobjPage)
        lobjPage.GetParentForm = pobjHost
        lobjPage.GetCallerName = pstrButton
        lobjPage.Id = plngId
        lobjPage.CheckMode()
        pobjHost.Show()
        Find(Of ComboBox)(lobjPage, "cmbLevel").Text = "1"
        Return lobjPage
    End Function

    ' A new limit is checked when it is saved: a blank quantity limit is refused, a quantity limit
    ' that is no whole number is refused, and a valid one is sent and can be opened again for
    ' editing with its value.
    <Fact>
    Public Sub ALimitIsCheckedBeforeItIsSentAndABlankOneIsRefused()
        Using lobjServer As New StandInServer(), lobjHost As New Form(), lobjEditHost As New Form()
            Dim lobjPage As UserConfiguration.RightsLimits = OpenRightsLimits(lobjHost, CLng(Constants.General.ADD_MODE), MyMessage.BUTTON_ADD)
            Dim lobjQuantity As TextBox = Find(Of TextBox)(lobjPage, "txtQuantityLimit")
            Dim lobjSave As Button = Find(Of Button)(lobjPage, "btnSave")

            lobjQuantity.Text = ""
            Dim lobjMessages As List(Of String) = MessagesOf(lobjHost, Sub() lobjSave.PerformClick())
            Assert.Single(lobjMessages)
            Assert.Contains("Enter the quantity limit", lobjMessages(0))

            lobjQuantity.Text = "12.5"
            lobjMessages = MessagesOf(lobjHost, Sub() lobjSave.PerformClick())
            Assert.Single(lobjMessages)
            Assert.Contains("Invalid volume", lobjMessages(0))

            lobjQuantity.Text = "100"
            lobjMessages = MessagesOf(lobjHost, Sub() lobjSave.PerformClick())
            Assert.Equal({MyConstants.SUCCESS_SAVE}, lobjMessages.Select(Function(m) m.Trim()).ToArray())

            Dim lobjEdit As UserConfiguration.RightsLimits = OpenRightsLimits(lobjEditHost, 1, Nothing)
            Assert.Equal("100", Find(Of TextBox)(lobjEdit, "txtQuantityLimit").Text)
        End Using
    End Sub

    ' The session's exchanges as the login hands them on: NSE (2) with its equity (1) and
    ' derivative (2) markets.
    Private Shared Sub InitializeEMS()
        Dim lintExchanges(7) As Integer
        Dim lintMarkets(7, 9) As Integer
        Dim lintSegments(7, 9, 6) As Integer
        lintExchanges(2) = 2
        lintMarkets(2, 1) = 1
        lintMarkets(2, 2) = 2
        lintSegments(2, 1, 1) = 1
        lintSegments(2, 2, 2) = 2
        UtilityEMS.GetInstance.InitializeEMS(lintExchanges, lintMarkets, lintSegments, 9, 6, Nothing)
    End Sub

    ' The user licence list: a user's licence to trade NSE derivatives (one exchange and market of
    ' the session) is added and saved to the server; the list searches the user again and shows
    ' that licence, and only it, checked, as does a list opened later for the user.
    <Fact>
    Public Sub AUsersExchangeLicenceIsSavedAndShownAgainForTheUser()
        InitializeEMS()
        Using lobjServer As New StandInServer(), lobjHost As New Form(), lobjLaterHost As New Form()
            Dim lobjList As UserConfiguration.ListUserLicences = OpenLicences(lobjHost)
            Dim lobjLicence As Control = lobjList.Controls.Find("ctlUserLicence", True).First()
            Dim lobjMarkets As CheckedListBox = Find(Of CheckedListBox)(lobjLicence, "chklstUserLicence")
            Assert.Equal({"EQUITY:NSE", "DERIVATIVE:NSE"}, lobjMarkets.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray())

            Find(Of LoginBackOfficeIdControl.BackOffice)(lobjList, "ctlLoginControl").SetTxtBackOfficeId = "DEALER1"
            Find(Of Button)(lobjList, "btnAdd").PerformClick()
            Find(Of TextBox)(lobjLicence, "txtBackOfficeId").Text = "DEALER1"
            lobjMarkets.SetItemChecked(1, True)
            Dim lobjMessages As List(Of String) = MessagesOf(lobjHost, Sub() Find(Of Button)(lobjLicence, "btnSave").PerformClick())
            Assert.Contains("Saved successfully", Assert.Single(lobjMessages))
            Assert.Equal({"DERIVATIVE:NSE"}, CheckedOf(lobjMarkets))

            Dim lobjLater As UserConfiguration.ListUserLicences = OpenLicences(lobjLaterHost)
            lobjLater.BackOfficeId = "DEALER1"
            Assert.Equal({"DERIVATIVE:NSE"}, CheckedOf(Find(Of CheckedListBox)(lobjLater.Controls.Find("ctlUserLicence", True).First(), "chklstUserLicence")))
        End Using
    End Sub

    ' A list locked to one user keeps Add off when its licence panel is cancelled.
    <Fact>
    Public Sub CancelKeepsTheListLockedToItsUser()
        InitializeEMS()
        Using lobjServer As New StandInServer(), lobjHost As New Form()
            Dim lobjList As UserConfiguration.ListUserLicences = OpenLicences(lobjHost)
            MessagesOf(lobjHost, Sub() lobjList.BackOfficeId = "DEALER1")
            MessagesOf(lobjHost, Sub() Find(Of Button)(lobjList, "btnCancel").PerformClick())
            Assert.False(Find(Of Button)(lobjList, "btnAdd").Enabled)
        End Using
    End Sub

    Private Shared Function OpenLicences(ByVal pobjHost As Form) As UserConfiguration.ListUserLicences
        Dim lobjList As New UserConfiguration.ListUserLicences()
        pobjHost.Controls.Add(lobjList)
        lobjList.Initialize()
        pobjHost.Show()
        Return lobjList
    End Function

    Private Shared Function CheckedOf(ByVal pobjList As CheckedListBox) As String()
        Return pobjList.CheckedItems.Cast(Of Object).Select(Function(i) i.ToString()).ToArray()
    End Function

End Class
