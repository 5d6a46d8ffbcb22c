' Shared helpers for the MDI order-entry client. They open or reuse popup forms (contract search,
' market statistics, indices, web reports) and send search selections back to the form that asked
' for them. They also read and write a links file beside the executable, and map alert type codes
' to display text and back. State is shared through module-level globals: the utility objects used
' for exchange, market, index and expiry lookups, and the single market statistics and indices
' form instances. The form openers and OpenIndiceFormByName use gobjUtilityEMS and
' gobjUtilityScript, so these should be assigned before those routines are called. A selection
' travels from the search form's SelectionFinished event through ReceiveSelectedScript to the
' method named by the caller.
#Region "Imports"

Imports Utilities
Imports MarketWatch
Imports GUI
Imports System.Configuration
Imports Constants.General
Imports System.Data.SqlClient
Imports GUI.frmMarketWatchWindow
Imports Utilities.Converter
Imports Utilities.UtilitiesHelper
Imports UserConfiguration
Imports MultiLegMW
Imports System.Collections.Generic
Imports Portfolio
Imports KeyMaps.Macros
Imports DownloadsWizard
Imports Reports
Imports System.IO
Imports DataFeedInteractor
Imports LoginBackOfficeIdControl
Imports Currency
Imports AutoSquareOffControl
Imports OptionStrategy
Imports CurrencyStrategy
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Web
Imports HTTPRequestHelper
Imports System.Net.Mail
Imports Constants
Imports Constants.UserAlertDetailBean
Imports FastradeLibrary.Modules
Imports Microsoft.VisualBasic.PowerPacks
Imports StringConstants
Imports SocketConnection
Imports ITCHKeyMaps.Macros
Imports GTCAlertsControl
Imports BelugaAuthLibrary
Imports LoginBackOfficeId
Imports SettingResultPanel
Imports AutoTrader
Imports Ticker
Imports OPTCommon
Imports OPTCommonAvenger
Imports OPTCommonOptimus
Imports OPTCommonIntegration
Imports UserfeedbackControl
Imports SignalRInteractor
Imports SearchControl
Imports CurrencyArbitrage
Imports ZALRORO
Imports Infrastructure
Imports Login
Imports AlertControl
Imports SwitchMarketProvidersAvenger
Imports SwitchMarketProvidersOptimus
Imports System.Runtime.InteropServices
Imports System.Net.Sockets
Imports System.Linq
Imports System.Management
Imports RecordSplitter
Imports SWXCommon
Imports LoginBackOfficeIdControl.LoginClasses
Imports Microsoft.Win32
Imports Downloads
Imports Voting
Imports SharedInterface
Imports SearchControl.ContractSearch
Imports Utilities.IntraDayStockCache
Imports Utilities.MIS_Util
Imports CommonDialog

#End Region

''' <summary>
''' Globals here are read and replaced by the form openers below, so each holds at most one live
''' reference at a time.
''' </summary>
Friend Module modMDI

#Region " Global variables "

    ''' <summary>
    ''' Resolves exchange and market names to numeric ids for OpenIndiceFormByName and for
    ''' ScriptAddControl callers of the search forms.
    ''' </summary>
    Public gobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Supplies the index lookup by name and the expiry date lists loaded into the search and
    ''' statistics forms.
    ''' </summary>
    Public gobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    ''' <summary>
    ''' The one market statistics form; ShowMarketStatistics reuses it or closes and replaces it.
    ''' </summary>
    Public gfrmMarketStatistics As Search.frmMarketStatistics
    Public gfrmMDIMain As frmMDI
    ''' <summary>
    ''' Replaced on every OpenIndiceFormByName call; the earlier form is not closed there, only the
    ''' reference moves.
    ''' </summary>
    Public gobjfrmIndices As frmIndices
    ''' <summary>
    ''' Either flag being True makes ShowMarketStatistics set ISLDB on the statistics form.
    ''' </summary>
    Public gblnZALROROSelf As Boolean
    Public gblnZALROROAll As Boolean

#End Region

#Region "Function Properties"



    ''' <summary>
    ''' get the list of port no which are in use 
    ''' </summary>
    ''' <param name="pstrIPPorts">comma seprated ipport string</param>
    ''' <param name="pstrDefaultValue">default value if list is empty or null</param>
    ''' <returns>comma separeteed string of ports</returns>
    ''' <remarks></remarks>
    Public Function GetPortList(ByVal pstrIPPorts As String, ByVal pstrDefaultValue As String) As String
        Try
            Dim strPorts As String = Nothing
            Dim strIPPorts() As String = pstrIPPorts.Split(CChar(","))
            For intCounter = 0 To strIPPorts.Length - 1
                ' A comma goes in only once the first port has been added, so the result has no
                ' leading separator.
                If (strPorts IsNot Nothing) Then strPorts += ","
                strPorts += strIPPorts(intCounter).Split(CChar(":"))(1)
            Next
            If strPorts Is Nothing OrElse strPorts.Trim = "" Then
                Return pstrDefaultValue
            End If
            Return strPorts
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' get the current executing file name
    ''' </summary>
    ''' <returns>string file name</returns>
    ''' <remarks></remarks>
    Public Function GetExeName() As String
        ' The path is split on backslashes and the last piece is kept. This is the assembly file
        ' name with its extension and without its folder.
        Dim strExeName As String = Reflection.Assembly.GetExecutingAssembly.Location
        Dim astrTmpArray() As String = strExeName.Split(CChar("\"))
        Return astrTmpArray(astrTmpArray.Length - 1).ToString()
    End Function


    ''' <summary>
    ''' Procedure to add the tooltip tp textbox dynamically to show complete string if huge string gets set in textbox
    ''' </summary>
    ''' <param name="pobjctrlControlsCollection">form controls collection</param>
    ''' <remarks></remarks>
    Public Sub SetToolTipToTextBox(ByVal pobjctrlControlsCollection As Control.ControlCollection)

        ' A new ToolTip is created on each call, including each recursive call, so textboxes in
        ' different nested containers belong to different ToolTip instances.
        Dim objToolTips As New ToolTip()
        Dim intCount As Int32
        Try

            For intCount = 0 To pobjctrlControlsCollection.Count - 1
                If TypeOf (pobjctrlControlsCollection(intCount)) Is TextBox Then
                    Dim txtTextBoxDynamicToolTip As TextBox
                    txtTextBoxDynamicToolTip = CType(pobjctrlControlsCollection(intCount), TextBox)
                    ' Each textbox is made enabled and read-only, so it can still show its tooltip
                    ' but cannot be edited. The tooltip text is the trimmed text at this moment
                    ' and does not follow later changes.
                    txtTextBoxDynamicToolTip.Enabled = True
                    txtTextBoxDynamicToolTip.ReadOnly = True
                    objToolTips.SetToolTip(txtTextBoxDynamicToolTip, txtTextBoxDynamicToolTip.Text.Trim)
                End If
                ' Recurses into containers such as panels and group boxes, so textboxes at any
                ' depth are covered.
                If pobjctrlControlsCollection(intCount).Controls.Count > 0 Then
                    SetToolTipToTextBox(pobjctrlControlsCollection(intCount).Controls)
                End If
            Next
        Catch ex As Exception
            MyMessage.Show(ex.Message.ToString, "Tooltip", "", CustomDialogIcons.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves an index to its source id, then opens a fresh indices form for that source, sorted
    ''' by "% Change". A non-empty exchange argument takes priority. The name lookup is used only
    ''' when the exchange gives no id. The lookups run before the Try, so their exceptions reach the
    ''' caller.
    ''' </summary>
    Public Sub OpenIndiceFormByName(ByVal pstrIndiceName As String, Optional ByVal pstrExchange As String = "")

        Dim intSource As Integer = 0
        Dim objIndices As Indices
        Dim bFound As Boolean = False

        If (pstrExchange IsNot Nothing) AndAlso pstrExchange.Length > 0 Then
            intSource = CInt(gobjUtilityEMS.GetExchangeId(pstrExchange))
        End If

        If intSource = 0 Then

            ' With no usable exchange, a blank name leaves nothing to look up, so nothing opens.
            If pstrIndiceName Is Nothing OrElse pstrIndiceName.Trim() = "" Then Exit Sub

            If gobjUtilityScript.gobjIndicesByName IsNot Nothing Then

                ' Names are trimmed and upper-cased before the lookup, so the collection's keys
                ' are expected in upper case.
                objIndices = gobjUtilityScript.gobjIndicesByName(pstrIndiceName.Trim().ToUpper)
                If objIndices IsNot Nothing Then
                    intSource = objIndices.Source
                End If
            End If
        End If

        ' Neither the exchange nor the index name produced a source, so no form is shown.
        If intSource = 0 Then Exit Sub

        Try
            If gobjfrmIndices IsNot Nothing Then gobjfrmIndices = Nothing
            gobjfrmIndices = New frmIndices()
            gobjfrmIndices.ShowInTaskbar = False
            gobjfrmIndices.WindowState = FormWindowState.Normal
            gobjfrmIndices.Indice.Source = intSource
            ' Segment is always set to 1 here, whatever the index or exchange.
            gobjfrmIndices.Indice.Segment = 1
            gobjfrmIndices.SetFormDetails()
            gobjfrmIndices.Show()
            ' Sorting is set up after Show, so it applies to the grid as loaded by SetFormDetails.
            ' The column index is narrowed to Int16 to match mintSortableColumn.
            gobjfrmIndices.ctlIndices.mintSortableColumn = CType(gobjfrmIndices.ctlIndices.GetColumnIndexFromName("% Change"), Int16)
            gobjfrmIndices.ctlIndices.AutoShort()

        Catch ex As Exception
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Events are suppressed while the symbol is reset, so listeners do not react to the empty
    ''' value as a new user choice.
    ''' </summary>
    Public Sub ClearEQContract(ByRef pobjEQContractSelector As ContractSelector.EQContractSelector)
        pobjEQContractSelector.DoNotFireAnyEvents = True
        pobjEQContractSelector.Symbol = ""
        pobjEQContractSelector.DoNotFireAnyEvents = False
    End Sub

    ''' <summary>
    ''' All five selection fields are cleared inside one event-suppressed window. Dependent fields
    ''' such as expiry and strike therefore do not trigger lookups from a half-cleared state.
    ''' </summary>
    Public Sub ClearContract(ByRef pobjContractSelector As ContractSelector.ContractSelector)
        pobjContractSelector.DoNotFireAnyEvents = True
        pobjContractSelector.InstrumentName = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.ExpiryDate = ""
        pobjContractSelector.DisplayStrikePrice = ""
        pobjContractSelector.OptionType = ""
        pobjContractSelector.DoNotFireAnyEvents = False
    End Sub
    Public Sub ClearContractNEW(ByRef pobjContractSelector As ContractSelector.ContractSelectorNew)
        pobjContractSelector.DoNotFireAnyEvents = True
        pobjContractSelector.InstrumentName = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.ExpiryDate = ""
        pobjContractSelector.DisplayStrikePrice = ""
        pobjContractSelector.OptionType = ""
        pobjContractSelector.DoNotFireAnyEvents = False
    End Sub

    ''' <summary>
    ''' Unlike the other clear routines, this one does not set DoNotFireAnyEvents around the resets.
    ''' </summary>
    Public Sub ClearRepoContract(ByRef pobjContractSelector As ContractSelector.REPOContractSelector)
        pobjContractSelector.SecurityType = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.SettlementType = ""
        pobjContractSelector.RepoType = ""
        pobjContractSelector.RepoTenure = False
        pobjContractSelector.MaturityDate = ""
    End Sub

#End Region

#Region "Show Form "

    ''' <summary>
    ''' Reuses the caller's search form when it is still alive and has the same exchange, market and
    ''' caller. Otherwise it closes the old form and builds a new one. The form is passed ByRef, so
    ''' a newly built form is written back to the caller's variable at the end. Only a reused form
    ''' gets the search criteria, through FindScrip.
    ''' </summary>
    Public Sub ShowScripSearchForm(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByRef pobjSearchFormObject As Search.frmSearchContracts, ByVal pobjCallerForm As Object, ByVal pobjMdiParent As Form, ByVal pstrReceiveScripsFucnName As String, Optional ByVal pstrSymbol As String = "", Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrOptionType As String = "", Optional ByVal pstrExpiryDate As String = "", Optional ByVal pstrSeries As String = "", Optional ByVal pblnAutoRefresh As Boolean = True, Optional ByVal pblnMultiSelect As Boolean = True)

        Try
            Dim objFormSearchCntrl As Search.frmSearchContracts = pobjSearchFormObject
            ' All four conditions must hold for reuse. A different exchange, market or caller
            ' forces a new form, so selections never go to a stale caller.
            If objFormSearchCntrl IsNot Nothing AndAlso Not objFormSearchCntrl.IsDisposed AndAlso _
                objFormSearchCntrl.ExchangeId = pintExchangeId AndAlso _
               objFormSearchCntrl.MarketId = pintMarketId AndAlso _
               objFormSearchCntrl.Caller Is pobjCallerForm Then
                ' form is present
                objFormSearchCntrl.ExchangeId = pintExchangeId
                objFormSearchCntrl.MarketId = pintMarketId
                objFormSearchCntrl.MultiSelect = pblnMultiSelect
                objFormSearchCntrl.ShowInTaskbar = False
                objFormSearchCntrl.SetFormDetails()
                If objFormSearchCntrl.WindowState = FormWindowState.Minimized Then
                    objFormSearchCntrl.WindowState = FormWindowState.Normal
                    objFormSearchCntrl.FormBorderStyle = FormBorderStyle.Sizable
                End If
                ' ReceiveFunctionName is refreshed on reuse, so the same form can deliver results
                ' to a different method of the same caller.
                objFormSearchCntrl.Show()
                objFormSearchCntrl.Focus()
                objFormSearchCntrl.ReceiveFunctionName = pstrReceiveScripsFucnName
                objFormSearchCntrl.FindScrip(pstrSymbol, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSeries, pblnAutoRefresh)
            Else
                ' form is not present, create it
                If pobjSearchFormObject IsNot Nothing Then
                    ' The handler is detached before closing so the discarded form can no longer
                    ' raise selections into ReceiveSelectedScript.
                    RemoveHandler objFormSearchCntrl.SelectionFinished, AddressOf ReceiveSelectedScript
                    objFormSearchCntrl.Close()
                    objFormSearchCntrl = Nothing
                End If
                objFormSearchCntrl = New Search.frmSearchContracts
                If pobjMdiParent IsNot Nothing Then
                    objFormSearchCntrl.MdiParent = pobjMdiParent
                End If

                objFormSearchCntrl.Caller = pobjCallerForm
                objFormSearchCntrl.ReceiveFunctionName = pstrReceiveScripsFucnName
                objFormSearchCntrl.MultiSelect = pblnMultiSelect

                ' Expiry dates are loaded only for markets numbered above the equity market, whose
                ' contracts have expiries.
                If Not gobjUtilityScript Is Nothing AndAlso pintMarketId > Constants.General.MKT_EQUITY_VALUE Then
                    objFormSearchCntrl.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
                    objFormSearchCntrl.LongExpiryDates = gobjUtilityScript.FetchScriptLongExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
                End If

                objFormSearchCntrl.ShowInTaskbar = False
                objFormSearchCntrl.SetFormDetails()
                If objFormSearchCntrl.WindowState = FormWindowState.Minimized Then
                    objFormSearchCntrl.WindowState = FormWindowState.Normal
                    objFormSearchCntrl.FormBorderStyle = FormBorderStyle.Sizable
                End If

                objFormSearchCntrl.Show()

                ' Remove-then-add keeps at most one entry for this form in each popup collection.
                ' The second collection is keyed by form name, so a new form replaces an older one
                ' with the same name.
                If gfrmSwitchPopupWinColl.Contains(objFormSearchCntrl) Then
                    gfrmSwitchPopupWinColl.Remove(objFormSearchCntrl)
                End If
                gfrmSwitchPopupWinColl.Add(objFormSearchCntrl)
                If gfrmPopupWinColl.Contains(objFormSearchCntrl.Name) Then
                    gfrmPopupWinColl.Remove(objFormSearchCntrl.Name)
                End If
                gfrmPopupWinColl.Add(objFormSearchCntrl.Name, objFormSearchCntrl)

                ' The repo contract control is shown only when the market id equals the repo
                ' market; "all markets" (0) and every other market hide it.
                If pintMarketId = 0 Then ''All Market
                    objFormSearchCntrl.ShowctlRepocontract = False
                ElseIf pintMarketId = MKT_REPO_VALUE Then ''Repo
                    objFormSearchCntrl.ShowctlRepocontract = True
                Else
                    objFormSearchCntrl.ShowctlRepocontract = False
                End If

                'If exchange or Market is different then refresh of market statistics of different market
                objFormSearchCntrl.ExchangeId = pintExchangeId
                objFormSearchCntrl.MarketId = pintMarketId
                objFormSearchCntrl.Focus()
                ' For a multi-leg market watch caller, an MDI child must be active. Otherwise a
                ' message is shown and the routine exits before the handler is attached and before
                ' the ByRef variable is updated. The cast also throws if the active child is
                ' another form type, and the Catch below handles that.
                If Not pobjCallerForm Is Nothing AndAlso pobjCallerForm.GetType Is GetType(frmMultiLegMW) Then
                    If gfrmMDIMain IsNot Nothing Then
                        If gfrmMDIMain.ActiveMdiChild IsNot Nothing Then
                            Dim objMultiLegMW As frmMultiLegMW
                            objMultiLegMW = CType(gfrmMDIMain.ActiveMdiChild, frmMultiLegMW)
                        Else
                            objFormSearchCntrl = Nothing
                            pobjCallerForm.Cursor = Cursors.Default
                            MyMessage.Show(CStrSR("MsgOpenMarketWatch"), gstrMyTitle, pobjCallerForm.Text, CustomDialogIcons.Fatal)
                            Exit Sub
                        End If
                    End If

                ElseIf Not pobjCallerForm Is Nothing AndAlso pobjCallerForm.GetType Is GetType(ScriptAddControl) Then
                    ' For a ScriptAddControl caller, the exchange and market come from the
                    ' control's own names and override the arguments. Each is locked with
                    ' FixExchange or FixMarket only when it resolves to an id above zero.
                    objFormSearchCntrl.ExchangeId = CInt(gobjUtilityEMS.GetExchangeId(CType(pobjCallerForm, ScriptAddControl).Exchange))
                    If objFormSearchCntrl.ExchangeId > 0 Then objFormSearchCntrl.FixExchange()
                    objFormSearchCntrl.MarketId = CInt(gobjUtilityEMS.GetMarketId(CType(pobjCallerForm, ScriptAddControl).Market))
                    If objFormSearchCntrl.MarketId > 0 Then objFormSearchCntrl.FixMarket()
                End If

                ' The handler is attached only once setup has succeeded, so a form left half built
                ' by an exception never delivers selections.
                AddHandler objFormSearchCntrl.SelectionFinished, AddressOf ReceiveSelectedScript

                pobjSearchFormObject = objFormSearchCntrl
            End If
        Catch ex As Exception
            pobjCallerForm.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, pobjCallerForm.Text)
        End Try

        ' Runs after both the success path and a caught exception, so the caller's cursor is
        ' always restored. The early Exit Sub restores it itself.
        pobjCallerForm.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same reuse-or-replace logic as ShowScripSearchForm, but the form lives in
    ''' gfrmMarketStatistics. It is not added to the popup window collections, and no search is run
    ''' on reuse.
    ''' </summary>
    Public Sub ShowMarketStatistics(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByRef pobjMarketStatisticsFormObject As Object, ByVal pobjCallerForm As Object, ByVal pobjMdiParent As Form, ByVal pstrReceiveScripsFucnName As String, Optional ByVal pstrSymbol As String = "", Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrOptionType As String = "", Optional ByVal pstrExpiryDate As String = "", Optional ByVal pblnAutoRefresh As Boolean = True, Optional ByVal pblnMultiSelect As Boolean = True)

        Try
            ' The form is held only in the global. The ByRef argument is neither read nor
            ' assigned.
            If gfrmMarketStatistics IsNot Nothing AndAlso Not gfrmMarketStatistics.IsDisposed AndAlso _
               gfrmMarketStatistics.ExchangeId = pintExchangeId AndAlso _
               gfrmMarketStatistics.MarketId = pintMarketId AndAlso _
               gfrmMarketStatistics.Caller Is pobjCallerForm Then
                ' form is present
                gfrmMarketStatistics.ExchangeId = pintExchangeId
                gfrmMarketStatistics.MarketId = pintMarketId
                gfrmMarketStatistics.MultiSelect = pblnMultiSelect
                ' Label font size is set to 8 whether the form is reused or new.
                ChangeFontSizeOfLabels(CType(gfrmMarketStatistics, Form), 8)
                If gfrmMarketStatistics.WindowState = FormWindowState.Minimized Then
                    gfrmMarketStatistics.FormBorderStyle = FormBorderStyle.Sizable
                    gfrmMarketStatistics.WindowState = FormWindowState.Normal
                    ' A minimized form being reused is restored to a fixed size and position
                    ' rather than its last normal bounds.
                    gfrmMarketStatistics.Size = New Size(939, 416)
                    gfrmMarketStatistics.Location = New Point(256, 195)
                End If
                gfrmMarketStatistics.Show()
                gfrmMarketStatistics.Focus()
                gfrmMarketStatistics.ReceiveFunctionName = pstrReceiveScripsFucnName
                ' ISLDB is set again on every reuse, so a change to either flag since the form
                ' opened is picked up.
                If gblnZALROROAll OrElse gblnZALROROSelf Then
                    gfrmMarketStatistics.ISLDB = True
                Else
                    gfrmMarketStatistics.ISLDB = False
                End If
            Else
                ' form is not present, create it
                If gfrmMarketStatistics IsNot Nothing Then
                    RemoveHandler gfrmMarketStatistics.SelectionFinished, AddressOf ReceiveSelectedScript
                    gfrmMarketStatistics.Close()
                    gfrmMarketStatistics = Nothing
                End If
                gfrmMarketStatistics = New Search.frmMarketStatistics
                If pobjMdiParent IsNot Nothing Then
                    gfrmMarketStatistics.MdiParent = pobjMdiParent
                End If

                gfrmMarketStatistics.Caller = pobjCallerForm
                gfrmMarketStatistics.ReceiveFunctionName = pstrReceiveScripsFucnName
                If gblnZALROROAll OrElse gblnZALROROSelf Then
                    gfrmMarketStatistics.ISLDB = True
                Else
                    gfrmMarketStatistics.ISLDB = False
                End If

                gfrmMarketStatistics.MultiSelect = pblnMultiSelect

                If Not gobjUtilityScript Is Nothing AndAlso pintMarketId > Constants.General.MKT_EQUITY_VALUE Then
                    gfrmMarketStatistics.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
                    gfrmMarketStatistics.LongExpiryDates = gobjUtilityScript.FetchScriptLongExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
                End If

                'If exchange or Market is different then refresh of market statistics of different market
                gfrmMarketStatistics.ExchangeId = pintExchangeId
                gfrmMarketStatistics.MarketId = pintMarketId
                ChangeFontSizeOfLabels(CType(gfrmMarketStatistics, Form), 8)

                If gfrmMarketStatistics.WindowState = FormWindowState.Minimized Then
                    gfrmMarketStatistics.WindowState = FormWindowState.Normal
                    gfrmMarketStatistics.FormBorderStyle = FormBorderStyle.Sizable
                End If
                gfrmMarketStatistics.Show()
                gfrmMarketStatistics.Focus()

                ' The multi-leg caller is only cast here, and no exchange or market override
                ' applies to it; a ScriptAddControl caller gets the same override as in the search
                ' form.
                If Not pobjCallerForm Is Nothing AndAlso pobjCallerForm.GetType Is GetType(frmMultiLegMW) Then
                    Dim objMultiLegMW As frmMultiLegMW = CType(pobjCallerForm, frmMultiLegMW)
                ElseIf pobjCallerForm IsNot Nothing AndAlso pobjCallerForm.GetType Is GetType(ScriptAddControl) Then
                    gfrmMarketStatistics.ExchangeId = CInt(gobjUtilityEMS.GetExchangeId(CType(pobjCallerForm, ScriptAddControl).Exchange))
                    If gfrmMarketStatistics.ExchangeId > 0 Then gfrmMarketStatistics.FixExchange()
                    gfrmMarketStatistics.MarketId = CInt(gobjUtilityEMS.GetMarketId(CType(pobjCallerForm, ScriptAddControl).Market))
                    If gfrmMarketStatistics.MarketId > 0 Then gfrmMarketStatistics.FixMarket()
                End If

                AddHandler gfrmMarketStatistics.SelectionFinished, AddressOf ReceiveSelectedScript

            End If
        Catch ex As Exception
            pobjCallerForm.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, pobjCallerForm.Text)
        End Try

        pobjCallerForm.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Receives a script using reflection and invokes the method specified in receive functions
    ''' </summary>
    ''' <param name="sender">sender of the method</param>
    ''' <param name="e">ISearchEventArgs</param>
    ''' <remarks></remarks>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)

        ' Forwards a finished search to the caller by calling the method named in
        ' e.ReceiveScripFuncName with (sender, e). Callers of other types are ignored.
        Dim objCaller As Object = e.Caller
        Dim objScriptColl As Utilities.ScriptCollection = e.Script
        Dim intFlags As System.Reflection.BindingFlags
        Dim aobjArgs(1) As Object

        Try

            aobjArgs(0) = sender
            aobjArgs(1) = e
            ' The flags are distinct bits (Default is zero), so adding them gives the same value
            ' as Or. Public, non-public, static and instance methods can all be found by name.
            intFlags = Reflection.BindingFlags.InvokeMethod + Reflection.BindingFlags.Public + _
                Reflection.BindingFlags.Static + _
                Reflection.BindingFlags.Instance + Reflection.BindingFlags.NonPublic + Reflection.BindingFlags.Default

            If objCaller IsNot Nothing Then
                ' A multi-leg caller that is disposed or disposing is skipped, so no call reaches
                ' a closed window.
                If objCaller.GetType Is GetType(frmMultiLegMW) AndAlso Not CType(objCaller, Form).IsDisposed AndAlso Not CType(objCaller, Form).Disposing Then
                    objCaller.GetType.InvokeMember(e.ReceiveScripFuncName, intFlags, Nothing, _
                        objCaller, aobjArgs)
                ElseIf objCaller.GetType Is GetType(ScriptAddControl) Then
                    ' ScriptAddControl callers get no disposal check before the call.
                    objCaller.GetType.InvokeMember(e.ReceiveScripFuncName, intFlags, Nothing, _
                        objCaller, aobjArgs)
                End If
            End If

        Catch objMissingMethodException As MissingMethodException
            'nothing to do
            'Return nothing. This is a valid condition 
        End Try

    End Sub

#End Region

#Region "Web Report"

    ''' <summary>
    ''' Does nothing for a Nothing or blank URL. Otherwise the OpenReportsInBrowser setting decides
    ''' between the shell's default handler and an in-app frmUseFullLinks window.
    ''' </summary>
    Public Sub OpenWebReport(ByVal pstrURL As String, ByVal pstrTitle As String)
        Dim blnNewWindow As Boolean
        Dim objconfigsettings As New AppSettingsReader()
        If (Not pstrURL Is Nothing) AndAlso (pstrURL.Trim.Length > 0) Then
            Try
                ' If the setting is missing or not a Boolean, the error is logged and blnNewWindow
                ' stays False, so the report opens inside the application.
                blnNewWindow = CType(objconfigsettings.GetValue("OpenReportsInBrowser", GetType(Boolean)), Boolean)
            Catch ex As Exception
                Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file in OpenWebReport" & ex.Message)
            End Try
            If blnNewWindow Then
                'If the Webreport user chooses to use his/her browser place perform the below
                System.Diagnostics.Process.Start(pstrURL)


                ' If the Webreport user chooses not to use the browser place and use his/her BOLTReports application instead perform below
            Else
                Dim objfrmUsefullLinks As New frmUseFullLinks(pstrURL, pstrTitle)
                ' The in-app window is always parented to gfrmMDIMain, whatever form requested the
                ' report.
                objfrmUsefullLinks.MdiParent = gfrmMDIMain
                objfrmUsefullLinks.Show()
            End If
        End If
    End Sub


    Public Function CastHTTPRequest(ByVal pstrUrl As String) As String
        If (Not pstrUrl Is Nothing) AndAlso (pstrUrl.Trim.Length > 0) Then
            ' "%" is escaped first so the "%" in the later "%26" and "%20" codes is not escaped
            ' again. For example "a b&c%" becomes "a b&c%25", then "a b%26c%25", then
            ' "a%20b%26c%25". Only these three characters are encoded.
            pstrUrl = pstrUrl.Trim.Replace("%", "%25")
            pstrUrl = pstrUrl.Trim.Replace("&", "%26")
            pstrUrl = pstrUrl.Trim.Replace(" ", "%20")
        End If


        ' A Nothing or blank input comes back unchanged; any other input comes back trimmed.
        Return pstrUrl

    End Function

    ''' <summary>
    ''' Reads non-blank lines from a file in the application's startup folder. The result is Nothing
    ''' when the file is absent, an empty list when it is empty, and whatever was collected before a
    ''' logged read error.
    ''' </summary>
    Public Function ReadUsefullLinks(ByVal pstrFileName As String) As ArrayList
        Dim objSR As StreamReader = Nothing
        Dim strContents As String
        Dim astrUseFullLinks() As String
        Dim alstUseFullLinks As ArrayList = Nothing

        If System.IO.File.Exists(Application.StartupPath & "\" & pstrFileName) Then
            Try
                alstUseFullLinks = New ArrayList
                objSR = System.IO.File.OpenText(Application.StartupPath & "\" & pstrFileName)
                strContents = objSR.ReadToEnd()
                If strContents.Trim.Length > 0 Then
                    ' CChar keeps only the first character of vbCrLf, so the split is on carriage
                    ' return. The line feed left at the start of each following piece is removed
                    ' by the Trim below.
                    astrUseFullLinks = strContents.Split(CChar(vbCrLf))
                    For intCounter = 0 To astrUseFullLinks.Length - 1
                        If astrUseFullLinks(intCounter).Trim.Length > 0 Then alstUseFullLinks.Add(astrUseFullLinks(intCounter).Trim)
                    Next
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in ReadUsefullLinks" & ex.Message)
            Finally
                If Not objSR Is Nothing Then
                    objSR.Close()
                    objSR = Nothing
                End If
            End Try

            Return alstUseFullLinks
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Each call writes a CRLF before the content, so appended links land on their own lines. The
    ''' file begins with a blank line, which ReadUsefullLinks skips. Passing False for the append
    ''' flag overwrites the file.
    ''' </summary>
    Public Sub WriteLinkToFile(ByVal pstrFileName As String, ByVal pstrFileContent As String, Optional ByVal pblnAppendToFile As Boolean = True)
        Dim objrsWriter As StreamWriter = Nothing
        Try

            objrsWriter = New StreamWriter(Application.StartupPath & "\" & pstrFileName, pblnAppendToFile)
            objrsWriter.Write(vbCrLf)
            objrsWriter.Write(pstrFileContent)
            objrsWriter.Flush()

        Catch ex As Exception
            Logger.WriteLog("Error in WriteLinkToFile" & ex.Message)
        Finally
            If Not objrsWriter Is Nothing Then
                objrsWriter.Close()
                objrsWriter = Nothing
            End If
        End Try
    End Sub

#End Region

#Region "GTC Alert and Conditinal Alert"

    ''' <summary>
    ''' Maps a condition string to its numeric id. An unmatched string returns 0, the default for an
    ''' Integer function with no Return reached.
    ''' </summary>
    Public Function GetTypeId(ByVal pstrType As String) As Integer
        Select Case pstrType
            Case UserAlertDetailBean.TYPE_GREATER_EQUAL
                Return UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
            Case UserAlertDetailBean.TYPE_LESS_EQUAL
                Return UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
            Case UserAlertDetailBean.TYPE_EQUAL
                Return UserAlertDetailBean.TYPE_EQUAL_VALUE
        End Select
    End Function

    ''' <summary>
    ''' Inverse of GetTypeId; an unknown id returns Nothing.
    ''' </summary>
    Public Function GetTypeValue(ByVal pintType As Integer) As String
        Dim strType As String = Nothing
        Select Case pintType
            Case UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
                strType = UserAlertDetailBean.TYPE_GREATER_EQUAL
            Case UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
                strType = UserAlertDetailBean.TYPE_LESS_EQUAL
            Case UserAlertDetailBean.TYPE_EQUAL_VALUE
                strType = UserAlertDetailBean.TYPE_EQUAL
        End Select

        Return strType
    End Function

    ''' <summary>
    ''' Unknown tags fall back to the amount type, because the variable starts as VALUE_TYPE_AMOUNT.
    ''' </summary>
    Public Function GetValueTypeId(ByVal pstrValueType As String) As Integer
        Dim intValueType As Integer = UserAlertDetailBean.VALUE_TYPE_AMOUNT
        Select Case pstrValueType
            Case AMOUNT_TAG
                intValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
            Case PERCENTAGE_TAG
                intValueType = UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
        End Select
        Return intValueType
    End Function

    ''' <summary>
    ''' Unknown ids fall back to AMOUNT_TAG, mirroring GetValueTypeId.
    ''' </summary>
    Public Function GetValueType(ByVal pintValueType As Integer) As String
        Dim strValueType As String = AMOUNT_TAG
        Select Case pintValueType
            Case UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValueType = AMOUNT_TAG
            Case UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                strValueType = PERCENTAGE_TAG
        End Select
        Return strValueType
    End Function

    ''' <summary>
    ''' Maps a price type id to its display name; an unknown id returns Nothing.
    ''' </summary>
    Public Function GetPriceTypeName(ByVal pintPriceTypeId As Integer) As String
        Dim strPriceTypeName As String = Nothing
        Select Case pintPriceTypeId
            Case UserAlertDetailBean.PRICETYPE_LTP_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_LTP
            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_LTPCHANGE
            Case UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_MBPBUY
            Case UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_MBPSELL
            Case UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_ARBITRAG
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_TRADEVOLUME
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
            Case UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
            Case UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
            Case UserAlertDetailBean.PRICETYPE_INDEX_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_INDEX
            Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_INDEXCHANGE
            ' The percentage variants reuse the names of their absolute counterparts. The name
            ' alone therefore cannot tell, for example, LTP change from LTP change percentage.
            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_LTPCHANGE
            Case UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_ARBITRAG
            Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                strPriceTypeName = UserAlertDetailBean.PRICETYPE_INDEXCHANGE
        End Select

        Return strPriceTypeName
    End Function

#End Region


End Module
