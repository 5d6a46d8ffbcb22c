' Hosts a chart page for one instrument in a browser control and keeps a socket subscription for
' that instrument. Setting Key splits its '^' parts into token, exchange and market and retitles
' the form. The first activation builds the chart URL and either navigates the browser or starts
' it through Shell. The first navigation completion then sends a one-time socket initialization
' and subscribes the key. NotifyScriptChange swaps instruments by re-registering the form in the
' shared chart table, then unsubscribing the old key before subscribing the new one; closing
' removes the entry and unsubscribes, and broadcast messages reach the page through execScript
' once the shared initialization flag is set.
#Region "Imports"

Imports GUI
Imports System.Threading
Imports System.Security.Permissions
Imports mshtml
Imports System.ComponentModel
Imports SocketConnection
Imports System.Configuration
Imports Infrastructure

#End Region

''' <summary>
''' Instances are tracked in AppCore.Globals.htblChartedScripts under their trimmed key, and that
''' table is what NotifyScriptChange and closing keep in step with the socket subscriptions.
''' </summary>
Public Class frmChart
#Region "Variables/Objects"
    'USed to access the HTML DOM
    Private mobjHTMLDocument As IHTMLDocument2

    'This variable is used when searching for inforamtion in some cases
    Private mstrSearchText As String = a.fn.큺큵()

    'This variable identifies the script key that is passed to the chart
    Private mstrChartKey As String = ""

    'This variable identifies the token for the script key that is passed to the chart
    Private mintChartToken As Integer

    'This variable identifies the exchange for the script key that is passed to the chart
    Private mintChartExchange As Integer

    'This variable identifies the segment for the script key that is passed to the chart
    Private mintChartMarket As Integer

    ''' <summary>
    ''' Rebuilt on the first activation from the server address, mstrSearchText and the script key;
    ''' reading QueryString before then gives the initial value.
    ''' </summary>
    Private mstrQueryString As String = a.fn.퀈()

    ''' <summary>
    ''' Set after the first successful chart load in Activated so later activations do not reload;
    ''' it stays False if that attempt throws, so the next activation tries again.
    ''' </summary>
    Private mblnChartScriptChanged As Boolean

    ''' <summary>
    ''' Shared by all chart forms, so once any code sets InitializationComplete, SetBroadcastMessage
    ''' runs its script on every instance.
    ''' </summary>
    Private Shared mblnInitializationComplete As Boolean

    Public Shared dwCookie2 As Integer

    ''' <summary>
    ''' Read from app settings in Load; True hides this form and opens the chart through Shell
    ''' instead of the browser control.
    ''' </summary>
    Private mblnOpenInNewWindow As Boolean

    ''' <summary>
    ''' Shared and cleared by the first InitializeSocket call, so the initialization message is
    ''' attempted at most once per process, not once per form.
    ''' </summary>
    Private Shared initilializeSocket As Boolean = True
#End Region


#Region "Constructors"
    Public Sub New()
        Me.InitializeComponent()
    End Sub


#End Region

#Region "Properties"
    ''' <summary>
    ''' Expects token^exchange^market, e.g. "500^1^2" sets token 500, exchange 1 and market 2. A
    ''' blank or Nothing key zeroes all three, and SetPageTitle then clears the title because it
    ''' needs all three above zero.
    ''' </summary>
    Public Property Key() As String
        Get
            Return mstrChartKey
        End Get
        Set(ByVal Value As String)
            mstrChartKey = Value
            If Not mstrChartKey Is Nothing AndAlso mstrChartKey.Trim.Length > 0 Then
                ' The key must have at least three parts and each must be numeric, or the array
                ' index in the helpers or CInt throws out of the setter.
                mintChartToken = CInt(GetToken(mstrChartKey))
                mintChartMarket = CInt(GetMarketId(mstrChartKey))
                mintChartExchange = CInt(GetExchangeId(mstrChartKey))
            Else
                mintChartToken = 0
                mintChartMarket = 0
                mintChartExchange = 0
            End If
            Me.SetPageTitle()
        End Set
    End Property

    ''' <summary>
    ''' Unlike Key, setting Token, Exchange or Market directly neither rebuilds the key string nor
    ''' refreshes the page title.
    ''' </summary>
    Public Property Token() As Integer
        Get
            Return mintChartToken
        End Get
        Set(ByVal Value As Integer)
            mintChartToken = Value
        End Set
    End Property



    Public Property Exchange() As Integer
        Get
            Return mintChartExchange
        End Get
        Set(ByVal Value As Integer)
            mintChartExchange = Value
        End Set
    End Property


    Public Property Market() As Integer
        Get
            Return mintChartMarket
        End Get
        Set(ByVal Value As Integer)
            mintChartMarket = Value
        End Set
    End Property

    Public Property QueryString() As String
        Get
            Return mstrQueryString
        End Get
        Set(ByVal Value As String)
            mstrQueryString = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the shared field, so the value is the same across all frmChart instances.
    ''' </summary>
    Public Property InitializationComplete() As Boolean
        Get
            Return mblnInitializationComplete
        End Get
        Set(ByVal Value As Boolean)
            mblnInitializationComplete = Value
        End Set
    End Property

#End Region

#Region "Event Sinks"

    ''' <summary>
    ''' Runs on every activation but loads the chart once. Equity scripts are looked up with
    ''' exchange 0 while derivative and commodity scripts use the real exchange; any other market
    ''' leaves the symbol Nothing, which concatenates as empty text. Equity keys end with a fixed
    ''' fragment, others append the token.
    ''' </summary>
    <Obsolete("Thread.Resume has been deprecated.  Please use other classes in System.Threading, such as Monitor, Mutex, Event, and Semaphore, to synchronize Threads or protect resources.  http://go.microsoft.com/fwlink/?linkid=14202", False)> _
    <SecurityPermissionAttribute(SecurityAction.Demand, ControlThread:=True)> _
    Private Sub frmChart_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' In external mode the form hides itself on each activation, while the chart is opened
        ' through Shell below.
        If mblnOpenInNewWindow = True Then
            MyBase.Hide()
        End If

        Try
            If Me.mblnChartScriptChanged = False Then
                Dim oParam As Object = System.Reflection.Missing.Value
                Dim lstrKey As String
                Dim lobjScript As Utilities.IScript = Nothing
                Dim lstrSymbol As String = Nothing

                If mintChartMarket = Constants.General.MKT_EQUITY_VALUE Then
                    lobjScript = AppCore.Globals.GetScripts.GetScript(0, mintChartToken, mintChartMarket)
                ElseIf mintChartMarket = Constants.General.MKT_DERIVATIVE_VALUE OrElse mintChartMarket = Constants.General.MKT_COMMODITIES_VALUE Then
                    lobjScript = AppCore.Globals.GetScripts.GetScript(mintChartExchange, mintChartToken, mintChartMarket)
                End If

                If Not lobjScript Is Nothing Then
                    lstrSymbol = lobjScript.Symbol
                End If

                If mintChartMarket = Constants.General.MKT_EQUITY_VALUE Then
                    lstrKey = CStr(mintChartExchange) & a.fn.큄() & CStr(mintChartMarket) & a.fn.큄() & lstrSymbol & a.fn.큺퀏()
                Else
                    lstrKey = CStr(mintChartExchange) & a.fn.큄() & CStr(mintChartMarket) & a.fn.큄() & lstrSymbol & a.fn.퀈퀋() & CStr(mintChartToken)
                End If

                Dim lstrEncryptedQuery As String = a.fn.큺퀐() & lstrKey

                ' The URL is the prefix, the current server address, mstrSearchText and the key,
                ' in that order; it is kept in mstrQueryString for the QueryString property.
                mstrQueryString = a.fn.큓큵() & HTTPRequestHelper.HTTPHelper.ServerCurrent & _
                Me.mstrSearchText & lstrEncryptedQuery

                If mblnOpenInNewWindow = False Then
                    ' Navigate2 returns before the page loads, so the socket work waits for
                    ' NavigateComplete2 instead of running here.
                    ctlWebBrowser.Navigate2(mstrQueryString.ToString, oParam, oParam, oParam, oParam)

                    ' The IEEvents object gets the browser, the URL and a back-reference to this
                    ' form; no field of this form holds it.
                    Dim objIEEvents As New IEEvents(Me.ctlWebBrowser, mstrQueryString)
                    objIEEvents.lobjCallingForm = Me
                Else
                    ' This path never raises NavigateComplete2 on the browser control, so neither
                    ' InitializeSocket nor the first StartPopulateScreen runs for this form here.
                    Shell(a.fn.큺큺() & mstrQueryString, AppWinStyle.MaximizedFocus)
                End If
                mblnChartScriptChanged = True
            End If
        Catch ex As Exception

            Logger.WriteLog(a.fn.큺큲() & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Only the first completion is handled: the handler detaches itself before any work, because a
    ''' page with frames raises NavigateComplete2 more than once and each pass would resend the
    ''' subscription.
    ''' </summary>
    Private Sub ctlWebBrowser_NavigateComplete2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles ctlWebBrowser.NavigateComplete2
        RemoveHandler Me.ctlWebBrowser.NavigateComplete2, AddressOf Me.ctlWebBrowser_NavigateComplete2
        Try
            ' Cached for PopulateChart; SetBroadcastMessage reads the document from the control
            ' again instead.
            mobjHTMLDocument = Me.ctlWebBrowser.Document
            ' Socket initialization has to go out before the subscription below; after the first
            ' form in the process it sends nothing.
            InitializeSocket()
            StartPopulateScreen(Key)

        Catch ex As Exception
            Logger.WriteLog(a.fn.큺퀭() & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Unsubscribing happens only when the trimmed key is registered in the chart table.
    ''' </summary>
    Private Sub frmChart_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RemoveFromParent()
    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' The title is built only when exchange, market and token are all positive; otherwise, or if a
    ''' lookup or cast throws, MyText gets the fixed value from a.fn.퀈().
    ''' </summary>
    Private Sub SetPageTitle()
        If mintChartExchange > 0 AndAlso mintChartMarket > 0 AndAlso mintChartToken > 0 Then
            Dim lsbQuoteIdentifier As New System.Text.StringBuilder
            Try
                If mintChartMarket = Constants.General.MKT_EQUITY_VALUE Then
                    ' Equity scripts are cast to SecurityBase and titled by exchange name, symbol,
                    ' series and token.
                    Dim lobjScript As Utilities.SecurityBase = CType(AppCore.Globals.GetScripts.GetScript(mintChartExchange, mintChartToken, Constants.General.MKT_EQUITY_VALUE), Utilities.SecurityBase)
                    If Not lobjScript Is Nothing Then

                        lsbQuoteIdentifier.Append(a.fn.퀈퀉())
                        lsbQuoteIdentifier.Append(AppCore.Globals.GetTradeInfo.GetExchangeString(mintChartExchange.ToString))
                        lsbQuoteIdentifier.Append(a.fn.퀈퀉())
                        lsbQuoteIdentifier.Append(lobjScript.Symbol & a.fn.퀈퀉() & lobjScript.Series & _
                                a.fn.퀵퀶() & CStr(lobjScript.Token) & a.fn.큞큮())
                    End If
                ElseIf mintChartMarket = Constants.General.MKT_DERIVATIVE_VALUE Then
                    ' Derivative titles run instrument, symbol, expiry, an optional strike, then
                    ' option type.
                    Dim lobjScript As Utilities.ContractBase = CType(AppCore.Globals.GetScripts.GetScript(mintChartExchange, mintChartToken, Constants.General.MKT_DERIVATIVE_VALUE), Utilities.ContractBase)

                    If Not lobjScript Is Nothing Then
                        lsbQuoteIdentifier.Append(lobjScript.InstrumentName() & a.fn.퀈퀉())
                        lsbQuoteIdentifier.Append(lobjScript.Symbol & a.fn.퀈퀉())
                        lsbQuoteIdentifier.Append(lobjScript.DisplayExpiryDate() & a.fn.퀈퀉())
                        'Modify on 20060511 for mcx interest rate - to display strike price
                        If (lobjScript.StrikePrice > 0) OrElse (lobjScript.ExchangeId = Constants.General.EX_MCX_VALUE AndAlso lobjScript.InstrumentName.Contains(a.fn.퀏쿻())) AndAlso CDbl(lobjScript.StrikePrice) < 0 AndAlso CDbl(lobjScript.NegativeFlag) = 2 Then
                            ' AndAlso binds tighter than OrElse, so the strike shows when
                            ' positive, or for MCX instruments whose name matches when it is
                            ' negative with NegativeFlag 2. It is shown divided by 100, e.g. 12345
                            ' becomes 123.45.
                            lsbQuoteIdentifier.Append(CStr(lobjScript.StrikePrice / 100) & a.fn.퀈퀉())
                        End If
                        lsbQuoteIdentifier.Append(lobjScript.OptionType)
                    End If
                ElseIf mintChartMarket = Constants.General.MKT_COMMODITIES_VALUE Then
                    Dim lobjScript As Utilities.ContractBase = CType(AppCore.Globals.GetScripts.GetScript(mintChartExchange, mintChartToken, Constants.General.MKT_COMMODITIES_VALUE), Utilities.ContractBase)
                    If Not lobjScript Is Nothing Then
                        lsbQuoteIdentifier.Append(lobjScript.InstrumentName & a.fn.퀈퀉())
                        lsbQuoteIdentifier.Append(lobjScript.Symbol & a.fn.퀈퀉())
                        lsbQuoteIdentifier.Append(lobjScript.DisplayExpiryDate() & a.fn.퀈퀉())
                        ' Commodity titles append the strike as stored, without the division by
                        ' 100 or the sign check used for derivatives.
                        lsbQuoteIdentifier.Append(lobjScript.StrikePrice)
                        lsbQuoteIdentifier.Append(lobjScript.OptionType)
                    End If
                End If
                ' The replacement runs over the whole built title, including symbol and series
                ' text.
                MyBase.MyText = lsbQuoteIdentifier.ToString.Replace(a.fn.퀈퀅(), a.fn.퀈큌())
            Catch ex As Exception
                MyBase.MyText = a.fn.퀈()
            End Try
        Else
            MyBase.MyText = a.fn.퀈()
        End If
    End Sub

    ''' <summary>This method populates the chart when the IEBrowser finish laoding all frames</summary>
    Private Sub PopulateChart()
        ' Depends on mobjHTMLDocument set by NavigateComplete2; before that, the Nothing reference
        ' throws and the error is only logged.
        Try
            Dim loHTML As mshtml.IHTMLWindow2
            Dim lstrExchangeSegToken As String
            Dim lstrBroadcastMessage As String


            loHTML = Me.mobjHTMLDocument.parentWindow

            ' Fields here run exchange, market, token, unlike the socket messages, which send
            ' token, exchange, market.
            lstrExchangeSegToken = CStr(Me.mintChartExchange) & a.fn.퀈퀾() & CStr(Me.mintChartMarket) & a.fn.퀈퀾() & CStr(Me.mintChartToken)

            lstrBroadcastMessage = a.fn.큺퀲() & HTTPRequestHelper.HTTPHelper.ServerCurrent & a.fn.큺퀐() & lstrExchangeSegToken & a.fn.큵큡()

            loHTML.execScript(a.fn.큺퀷() & lstrBroadcastMessage & a.fn.큞큮(), a.fn.큺큨())

        Catch ex As Exception

            Logger.WriteLog(a.fn.큺큜() & ex.Message)
        End Try

    End Sub


    ''' <summary>This method is called from the PricescreenChanged event in the 
    ''' WebpriceScreen to notify the change in script</summary>
    ''' <param name="pstrNewKey">New Script Key</param>
    Public Sub NotifyScriptChange(ByVal pstrNewKey As String)
        Dim lstrOldKey As String = a.fn.퀈()

        lstrOldKey = Key

        ' The comparison is trimmed and case-insensitive, so a key differing only in case or
        ' spacing changes nothing. pstrNewKey must not be Nothing, since Trim is called on it
        ' outside any Try.
        If lstrOldKey.Trim.ToUpper <> pstrNewKey.Trim.ToUpper Then
            ' Key must be updated before ChangeScriptToChart, which subscribes Me.Key; the old key
            ' was captured above so it can still be unsubscribed.
            Key = pstrNewKey
            PageTitleHandler(lstrOldKey.Trim, pstrNewKey.Trim)
            ChangeScriptToChart(lstrOldKey, Me.Key)
        End If
    End Sub

    ''' <summary>This method is called to notify 
    ''' change in the script key</summary>
    ''' <param name="pstrOldKey">script key contained in the chart that needs 
    ''' to be removed from the socket</param>
    ''' <param name="pstrNewKey">script key contained in the chart that needs 
    ''' to be subscribed on the socket</param>
    Private Sub ChangeScriptToChart(ByVal pstrOldKey As String, ByVal pstrNewKey As String)
        ' Unsubscribe runs before subscribe; a blank key skips its half, so a first key only
        ' subscribes and clearing the key only unsubscribes.
        Try
            If Not pstrOldKey Is Nothing AndAlso pstrOldKey.Trim.Length > 0 Then
                StopPopulateScreen(pstrOldKey)
            End If
            If Not pstrNewKey Is Nothing AndAlso pstrNewKey.Trim.Length > 0 Then
                StartPopulateScreen(pstrNewKey)
            End If
        Catch ex As Exception
            Logger.WriteLog("Chart::ChangeScriptToChart::" & ex.Message)
        End Try
    End Sub

    'Method added for JQuery chart
    ' sets the Broadcast message in the web browser control context
    Public Sub SetBroadcastMessage(ByVal pstrBroadcastMsg As String)
        Try
            ' Messages arriving before the shared flag is set are dropped, not queued.
            If mblnInitializationComplete Then
                Dim lobjHTMLDocument As mshtml.IHTMLDocument2
                Dim lobjHtml As mshtml.IHTMLWindow2
                ' The document is read from the control on each call rather than taken from
                ' mobjHTMLDocument.
                lobjHTMLDocument = Me.ctlWebBrowser.Document
                lobjHtml = lobjHTMLDocument.parentWindow
                lobjHtml.execScript(a.fn.큺큊() & pstrBroadcastMsg & a.fn.큺큰(), a.fn.큺퀯())
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.큺큸() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps one table entry per trimmed key, pointing at the form charting it. If the old key was
    ''' registered, its entry and any entry already under the new key are removed; the new key is
    ''' then always mapped to this form, replacing whatever was there.
    ''' </summary>
    Private Sub PageTitleHandler(ByVal pstrOldKey As String, ByVal pstrNewKey As String)
        Dim lTempForm As frmChart = CType(AppCore.Globals.htblChartedScripts(pstrOldKey.Trim), frmChart)
        If Not lTempForm Is Nothing Then
            'Remove the old key only if it is different from the new key
            'Otherwise anyways it will be removed in the page title handler
            AppCore.Globals.htblChartedScripts.Remove(pstrOldKey.Trim)
            lTempForm = Nothing
            lTempForm = CType(AppCore.Globals.htblChartedScripts(pstrNewKey.Trim), frmChart)
            If Not lTempForm Is Nothing Then
                AppCore.Globals.htblChartedScripts.Remove(pstrNewKey.Trim)
            End If
        End If
        AppCore.Globals.htblChartedScripts(pstrNewKey.Trim) = Me
    End Sub

    ''' <summary>
    ''' A key that was never registered in the table is neither removed nor unsubscribed.
    ''' </summary>
    Private Sub RemoveFromParent()
        'Remove the key to the Form Collection 
        If Not AppCore.Globals.htblChartedScripts Is Nothing AndAlso _
            AppCore.Globals.htblChartedScripts.Contains(Me.Key.Trim) Then
            AppCore.Globals.htblChartedScripts.Remove(Me.Key.Trim)
            StopPopulateScreen(Me.Key.Trim)
        End If
    End Sub
#End Region

#Region "JavaScript Interactions"

    ''' <summary>
    ''' Prefers mobjSocketHelper and falls back to the listener helper; with neither, nothing is
    ''' sent.
    ''' </summary>
    Private Sub InitializeSocket()
        Dim loSocketHelper As SocketConnection.SocketHelper = Nothing

        If (initilializeSocket = True) Then
            If Not AppCore.Globals.mobjSocketHelper Is Nothing Then
                loSocketHelper = AppCore.Globals.mobjSocketHelper
            ElseIf Not AppCore.Globals.mobjListenerSocketHelper Is Nothing Then
                loSocketHelper = AppCore.Globals.mobjListenerSocketHelper
            End If

            ' The flag is cleared before the send and whether or not a helper was found, so the
            ' message is never attempted a second time.
            initilializeSocket = False

            ' Fields are user id, login key and a literal "0", each followed by the same a.fn.큄()
            ' piece.
            Dim lstrInitializationString As String = a.fn.큞퀬() & AppCore.Globals.objMainIBUser.UserId & a.fn.큄() & AppCore.Globals.objMainIBUser.LoginKeyValue & a.fn.큄() & "0" & a.fn.큄()

            If Not loSocketHelper Is Nothing Then
                loSocketHelper.send(lstrInitializationString, False)
            End If


        End If

    End Sub

    ''' <summary>
    ''' Subscribes a key. The message repeats the user id, login key and "0" of the initialization,
    ''' then gives token, exchange and market taken from the key in that order. Nothing is sent when
    ''' neither socket helper exists.
    ''' </summary>
    Private Sub StartPopulateScreen(ByVal pstrScriptKey As String)
        Dim loSocketHelper As SocketConnection.SocketHelper = Nothing

        If Not AppCore.Globals.mobjSocketHelper Is Nothing Then
            loSocketHelper = AppCore.Globals.mobjSocketHelper
        ElseIf Not AppCore.Globals.mobjListenerSocketHelper Is Nothing Then
            loSocketHelper = AppCore.Globals.mobjListenerSocketHelper
        End If

        Dim lstrSetVarString As String = a.fn.큺큱() & AppCore.Globals.objMainIBUser.UserId & a.fn.큄() & AppCore.Globals.objMainIBUser.LoginKeyValue & a.fn.큄() & "0" & a.fn.큄() & GetToken(pstrScriptKey) & a.fn.퀈퀾() & GetExchangeId(pstrScriptKey) & a.fn.퀈퀾() & GetMarketId(pstrScriptKey)

        If Not loSocketHelper Is Nothing Then
            loSocketHelper.send(lstrSetVarString, False)
        End If
    End Sub

    ''' <summary>
    ''' Builds the same field layout as StartPopulateScreen with only the prefix differing, so
    ''' subscribing and removing the same key produce matching bodies.
    ''' </summary>
    Private Sub StopPopulateScreen(ByVal pstrScriptKey As String)
        Dim loSocketHelper As SocketConnection.SocketHelper = Nothing

        If Not AppCore.Globals.mobjSocketHelper Is Nothing Then
            loSocketHelper = AppCore.Globals.mobjSocketHelper
        ElseIf Not AppCore.Globals.mobjListenerSocketHelper Is Nothing Then
            loSocketHelper = AppCore.Globals.mobjListenerSocketHelper
        End If

        Dim lstrRemoveVarString As String = a.fn.큺퀟() & AppCore.Globals.objMainIBUser.UserId & a.fn.큄() & AppCore.Globals.objMainIBUser.LoginKeyValue & a.fn.큄() & "0" & a.fn.큄() & GetToken(pstrScriptKey) & a.fn.퀈퀾() & GetExchangeId(pstrScriptKey) & a.fn.퀈퀾() & GetMarketId(pstrScriptKey)

        If Not loSocketHelper Is Nothing Then
            loSocketHelper.send(lstrRemoveVarString, False)
        End If
    End Sub

    ''' <summary>
    ''' The key helpers split on '^' with token at index 0, exchange at 1 and market at 2. A blank
    ''' key returns the a.fn.퀈() value; a key with too few parts throws, and so does a Nothing key.
    ''' </summary>
    Public Shared Function GetMarketId(ByVal pstrKey As String) As String
        Dim lstrArray As String()
        Dim lstrRetVal As String = a.fn.퀈()
        If pstrKey.Trim.Length > 0 Then
            lstrArray = pstrKey.Split("^"c)
            lstrRetVal = lstrArray(2)
        End If
        Return lstrRetVal
    End Function

    Public Shared Function GetToken(ByVal pstrKey As String) As String
        Dim lstrArray As String()
        Dim lstrRetVal As String = a.fn.퀈()
        If pstrKey.Trim.Length > 0 Then
            lstrArray = pstrKey.Split("^"c)
            lstrRetVal = lstrArray(0)
        End If
        Return lstrRetVal
    End Function

    ''' <summary>
    ''' Round-trips the part through CInt, so " 07" comes back as "7" and a non-numeric part throws;
    ''' a blank key gives "-1". GetToken and GetMarketId return the raw text instead.
    ''' </summary>
    Public Shared Function GetExchangeId(ByVal pstrKey As String) As String
        Dim lstrArray As String()
        Dim lintRetVal As Integer = -1
        If pstrKey.Trim.Length > 0 Then
            lstrArray = pstrKey.Split("^"c)
            lintRetVal = CInt(lstrArray(1))
        End If
        Return CStr(lintRetVal)
    End Function

    ''' <summary>
    ''' Load runs before the first Activated, so the setting is in place before the chart opens; a
    ''' missing or invalid setting is logged and leaves the browser-control mode.
    ''' </summary>
    Private Sub frmChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim appSettings As New System.Configuration.AppSettingsReader
        Try
            mblnOpenInNewWindow = CType(appSettings.GetValue(a.fn.큓큓(), GetType(System.Boolean)), Boolean)
        Catch ex As Exception
            Logger.WriteLog(a.fn.큺큶() & ex.Message)
        End Try
    End Sub

#End Region

End Class

''' <summary>
''' Each handler does nothing; the Boolean ones return True, which lets the browser go on with its
''' default handling of the event.
''' </summary>
Public Class IEHTMLDocumentEvents
    Implements mshtml.HTMLDocumentEvents2


#Region " HTMLDocumentEvents2 Members"

    Public Function onclick(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onclick
        Return True
    End Function

    Public Function onbeforeactivate(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onbeforeactivate
        Return True
    End Function

    Public Sub onactivate(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onactivate

    End Sub

    Public Sub onafterupdate(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onafterupdate

    End Sub

    Public Function onbeforedeactivate(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onbeforedeactivate
        Return True
    End Function

    Public Function onbeforeupdate(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onbeforeupdate
        Return True
    End Function

    Public Sub onbeforeeditfocus(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onbeforeeditfocus

    End Sub

    Public Sub oncellchange(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.oncellchange

    End Sub

    Public Function oncontextmenu(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.oncontextmenu
        Return True
    End Function

    Public Function oncontrolselect(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.oncontrolselect
        Return True
    End Function

    Public Sub ondataavailable(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.ondataavailable

    End Sub

    Public Sub ondatasetchanged(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.ondatasetchanged

    End Sub

    Public Sub ondatasetcomplete(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.ondatasetcomplete

    End Sub

    Public Function ondblclick(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.ondblclick
        Return True
    End Function

    Public Sub ondeactivate(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.ondeactivate

    End Sub

    Public Function ondragstart(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.ondragstart
        Return True
    End Function

    Public Function onerrorupdate(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onerrorupdate
        Return True
    End Function

    Public Sub onfocusin(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onfocusin

    End Sub

    Public Sub onfocusout(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onfocusout

    End Sub

    Public Function onhelp(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onhelp
        Return True
    End Function

    Public Sub onkeydown(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onkeydown

    End Sub

    Public Function onkeypress(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onkeypress
        Return True
    End Function

    Public Sub onkeyup(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onkeyup

    End Sub

    Public Sub onmousedown(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onmousedown

    End Sub

    Public Sub onmousemove(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onmousemove

    End Sub

    Public Sub onmouseout(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onmouseout

    End Sub

    Public Sub onmouseover(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onmouseover

    End Sub

    Public Sub onmouseup(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onmouseup

    End Sub

    Public Function onmousewheel(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onmousewheel
        Return True
    End Function

    Public Sub onpropertychange(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onpropertychange

    End Sub

    Public Sub onreadystatechange(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onreadystatechange

    End Sub

    Public Sub onrowenter(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onrowenter

    End Sub

    Public Function onrowexit(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onrowexit
        Return True
    End Function

    Public Sub onrowsdelete(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onrowsdelete

    End Sub

    Public Sub onrowsinserted(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onrowsinserted

    End Sub

    Public Sub onselectionchange(ByVal pEvtObj As mshtml.IHTMLEventObj) Implements mshtml.HTMLDocumentEvents2.onselectionchange

    End Sub

    Public Function onselectstart(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onselectstart
        Return True
    End Function

    Public Function onstop(ByVal pEvtObj As mshtml.IHTMLEventObj) As Boolean Implements mshtml.HTMLDocumentEvents2.onstop
        Return True
    End Function

#End Region

End Class
