Imports Constants

''' <summary>
''' One side of a scrip's market depth: the best prices with their quantities and order counts,
''' filled from the scrip's market-by-price messages.
''' </summary>
Public Class MarketDepthControl
    Inherits ListView

    Public Sub New()
        View = System.Windows.Forms.View.Details
        FullRowSelect = True
        Columns.Add("Orders", 60)
        Columns.Add("Qty", 80)
        Columns.Add("Price", 80)
    End Sub

    ''' <summary>When set, a change of scrip in the window does not clear the depth shown.</summary>
    Public Property ByPassSymChange As Boolean

    ''' <summary>Shows the levels given as (orders, quantity, price) triples.</summary>
    Public Sub ShowLevels(ByVal pobjLevels As IEnumerable(Of String()))
        BeginUpdate()
        Items.Clear()
        For Each larrLevel As String() In pobjLevels
            Items.Add(New ListViewItem(larrLevel))
        Next
        EndUpdate()
    End Sub
End Class

''' <summary>
''' The market by price window: the buy and sell depth of the scrips it shows. TokenString holds
''' their keys (token^exchange^market, as the alerts subscribe a scrip's market picture, joined by
''' "~"), from which the open and close messages of the market-by-price feed are built.
''' </summary>
Public Class frmMarketByPrice
    Inherits GUI.cmpForm

    ''' <summary>Settings of every market by price window.</summary>
    Public Shared HideGridLines As Boolean
    Public Shared ShowConciseMBP As Boolean

    Friend WithEvents ctlBuyDepth As MarketDepthControl
    Friend WithEvents ctlSellDepth As MarketDepthControl

    Public Property TokenString As String = String.Empty

    Public Sub New()
        ctlBuyDepth = New MarketDepthControl With {.Dock = DockStyle.Left, .Width = 222, .GridLines = Not HideGridLines}
        ctlSellDepth = New MarketDepthControl With {.Dock = DockStyle.Fill, .GridLines = Not HideGridLines}
        Controls.Add(ctlSellDepth)
        Controls.Add(ctlBuyDepth)
        ClientSize = New Size(446, 140)
        Text = "Market By Price"
        Name = NameOf(frmMarketByPrice)
    End Sub

    ''' <summary>Shows the depth of one scrip, replacing the scrips shown before.</summary>
    Public Sub ShowScrip(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrToken As String)
        If Not ctlBuyDepth.ByPassSymChange Then ctlBuyDepth.Items.Clear()
        If Not ctlSellDepth.ByPassSymChange Then ctlSellDepth.Items.Clear()
        TokenString = String.Join(General.KEY_SEPERATOR_CHR, pstrToken, pstrExchangeId, pstrMarketId)
        Tag = TokenString
    End Sub

    ''' <summary>
    ''' The feed message that opens (or closes) the depth of the scrips given, or of the scrips
    ''' shown when none are given.
    ''' </summary>
    Public Function GetMessageString(ByVal pblnOpen As Boolean, ByVal pstrTokens As String) As String
        Dim lstrTokens As String = If(String.IsNullOrEmpty(pstrTokens), TokenString, pstrTokens)
        Return If(pblnOpen, "OPENMBP", "CLOSEMBP") & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrTokens
    End Function

    Public Function Is_ScripPresent(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal plngToken As Long) As Boolean
        Return CStr(Tag) = String.Join(General.KEY_SEPERATOR_CHR, plngToken, pintExchangeId, pintMarketId)
    End Function

    ''' <summary>
    ''' Fills the depth from a market-by-price message (message 60 of the broadcast relay): after
    ''' the code, time, exchange, market, three tokens, volume and the last trade (price, change
    ''' sign, change, change %, quantity, time, average price) come five buy levels and then five
    ''' sell levels, each as quantity | price | orders. The feed arrives on its own thread; the
    ''' depth is filled on the window's.
    ''' </summary>
    Public Sub UpdateMBP(ByVal pstrMessage As String)
        If InvokeRequired Then
            BeginInvoke(New Action(Of String)(AddressOf UpdateMBP), pstrMessage)
            Return
        End If
        Dim larrFields As String() = pstrMessage.Split("|"c)
        Dim lobjLevels As New List(Of String())
        For lintIndex As Integer = 15 To 42 Step 3
            lobjLevels.Add({larrFields(lintIndex + 2), larrFields(lintIndex), larrFields(lintIndex + 1)})
        Next
        ctlBuyDepth.ShowLevels(lobjLevels.Take(5))
        ctlSellDepth.ShowLevels(lobjLevels.Skip(5))
    End Sub

End Class

''' <summary>
''' The market by price of one scrip on two exchanges side by side.
''' </summary>
Public Class frmCombinedMBP
    Inherits GUI.cmpForm

    Friend WithEvents ctlFirstDepth As MarketDepthControl
    Friend WithEvents ctlSecondDepth As MarketDepthControl

    Public Property TokenString As String = String.Empty

    Public Sub New()
        ctlFirstDepth = New MarketDepthControl With {.Dock = DockStyle.Left, .Width = 222}
        ctlSecondDepth = New MarketDepthControl With {.Dock = DockStyle.Fill}
        Controls.Add(ctlSecondDepth)
        Controls.Add(ctlFirstDepth)
        ClientSize = New Size(446, 140)
        Text = "Combined Market By Price"
        Name = NameOf(frmCombinedMBP)
    End Sub

    ''' <summary>Shows the scrip's depth on the two exchanges whose keys are given.</summary>
    Public Sub ShowScrips(ByVal pstrFirstKey As String, ByVal pstrSecondKey As String)
        ctlFirstDepth.Items.Clear()
        ctlSecondDepth.Items.Clear()
        TokenString = pstrFirstKey & "~" & pstrSecondKey
    End Sub

    Public Function GetMessageString(ByVal pblnOpen As Boolean, ByVal pstrTokens As String) As String
        Dim lstrTokens As String = If(String.IsNullOrEmpty(pstrTokens), TokenString, pstrTokens)
        Return If(pblnOpen, "OPENMBP", "CLOSEMBP") & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrTokens
    End Function

    ''' <summary>
    ''' A message of the first exchange's scrip fills the left depth, one of the second the right:
    ''' best buy and best sell as orders | quantity | price.
    ''' </summary>
    Public Sub UpdateMBP(ByVal pstrMessage As String)
        Dim larrFields As String() = pstrMessage.Split("|"c)
        If larrFields.Length < 11 Then Return
        Dim lstrKey As String = String.Join(General.KEY_SEPERATOR_CHR, "0", larrFields(2), larrFields(3))
        Dim lobjLevels As String()() = {New String() {larrFields(5), larrFields(6), larrFields(7)}, New String() {larrFields(8), larrFields(9), larrFields(10)}}
        If TokenString.StartsWith(lstrKey) Then ctlFirstDepth.ShowLevels(lobjLevels) Else ctlSecondDepth.ShowLevels(lobjLevels)
    End Sub

End Class
