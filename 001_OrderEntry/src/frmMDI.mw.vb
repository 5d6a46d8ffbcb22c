''' <summary>
''' The market watches' part of the main window: the touchline records of the broadcast reach the
''' open market watches.
''' </summary>
Partial Public Class frmMDI

    ''' <summary>
    ''' A touchline record of the feed goes to every open multi-leg market watch, on the window's
    ''' thread (the feed arrives on its own). The watches read the record's fields by position with
    ''' the message code as the first: whatever stands between the code and the first field
    ''' separator (the message reader's own separator) is left out.
    ''' </summary>
    Private Sub UpdateMarketWatches(ByVal pstrMessage As String)
        If IsDisposed OrElse Not IsHandleCreated OrElse pstrMessage.IndexOf(Constants.StockConstants.COLUMNSEPARATOR) < 0 Then Exit Sub
        Dim lstrRecord As String = MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT & pstrMessage.Substring(pstrMessage.IndexOf(Constants.StockConstants.COLUMNSEPARATOR))
        BeginInvoke(New MethodInvoker(Sub()
                                   For Each lobjWatch As frmMultiLegMW_1 In Application.OpenForms.OfType(Of frmMultiLegMW_1)().ToList()
                                       lobjWatch.UpdateBroadcast(lstrRecord)
                                   Next
                               End Sub))
    End Sub

    ''' <summary>
    ''' The main window as the multi-leg watches reach it (frmMultiLegMW_1's activation marks the
    ''' active watch on it, and its open timer sends that watch's open message again).
    ''' </summary>
    Public ReadOnly Property objIfrmMDIMain As frmMDI
        Get
            Return Me
        End Get
    End Property

    Public gblIsQVMarketWatch As Boolean
    Public ActiveMarketWatch As String
    Public CurFormName As frmMultiLegMW_1
    ''' <summary>The portfolio strip the single-leg watches share; no file of the tree holds its window, so it stays Nothing.</summary>
    Public GBLfrmPortF As Form

    ''' <summary>
    ''' The scrip chosen in the active market watch (the first of SelectedScripKeys: token, exchange
    ''' id, market id), which the market by price windows open on: its market, its token (the
    ''' contract's, for a derivative) and its exchange, by the name they look its id up by.
    ''' </summary>
    Private ReadOnly Property gintIDSWindowMarketID As Integer
        Get
            Return CInt(Val(SelectedScripPart(2)))
        End Get
    End Property

    Private ReadOnly Property gintIDSWindowToken As Long
        Get
            Return CLng(Val(SelectedScripPart(0)))
        End Get
    End Property

    Private ReadOnly Property gintIDSWindowExpToken As Long
        Get
            Return gintIDSWindowToken
        End Get
    End Property

    Private ReadOnly Property gintIDSWindowExchange As String
        Get
            Return UtilsSearchId.GetExchangeString(SelectedScripPart(1))
        End Get
    End Property

    Private ReadOnly Property gintIDSWindowPopupCallingControlExchangeId As String
        Get
            Return gintIDSWindowExchange
        End Get
    End Property

    ''' <summary>A part of the first chosen scrip's key; empty when no scrip is chosen.</summary>
    Private Function SelectedScripPart(ByVal pintPart As Integer) As String
        Dim larrKeys As String() = SelectedScripKeys()
        If larrKeys Is Nothing OrElse larrKeys.Length = 0 Then Return String.Empty
        Dim larrKey As String() = System.Text.RegularExpressions.Regex.Split(larrKeys(0), "[^0-9A-Za-z]+")
        Return If(larrKey.Length > pintPart, larrKey(pintPart), String.Empty)
    End Function

    ''' <summary>The market by price window that ShowMarketByPrice opens; the feed's market pictures fill it.</summary>
    Private ReadOnly Property gobjListMBPBuySell As frmMarketByPrice
        Get
            Return gfrmMarketByPrice
        End Get
    End Property

    ''' <summary>026's consolidated market by price window, which OpenConsolidatedMBP opens and keeps in its Utils.</summary>
    Private ReadOnly Property gobjConsolidatedMBP As CommonFrontEnd.View.ConsolidatedMBP.ConsolidatedMBP
        Get
            Return CommonFrontEnd.ViewModel.Utils.ConsMBPWindow
        End Get
    End Property

End Class
