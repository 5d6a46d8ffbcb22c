' Shows one label per trade on a status strip. SetMessageOnTicker passes the raw message to a
' TradeInfoRetriever, which returns Nothing or a TradeTickerData. The data is formatted as
' exchange, symbol, quantity, price and client code, coloured by buy or sell from the shared
' TradeTickerSettings, and placed in a new label. SetTickerMessage adds that label on the strip's
' own thread and trims the strip from the front once it holds more than four items. Exceptions are
' logged and swallowed inside SetMessageOnTicker, except those from a call posted to the UI
' thread.
Imports GUI.Constants.FilterConstants
Imports Infrastructure

Public Class TradeTickerController

#Region "Constructor"

    ' Variable containing the arrraylist for the String Array that needs to be passed to the tradeticker
    Dim marrPendingMessages As ArrayList

    ''' <summary>
    ''' One retriever per controller; its cached order-field arrays carry over between calls, and
    ''' GetCurrentTradeInfo clears them at the start of each.
    ''' </summary>
    Private objTradeInfoRetriever As New TradeInfoRetriever

    ' StatusStrip of the form on which you want the tickerdisplayed
    Private mobjSBar As StatusStrip


    ''' <summary>
    ''' Constructor for the TradeTickerController
    ''' </summary>
    ''' <param name="pobjSbar"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef pobjSbar As StatusStrip)
        ' A Nothing strip is accepted; later calls then raise on mobjSBar, and
        ' SetMessageOnTicker's Catch logs it.
        mobjSBar = pobjSbar
        If Not mobjSBar Is Nothing Then
        End If
    End Sub
#End Region

#Region "Methods"

#Region "Public Methods"


#Region "For the Trade Client"

    ''' <summary>
    ''' This method sets the message that should come on the tradeticker
    ''' </summary>
    ''' <param name="pstrTradeMessage"></param>
    ''' <remarks></remarks>
    Public Sub SetMessageOnTicker(ByVal pstrTradeMessage As String)

        Dim objTickerData As New TradeTickerData
        Dim sbrTradeTickerDisplayString As New System.Text.StringBuilder

        Dim lngCount As Int64

        Try
            ' Nothing comes back unless a record in the message carries the order-acknowledgement
            ' id while no order row is cached, so other messages leave the ticker unchanged.
            objTickerData = objTradeInfoRetriever.GetCurrentTradeInfo(gobjUtilityLoginDetails.UserId, pstrTradeMessage, lngCount, Nothing)

            If Not objTickerData Is Nothing Then
                ' If ClientCode is Nothing, the ToUpper call below raises, and the trade is only
                ' logged.
                sbrTradeTickerDisplayString.Append(objTickerData.Exchange)
                sbrTradeTickerDisplayString.Append(Constants.General.ASTERISK)
                sbrTradeTickerDisplayString.Append(objTickerData.Symbol)
                sbrTradeTickerDisplayString.Append(Constants.General.HYPHENSEPARATOR)
                sbrTradeTickerDisplayString.Append(objTickerData.Quantity)
                sbrTradeTickerDisplayString.Append(Constants.General.SLASH)
                sbrTradeTickerDisplayString.Append(objTickerData.Price)
                sbrTradeTickerDisplayString.Append(Constants.General.ASTERISK)
                sbrTradeTickerDisplayString.Append(objTickerData.ClientCode.ToUpper())

                objTickerData.TradeTickerMsg = sbrTradeTickerDisplayString.ToString()

                '' Assigning the colour for the Ticker
                If objTickerData.BuySell = Constants.General.BUY_VALUE Then
                    ' A BuySell value that matches neither constant leaves MsgColor as
                    ' TradeTickerData set it.
                    objTickerData.MsgColor = TradeTickerSettings.BuyColor
                ElseIf objTickerData.BuySell = Constants.General.SELL_VALUE Then
                    objTickerData.MsgColor = TradeTickerSettings.SellColor
                End If

                ' This displays the panels on the tradeticker
                Dim objToolStripLabel As New ToolStripStatusLabel
                objToolStripLabel.AutoSize = True
                objToolStripLabel.BorderStyle = Border3DStyle.Sunken

                ' A new label is built for every trade; SetTickerMessage decides where it goes on
                ' the strip.
                SetTickerMessage(objToolStripLabel, objTickerData.TradeTickerMsg, objTickerData.MsgColor)

            End If

            objTickerData = Nothing
            sbrTradeTickerDisplayString = Nothing

            marrPendingMessages = Nothing

            mobjSBar.Update()

        Catch ex As Exception
            Logger.WriteLog("Exception in Tickercontroller SetCurrentTradeInfo: " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' This method will be used to set the messages on the tradeticker
    ''' </summary>
    ''' <param name="objLabel"></param>
    ''' <param name="strMessage"></param>
    ''' <remarks></remarks>
    Private Sub SetTickerMessage(ByVal objLabel As ToolStripStatusLabel, ByVal strMessage As String, ByVal strColor As String)
        ' When called off the UI thread, the work is posted to the strip's thread with BeginInvoke
        ' and returns at once, so exceptions there are not caught by SetMessageOnTicker.
        If mobjSBar.InvokeRequired Then
            Dim d As New SetMessageCallback(AddressOf SetTickerMessage)
            mobjSBar.BeginInvoke(d, New Object() {objLabel, strMessage, strColor})
        Else
            objLabel.Text = strMessage
            ' The colour is an ARGB integer stored as text and converted implicitly; the default
            ' buy colour "-16776961" is opaque blue.
            objLabel.ForeColor = Color.FromArgb(strColor)

            '' Removing the first panel and adding the new panel
            If mobjSBar.Items.Count > 4 Then
                mobjSBar.Items.RemoveAt(0)
                mobjSBar.Items.Add(objLabel)
            Else
                mobjSBar.Items.Add(objLabel)
            End If

            mobjSBar.Refresh()

        End If
    End Sub

    ''' <summary>
    ''' This method adds messages to the Arraylist
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="sbdevent"></param>
    ''' <remarks></remarks>
    Public Sub DrawMessagesOnSbPanel(ByVal sender As System.Object, ByVal sbdevent As System.Windows.Forms.StatusStrip)

    End Sub

#End Region

#End Region

#End Region

    'Delegate
    Private Delegate Sub SetMessageCallback(ByVal objLabel As System.Windows.Forms.ToolStripStatusLabel, ByVal strMessage As String, ByVal strColor As String)

End Class

''' <summary>
''' Process-wide ticker settings held in shared fields; the colours are ARGB integers kept as text
''' so that SetTickerMessage can turn them back into a Color.
''' </summary>
Public Class TradeTickerSettings
    Shared blnShowTradeTicker As Boolean
    Shared strNoOfPanels As String
    Public Const MaxPanelsAllowed As Integer = 10
    ''' <summary>
    ''' The defaults come from Color.Blue and Color.Red as ARGB values.
    ''' </summary>
    Shared strBuyColor As String = System.Drawing.Color.Blue.ToArgb.ToString
    Shared strSellColor As String = System.Drawing.Color.Red.ToArgb.ToString

    Public Shared Property ShowTradeTicker() As Boolean
        Get
            Return blnShowTradeTicker
        End Get
        Set(ByVal value As Boolean)
            blnShowTradeTicker = value
        End Set
    End Property

    Public Shared Property NoOfPanels() As String
        Get
            Return strNoOfPanels
        End Get
        Set(ByVal value As String)
            strNoOfPanels = value
        End Set
    End Property

    Public Shared Property BuyColor() As String
        Get
            Return strBuyColor
        End Get
        Set(ByVal value As String)
            strBuyColor = value
        End Set
    End Property

    Public Shared Property SellColor() As String
        Get
            Return strSellColor
        End Get
        Set(ByVal value As String)
            strSellColor = value
        End Set
    End Property

End Class
