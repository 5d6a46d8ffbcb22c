Imports System.Net
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The search jobs of the main window, each run from the handler the ribbon calls, against the
''' stand-in trading server.
''' </summary>
Public Class searchTests

    ''' <summary>Calls the main window's handler of a menu item, as the ribbon does.</summary>
    Private Shared Sub Menu(ByVal pobjMain As frmMDI, ByVal pstrHandler As String)
        GetType(frmMDI).GetMethod(pstrHandler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, Type.EmptyTypes, Nothing).Invoke(pobjMain, Nothing)
    End Sub

    ''' <summary>A control of the window by its name.</summary>
    Private Shared Function Control(Of T)(ByVal pobjForm As Form, ByVal pstrName As String) As T
        Return CType(pobjForm.GetType().GetProperty(pstrName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(pobjForm), T)
    End Function

    ''' <summary>Another session of the stand-in sells and buys one share of each NSE equity scrip (token, symbol), so that it trades there.</summary>
    Private Shared Sub Trade(ByVal pintPort As Integer, ParamArray ByVal parrScrips() As String)
        Using lobjClient As New WebClient()
            Dim Post As Func(Of String, String, String) = Function(pstrServlet, pstrFields)
                                                             lobjClient.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
                                                             Return lobjClient.UploadString("http://127.0.0.1:" & pintPort & "/" & pstrServlet, pstrFields)
                                                         End Function
            Dim lstrKey As String = Post("UrlLogin", "a=&b=DEMO&c=demo123&d=tx123").Split("~"c)(1).Split("|"c)(1)
            For Each lstrScrip As String In parrScrips
                For Each lstrSide As String In {Constants.General.SELL, Constants.General.BUY}
                    Post(Constants.OrderConstants.URL_ADD_ORDER, String.Join("&", Constants.OrderBean.f_BuySellIndicator & "=" & lstrSide, Constants.OrderBean.f_Volume & "=1", Constants.OrderBean.f_Price & "=100",
                         Constants.OrderBean.f_Token & "=" & lstrScrip.Split(" "c)(0), Constants.OrderBean.f_Symbol & "=" & lstrScrip.Split(" "c)(1), Constants.OrderBean.f_Exchange & "=" & Constants.General.EX_NSE,
                         Constants.OrderBean.f_Market & "=" & Constants.General.MKT_EQUITY_VALUE, "key=" & lstrKey))
                Next
            Next
        End Using
    End Sub

    ' The masters hold ACME, ACORN and BETA, the server has seen ACME, ACORN, BETA and ACTIVE traded.
    ' The security search of the ribbon, for the symbol "ac" typed, lists the securities the server
    ' finds that the masters hold: ACME and ACORN.
    <Fact>
    Public Sub TheSecuritySearchListsTheMastersSecuritiesOfTheSymbolTyped()
        Using lobjSetup As New ProgramRun.StandInSetup(True)
            Trade(lobjSetup.Port, "500 ACME", "501 ACORN", "502 BETA", "503 ACTIVE")
            Dim lobjRows As New List(Of String)
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(pobjMain, pobjTexts)
                    Menu(pobjMain, "SecurityAndContractsAnalysisToolStripMenuItem_Click")
                    Dim lobjSearch As Search.frmSecurity = Application.OpenForms.OfType(Of Search.frmSecurity)().First()
                    Control(Of Control)(lobjSearch, "cmbSymbols").Text = "ac"
                    Control(Of Button)(lobjSearch, "btnSearchSymbols").PerformClick()
                    For Each lobjItem As ListViewItem In Control(Of ListView)(lobjSearch, "lstvwSecurities").Items
                        lobjRows.Add(String.Join("|", lobjItem.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text)))
                    Next
                    Return True
                End Function)
            Assert.Equal({"500|ACME|ACME|EQ|500|", "501|ACORN|ACORN|EQ|501|"}, lobjRows.OrderBy(Function(s) s))
        End Using
    End Sub

    ' A symbol of which the server finds no security: the search shows the server's answer and
    ' lists nothing.
    <Fact>
    Public Sub TheSecuritySearchShowsTheServersAnswerWhenItFindsNoSecurity()
        Using lobjSetup As New ProgramRun.StandInSetup()
            Trade(lobjSetup.Port, "500 ACME")
            Dim lobjSearch As Search.frmSecurity = Nothing
            Dim lobjTexts As List(Of String) = ProgramRun.LogIn("DEMO", "demo123", False,
                Function(pobjMain, pobjTexts)
                    If lobjSearch IsNot Nothing Then Return Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Modal)
                    Menu(pobjMain, "SecurityAndContractsAnalysisToolStripMenuItem_Click")
                    lobjSearch = Application.OpenForms.OfType(Of Search.frmSecurity)().First()
                    Control(Of Control)(lobjSearch, "cmbSymbols").Text = "zz"
                    lobjSearch.BeginInvoke(New System.Action(AddressOf Control(Of Button)(lobjSearch, "btnSearchSymbols").PerformClick))
                    Return False
                End Function)
            Assert.Contains(lobjTexts, Function(t) t.Contains(Constants.SearchConstants.NO_SECURITY_EXISTS))
            Assert.Equal(0, Control(Of ListView)(lobjSearch, "lstvwSecurities").Items.Count)
        End Using
    End Sub

End Class
