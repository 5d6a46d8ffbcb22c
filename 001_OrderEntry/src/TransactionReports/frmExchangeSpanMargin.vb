' Requests exchange span margin data from a server and shows it in a list. On load, the form fills
' the exchange and market pickers, which point the contract selector at the chosen pair. On
' refresh, it gathers the contract selection into two string arrays and sends them as a B57
' request. RefreshHandler runs when the reply arrives, returning to the UI thread when needed, and
' either shows the server's message or fills the list.
Imports System, System.Collections, System.Data, System.Threading, System.Collections.Generic
Imports ZALRORO, UtilityLibrary, Constants, Constants.KeyDefinitions, Constants.Validations
Imports RecordSplitter, InheritedList, Utilities, GUI, HTTPRequestHelper
Imports Infrastructure

Namespace TransactionReports
Public Class frmExchangeSpanMargin


    ''' <summary>
    ''' Sent together with dataHash on each request; only indices 0 to 6 are assigned, and values
    ''' stay between refreshes.
    ''' </summary>
    Dim actionHash(8) As String
    Dim dataHash(8) As String

#Region "Form Level Vars"
    Private HttpResponseReturned As HTTPHelper.ResponseReturned
#End Region

#Region "Form Delegates"
#End Region

#Region "Constructor"
    Sub New()
        ' RefreshHandler also hands this delegate to BeginInvoke to call itself again on the UI
        ' thread.
        HttpResponseReturned = New HTTPHelper.ResponseReturned(AddressOf RefreshHandler)
        InitializeComponent()

    End Sub
#End Region

#Region "FormLoad"

    Private Sub frmExchangeSpanMargin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        UtilityEMS.FillExchangeCombo(cboExchange, False)
        cboExchange.SelectedIndex = 0
        cmbMarket.Items.Add(General.MKT_DERIVATIVE)
        cmbMarket.Items.Add(General.MKT_COMMODITIES)
        cmbMarket.Items.Add(General.MKT_CURRENCY)
        ' Setting the index raises cmbMarket_SelectedIndexChanged, which reads cboExchange.Text,
        ' so the exchange must be selected first.
        cmbMarket.SelectedIndex = 0
        Try
            DisposeForm(pnlSearch, 8.25)


        Catch ex As Exception

        End Try

       
    End Sub
#End Region

#Region "Methods"

    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        Dim ExchangeId As Integer = UtilityEMS.GetExchangeId(cboExchange.Text)
        Dim MarketId As Integer = UtilityEMS.GetMarketId(cmbMarket.Text)
        ctlContractSelector.SetExchangeMarket(ExchangeId, MarketId)
        ' Expiry dates are loaded for the new pair before the first instrument is selected.
        ctlContractSelector.ExpiryDates = FetchScriptExpiryDates(ExchangeId, MarketId)
        ctlContractSelector.SelectFirstInstrumentName()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Load_DropDown()
    End Sub
    Private Sub Load_DropDown()
        actionHash(0) = Getlabel(Label.SCRIPTCODE)
        actionHash(1) = Getlabel(Label.Instruement_txt)
        actionHash(2) = Getlabel(Label.Symbol)
        actionHash(3) = Getlabel(Label.EXPIRYDATE)
        actionHash(4) = Getlabel(Label.Strikeprice)
        actionHash(5) = Getlabel(Label.optiontype)
        actionHash(6) = Getlabel(Label.FixedMargin)

        Dim ExchangeId As Integer = UtilityEMS.GetExchangeId(cboExchange.Text)
        Dim MarketId As Integer = UtilityEMS.GetMarketId(cmbMarket.Text)
        dataHash(0) = ExchangeId
        dataHash(1) = MarketId
        dataHash(2) = ctlContractSelector.Symbol
        dataHash(3) = ctlContractSelector.InstrumentName

        ' Turns the selector's expiry into the long form for this exchange and market.
        dataHash(4) = GetLongExpiryDateForScript(ExchangeId, ctlContractSelector.ExpiryDate, MarketId)
        dataHash(5) = ctlContractSelector.ActualStrikePrice
        dataHash(6) = ctlContractSelector.OptionType

        ' The server's reply is passed to RefreshHandler through HttpResponseReturned.
        SendDataToServer(TradeMessageType.B57, actionHash, dataHash, False, HttpResponseReturned, False, "")


    End Sub

    Private Sub RefreshHandler(ByVal data As String)
        If InvokeRequired Then
            ' Polls every 5 ms until the UI-thread call finishes, then EndInvoke raises any
            ' exception it threw.
            Dim res As IAsyncResult = BeginInvoke(HttpResponseReturned, New Object() {data})
            While (Not res.IsCompleted)
                Thread.Sleep(5)
            End While
            EndInvoke(res)
        Else
            SyncLock Me
                Try
                    Dim vres As New RecordHelper(data)
                    ' A first field above zero brings up the message in field (0,1); otherwise the
                    ' whole record fills the list. A non-numeric field makes CInt throw, and the
                    ' error is logged.
                    If CInt(vres.getField(0, 0)) > 0 Then
                        ShowMessageBox(Me, vres.getField(0, 1), XWO, Text, MessageBoxIcon.Asterisk)
                    Else
                        ctlInheritedList.SetMessage(vres)
                    End If

                Catch ex As Exception
                    Logger.WriteLog(exp & ex.Message)
                End Try


            End SyncLock
        End If
    End Sub


#End Region


End Class
End Namespace
